''' <summary>
''' Checks settings persistence, HyperVServer's reading of the host, the machine-name drop-down and
''' the admin password form. Save and Load work on the one Default instance that
''' HVGuestConsoleConfiguration and Machine also reach, so edits through any of them are saved and
''' restored together. Each test starts from the sample settings copied into the temporary settings
''' folder.
''' </summary>
Public Class SettingsTests
    Inherits GuestConsoleTest

    <Fact>
    Public Sub SettingsSaveAndLoadBackIntoDefault()
        ' Default is the same object Machine reads through HVGuestConsoleConfiguration, so both
        ' edits below are saved together.
        Dim settings As HVGuestConsoleSettings = HVGuestConsoleSettings.Default
        settings.UpdateInterval = 2000
        Machine("TestClient").StartEnabled = False
        settings.HVServers(0).Password = "host secret"
        settings.Save()
        ' The saved file must hold no Username element and no plain-text host password.
        Assert.DoesNotContain("<Username", File.ReadAllText(SettingsPath))
        Assert.DoesNotContain("host secret", File.ReadAllText(SettingsPath))

        ' Values changed after the save must be overwritten by Load.
        settings.UpdateInterval = 0
        Machine("TestClient").StartEnabled = True
        Assert.True(settings.Load())
        ' Load fills the existing Default instance in place rather than replacing it, so
        ' references held elsewhere stay valid.
        Assert.Same(settings, HVGuestConsoleSettings.Default)
        Assert.Equal(2000UI, settings.UpdateInterval)
        Assert.False(Machine("TestClient").StartEnabled)
        Assert.Equal("host secret", settings.HVServers(0).Password)
        ' After loading, each machine's HyperVServerSettings points back to the server object that
        ' contains it.
        Assert.Same(HVGuestConsoleConfiguration.HVServers(0), Machine("TestClient").HyperVServerSettings)
    End Sub

    <Fact>
    Public Sub HyperVServerReadsTheHost()
        Dim server As New HyperVServer("localhost", "", "")
        server.Refresh()

        Assert.Equal({"WebServer", "TestClient", "Database"}, server.VirtualMachines.Cast(Of String)())
        Assert.Equal("Microsoft Windows Server 2008 R2 Datacenter", server.OperatingSystem)
        Assert.Equal("localhost.example.local", server.DNSName)
        Assert.Equal(8UI, server.CPUs)
        ' This is 16 × 1024³ = 17179869184 bytes of physical memory.
        Assert.Equal(17179869184UL, server.Memory)
        Assert.Equal(New Date(2024, 9, 2, 9, 0, 0, DateTimeKind.Utc), server.InstallDate.ToUniversalTime())
        ' For each drive letter, the test checks the media type and whether media is loaded.
        Assert.Equal({"D:|DVD-ROM|True", "E:|DVD Writer|False"}, server.CDROMs.Select(Function(c) c.Drive & "|" & c.MediaType & "|" & c.MediaLoaded))
        ' Each full path is rebuilt from Drive, Path, Name and Extension, with the size in bytes.
        Assert.Equal({"c:\iso\win2008r2.iso|3181234176", "c:\iso\tools.iso|52428800"}, server.GetIsoFiles().Select(Function(f) f.Drive & f.Path & f.Name & "." & f.Extension & "|" & f.Size))
    End Sub

    ''' <summary>
    ''' A minimal ITypeDescriptorContext that carries only Instance, which is all the converter uses
    ''' here. GetService returns Nothing.
    ''' </summary>
    Private Class Context
        Implements ITypeDescriptorContext
        Public Property Instance As Object Implements ITypeDescriptorContext.Instance
        Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub
        Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Nothing
        End Function
    End Class

    <Fact>
    Public Sub TheMachineNameDropDownOffersTheHostsMachines()
        Dim context As New Context With {.Instance = Machine("Database")}
        ' The converter is looked up through TypeDescriptor so that attributes on the Name
        ' property apply.
        Dim converter As TypeConverter = TypeDescriptor.GetProperties(context.Instance)("Name").Converter

        Assert.True(converter.GetStandardValuesSupported(context))
        ' The standard values are the host's machine names, in the host's order.
        Assert.Equal({"WebServer", "TestClient", "Database"}, converter.GetStandardValues(context).Cast(Of String)())
    End Sub

    <Fact>
    Public Sub AWrongAdminPasswordKeepsThePasswordFormOpen()
        HVGuestConsoleConfiguration.PasswordAdministrator = "secret"
        Using form As New PasswordForm(), closeMessages As New Timer With {.Interval = 200}
            ' Every 200 ms, this closes any open form other than the password form.
            AddHandler closeMessages.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList().ForEach(Sub(f) f.Close())
            closeMessages.Start()
            form.Show()
            form.txtPassword.Text = "wrong"
            form.btnOK.PerformClick()
            ' A wrong password leaves DialogResult at None and the form still shown.
            Assert.Equal(DialogResult.None, form.DialogResult)
            Assert.True(form.Visible)

            form.txtPassword.Text = "secret"
            form.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
        End Using
    End Sub

End Class
