' Holds the editable settings of one Hyper-V virtual machine: its name, which console actions are
' offered, and how an RDP connection reaches it. Each entry carries a hidden reference to its
' owning server's settings. The owning collection fills in that reference, and the name drop-down
' then uses it to list the machines live from that host. The private ShouldSerialize functions and
' DefaultValue let the component model tell changed values from defaults. The two nested
' converters shape what the property grid offers for the name and the RDP hostname.
Imports System.ComponentModel
Imports System.Xml.Serialization

Public Class VirtualMachineSettings

#Region " Methods "

    ''' <summary>
    ''' Returns the name so that lists and the property grid show the machine by its name rather
    ''' than by its type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return nameValue
    End Function

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Gives a new entry a non-empty placeholder name, because the Name setter rejects empty
    ''' values.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        nameValue = "VMName"
    End Sub
#End Region

#Region " HyperVServerSettings "

    Private hvServerSettingsValue As HVServerSettings = Nothing

    ''' <summary>
    ''' XmlIgnore keeps this back-reference out of the saved XML, and Browsable(False) hides it in
    ''' the grid. The setter is Friend, so code in this assembly, such as the owning collection,
    ''' attaches the server. It stays Nothing until that happens.
    ''' </summary>
    <XmlIgnore(), Browsable(False)>
    Public Property HyperVServerSettings() As HVServerSettings
        Get
            Return hvServerSettingsValue
        End Get
        Friend Set(ByVal value As HVServerSettings)
            hvServerSettingsValue = value
        End Set
    End Property

#End Region

#Region " Enabled "

    Private Const DefaultEnabled As Boolean = True
    Private enabledValue As Boolean = DefaultEnabled
    <DisplayName("Enabled"), Description("If disabled not show in console")>
    Public Property Enabled() As Boolean
        Get
            Return enabledValue
        End Get
        Set(ByVal value As Boolean)
            enabledValue = value
        End Set
    End Property
    ''' <summary>
    ''' The component model finds this function by name. It returns True only when the value differs
    ''' from its default of True, so Enabled = False counts as changed and is persisted, while True
    ''' is treated as the default. The same pattern repeats for each action flag below.
    ''' </summary>
    Private Function ShouldSerializeEnabled() As Boolean
        Return (enabledValue <> DefaultEnabled)
    End Function

#End Region

