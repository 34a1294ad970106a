' Describes each Hyper-V server to manage and the virtual machines listed for it, as objects
' edited in a property grid and written into the settings XML. HVServerSettings owns a
' VirtualMachineSettingsCollection built with a reference to that server, and the collection
' pushes the reference into each machine it receives through Add, the indexer or IList. With that
' reference, a machine can reach its server's hostname and credentials. The Name converter uses
' them to connect and offer the server's current machine names. Every Boolean flag starts as True
' and is reported for serialization only when it has been switched off.
Imports System.ComponentModel
Imports System.Xml.Serialization

Public Class HVServerSettings

    Public Sub New()

        ' Set on the field, so the setter's check is bypassed; the placeholder keeps Hostname and
        ' ToString non-empty for a newly created server.
        hostnameValue = "HVServerHostname"

    End Sub

#Region "Enabled"
    Private Const DefaultEnabled As Boolean = True
    Private enabledValue As Boolean = DefaultEnabled
    <Description("If disabled not show in console")> _
           <DisplayName("Enabled")> _
    Public Property Enabled() As Boolean
        Get
            Return enabledValue
        End Get
        Set(ByVal value As Boolean)
            enabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeEnabled() As Boolean
        ' True only when Enabled is False, since the default is True.
        Return (Not (enabledValue = DefaultEnabled))
    End Function
#End Region

#Region "Hostname"
    Private hostnameValue As String = String.Empty
    Public Property Hostname() As String
        Get
            Return hostnameValue
        End Get
        Set(ByVal value As String)
            ' An empty string is refused as well as Nothing, both with ArgumentNullException, and
            ' the previous hostname stays in place.
            If String.IsNullOrEmpty(value) Then
                Throw New ArgumentNullException()
            End If

            hostnameValue = value
        End Set
    End Property
#End Region

#Region "Username"
    Private usernameValue As String = String.Empty
    ''' <summary>
    ''' XmlSerializer omits an element whose value equals its DefaultValue, so an empty user name is
    ''' not written.
    ''' </summary>
    <DefaultValue("")> _
    Public Property Username() As String
        Get
            Return usernameValue
        End Get
        Set(ByVal value As String)
            usernameValue = value
        End Set
    End Property
#End Region

#Region "Password"
    Private passwordValue As String = String.Empty
    ''' <summary>
    ''' PasswordPropertyText only masks the text in the property grid. The file holds it only as
    ''' ProtectedPassword; a clear password in an older file is still read.
    ''' </summary>
    <PasswordPropertyText(True)> _
    <DefaultValue("")> _
    Public Property Password() As String
        Get
            Return passwordValue
        End Get
        Set(ByVal value As String)
            passwordValue = value
        End Set
    End Property
    ''' <summary>
    ''' Public so that XmlSerializer, which honours public ShouldSerialize methods, sees it;
    ''' returning False keeps the clear text out of every save.
    ''' </summary>
    Public Function ShouldSerializePassword() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The password as the settings file holds it, encrypted for the current user, who alone can
    ''' read it back.
    ''' </summary>
    <Browsable(False)> _
    Public Property ProtectedPassword() As String
        Get
            ' The password's UTF-8 bytes are encrypted with DPAPI for the current user with no
            ' extra entropy, then Base64-encoded to fit in XML text; the value is computed on each
            ' read, so no backing field exists.
            Return Convert.ToBase64String(ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(passwordValue), Nothing, DataProtectionScope.CurrentUser))
        End Get
        Set(ByVal value As String)
            ' The reverse path: Base64 to bytes, decrypt, then UTF-8 to text. Text that is not
            ' Base64, or that was protected for another user, throws here while the file is being
            ' read.
            passwordValue = Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(value), Nothing, DataProtectionScope.CurrentUser))
        End Set
    End Property
#End Region

#Region "VirtualMachines"
    ''' <summary>
    ''' Given Me so that machines added later get this server as their owner; VB runs field
    ''' initialisers inside the constructor after the base constructor, so Me is already usable.
    ''' </summary>
    Private virtualMachinesValue As VirtualMachineSettingsCollection = New VirtualMachineSettingsCollection(Me)
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <Description("Hyper-V Virtual machines list")> _
    <DisplayName("Virtual machine list")> _
    Public Property VirtualMachines() As VirtualMachineSettingsCollection
        Get
            Return virtualMachinesValue
        End Get
        Set(ByVal value As VirtualMachineSettingsCollection)
            ' An assigned collection keeps the owner it was constructed with, which need not be
            ' this server.
            virtualMachinesValue = value
        End Set
    End Property
