' Holds one server's connection settings (host name, user name, password and virtual machine list)
' for editing in a property grid and for saving through XML serialization. The plain Password
' property is excluded from XML. Instead, XmlPassword passes it through Util's Rijndael encryption
' when writing and through decryption when reading, so the file stores only the encrypted form.
' Enabled is written only when it is false, following the ShouldSerialize naming convention.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization

''' <summary>
''' Server settings
''' </summary>
Public Class HVRAdminServerSettings
    Private serversConfiguration As HVRAdminSettings = Nothing

    Public Sub New()
        ' The field initializer runs first and leaves the host name empty, so this replaces it
        ' with a placeholder. New entries therefore start with a non-empty host name, which the
        ' setter's rule requires.
        Me.hostnameValue = "HVServerName"
    End Sub

    Private Const DefaultEnabled As Boolean = True
    Private enabledValue As Boolean = DefaultEnabled

    <Description("If disabled not show in console")> _
    <DisplayName("Enabled")> _
    Public Property Enabled As Boolean
        Get
            Return Me.enabledValue
        End Get

        Set(value As Boolean)
            Me.enabledValue = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the server is disabled, so the default value True is left out of the
    ''' XML file.
    ''' </summary>
    Private Function ShouldSerializeEnabled() As Boolean
        Return Not Me.enabledValue
    End Function

    Private hostnameValue As String = String.Empty

    ''' <summary>
    ''' Server host name
    ''' </summary>
    Public Property Hostname As String
        Get
            Return Me.hostnameValue
        End Get

        Set(value As String)
            ' Both Nothing and "" are rejected, so the host name cannot be cleared through this
            ' setter.
            If String.IsNullOrEmpty(value) Then
                Throw New ArgumentNullException
            Else
                Me.hostnameValue = value
            End If
        End Set
    End Property

    Private usernameValue As String = String.Empty

    ''' <summary>
    ''' Username
    ''' </summary>
    Public Property Username As String
        Get
            Return Me.usernameValue
        End Get

        Set(value As String)
            Me.usernameValue = value
        End Set
    End Property

    Private passwordValue As String = String.Empty

    ''' <summary>
    ''' Password property.
    ''' </summary>
    <XmlIgnore()> _
    <PasswordPropertyText(True)> _
    Public Property Password As String
        Get
            Return Me.passwordValue
        End Get

        Set(value As String)
            Me.passwordValue = value
        End Set
    End Property

    ''' <summary>
    ''' XML serialization of (and encrypted copy of) the Password property.
    ''' </summary>
    <XmlElement("Password")> _
    <Browsable(False)> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Public Property XmlPassword As String
        Get
            ' Always save if we are serializing.
            Return Util.EncryptByRijndael(Me.Password)
        End Get

        Set(ByVal value As String)
            ' Deserialization restores the plain password through this setter by decrypting the
            ' stored element.
            Me.Password = Util.DecryptByRijndael(value)
        End Set
    End Property

    ' VMList

    Private vmListValue As New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Virtual machine list
    ''' </summary>
    <DisplayName("Virtual machine list")> _
    <EditorAttribute("System.Windows.Forms.Design.StringCollectionEditor, System.Design, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <Description("Hyper-V Servers list")> _
    Public Property VMList As System.Collections.Specialized.StringCollection
        Get
            Return Me.vmListValue
        End Get

        Set(value As System.Collections.Specialized.StringCollection)
            Me.vmListValue = value
        End Set
    End Property

    ''' <summary>
    ''' Lists and editors that call ToString show each server by its host name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.hostnameValue
    End Function

End Class