#Region " VM Name "

    Private nameValue As String = String.Empty
    ''' <summary>
    ''' The converter turns the name into a drop-down of the machines found on the owning host.
    ''' </summary>
    <TypeConverter(GetType(VirtualMachinesConverter))>
    Public Property Name() As String
        Get
            Return nameValue
        End Get
        Set(ByVal value As String)
            ' Both Nothing and "" raise ArgumentNullException, so the name stays non-empty after
            ' construction. A stored empty name fails here when it is loaded.
            If String.IsNullOrEmpty(value) Then Throw New ArgumentNullException()
            nameValue = value
        End Set
    End Property

#End Region

#Region " StartEnabled "

    Private Const DefaultStartEnabled As Boolean = True
    Private startEnabledValue As Boolean = DefaultStartEnabled
    <DisplayName("Start Enabled")>
    Public Property StartEnabled() As Boolean
        Get
            Return startEnabledValue
        End Get
        Set(ByVal value As Boolean)
            startEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeStartEnabled() As Boolean
        Return (startEnabledValue <> DefaultStartEnabled)
    End Function

#End Region

#Region " ShutdownEnabled "

    Private Const DefaultShutdownEnabled As Boolean = True
    Private shutdownEnabledValue As Boolean = DefaultShutdownEnabled
    <DisplayName("Shutdown Enabled")>
    Public Property ShutdownEnabled() As Boolean
        Get
            Return shutdownEnabledValue
        End Get
        Set(ByVal value As Boolean)
            shutdownEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeShutdownEnabled() As Boolean
        Return (shutdownEnabledValue <> DefaultShutdownEnabled)
    End Function

#End Region

#Region " StopEnabled "

    Private Const DefaultStopEnabled As Boolean = True
    Private stopEnabledValue As Boolean = DefaultStopEnabled
    <DisplayName("Stop Enabled")>
    Public Property StopEnabled() As Boolean
        Get
            Return stopEnabledValue
        End Get
        Set(ByVal value As Boolean)
            stopEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeStopEnabled() As Boolean
        Return (stopEnabledValue <> DefaultStopEnabled)
    End Function

#End Region

#Region " PauseEnabled "

    Private Const DefaultPauseEnabled As Boolean = True
    Private pauseEnabledValue As Boolean = DefaultPauseEnabled
    <DisplayName("Pause Enabled")>
    Public Property PauseEnabled() As Boolean
        Get
            Return pauseEnabledValue
        End Get
        Set(ByVal value As Boolean)
            pauseEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializePauseEnabled() As Boolean
        Return (pauseEnabledValue <> DefaultPauseEnabled)
    End Function

#End Region

#Region " SuspendEnabled "

    Private Const DefaultSuspendEnabled As Boolean = True
    Private suspendEnabledValue As Boolean = DefaultSuspendEnabled
    <DisplayName("Suspend Enabled")>
    Public Property SuspendEnabled() As Boolean
        Get
            Return suspendEnabledValue
        End Get
        Set(ByVal value As Boolean)
            suspendEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeSuspendEnabled() As Boolean
        Return (suspendEnabledValue <> DefaultSuspendEnabled)
    End Function

#End Region

#Region " RDPConnectionEnabled "

    Private Const DefaultRDPConnectionEnabled As Boolean = True
    Private rdpConnectionEnabledValue As Boolean = DefaultRDPConnectionEnabled
    <DisplayName("RDP connection Enabled")>
    Public Property RDPConnectionEnabled() As Boolean
        Get
            Return rdpConnectionEnabledValue
        End Get
        Set(ByVal value As Boolean)
            rdpConnectionEnabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeRDPConnectionEnabled() As Boolean
        Return (rdpConnectionEnabledValue <> DefaultRDPConnectionEnabled)
    End Function

#End Region

#Region " RDPConnectionHostname "

    Private rdpConnectionHostnameValue As String = String.Empty
    ''' <summary>
    ''' Unlike the flags, this property has no ShouldSerialize function. DefaultValue("") marks an
    ''' empty hostname as the default instead.
    ''' </summary>
    <TypeConverter(GetType(RDPConnectionHostnameConverter)), Description("Hostname or IP address in RDP connection. If null first IPv4 RDP enabled or first IPv6 RDP enabled will be used."), DisplayName("RDP connection Hostname"), DefaultValue("")>
    Public Property RDPConnectionHostname() As String
        Get
            Return rdpConnectionHostnameValue
        End Get
        Set(ByVal value As String)
            rdpConnectionHostnameValue = value
        End Set
    End Property

#End Region

#Region " Converter "

    ''' <summary>
    ''' Converter VM Name
    ''' </summary>
    Private Class VirtualMachinesConverter
        Inherits TypeConverter

        ''' <summary>
        ''' Together with GetStandardValuesExclusive returning True, this limits the grid to the
        ''' listed names, with no free typing.
        ''' </summary>
        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Casts the edited object back to VirtualMachineSettings. It then connects with that
        ''' machine's server hostname and credentials and returns the names the host reports.
        ''' </summary>
        Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
            Dim values As Collections.Specialized.StringCollection = Nothing

            Try
                ' Context Instance
                Dim vm As VirtualMachineSettings = CType(context.Instance, VirtualMachineSettings)
                ' Read from Hyper-V
                Dim hv As New HyperVServer(vm.HyperVServerSettings.Hostname, vm.HyperVServerSettings.Username, vm.HyperVServerSettings.Password)
                ' The list is read right after Refresh, so each opening of the drop-down queries
                ' the host again.
                hv.Refresh()
                values = hv.VirtualMachines
            Catch ex As Exception
                Util.ShowErrorException(ex, False)
            End Try

            Return New TypeConverter.StandardValuesCollection(values)
        End Function

    End Class

    ''' <summary>
    ''' Converter RDP Connection Hostname
    ''' </summary>
    Private Class RDPConnectionHostnameConverter
        Inherits StringConverter

        ''' <summary>
        ''' The value counts as exclusive only while RDP connection is disabled. When
        ''' RDPConnectionEnabled is True this returns False.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Try
                ' Context Instance
                Dim vm As VirtualMachineSettings = CType(context.Instance, VirtualMachineSettings)
                Return Not vm.RDPConnectionEnabled
            Catch ex As Exception
                Util.ShowErrorException(ex, False)
            End Try
        End Function

    End Class

#End Region

End Class
