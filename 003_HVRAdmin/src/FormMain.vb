''' <summary>
''' Lists, for each enabled server, the machines named in its VMList with their state, and turns the
''' selected one on, off or shuts it down.
''' </summary>
Public Class FormMain

    ''' <summary>
    ''' The saved settings must load before ApplySettings, so that the timer and the first listing
    ''' use them.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        HVRAdminConfiguration.Load()
        Me.ApplySettings()
    End Sub

    ''' <summary>
    ''' Refreshes every UpdateInterval ms (0 = no refresh) and lists again.
    ''' </summary>
    Private Sub ApplySettings()
        ' An UpdateInterval of 0 disables the timer. A positive one becomes the tick interval, and
        ' CInt throws if the value is above Integer.MaxValue.
        Me.tmrMain.Enabled = HVRAdminConfiguration.UpdateInterval > 0
        If Me.tmrMain.Enabled Then Me.tmrMain.Interval = CInt(HVRAdminConfiguration.UpdateInterval)
        ' The list is rebuilt every time settings are applied, so edited servers or VMLists show
        ' at once.
        Me.RefreshList()
    End Sub

    ''' <summary>
    ''' A server that cannot be read shows its error in one row; the other servers still list.
    ''' </summary>
    Friend Sub RefreshList()
        ' The selection is remembered by the item's Name, a key such as "localhost\TestClient", so
        ' it can be restored once the rows are rebuilt. When zero or several rows are selected,
        ' nothing is restored.
        Dim selected As String = If(Me.lsvMain.SelectedItems.Count = 1, Me.lsvMain.SelectedItems(0).Name, Nothing)
        Me.lsvMain.BeginUpdate()
        Me.lsvMain.Items.Clear()
        For Each server As HVRAdminServerSettings In HVRAdminConfiguration.HVServers.Where(Function(s) s.Enabled)
            Try
                ' A null machine list is replaced by an empty one, so every name in the server's
                ' VMList then shows "Not found".
                Dim machines As List(Of VirtualMachine) = If(New HVServer(server.Hostname, server.Username, server.Password).VirtualMachines, New List(Of VirtualMachine))
                For Each name As String In server.VMList
                    ' Names match case-insensitively. Find returns Nothing when the host has no
                    ' machine of that name.
                    Dim vm As VirtualMachine = machines.Find(Function(m) String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase))
                    ' The item key is host and machine name joined by a backslash, and it must
                    ' match the key captured in selected for the selection to be restored.
                    Dim item As ListViewItem = Me.lsvMain.Items.Add(server.Hostname & "\" & name, server.Hostname, -1)
                    item.SubItems.Add(name)
                    item.SubItems.Add(If(vm Is Nothing, "Not found", vm.Status.ToString()))
                    ' Tag carries the machine to Act. A "Not found" row gets Nothing, so the
                    ' actions ignore it.
                    item.Tag = vm
                    item.Selected = item.Name = selected
                Next
            Catch ex As Exception
                ' An exception for one server adds a red row with the host, an empty name and the
                ' message, then the loop moves on to the next server. Rows already added for the
                ' failing server remain.
                Dim item As ListViewItem = Me.lsvMain.Items.Add(server.Hostname)
                item.SubItems.Add(String.Empty)
                item.SubItems.Add(ex.Message)
                item.ForeColor = Color.Red
            End Try
        Next
        Me.lsvMain.EndUpdate()
    End Sub

    Private Sub Act(ByVal action As Action(Of VirtualMachine))
        ' This acts only when exactly one row is selected and that row has a machine.
        If Me.lsvMain.SelectedItems.Count <> 1 OrElse Me.lsvMain.SelectedItems(0).Tag Is Nothing Then Return
        Try
            action(DirectCast(Me.lsvMain.SelectedItems(0).Tag, VirtualMachine))
        Catch ex As Exception
            ' The error is shown, and the list is still refreshed afterwards, so the displayed
            ' state follows the host whether or not the action succeeded.
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.RefreshList()
    End Sub

    Private Sub btnTurnOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTurnOn.Click
        Me.Act(Sub(vm) vm.TurnOn())
    End Sub

    Private Sub btnTurnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTurnOff.Click
        Me.Act(Sub(vm) vm.TurnOff())
    End Sub

    Private Sub btnShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShutdown.Click
        Me.Act(Sub(vm) vm.Shutdown(False))
    End Sub

    ''' <summary>
    ''' The Refresh button and every timer tick share this handler.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click, tmrMain.Tick
        Me.RefreshList()
    End Sub

    ''' <summary>
    ''' Behind the admin password where one is set: OK saves the settings, Cancel loads the saved ones back.
    ''' </summary>
    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        ' The password prompt appears only when an admin password is set. Cancel or a wrong
        ' password leaves the settings untouched.
        If Not String.IsNullOrEmpty(HVRAdminConfiguration.PasswordAdministrator) Then
            Dim password As New TextBox With {.UseSystemPasswordChar = True, .Dock = DockStyle.Top}
            If Me.ShowDialog("Admin password", password) <> DialogResult.OK Then Return
            If password.Text <> HVRAdminConfiguration.PasswordAdministrator Then
                MessageBox.Show(Me, "Wrong password!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If
        ' The PropertyGrid edits the configuration object in place, so Cancel must reload the
        ' saved file to discard the edits. Either way, ApplySettings then restarts the timer and
        ' lists again.
        If Me.ShowDialog("Settings", New PropertyGrid With {.SelectedObject = HVRAdminConfiguration, .Dock = DockStyle.Fill}) = DialogResult.OK Then
            HVRAdminConfiguration.Save()
        Else
            HVRAdminConfiguration.Load()
        End If
        Me.ApplySettings()
    End Sub

    ''' <summary>
    ''' A dialog holding the control above its OK and Cancel buttons.
    ''' </summary>
    Private Overloads Function ShowDialog(ByVal title As String, ByVal control As Control) As DialogResult
        Using dialog As New Form With {.Text = title, .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}
            ' Only a TextBox gets the compact dialog, 260 wide and tall enough for the box plus
            ' both buttons. Any other control keeps the form's default size.
            If TypeOf control Is TextBox Then dialog.ClientSize = New Size(260, control.Height + 2 * ok.Height)
            dialog.Controls.AddRange(New Control() {control, ok, cancel})
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel
            Return dialog.ShowDialog(Me)
        End Using
    End Function

End Class