#End Region

    Public Overrides Function ToString() As String
        Return hostnameValue
    End Function
End Class

''' <summary>
''' The machine list of one server. Add, and insertion or replacement through IList, set each
''' item's back-reference to the owning server.
''' </summary>
Public Class VirtualMachineSettingsCollection
    Inherits CollectionBase
    Implements Generic.IEnumerable(Of VirtualMachineSettings)

    Public Sub New(ByVal hvServerSettings As HVServerSettings)
        MyBase.New()

        ' The owner is fixed here for the collection's lifetime; the property has no setter.
        Me.hyperVServerSettingsValue = hvServerSettings
    End Sub

    Public ReadOnly Property HyperVServerSettings() As HVServerSettings
        Get
            Return hyperVServerSettingsValue
        End Get
    End Property
    Private hyperVServerSettingsValue As HVServerSettings = Nothing

    Default Public Property Item(ByVal index As Integer) As VirtualMachineSettings
        Get
            ' Reads InnerList directly, so no CollectionBase hooks run on a read.
            Return CType(InnerList(index), VirtualMachineSettings)
        End Get
        Set(ByVal value As VirtualMachineSettings)
            ' Goes through List rather than InnerList so that OnSet runs and stamps the owner on
            ' the new item.
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As VirtualMachineSettings) As Integer
        ' InnerList.Add skips OnInsert, so the owner is set here instead; a Nothing value throws
        ' NullReferenceException before anything is added. The result is the new index, 0 for the
        ' first item.
        value.HyperVServerSettings = hyperVServerSettingsValue
        Return (InnerList.Add(value))
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        ' DirectCast throws InvalidCastException for any other type, so only
        ' VirtualMachineSettings enter through IList, and each gets its owner before the base hook
        ' runs.
        DirectCast(value, VirtualMachineSettings).HyperVServerSettings = hyperVServerSettingsValue
        MyBase.OnInsert(index, value)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
        ' The incoming item receives the owner; the item it replaces keeps its reference to this
        ' server.
        DirectCast(newValue, VirtualMachineSettings).HyperVServerSettings = hyperVServerSettingsValue
        MyBase.OnSet(index, oldValue, newValue)
    End Sub

    Public Sub Remove(ByVal value As VirtualMachineSettings)
        ' A value not in the list is ignored without error; since removal uses InnerList, OnRemove
        ' and OnRemoveComplete are not called.
        If (InnerList.Contains(value)) Then
            InnerList.Remove(value)
        End If
    End Sub

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of VirtualMachineSettings) Implements System.Collections.Generic.IEnumerable(Of VirtualMachineSettings).GetEnumerator
        ' Adds a typed enumerator beside the untyped one CollectionBase already has, so For Each
        ' and LINQ see VirtualMachineSettings; Cast reads InnerList lazily as enumeration
        ' proceeds.
        Return (InnerList.Cast(Of VirtualMachineSettings)().GetEnumerator())
    End Function

End Class

