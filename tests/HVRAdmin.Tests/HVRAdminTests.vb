<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The remote admin against the stand-in host, with the sample settings of stubs/ beside the program.
''' </summary>
Public Class HVRAdminTests
    Inherits StandInHost

    ''' <summary>
    ''' The settings file sits beside the program, where HVRAdminConfiguration reads and writes it.
    ''' </summary>
    Private ReadOnly settingsPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HVRAdmin.settings")

    Public Sub New()
        ' The sample overwrites anything an earlier test saved, so each test starts from the same
        ' settings.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample", "HVRAdmin.settings"), settingsPath, True)
        Assert.True(HVRAdminConfiguration.Load())
    End Sub

    Private Function Rows(ByVal form As FormMain) As String()
        ' The list is refreshed before reading, so each call reflects the current configuration
        ' and host state.
        form.RefreshList()
        Return form.lsvMain.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub SettingsSaveWithEncryptedPasswordsAndLoadBack()
        HVRAdminConfiguration.PasswordAdministrator = "admin secret"
        HVRAdminConfiguration.HVServers(0).Password = "host secret"
        HVRAdminConfiguration.Save()
        Dim text As String = File.ReadAllText(settingsPath)
        ' Neither password appears as plain text. The host password appears in its encrypted form,
        ' since the same text under the same key encrypts to the same Base64.
        Assert.DoesNotContain("secret", text)
        Assert.Contains(Util.EncryptByRijndael("host secret"), text)

        HVRAdminConfiguration.PasswordAdministrator = String.Empty
        HVRAdminConfiguration.HVServers(0).Password = String.Empty
        Assert.True(HVRAdminConfiguration.Load())
        Assert.Equal("admin secret", HVRAdminConfiguration.PasswordAdministrator)
        Assert.Equal("host secret", HVRAdminConfiguration.HVServers(0).Password)

        HVRAdminConfiguration.PasswordAdministrator = String.Empty
        HVRAdminConfiguration.Save()
        ' An empty admin password is saved as the encryption of a tab, and Load must turn it back
        ' into an empty string.
        Assert.Contains("<PasswordAdministrator>" & Util.EncryptByRijndael(vbTab) & "<", File.ReadAllText(settingsPath))
        HVRAdminConfiguration.PasswordAdministrator = "changed"
        HVRAdminConfiguration.Load()
        Assert.Equal(String.Empty, HVRAdminConfiguration.PasswordAdministrator)
    End Sub

    <Fact>
    Public Sub ListsTheMachinesOfTheVMListWithTheirState()
        ' The third VMList entry is replaced with a name the host lacks, which lists as "Not
        ' found".
        HVRAdminConfiguration.HVServers(0).VMList.RemoveAt(2)
        HVRAdminConfiguration.HVServers(0).VMList.Add("Missing")
        Using form As New FormMain()
            Assert.Equal({"localhost|WebServer|Enabled", "localhost|TestClient|Disabled", "localhost|Missing|Not found"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Public Sub TurnOnChangesTheStateOfTheSelectedMachine()
        Using form As New FormMain()
            ' The form is shown so that selecting a row and clicking its buttons behave as in use.
            form.Show()
            form.lsvMain.Items(1).Selected = True
            form.btnTurnOn.PerformClick()
            ' Rows refreshes first, so the row shows the state after TurnOn, which the host's
            ' EnabledState of 2 confirms.
            Assert.Equal("localhost|TestClient|Enabled", Rows(form)(1))
            Assert.Equal("2", CStr(Instance("Msvm_ComputerSystem", "ElementName", "TestClient").Attribute("EnabledState")))
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreachableServerShowsItsError()
        ' An unknown host yields a single row with an empty name and the connection error.
        HVRAdminConfiguration.HVServers(0).Hostname = "hv99"
        Using form As New FormMain()
            Assert.Equal({"hv99||The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Public Sub TheSettingsGridListsTheServerList()
        Using grid As New PropertyGrid With {.SelectedObject = HVRAdminConfiguration}
            Dim root As GridItem = grid.SelectedGridItem
            ' Walks up to the root grid item, whose grandchildren are the property rows and so
            ' carry the display labels.
            While root.Parent IsNot Nothing
                root = root.Parent
            End While
            Dim labels = root.GridItems.Cast(Of GridItem)().SelectMany(Function(c) c.GridItems.Cast(Of GridItem)()).Select(Function(i) i.Label)
            Assert.Contains("Hyper-V servers list", labels)
        End Using
    End Sub

End Class
