Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Single settings object reached through Default; the private constructor means only this
''' class can create instances.
''' </summary>
<Serializable(), EditorBrowsable(ComponentModel.EditorBrowsableState.Never), Description("Servers settings")>
Public Class HVGuestConsoleSettings

    Private Const SettingsCategory As String = "Settings"
    Private Const HVServersCategory As String = "Hyper-V Servers"
    Private Const SecurityCategory As String = "Security"
    Private Const RDPCategory As String = "RDP"

    ''' <summary>
    ''' Shared instance behind Default; Clear swaps in a new object rather than resetting this
    ''' one's fields.
    ''' </summary>
    Shared defaultInstanceValue As New HVGuestConsoleSettings()

#Region " Object Lifetime "

    Private Sub New()
        MyBase.New()
    End Sub

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    Public Shared ReadOnly Property [Default]() As HVGuestConsoleSettings
        Get
            Return defaultInstanceValue
        End Get
    End Property

    ''' <summary>
    ''' Per-user roaming application data folder, e.g.
    ''' &lt;ApplicationData&gt;\&lt;CompanyName&gt;\&lt;ProductName&gt;\&lt;ProductName&gt;.settings,
    ''' so each Windows user gets a separate file.
    ''' </summary>
    Private ReadOnly Property FilePath() As String
        Get
            Dim commonApplicationData = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            Dim companyName = Application.CompanyName
            Dim productName = Application.ProductName
            Return Path.Combine(Path.Combine(Path.Combine(commonApplicationData, companyName), productName), productName + ".settings")
        End Get
    End Property

#End Region

#Region " Settings Category "

    ''' <summary>
    ''' 10000 ms is 10 seconds; UInteger rules out negative intervals, and 0 means no refresh.
    ''' </summary>
    Private Const DefaultUpdateInterval As UInteger = 10000
    Private updateIntervalValue As UInteger = DefaultUpdateInterval
    <Category(SettingsCategory), Description("Update interval in milli seconds (0=no refresh)"), DisplayName("Update interval")>
    Public Property UpdateInterval() As UInteger
        Get
            Return updateIntervalValue
        End Get
        Set(ByVal value As UInteger)
            updateIntervalValue = value
        End Set
    End Property
    ''' <summary>
    ''' True only when the interval differs from 10000, so the property grid shows it as changed
    ''' and can reset it to the default.
    ''' </summary>
    Private Function ShouldSerializeUpdateInterval() As Boolean
        Return updateIntervalValue <> DefaultUpdateInterval
    End Function

    ''' <summary>
    ''' A single tab character is the marker compared against when deciding whether to serialize
    ''' the password.
    ''' </summary>
    Private Const NullPassword As String = vbTab
    Private passwordAdministratorValue As String = String.Empty
    <PasswordPropertyText(True), DisplayName("Admin password"), Category(SettingsCategory), Description("Admin Password require for change settings (null=no password)")>
    Public Property PasswordAdministrator() As String
        Get
            Return passwordAdministratorValue
        End Get
        Set(ByVal value As String)
            passwordAdministratorValue = value
        End Set
    End Property
    ''' <summary>
    ''' The password counts as changed unless it equals the tab marker, so an empty password is
    ''' also treated as changed.
    ''' </summary>
    Private Function ShouldSerializePasswordAdministrator() As Boolean
        Return (passwordAdministratorValue <> NullPassword)
    End Function

#End Region

#Region " Hyper-V Servers Category "

    Private hvServersValue As New List(Of HVServerSettings)
    <DisplayName("Hyper-V servers list"), Description("Hyper-V Servers"), Category(HVServersCategory)>
    Public Property HVServers() As List(Of HVServerSettings)
        Get
            Return hvServersValue
        End Get
        Set(ByVal value As List(Of HVServerSettings))
            hvServersValue = value
        End Set
    End Property

#End Region

#Region " Security Category "

    ''' <summary>
    ''' Save overwrites this with the SID of the account running it; ReadOnly keeps it from
    ''' being edited in the grid.
    ''' </summary>
    Private ownerSIDValue As String = String.Empty
    <DisplayName("Owner SID"), [ReadOnly](True), Category(SecurityCategory), Description("The Owner SID is used to verify that the settings file is used exclusively by the user from which it was created")>
    Public Property OwnerSID() As String
        Get
            Return ownerSIDValue
        End Get
        Set(ByVal value As String)
            ownerSIDValue = value
        End Set
    End Property

#End Region

#Region " RDP Category "

    Private Const DefaultRDPClientExecutablePath As String = "mstsc.exe"
    Private rdpClientExecutablePathValue As String = DefaultRDPClientExecutablePath
    <Category(RDPCategory), Description("RDP Client executable path"), DisplayName("RDP Client executable path")>
    Public Property RDPClientExecutablePath() As String
        Get
            Return rdpClientExecutablePathValue
        End Get
        Set(ByVal value As String)
            rdpClientExecutablePathValue = value
        End Set
    End Property
    ''' <summary>
    ''' True only when the path differs from "mstsc.exe".
    ''' </summary>
    Private Function ShouldSerializeRDPClientExecutablePath() As Boolean
        Return (rdpClientExecutablePathValue <> DefaultRDPClientExecutablePath)
    End Function

    Private Const DefaultRDPClientExecutableArguments As String = "/f /admin"
    Private rdpClientExecutableArgumentsValue As String = DefaultRDPClientExecutableArguments
    <Category(RDPCategory), Description("Parameters for RDP Client, above some examples:" & vbCrLf & "/f=Full screen" & vbCrLf & "/admin=administrative connection" & vbCrLf & "/public=public mode (passwords and bitmaps are not cached)"), DisplayName("RDP Client executable arguments")>
    Public Property RDPClientExecutableArguments() As String
        Get
            Return rdpClientExecutableArgumentsValue
        End Get
        Set(ByVal value As String)
            rdpClientExecutableArgumentsValue = value
        End Set
    End Property
    ''' <summary>
    ''' True only when the arguments differ from "/f /admin".
    ''' </summary>
    Private Function ShouldSerializeRDPClientExecutableArguments() As Boolean
        Return (rdpClientExecutableArgumentsValue <> DefaultRDPClientExecutableArguments)
    End Function

#End Region

#Region " Methods "

    ''' <summary>
    ''' The SID is stamped before serializing, so the saved file always carries the SID of the
    ''' account that saved it.
    ''' </summary>
    Public Sub Save()
        ownerSIDValue = Security.Principal.WindowsIdentity.GetCurrent().User.Value()
        Util.XmlSerialize(FilePath, Me, True)
    End Sub

    ''' <summary>
    ''' Returns whatever Util.XmlDeserialize reports for the per-user file path.
    ''' </summary>
    Public Function Load() As Boolean
        Return Util.XmlDeserialize(FilePath, Me, True)
    End Function

    ''' <summary>
    ''' Replaces the shared instance with one holding only defaults. References taken from
    ''' Default earlier still point to the old object and its data.
    ''' </summary>
    Public Sub Clear()
        defaultInstanceValue = Nothing
        defaultInstanceValue = New HVGuestConsoleSettings()
    End Sub

#End Region

End Class
