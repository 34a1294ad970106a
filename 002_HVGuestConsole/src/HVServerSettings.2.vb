Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' One Hyper-V host with its credentials and the guest machines the console shows for it.
''' </summary>
Public Class HVServerSettings

#Region " Enabled "

    Private Const DefaultEnabled As Boolean = True
    Private enabledValue As Boolean = DefaultEnabled
    <Description("If disabled not show in console"), DisplayName("Enabled")>
    Public Property Enabled() As Boolean
        Get
            Return enabledValue
        End Get
        Set(ByVal value As Boolean)
            enabledValue = value
        End Set
    End Property
    Private Function ShouldSerializeEnabled() As Boolean
        Return (enabledValue <> DefaultEnabled)
    End Function

#End Region

#Region " Hostname "

    Private hostnameValue As String = String.Empty
    Public Property Hostname() As String
        Get
            Return hostnameValue
        End Get
        Set(ByVal value As String)
            ' Empty strings are rejected too, with ArgumentNullException, so Hostname can
            ' never be set to empty.
            If String.IsNullOrEmpty(value) Then Throw New ArgumentNullException()
            hostnameValue = value
        End Set
    End Property

#End Region

#Region " Username "

    Private usernameValue As String = String.Empty
    ''' <summary>
    ''' DefaultValue("") lets XmlSerializer omit an empty user name and makes the grid show it
    ''' as unchanged.
    ''' </summary>
    <DefaultValue("")>
    Public Property Username() As String
        Get
            Return usernameValue
        End Get
        Set(ByVal value As String)
            usernameValue = value
        End Set
    End Property

#End Region

#Region " Password "

    Private passwordValue As String = String.Empty
    ''' <summary>
    ''' Masked in the grid; an empty password is omitted from the XML like the user name.
    ''' </summary>
    <DefaultValue(""), PasswordPropertyText(True)>
    Public Property Password() As String
        Get
            Return passwordValue
        End Get
        Set(ByVal value As String)
            passwordValue = value
        End Set
    End Property

#End Region

#Region " VirtualMachines "

    ''' <summary>
    ''' Created with Me, so every machine added through the collection gets this server as its
    ''' back reference.
    ''' </summary>
    Private virtualMachinesValue As New VirtualMachineSettingsCollection(Me)
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), DisplayName("Virtual machine list"), Description("Hyper-V Virtual machines list")>
    Public Property VirtualMachines() As VirtualMachineSettingsCollection
        Get
            Return virtualMachinesValue
        End Get
        Set(ByVal value As VirtualMachineSettingsCollection)
            virtualMachinesValue = value
        End Set
    End Property

#End Region

#Region " Methods "

    Public Overrides Function ToString() As String
        Return hostnameValue
    End Function

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Placeholder host name, needed because the field starts empty and the setter rejects
    ''' empty values.
    ''' </summary>
    Private Sub New()
        MyBase.New()
        hostnameValue = "HVServerHostname"
    End Sub
#End Region

End Class
