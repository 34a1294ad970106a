''' <summary>
''' Drives MainForm through its list, host labels, error label, state LEDs and action controls. Each
''' test starts from the sample settings loaded by GuestConsoleTest, and ShownForm and Refresh pump
''' messages until the status reads "Last refresh" before asserting. Settings edited in memory are
''' picked up by the next Refresh, and tests that change them before the form opens also save them
''' first.
''' </summary>
Public Class MainFormTests
    Inherits GuestConsoleTest

    <Fact>
    Public Sub RefreshListsTheEnabledMachinesOfTheEnabledServers()
        Using form As MainForm = ShownForm()
            ' Only enabled machines of enabled servers are listed, in settings order, each with
            ' its state.
            Assert.Equal({"WebServer|Enabled", "TestClient|Disabled", "Database|Suspended"}, Refresh(form))
            ' After name and state come the remaining columns of the first row, in column order.
            Assert.Equal({"OK", "12%", "2", "2 GB", "35%", "Yes"}, form.lsvMain.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(2).Select(Function(s) s.Text))
            Assert.Equal("8", form.lblHVCPUsValue.Text)
            Assert.Equal("localhost.example.local", form.lblHVDNSNameValue.Text)

            ' Disabling TestClient in memory is enough for the next refresh. Database, selected at
            ' index 2 beforehand, must stay selected at its new index 1.
            Machine("TestClient").Enabled = False
            form.lsvMain.Items(2).Selected = True
            Assert.Equal({"WebServer|Enabled", "Database|Suspended"}, Refresh(form))
            Assert.True(form.lsvMain.Items(1).Selected)

            ' With the only enabled server disabled, the list empties and the host labels clear.
            HVGuestConsoleConfiguration.HVServers(0).Enabled = False
            Assert.Empty(Refresh(form))
            Assert.Equal(String.Empty, form.lblHVCPUsValue.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreachableHostShowsItsErrorAndTheOthersStillList()
        ' Enabling the second, unreachable server only adds the error label with the message in
        ' its tooltip. The first server's three machines still list.
        HVGuestConsoleConfiguration.HVServers(1).Enabled = True
        HVGuestConsoleConfiguration.Save()
        Using form As MainForm = ShownForm()
            Assert.Equal(3, form.lsvMain.Items.Count)
            Assert.True(form.lblError.Visible)
            Assert.Equal("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", form.lblError.ToolTipText)
        End Using
    End Sub

    <Fact>
    Public Sub EachStateHasItsLed()
        Dim states() As VirtualMachine.Statuses = {VirtualMachine.Statuses.Disabled, VirtualMachine.Statuses.Enabled, VirtualMachine.Statuses.Paused, VirtualMachine.Statuses.Unknown, VirtualMachine.Statuses.Suspended, VirtualMachine.Statuses.Starting}
        ' A new form is built for each state. StateImageIndex must map every status to the
        ' image-list key of its LED file.
        Assert.Equal({"LedOff.png", "LedGreen.png", "LedYellow.png", "LedRed.png", "LedAzure.png", "LedOrange.png"}, states.Select(Function(s) New MainForm().imlListMain.Images.Keys(MainForm.StateImageIndex(s))))
    End Sub

    <Fact>
    Public Sub ActionsFollowTheMachinesSettingsAndState()
        ' PauseEnabled set to False must disable Pause on the toolbar, the menu and the context
        ' menu alike.
        Machine("WebServer").PauseEnabled = False
        HVGuestConsoleConfiguration.Save()
        Using form As MainForm = ShownForm()
            Assert.True(form.lsvMain.Items(0).Selected)
            Assert.False(form.btnPause.Enabled Or form.mniActionsPause.Enabled Or form.cmiListViewPause.Enabled)
            Assert.True(form.btnShutdown.Enabled And form.mniActionsShutdown.Enabled And form.cmiListViewShutdown.Enabled)
            Assert.False(form.btnStart.Enabled)

            form.lsvMain.Items(1).Selected = True
            Assert.True(form.btnStart.Enabled)
            Assert.False(form.btnStop.Enabled)
            ' Starting from the menu triggers a refresh. The host's EnabledState must then read 2,
            ' and Stop becomes available.
            form.mniActionsStart.PerformClick()
            WaitForRefresh(form)
            Assert.Equal("Enabled", form.lsvMain.Items(1).SubItems(1).Text)
            Assert.Equal("2", CStr(Instance("Msvm_ComputerSystem", "ElementName", "TestClient").Attribute("EnabledState")))
            Assert.True(form.btnStop.Enabled)
        End Using
    End Sub

End Class
