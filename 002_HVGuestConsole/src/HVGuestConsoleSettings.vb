' Holds the user's settings as one shared instance, reached through Default, and stores it as XML
' in a per-user file. Save stamps OwnerSID with the running user's SID and then writes the whole
' object, servers and their machines included, to the path FilePath builds. Load reads that same
' path back into the current instance. Each scalar setting keeps a backing field that starts from
' a constant, and its ShouldSerialize function reports whether the value differs from that
' constant.
Imports System.ComponentModel
Imports System.Windows

''' <summary>
''' EditorBrowsable Never hides the type from IntelliSense, and the private constructor leaves
''' Default as the only way in from outside.
''' </summary>
<Serializable(), EditorBrowsableAttribute(EditorBrowsableState.Never), Description("Servers settings")> _
Public Class HVGuestConsoleSettings

    ''' <summary>
    ''' Headings passed to the Category attributes below, so the property grid groups the settings
    ''' under four names.
    ''' </summary>
    Private Const SettingsCategory As String = "Settings"
    Private Const HVServersCategory As String = "Hyper-V Servers"
    Private Const SecurityCategory As String = "Security"
    Private Const RDPCategory As String = "RDP"

#Region "UpdateInterval"
    ''' <summary>
    ''' Milliseconds, so the default of 10000 is ten seconds.
    ''' </summary>
    Private Const DefaultUpdateInterval As UInt32 = 10000
    Private updateIntervalValue As UInt32 = DefaultUpdateInterval
    <Description("Update interval in milli seconds (0=no refresh)")> _
    <Category(SettingsCategory)> _
    <DisplayName("Update interval")> _
    Public Property UpdateInterval() As UInt32
        Get
            Return updateIntervalValue
        End Get
        Set(ByVal value As UInt32)
            updateIntervalValue = value
        End Set
    End Property
    ''' <summary>
    ''' True only when the interval was changed, for example 5000 gives True and 10000 gives False.
    ''' </summary>
    Private Function ShouldSerializeUpdateInterval() As Boolean
        Return (Not (updateIntervalValue = DefaultUpdateInterval))
    End Function
#End Region

#Region "PasswordAdministrator"
    ''' <summary>
    ''' A single tab character, compared against in ShouldSerializePasswordAdministrator; the field
    ''' itself starts as an empty string, not this value.
    ''' </summary>
    Private Const NullPassword As String = vbTab
    Private passwordAdministratorValue As String = String.Empty
    <PasswordPropertyText(True)> _
    <Category(SettingsCategory)> _
    <DisplayName("Admin password")> _
    <Description("Admin Password require for change settings (null=no password)")> _
    Public Property PasswordAdministrator() As String
        Get
            Return passwordAdministratorValue
        End Get
        Set(ByVal value As String)
            passwordAdministratorValue = value
        End Set
    End Property
    ''' <summary>
    ''' True for every value except exactly one tab, so an empty password also counts as one to
    ''' write.
    ''' </summary>
    Private Function ShouldSerializePasswordAdministrator() As Boolean
        Return (passwordAdministratorValue <> NullPassword)
    End Function
#End Region

#Region "HVServers"
    ''' <summary>
    ''' Created empty with the object, so the getter returns Nothing only if a caller assigns
    ''' Nothing through the setter.
    ''' </summary>
    Private hvServersValue As New List(Of HVServerSettings)
    <Category(HVServersCategory)> _
    <Description("Hyper-V Servers")> _
    <DisplayName("Hyper-V servers list")> _
    Public Property HVServers() As List(Of HVServerSettings)
        Get
            Return hvServersValue
        End Get
        Set(ByVal value As List(Of HVServerSettings))
            hvServersValue = value
        End Set
    End Property
#End Region

#Region "OwnerSID"
    ''' <summary>
    ''' ReadOnly(True) only blocks editing in the property grid; the public setter still accepts any
    ''' string, and Save overwrites it on Windows.
    ''' </summary>
    Private ownerSIDValue As String = String.Empty
    <Category(SecurityCategory)> _
    <Description("The Owner SID is used to verify that the settings file is used exclusively by the user from which it was created")> _
    <[ReadOnly](True)> _
    <DisplayName("Owner SID")> _
    Public Property OwnerSID() As String
        Get
            Return ownerSIDValue
        End Get
        Set(ByVal value As String)
            ownerSIDValue = value
        End Set
    End Property
