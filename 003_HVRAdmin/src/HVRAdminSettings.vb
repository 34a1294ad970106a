Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Xml.Serialization

''' <summary>
''' Holds the tool's settings: refresh interval, admin password and server list. A single shared
''' instance is reached through Default, and it is saved as XML next to the executable.
''' </summary>
<Serializable()> _
<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
<Description("Servers settings")> _
Public Class HVRAdminSettings

#Region " General Settings "

    Const SettingsCategory As String = "Settings"
    Const HVServersCategory As String = "Hyper-V Servers"

    ''' <summary>
    ''' 5000 ms is 5 seconds between refreshes, and 0 turns refreshing off.
    ''' </summary>
    Private Const DefaultUpdateInterval As UInteger = 5000
    Private updateIntervalValue As UInteger = DefaultUpdateInterval
    <DisplayName("Update interval")> _
    <Category(SettingsCategory)> _
    <Description("Update interval in milli seconds (0=no refresh)")> _
    Public Property UpdateInterval As UInteger
        Get
            Return Me.updateIntervalValue
        End Get

        Set(value As UInteger)
            Me.updateIntervalValue = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the ShouldSerialize naming pattern, so only an interval other than 5000 counts
    ''' as changed from its default.
    ''' </summary>
    Private Function ShouldSerializeUpdateInterval() As Boolean
        Return Me.updateIntervalValue <> DefaultUpdateInterval
    End Function

    ''' <summary>
    ''' A tab marks "no password" so the stored element always holds encrypted text. A password
    ''' that is exactly one tab therefore loads back as empty.
    ''' </summary>
    Private Const NullPassword As String = vbTab

    Private passwordAdministratorValue As String = String.Empty
    <XmlIgnore()> _
    <DisplayName("Admin password")> _
    <PasswordPropertyText(True)> _
    <Category(SettingsCategory)> _
    <Description("Admin Password require for change Settings (null=no password).")> _
    Public Property PasswordAdministrator As String
        Get
            Return Me.passwordAdministratorValue
        End Get

        Set(value As String)
            Me.passwordAdministratorValue = value
        End Set
    End Property

    ''' <summary>
    ''' XML serialization of (and encrypted copy of) the Password property.
    ''' </summary>
    <XmlElement("PasswordAdministrator")> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <Browsable(False)> _
    Public Property XmlPasswordAdministrator As String
        Get
            ' Save NullPassword when no password is set, otherwise the password, both encrypted.
            If String.IsNullOrEmpty(Me.PasswordAdministrator) Then
                ' An empty or Nothing password is stored as the encrypted marker, never as
                ' empty text.
                Return Util.EncryptByRijndael(NullPassword)
            Else
                Return Util.EncryptByRijndael(Me.PasswordAdministrator)
            End If
        End Get
        Set(ByVal value As String)
            Dim decrypt As String = Util.DecryptByRijndael(value)
            ' Comparison runs on the decrypted text, so the marker must stay the same value
            ' used when saving.
            If decrypt = NullPassword Then
                Me.PasswordAdministrator = String.Empty
            Else
                Me.PasswordAdministrator = decrypt
            End If
        End Set
    End Property
#End Region

#Region " Servers "

    ''' <summary>
    ''' Starts as an empty list, so the getter returns Nothing only if the setter was given
    ''' Nothing.
    ''' </summary>
    Private hvServersValue As New List(Of HVRAdminServerSettings)

    ''' <summary>
    ''' List of Hyper-V Servers.
    ''' </summary>
    <Category(HVServersCategory)> _
    <DisplayName("Hyper-V servers list")> _
    <Description(HVServersCategory)> _
    Public Property HVServers As List(Of HVRAdminServerSettings)
        Get
            Return Me.hvServersValue
        End Get

        Set(value As List(Of HVRAdminServerSettings))
            Me.hvServersValue = value
        End Set
    End Property

#End Region

#Region " Singleton pattern and persistence "

    ' Path of the settings file in the application directory.
    Private ReadOnly Property FilePath() As String
        Get
            ' The file sits beside the executable, so saving needs write access to that
            ' folder.
            Return Path.Combine( _
                My.Application.Info.DirectoryPath, _
                "HVRAdmin.settings" _
                )
        End Get
    End Property

    ' Prevent outside instantiation of this class to enforce the "Default Instance" singleton pattern.
    Private Sub New()
    End Sub

    ' The "Default Instance" of the settings class for this application.
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Shared ReadOnly Property [Default]() As HVRAdminSettings
        Get
            Return defaultInstanceValue
        End Get
    End Property
    ''' <summary>
    ''' Created when the class is first used, and the private constructor keeps it the only
    ''' instance.
    ''' </summary>
    Private Shared defaultInstanceValue As New HVRAdminSettings()

    ''' <summary>
    ''' Save this object as an XML file in the application directory.
    ''' </summary>
    Public Sub Save()
        ' Writes this shared instance, including the encrypted password elements, to FilePath.
        Util.XmlSerialize(Me.FilePath, Me)
    End Sub

    ''' <summary>
    ''' Try loading the settings XML from the application directory.
    ''' </summary>
    ''' <returns>True if loaded successfully, False if not.</returns>
    Public Function Load() As Boolean
        ' Fills this existing instance in place, so references taken from Default stay valid.
        Return Util.XmlDeserialize(Me.FilePath, Me)
    End Function

#End Region

End Class

#Region " Expose as service "

''' <summary>
''' Exposes the settings class as a My.Settings-like service.
''' </summary>
<HideModuleName()> _
Public Module HVRAdminSettingsDefaultProperty

    ''' <summary>
    ''' Simplified access to the settings for this Application. User code should always
    ''' refer to the settings as "HVRAdminConfiguration.[PropertyName]"
    ''' </summary>
    Public ReadOnly Property HVRAdminConfiguration As HVRAdminSettings
        Get
            Return HVRAdminSettings.Default()
        End Get
    End Property
End Module

#End Region