''' <summary>
''' One machine entry: its name on the server, flags named after actions and devices, and an RDP
''' target; every flag starts as True.
''' </summary>
Public Class VirtualMachineSettings

    ''' <summary>
    ''' XmlIgnore breaks the server to collection to machine to server cycle, which
    ''' XmlSerializer cannot write. After loading, the reference exists only for items that went
    ''' through Add, OnInsert or OnSet.
    ''' </summary>
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property HyperVServerSettings() As HVServerSettings
        Get
            Return hvServerSettingsValue
        End Get
        Friend Set(ByVal value As HVServerSettings)
            hvServerSettingsValue = value
        End Set
    End Property
    Private hvServerSettingsValue As HVServerSettings = Nothing

    Public Sub New()
        ' Placeholder so a machine created in an editor has a non-empty Name, which the setter
        ' would not accept as empty.
        nameValue = "VMName"
    End Sub

#Region "Enabled"
    Private Const DefaultEnabled As Boolean = True
    Private enabledValue As Boolean = DefaultEnabled
    <Description("If disabled not show in console")> _
           <DisplayName("Enabled")> _
    Public Property Enabled() As Boolean
        Get
            Return enabledValue
        End Get
        Set(ByVal value As Boolean)
            enabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeEnabled() As Boolean
        ' True only when Enabled is False.
        Return (Not (enabledValue = DefaultEnabled))
    End Function
#End Region

#Region "Name"
    Private nameValue As String = String.Empty
    <TypeConverter(GetType(VirtualMachinesConverter))> _
    Public Property Name() As String
        Get
            Return nameValue
        End Get
        Set(ByVal value As String)
            ' Same rule as Hostname: Nothing or empty throws ArgumentNullException and the
            ' previous name stays.
            If String.IsNullOrEmpty(value) Then
                Throw New ArgumentNullException()
            End If

            nameValue = value
        End Set
    End Property

    Private Class VirtualMachinesConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            ' True lets the grid offer a drop-down for Name; with Exclusive False below, the user
            ' may still type a name that is not in the list.
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return False
        End Function

        Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) _
                          As TypeConverter.StandardValuesCollection
            SetWaitCursor(True)
            Dim virtualMachines As Collections.Specialized.StringCollection = Nothing
            Try
                With DirectCast(context.Instance, VirtualMachineSettings)

                    ' Depends on the back-reference: for a machine that never went through the
                    ' collection, HyperVServerSettings is Nothing, this line throws
                    ' NullReferenceException, and the Catch below reports it.
                    Dim server As New HyperVServer(.HyperVServerSettings.Hostname, .HyperVServerSettings.Username, .HyperVServerSettings.Password)
                    server.Refresh()
                    virtualMachines = server.VirtualMachines
                End With


            Catch ex As Exception
                ' After any failure the error is shown and virtualMachines is still Nothing when
                ' the result is built below.
                ShowErrorException(ex, False)

            End Try
            ' Not in a Finally block, but reached after success and after a caught exception
            ' alike.
            SetWaitCursor(False)
            Return New TypeConverter.StandardValuesCollection(virtualMachines)

        End Function

    End Class
#End Region

#Region "StartEnabled"
    Private Const DefaultStartEnabled As Boolean = True
    Private startEnabledValue As Boolean = DefaultStartEnabled
    <DisplayName("Start Enabled")> _
    Public Property StartEnabled() As Boolean
        Get
            Return startEnabledValue
        End Get
        Set(ByVal value As Boolean)
            startEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeStartEnabled() As Boolean
        Return (Not (startEnabledValue = DefaultStartEnabled))
    End Function
#End Region

#Region "ShutdownEnabled"
    Private Const DefaultShutdownEnabled As Boolean = True
    Private shutdownEnabledValue As Boolean = DefaultShutdownEnabled
    <DisplayName("Shutdown Enabled")> _
Public Property ShutdownEnabled() As Boolean
        Get
            Return shutdownEnabledValue
        End Get
        Set(ByVal value As Boolean)
            shutdownEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeShutdownEnabled() As Boolean
        Return (Not (shutdownEnabledValue = DefaultShutdownEnabled))
    End Function
#End Region

#Region "StopEnabled"
    Private Const DefaultStopEnabled As Boolean = True
    Private stopEnabledValue As Boolean = DefaultStopEnabled
    <DisplayName("Stop Enabled")> _
Public Property StopEnabled() As Boolean
        Get
            Return stopEnabledValue
        End Get
        Set(ByVal value As Boolean)
            stopEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeStopEnabled() As Boolean
        Return (Not (stopEnabledValue = DefaultStopEnabled))
    End Function
#End Region

#Region "PauseEnabled"
    Private Const DefaultPauseEnabled As Boolean = True
    Private pauseEnabledValue As Boolean = DefaultPauseEnabled
    <DisplayName("Pause Enabled")> _
    Public Property PauseEnabled() As Boolean
        Get
            Return pauseEnabledValue
        End Get
        Set(ByVal value As Boolean)
            pauseEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializePauseEnabled() As Boolean
        Return (Not (pauseEnabledValue = DefaultPauseEnabled))
    End Function
#End Region

#Region "SuspendEnabled"
    Private Const DefaultSuspendEnabled As Boolean = True
    Private suspendEnabledValue As Boolean = DefaultSuspendEnabled
    <DisplayName("Suspend Enabled")> _
    Public Property SuspendEnabled() As Boolean
        Get
            Return suspendEnabledValue
        End Get
        Set(ByVal value As Boolean)
            suspendEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeSuspendEnabled() As Boolean
        Return (Not (suspendEnabledValue = DefaultSuspendEnabled))
    End Function
#End Region

#Region "RDPConnectionEnabled"
    Private Const DefaultRDPConnectionEnabled As Boolean = True
    Private rdpConnectionEnabledValue As Boolean = DefaultRDPConnectionEnabled
    <DisplayName("RDP connection Enabled")> _
    Public Property RDPConnectionEnabled() As Boolean
        Get
            Return rdpConnectionEnabledValue
        End Get
        Set(ByVal value As Boolean)
            rdpConnectionEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeRDPConnectionEnabled() As Boolean
        Return (Not (rdpConnectionEnabledValue = DefaultRDPConnectionEnabled))
    End Function
#End Region

#Region "RDPConnectionHostname"
    Private rdpConnectionHostnameValue As String = String.Empty
    ''' <summary>
    ''' DefaultValue("") keeps an empty hostname out of the XML; empty is the case the description
    ''' assigns a meaning to.
    ''' </summary>
    <DefaultValue("")> _
    <TypeConverter(GetType(RDPConnectionHostnameConverter))> _
    <DisplayName("RDP connection Hostname")> _
    <Description("Hostname or IP address in RDP connection. If null first IPv4 RDP enabled or first IPv6 RDP enabled will be used.")> _
            Public Property RDPConnectionHostname() As String
        Get
            Return rdpConnectionHostnameValue
        End Get
        Set(ByVal value As String)
            rdpConnectionHostnameValue = value
        End Set
    End Property

    Private Class RDPConnectionHostnameConverter
        Inherits StringConverter
        ''' <summary>
        ''' Only exclusivity is overridden; whether a list is offered at all is left to
        ''' StringConverter.
        ''' </summary>
        Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) _
                    As Boolean

            Try
                With DirectCast(context.Instance, VirtualMachineSettings)

                    ' With RDP disabled the answer is True, so the value is restricted to listed
                    ' entries; with RDP enabled any typed host is accepted.
                    Return (Not .RDPConnectionEnabled)
                End With


            Catch ex As Exception
                ' After the error is shown the function ends without a Return, so it yields False,
                ' the Boolean default.
                ShowErrorException(ex, False)

            End Try

        End Function

    End Class
#End Region

#Region "EjectDVDEnabled"
    Private Const DefaultEjectDVDEnabled As Boolean = True
    Private ejectDVDEnabledValue As Boolean = DefaultEjectDVDEnabled
    <DisplayName("Eject DVD Enabled")> _
    Public Property EjectDVDEnabled() As Boolean
        Get
            Return ejectDVDEnabledValue
        End Get
        Set(ByVal value As Boolean)
            ejectDVDEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeEjectDVDEnabled() As Boolean
        Return (Not (ejectDVDEnabledValue = DefaultEjectDVDEnabled))
    End Function
#End Region

#Region "ConnectDVDToPhysicalDriveEnabled"
    Private Const DefaultConnectDVDToPhysicalDriveEnabled As Boolean = True
    Private connectDVDToPhysicalDriveEnabledValue As Boolean = DefaultConnectDVDToPhysicalDriveEnabled
    <DisplayName("Connect DVD to physical drive Enabled")> _
Public Property ConnectDVDToPhysicalDriveEnabled() As Boolean
        Get
            Return connectDVDToPhysicalDriveEnabledValue
        End Get
        Set(ByVal value As Boolean)
            connectDVDToPhysicalDriveEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeConnectDVDToPhysicalDriveEnabled() As Boolean
        ' Like the other flags, True only when switched off, so a False value is the only one
        ' written.
        Return (Not (connectDVDToPhysicalDriveEnabledValue = DefaultConnectDVDToPhysicalDriveEnabled))
    End Function
#End Region

#Region "ConnectDVDToISOFileEnabled"
    Private Const DefaultConnectDVDToISOFileEnabled As Boolean = True
    Private connectDVDToISOFileEnabledValue As Boolean = DefaultConnectDVDToISOFileEnabled
    <DisplayName("Connect DVD to ISO file Enabled")> _
Public Property ConnectDVDToISOFileEnabled() As Boolean
        Get
            Return connectDVDToISOFileEnabledValue
        End Get
        Set(ByVal value As Boolean)
            connectDVDToISOFileEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeConnectDVDToISOFileEnabled() As Boolean
        Return (Not (connectDVDToISOFileEnabledValue = DefaultConnectDVDToISOFileEnabled))
    End Function
#End Region

    Public Overrides Function ToString() As String
        ' Returns the name, so a freshly created machine reads VMName until renamed.
        Return nameValue
    End Function
End Class