#End Region

#Region "RDPClientExecutablePath"
    Private Const DefaultRDPClientExecutablePath As String = "mstsc.exe"
    Private rdpClientExecutablePathValue As String = DefaultRDPClientExecutablePath
    <Category(RDPCategory)> _
    <Description("RDP Client executable path")> _
    <DisplayName("RDP Client executable path")> _
    Public Property RDPClientExecutablePath() As String
        Get
            Return rdpClientExecutablePathValue
        End Get
        Set(ByVal value As String)
            rdpClientExecutablePathValue = value
        End Set
    End Property
    Private Function ShouldSerializeRDPClientExecutablePath() As Boolean
        ' True when the path is anything other than mstsc.exe, for example a full path to the same
        ' program.
        Return rdpClientExecutablePathValue <> DefaultRDPClientExecutablePath
    End Function
#End Region

#Region "RDPClientExecutableArguments"
    Private Const DefaultRDPClientExecutableArguments As String = "/f /admin"
    Private rdpClientExecutableArgumentsValue As String = DefaultRDPClientExecutableArguments
    <Category(RDPCategory)> _
    <Description("Parameters for RDP Client, above some examples:" + vbNewLine + _
                 "/f=Full screen" + vbNewLine + _
                 "/admin=administrative connection" + vbNewLine + _
                 "/public=public mode (passwords and bitmaps are not cached)")> _
    <DisplayName("RDP Client executable arguments")> _
    Public Property RDPClientExecutableArguments() As String
        Get
            Return rdpClientExecutableArgumentsValue
        End Get
        Set(ByVal value As String)
            rdpClientExecutableArgumentsValue = value
        End Set
    End Property
    Private Function ShouldSerializeRDPClientExecutableArguments() As Boolean
        ' True when the text differs from "/f /admin" in any way, so reordering the two switches
        ' also counts as a change.
        Return rdpClientExecutableArgumentsValue <> DefaultRDPClientExecutableArguments
    End Function
#End Region


    ''' <summary>
    ''' Built on first use of the class and replaced only by Clear.
    ''' </summary>
    Private Shared defaultInstanceValue As HVGuestConsoleSettings = New HVGuestConsoleSettings()

    <EditorBrowsableAttribute(EditorBrowsableState.Never)> _
    Public Shared ReadOnly Property [Default]() As HVGuestConsoleSettings
        Get
            Return defaultInstanceValue
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Rebuilt on every read: for company C and product P it gives ApplicationData\C\P\P.settings.
    ''' </summary>
    Private ReadOnly Property FilePath() As String
        Get
            Dim applicationDataFolderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            Dim companyName As String = Application.CompanyName
            Dim productName As String = Application.ProductName

            Dim companyFolderPath As String = IO.Path.Combine(applicationDataFolderPath, companyName)
            Dim settingsFolderPath As String = IO.Path.Combine(companyFolderPath, productName)

            Dim settingsFileName As String = productName + ".settings"

            Dim settingsFilePath As String = IO.Path.Combine(settingsFolderPath, settingsFileName)

            Return settingsFilePath
        End Get
    End Property

    ''' <summary>
    ''' On Windows, OwnerSID is set to the SID of the user running the process before serializing,
    ''' so the saved file carries the writer's SID; Mono has no SIDs and saves without one.
    ''' </summary>
    Public Sub Save()
        ' save OwnerSID
        Try
            ' Must come before XmlSerialize so the SID is part of what gets written.
            ownerSIDValue = Security.Principal.WindowsIdentity.GetCurrent.User.Value
        Catch ex As NotImplementedException
        End Try

        ' save settings
        XmlSerialize(FilePath, Me, True)
    End Sub

    Public Function Load() As Boolean
        ' Passes on XmlDeserialize's result; the data goes into this same instance, so Default
        ' keeps pointing at the loaded object.
        Return XmlDeserialize(FilePath, Me, True)
    End Function

    Public Sub Clear()
        ' Only the shared field changes: the instance Clear was called on, and any caller still
        ' holding it, keep their old values.
        defaultInstanceValue = New HVGuestConsoleSettings()
    End Sub

End Class
