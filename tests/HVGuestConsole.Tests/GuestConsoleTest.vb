<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A test of the guest console: the stand-in host copied, the settings folder in the same temporary
''' folder, and the sample settings of stubs/ saved there, where the console reads them.
''' </summary>
Public MustInherit Class GuestConsoleTest
    Inherits StandInHost

    Protected ReadOnly Property SettingsPath As String

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        HVGuestConsoleConfiguration.Clear()
        HVGuestConsoleConfiguration.Save()
        SettingsPath = Directory.GetFiles(Folder, "*.settings", SearchOption.AllDirectories).Single()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample", "HVGuestConsole.settings"), SettingsPath, True)
        Assert.True(HVGuestConsoleConfiguration.Load())
    End Sub

    Protected Shared Function Machine(ByVal name As String) As VirtualMachineSettings
        Return HVGuestConsoleConfiguration.HVServers(0).VirtualMachines.Single(Function(m) m.Name = name)
    End Function

    ''' <summary>
    ''' Pumps the form's messages until its refresh has drawn the list.
    ''' </summary>
    Protected Shared Sub WaitForRefresh(ByVal form As MainForm)
        Dim deadline As Date = Now.AddSeconds(20)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until form.lblStatus.Text.StartsWith("Last refresh") OrElse Now > deadline
    End Sub

    Protected Shared Function Refresh(ByVal form As MainForm) As String()
        form.btnRefresh.PerformClick()
        WaitForRefresh(form)
        Return form.lsvMain.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()
    End Function

    Protected Shared Function ShownForm() As MainForm
        Dim form As New MainForm()
        form.Show()
        WaitForRefresh(form)
        Return form
    End Function

End Class
