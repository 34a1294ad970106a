' Lists the virtual machines of the enabled configured servers and runs power, RDP and DVD actions
' on the selected one. A refresh, started from the Shown event, the timer, the Refresh commands,
' after the settings dialog or after an action, hands the enabled server settings to a
' BackgroundWorker, which reads hosts and machines off the UI thread. RunWorkerCompleted swaps the
' results into HVs, VMs and lastException, then UpdateUI rebuilds the list. Selecting a machine
' runs UpdateSelection, which fills the host panel, enables actions from the machine's settings
' and state, and calls UpdateDetails for the tabs. isInRefreshingData keeps one refresh running at
' a time.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Lets UpdateUI select the first listed machine on its first run only; it is cleared after
    ''' that run even when the list is empty.
    ''' </summary>
    Private firstRefresh As Boolean = True
    ''' <summary>
    ''' Hosts that were read without error by the last completed refresh. Each refresh replaces the
    ''' whole list, and HostOf searches it.
    ''' </summary>
    Private HVs As New List(Of HyperVServer)
    ''' <summary>
    ''' Machines read by the last completed refresh that match an enabled machine setting. UpdateUI
    ''' lists exactly these.
    ''' </summary>
    Private VMs As New List(Of VirtualMachine)

    ''' <summary>
    ''' Set by RefreshData and cleared in RunWorkerCompleted. It keeps RunWorkerAsync from being
    ''' called while the worker is busy, which would throw.
    ''' </summary>
    Private isInRefreshingData As Boolean = False
    ' refresh start or end, do not refresh when in refreshing (to keep correct state)
    Private refreshCancelledResult() As Object = Nothing ' results when BackGround work is cancelled

    ''' <summary>
    ''' Both delegates are used with Invoke, so the status label and the list are only touched on
    ''' the UI thread.
    ''' </summary>
    Private updateUIDelegate As New UpdateUIDelegateType(AddressOf UpdateUI) ' delegate to draw UI
    Private updateStatusLabelDelegate As New UpdateStatusLabelDelegateType(AddressOf UpdateStatusLabel) ' delegate to update UI

    ''' <summary>
    ''' The error from the last refresh or from the last failed action. UpdateUI and ShowActionError
    ''' show its message in lblError.
    ''' </summary>
    Private lastException As Exception = Nothing

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form, settings, about"

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The caption text works as a format pattern: {0} receives the product name and {1} the
        ' version.
        Me.Text = String.Format(Me.Text, Application.ProductName, My.Application.Info.Version)
        ' The configuration must be loaded before ApplyUpdateInterval reads it. The first refresh
        ' waits for Shown.
        HVGuestConsoleConfiguration.Load()
        Me.ApplyUpdateInterval()
    End Sub

    ''' <summary>
    ''' The first refresh starts once the window is shown: its updates must not reach the controls while they are still being laid out.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' The timer refreshes every UpdateInterval ms; 0 turns it off.
    ''' </summary>
    Private Sub ApplyUpdateInterval()
        ' A Timer rejects an Interval below 1, so the interval is only assigned when it is
        ' positive; zero or less just stops the timer.
        Me.tmrMain.Enabled = HVGuestConsoleConfiguration.UpdateInterval > 0
        If Me.tmrMain.Enabled Then Me.tmrMain.Interval = CInt(HVGuestConsoleConfiguration.UpdateInterval)
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancellation is only checked between servers, so a server being read finishes first, and
        ' completion can arrive after the form is gone.
        Me.bkwRefreshUI.CancelAsync()
    End Sub

    ''' <summary>
    ''' Behind the admin password where one is set. OK saves the settings; Cancel brings back the saved ones.
    ''' </summary>
    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click, mniToolsSettings.Click
        ' Without an administrator password the settings open directly; any result other than OK
        ' from the password dialog leaves without opening them.
        If Not String.IsNullOrEmpty(HVGuestConsoleConfiguration.PasswordAdministrator) Then
            Using passwordForm As New PasswordForm()
                If passwordForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
            End Using
        End If
        Using settingsForm As New SettingsForm()
            ' The property grid edits the live configuration object, so edits already apply in
            ' memory while the dialog is open.
            settingsForm.prgMain.SelectedObject = HVGuestConsoleConfiguration
            If settingsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                HVGuestConsoleConfiguration.Save()
            Else
                ' Because edits were made in place, Cancel must clear and reload the stored
                ' settings to discard them.
                HVGuestConsoleConfiguration.Clear()
                HVGuestConsoleConfiguration.Load()
            End If
        End Using
        ' Runs after both OK and Cancel, since the interval, servers or machine selections may
        ' differ from before.
        Me.ApplyUpdateInterval()
        Me.RefreshData()
    End Sub

    Private Sub mniHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniHelpAbout.Click
        ' {2}{2} puts two line breaks between the name and version line and the license text
        ' resource.
        MessageBox.Show(Me, String.Format("{0} {1}{2}{2}{3}", Application.ProductName, My.Application.Info.Version, vbNewLine, My.Resources.Ms_PL), "About", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub mniFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniFileExit.Click
        Me.Close()
    End Sub

#End Region

#Region "Refresh"

    ''' <summary>
    ''' The timer tick shares this handler, so periodic refreshes pass through the same busy guard
    ''' as manual ones.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click, mniViewRefresh.Click, tmrMain.Tick
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Reads the enabled servers again in the background, unless a refresh is running.
    ''' </summary>
    Private Sub RefreshData()
        ' A refresh requested while one is running is dropped, not queued.
        If Me.isInRefreshingData Then Return
        Me.isInRefreshingData = True
        Me.UpdateStatusLabel("Refreshing...")
        ' ToList takes the enabled servers now, on the UI thread, so the worker never enumerates
        ' the configuration while the settings dialog can change it.
        Me.bkwRefreshUI.RunWorkerAsync(HVGuestConsoleConfiguration.HVServers.Where(Function(server) server.Enabled).ToList())
    End Sub

    ''' <summary>
    ''' On a worker thread: each server's host and its enabled machines. A server that fails is left
    ''' out and its error kept; the others are still read.
    ''' </summary>
    Private Sub bkwRefreshUI_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bkwRefreshUI.DoWork
        ' Results are collected in locals; the form's lists stay untouched until
        ' RunWorkerCompleted swaps them in on the UI thread.
        Dim hvs As New List(Of HyperVServer)
        Dim vms As New List(Of VirtualMachine)
        Dim exception As Exception = Nothing
        For Each server As HVServerSettings In DirectCast(e.Argument, List(Of HVServerSettings))
            ' Stops before the next server once FormClosing has asked for cancellation; servers
            ' already read stay in the result.
            If Me.bkwRefreshUI.CancellationPending Then Exit For
            ' Invoke runs the label update on the UI thread and blocks this worker until it is
            ' done.
            Me.Invoke(Me.updateStatusLabelDelegate, "Reading " & server.Hostname & "...")
            Try
                Dim hv As New HyperVServer(server.Hostname, server.Username, server.Password)
                hv.Refresh()
                ' A Nothing machine collection becomes an empty list, so a host without machines
                ' adds nothing instead of failing.
                Dim machines As List(Of VirtualMachine) = If(New HVServer(server.Hostname, server.Username, server.Password).VirtualMachines, New List(Of VirtualMachine))
                ' Only machines enabled in the settings are kept, matched by name ignoring case.
                ' For example, setting "web01" matches "WEB01", while a setting with no matching
                ' machine adds nothing.
                For Each machine As VirtualMachineSettings In server.VirtualMachines.Where(Function(m) m.Enabled)
                    vms.AddRange(machines.Where(Function(vm) String.Equals(vm.Name, machine.Name, StringComparison.OrdinalIgnoreCase)))
                Next
                ' The host is added only after its machines were read, so a server that throws
                ' earlier contributes neither host nor machines.
                hvs.Add(hv)
            Catch ex As Exception
                ' Each failure overwrites the last one, so with several failing servers only the
                ' last error is reported.
                exception = ex
            End Try
        Next
        ' The index order host list, machine list, error is the one RunWorkerCompleted reads back.
        Dim result() As Object = {hvs, vms, exception}
        If Me.bkwRefreshUI.CancellationPending Then
            e.Cancel = True
            ' Reading e.Result of a cancelled run throws, so a cancelled run hands its partial
            ' result over through this field.
            Me.refreshCancelledResult = result
        Else
            e.Result = result
        End If
    End Sub

    Private Sub bkwRefreshUI_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bkwRefreshUI.RunWorkerCompleted
        ' An unhandled worker error keeps the previous lists and reports the error; a cancelled
        ' run takes the stored partial result; otherwise the worker's result is used.
        Dim result() As Object = If(e.Error IsNot Nothing, New Object() {Me.HVs, Me.VMs, e.Error}, If(e.Cancelled, Me.refreshCancelledResult, DirectCast(e.Result, Object())))
        Me.HVs = DirectCast(result(0), List(Of HyperVServer))
        Me.VMs = DirectCast(result(1), List(Of VirtualMachine))
        Me.lastException = DirectCast(result(2), Exception)
        ' Cleared before the UI update, so a refresh triggered from the update can start.
        Me.isInRefreshingData = False
        ' After closing with a refresh running, the completion can arrive once the form is
        ' disposed, when its controls must not be touched.
        If Not Me.IsDisposed Then Me.Invoke(Me.updateUIDelegate)
    End Sub

    Private Sub UpdateStatusLabel(ByVal description As String)
        Me.lblStatus.Text = description
    End Sub

    ''' <summary>
    ''' Lists the machines read by the last refresh, keeping the selection.
    ''' </summary>
    Private Sub UpdateUI()
        ' The selection is remembered by item key, the "host\name" text built below, because the
        ' items are recreated from new machine objects.
        Dim selected As String = If(Me.lsvMain.SelectedItems.Count = 1, Me.lsvMain.SelectedItems(0).Name, Nothing)
        Me.lsvMain.BeginUpdate()
        Me.lsvMain.Items.Clear()
        For Each vm As VirtualMachine In Me.VMs
            ' The key joins host and name, so machines of the same name on different hosts stay
            ' distinct.
            Dim item As ListViewItem = Me.lsvMain.Items.Add(vm.Server.HostName & "\" & vm.Name, vm.Name, StateImageIndex(vm.Status))
            ' The Tag carries the machine object that SelectedVM and the actions use.
            item.Tag = vm
            item.ToolTipText = vm.Server.HostName
            item.SubItems.AddRange(New String() {vm.Status.ToString(), HeartbeatText(vm.Heartbeat), vm.ProcessorLoad & "%", vm.NumberOfProcessors.ToString(), _
                                                 FormatBytesSize(vm.MemoryUsage * 1024.0 * 1024.0), vm.MemoryAvailable & "%", If(vm.DynamicMemoryEnabled, "Yes", "No")})
            ' Items.Count = 1 holds only while adding the first item, so the first refresh selects
            ' the first machine unless the previously selected key matched.
            item.Selected = item.Name = selected OrElse (Me.firstRefresh AndAlso Me.lsvMain.Items.Count = 1)
        Next
        Me.firstRefresh = False
        Me.lsvMain.EndUpdate()
        ' A refresh without error hides the label, including any error a failed action had shown.
        Me.lblError.Visible = Me.lastException IsNot Nothing
        Me.lblError.ToolTipText = If(Me.lastException Is Nothing, String.Empty, Me.lastException.Message)
        Me.UpdateStatusLabel("Last refresh: " & Now.ToString())
        ' Re-fills the host and detail panels from the new machine objects, even when the
        ' selection is unchanged.
        Me.UpdateSelection()
    End Sub

    ''' <summary>
    ''' The LED of imlListMain for a state: off, green running, yellow paused, red unknown, azure saved, orange changing.
    ''' </summary>
    Friend Shared Function StateImageIndex(ByVal state As VirtualMachine.Statuses) As Integer
        ' The returned index must match the order of images in imlListMain; every status not
        ' listed here falls to 5.
        Select Case state
            Case VirtualMachine.Statuses.Disabled : Return 0
            Case VirtualMachine.Statuses.Enabled : Return 1
            Case VirtualMachine.Statuses.Paused : Return 2
            Case VirtualMachine.Statuses.Unknown : Return 3
            Case VirtualMachine.Statuses.Suspended : Return 4
            Case Else : Return 5
        End Select
    End Function

    Private Shared Function HeartbeatText(ByVal heartbeat As UShort) As String
        ' 0 shows an empty cell, and any code not listed shows "Error".
        Select Case heartbeat
            Case 0 : Return String.Empty
            Case 2 : Return "OK"
            Case 12 : Return "No contact"
            Case 13 : Return "Lost communication"
            Case Else : Return "Error"
        End Select
    End Function

#End Region

#Region "Details"

    ''' <summary>
    ''' Fills the detail tabs with the selected machine's readings, or clears them when none is selected.
    ''' </summary>
    Private Sub UpdateDetails(ByVal vm As VirtualMachine)
        ' New String(6) {} gives seven Nothing entries, one per label below, so no selection
        ' blanks them. The on-time uses TimeSpan text: 90061000 ms shows as "1.01:01:01".
        Dim info() As String = If(vm Is Nothing, New String(6) {}, New String() {vm.GuestOperatingSystem, vm.IntegrationServicesVersion, vm.InstallDate.ToString(), _
            TimeSpan.FromMilliseconds(vm.OnTimeInMilliseconds).ToString(), vm.SystemName, vm.NumberOfNumaNodes.ToString(), vm.ProcessID.ToString()})
        Me.lblOSValue.Text = info(0)
        Me.lblIntegrationServicesVersionValue.Text = info(1)
        Me.lblInstallDateValue.Text = info(2)
        Me.lblOnTimeValue.Text = info(3)
        Me.lblSystemNameValue.Text = info(4)
        Me.lblNUMANodesAssignedValue.Text = info(5)
        Me.lblProcessIDValue.Text = info(6)
        ' The thumbnail is requested at the panel's current client size and kept in its Tag for
        ' panThumbnail_Paint; Invalidate makes the panel repaint with it.
        Me.panThumbnail.Tag = If(vm Is Nothing, Nothing, vm.GetThumbnailImage(Me.panThumbnail.ClientSize.Width, Me.panThumbnail.ClientSize.Height))
        Me.panThumbnail.Invalidate()

        ' A missing history becomes an empty array, which gives blank statistics and an empty
        ' graph.
        Dim history() As UShort = If(vm Is Nothing OrElse vm.ProcessorLoadHistory Is Nothing, New UShort() {}, vm.ProcessorLoadHistory)
        Dim load() As String = LoadStatistics(history)
        Me.lblCPUMinValue.Text = load(0)
        Me.lblCPUAvgValue.Text = load(1)
        Me.lblCPUMaxValue.Text = load(2)
        ' The Tag holds the history that panProcessorLoad_Paint draws.
        Me.panProcessorLoad.Tag = history
        Me.panProcessorLoad.Invalidate()

        ' The grids are cleared before the Nothing check, so losing the selection also empties
        ' them.
        Me.grdVHDs.Rows.Clear()
        Me.grdPhysicalDisks.Rows.Clear()
        Me.grdDVD.Rows.Clear()
        Me.lblFullyQualifiedDomainNameValue.Text = If(vm Is Nothing, String.Empty, vm.FullyQualifiedDomainName)
        FillAddresses(Me.lsvIPv4, If(vm Is Nothing, Nothing, vm.IPv4Addresses))
        FillAddresses(Me.lsvIPv6, If(vm Is Nothing, Nothing, vm.IPv6Addresses))
        If vm Is Nothing Then
            ' Runs before returning, so the DVD buttons turn off when no machine is selected.
            Me.EnableDVDActions()
            Return
        End If
        For Each vhd As VirtualMachine.VirtualHardDisk In vm.VirtualHardDisks
            Me.grdVHDs.Rows.Add(vhd.Name, vhd.Type, vhd.ParentPath, FormatBytesSize(vhd.MaxInternalSize), vhd.Path, FormatBytesSize(vhd.FileSize), FormatBytesSize(vhd.DriveFreeSpace))
        Next
        For Each disk As VirtualMachine.PhysicalDisk In vm.PhysicalDisks
            Me.grdPhysicalDisks.Rows.Add(disk.Name, disk.ID, FormatBytesSize(disk.Size), disk.Partitions, disk.InterfaceType, disk.MediaType, disk.Model, disk.FirmwareRevision)
        Next
        For Each drive As VirtualMachine.DVDDrive In vm.DVDDrives
            ' In VB a Nothing string equals String.Empty here, so both show "None". Otherwise
            ' "D:\img\x.iso" shows as "ISO file D:\img\x.iso", and any other value is shown as a
            ' host drive.
            Dim connection As String = If(drive.Connection = String.Empty, "None", If(drive.Connection.EndsWith(".iso", StringComparison.OrdinalIgnoreCase), "ISO file ", "Host drive ") & drive.Connection)
            ' Rows.Add returns the new row index; its Tag stores the device ID that ChangeDVD
            ' passes on.
            Me.grdDVD.Rows(Me.grdDVD.Rows.Add(drive.Name, connection)).Tag = drive.DeviceID
        Next
        ' Recomputed after the rows are rebuilt, since clearing the grid changed the DVD
        ' selection.
        Me.EnableDVDActions()
    End Sub

    ''' <summary>
    ''' The minimum, average and maximum of a processor-load history, in percent; empty for no history.
    ''' </summary>
    Friend Shared Function LoadStatistics(ByVal history() As UShort) As String()
        ' New String(2) {} gives three Nothing entries, which leave the labels empty.
        If history.Length = 0 Then Return New String(2) {}
        ' The average is rounded with Math.Round's default banker's rounding: {10, 20, 35} gives
        ' 10%, 22% and 35%, and {10, 35} averages 22.5 and shows 22%.
        Return New String() {history.Min() & "%", Math.Round(history.Average(Function(load) CDbl(load))) & "%", history.Max() & "%"}
    End Function

    Private Sub panProcessorLoad_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles panProcessorLoad.Paint
        Dim history() As UShort = TryCast(Me.panProcessorLoad.Tag, UShort())
        ' DrawLines needs at least two points, so one sample or none draws nothing.
        If history Is Nothing OrElse history.Length < 2 Then Return
        Dim area As Size = Me.panProcessorLoad.ClientSize
        ' Samples spread evenly from x = 0 to Width − 1, and the load maps 0% to the bottom row
        ' and 100% to the top. With a 101 × 101 area and 11 samples, x steps by 10 px and a 25%
        ' load sits at y = 75.
        e.Graphics.DrawLines(Pens.Lime, history.Select(Function(load, i) New PointF(i * (area.Width - 1) / (history.Length - 1), (area.Height - 1) * (1 - load / 100))).ToArray())
    End Sub

    Private Sub panThumbnail_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles panThumbnail.Paint
        Dim thumbnail As Image = TryCast(Me.panThumbnail.Tag, Image)
        ' The image is drawn unscaled at the top left corner; it was requested at the panel's
        ' size.
        If thumbnail IsNot Nothing Then e.Graphics.DrawImage(thumbnail, 0, 0)
    End Sub

    Private Shared Sub FillAddresses(ByVal list As ListView, ByVal addresses() As String)
        list.Items.Clear()
        ' Nothing is treated as no addresses.
        For Each address As String In If(addresses, New String() {})
            ' Each address is probed in turn for up to 500 ms, so three silent addresses can take
            ' about 1.5 s before the list is filled.
            list.Items.Add(address).SubItems.Add(If(RDPAnswers(address), "Yes", "No"))
        Next
    End Sub

    ''' <summary>
    ''' Whether an RDP server answers on the address: a short TCP connect to port 3389.
    ''' </summary>
    Friend Shared Function RDPAnswers(ByVal address As String) As Boolean
        Try
            ' The client is created for the address's own family so IPv6 addresses can connect. A
            ' host name or invalid text makes Parse throw, which returns False.
            Using client As New Net.Sockets.TcpClient(Net.IPAddress.Parse(address).AddressFamily)
                ' Wait returns False after 500 ms without a connection, and a refused connection
                ' throws inside Wait, which also ends in False; Using closes any connection made.
                Return client.ConnectAsync(Net.IPAddress.Parse(address), 3389).Wait(500) AndAlso client.Connected
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "RDP and DVD"

    Private Function HostOf(ByVal vm As VirtualMachine) As HyperVServer
        ' Nothing both when no machine is given and when the machine's host is not in HVs, for
        ' example because its last read failed.
        Return If(vm Is Nothing, Nothing, Me.HVs.Find(Function(h) String.Equals(h.Hostname, vm.Server.HostName, StringComparison.OrdinalIgnoreCase)))
    End Function

    ''' <summary>
    ''' Starts the RDP client with its arguments and the selected machine's address.
    ''' </summary>
    Private Sub btnRDPConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRDPConnection.Click, mniActionsRDPConnection.Click, cmiListViewRDPConnection.Click
        Dim vm As VirtualMachine = Me.SelectedVM()
        ' The configured host name wins; otherwise each address is probed now, so the click can
        ' wait on several probes.
        Dim address As String = RDPAddress(SettingsOf(vm).RDPConnectionHostname, vm.IPv4Addresses, vm.IPv6Addresses)
        If address Is Nothing Then
            ShowError(String.Format("No address of {0} answers to RDP.", vm.Name), False)
            Return
        End If
        Try
            Process.Start(HVGuestConsoleConfiguration.RDPClientExecutablePath, HVGuestConsoleConfiguration.RDPClientExecutableArguments & " /v:" & address)
        Catch ex As Exception
            ShowErrorException(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' The machine's RDP connection host name where set, else its first IPv4 address on which RDP
    ''' answers, else its first such IPv6 address; Nothing where there is none.
    ''' </summary>
    Friend Shared Function RDPAddress(ByVal hostname As String, ByVal ipv4() As String, ByVal ipv6() As String) As String
        If Not String.IsNullOrEmpty(hostname) Then Return hostname
        ' IPv4 addresses are tried before IPv6, and FirstOrDefault stops at the first that
        ' answers. With ipv4 {a, b} and ipv6 {c}, where only b and c answer, b is returned and c
        ' is never probed.
        Return If(ipv4, New String() {}).Concat(If(ipv6, New String() {})).FirstOrDefault(AddressOf RDPAnswers)
    End Function

    Private Sub EnableDVDActions()
        Dim settings As VirtualMachineSettings = SettingsOf(Me.SelectedVM())
        ' A drive action needs both machine settings and exactly one selected DVD row; each button
        ' is further gated by its own setting.
        Dim drive As Boolean = settings IsNot Nothing AndAlso Me.grdDVD.SelectedRows.Count = 1
        Me.btnEjectDVD.Enabled = drive AndAlso settings.EjectDVDEnabled
        Me.btnConnectDVDToHostPhysicalDrive.Enabled = drive AndAlso settings.ConnectDVDToPhysicalDriveEnabled
        Me.btnConnectDVDToISOFile.Enabled = drive AndAlso settings.ConnectDVDToISOFileEnabled
    End Sub

    Private Sub grdDVD_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDVD.SelectionChanged
        Me.EnableDVDActions()
    End Sub

    ''' <summary>
    ''' Changes the selected DVD drive of the selected machine, then shows the drives again.
    ''' </summary>
    Private Sub ChangeDVD(ByVal change As Action(Of VirtualMachine, String))
        Try
            ' The device ID comes from the row Tag set in UpdateDetails. Any failure, including
            ' one in the change itself, goes to the error label.
            change(Me.SelectedVM(), CStr(Me.grdDVD.SelectedRows(0).Tag))
        Catch ex As Exception
            Me.ShowActionError(ex)
        End Try
        ' Runs after success and failure alike, rebuilding the tabs from the same selected machine
        ' object rather than starting a full refresh.
        Me.UpdateDetails(Me.SelectedVM())
    End Sub

    Private Sub btnEjectDVD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEjectDVD.Click
        Me.ChangeDVD(Sub(vm, drive) vm.EjectDVD(drive))
    End Sub

    Private Sub btnConnectDVDToHostPhysicalDrive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectDVDToHostPhysicalDrive.Click
        Using form As New HostPhysicalDriveForm()
            form.Initialize(Me.HostOf(Me.SelectedVM()))
            ' The lambda reads the dialog's selected drive while it is still inside Using, since
            ' ChangeDVD runs it before the form is disposed.
            If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Me.ChangeDVD(Sub(vm, drive) vm.ConnectDVD(drive, form.lsvDrives.SelectedItems(0).Text))
        End Using
    End Sub

    ''' <summary>
    ''' Connects the DVD drive to the typed ISO path, or to the ISO file chosen among the host's.
    ''' </summary>
    Private Sub btnConnectDVDToISOFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnectDVDToISOFile.Click
        Using form As New ISOFileForm()
            form.Initialize(Me.HostOf(Me.SelectedVM()))
            If form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
            Dim path As String = form.txtPathISOFile.Text
            ' The path column text and the file name are joined without adding a separator:
            ' "C:\ISO\" and "setup.iso" give "C:\ISO\setup.iso".
            If form.rbtHostISOFiles.Checked Then path = form.lsvHostISOFiles.SelectedItems(0).SubItems(form.colPath.Index).Text & form.lsvHostISOFiles.SelectedItems(0).Text
            ' path is captured before the Using block ends, so the change no longer depends on the
            ' dialog.
            Me.ChangeDVD(Sub(vm, drive) vm.ConnectDVD(drive, path))
        End Using
    End Sub

#End Region

#Region "Selection and actions"

    Private Sub lsvMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvMain.SelectedIndexChanged
        Me.UpdateSelection()
    End Sub

    Private Function SelectedVM() As VirtualMachine
        ' Only a single selection counts; none or several give Nothing, which disables every
        ' action.
        Return If(Me.lsvMain.SelectedItems.Count = 1, DirectCast(Me.lsvMain.SelectedItems(0).Tag, VirtualMachine), Nothing)
    End Function

    Private Shared Function SettingsOf(ByVal vm As VirtualMachine) As VirtualMachineSettings
        If vm Is Nothing Then Return Nothing
        ' Searches every configured server with the machine's host name, enabled or not, and
        ' returns the first machine setting whose name matches, ignoring case.
        Return HVGuestConsoleConfiguration.HVServers.Where(Function(server) String.Equals(server.Hostname, vm.Server.HostName, StringComparison.OrdinalIgnoreCase)) _
            .SelectMany(Function(server) server.VirtualMachines).FirstOrDefault(Function(machine) String.Equals(machine.Name, vm.Name, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Shows the selected machine's host, and enables each action its settings and its state allow.
    ''' </summary>
    Private Sub UpdateSelection()
        Dim vm As VirtualMachine = Me.SelectedVM()
        Dim hv As HyperVServer = Me.HostOf(vm)
        ' New String(5) {} gives six Nothing entries, so the host labels blank when no host is
        ' found.
        Dim host() As String = If(hv Is Nothing, New String(5) {}, New String() {hv.CPUs.ToString(), FormatBytesSize(hv.Memory), hv.DNSName, hv.OperatingSystem, hv.InstallDate.ToString(), hv.LastBootUpTime.ToString()})
        Me.lblHVCPUsValue.Text = host(0)
        Me.lblHVMemoryValue.Text = host(1)
        Me.lblHVDNSNameValue.Text = host(2)
        Me.lblHVOSValue.Text = host(3)
        Me.lblHVInstallDateValue.Text = host(4)
        Me.lblHVLastBootUpTimeValue.Text = host(5)

        Dim settings As VirtualMachineSettings = SettingsOf(vm)
        ' With no machine the state is Unknown, which enables no action.
        Dim state As VirtualMachine.Statuses = If(vm Is Nothing, VirtualMachine.Statuses.Unknown, vm.Status)
        Dim running As Boolean = state = VirtualMachine.Statuses.Enabled
        Dim paused As Boolean = state = VirtualMachine.Statuses.Paused
        Dim allowed As Boolean = settings IsNot Nothing
        ' Start needs Disabled, Paused or Suspended; Pause, Shutdown and RDP need Enabled; Suspend
        ' and Stop need Enabled or Paused. Each action also needs its setting flag.
        EnableAction(allowed AndAlso settings.StartEnabled AndAlso (state = VirtualMachine.Statuses.Disabled OrElse paused OrElse state = VirtualMachine.Statuses.Suspended), Me.btnStart, Me.mniActionsStart, Me.cmiListViewStart)
        EnableAction(allowed AndAlso settings.PauseEnabled AndAlso running, Me.btnPause, Me.mniActionsPause, Me.cmiListViewPause)
        EnableAction(allowed AndAlso settings.SuspendEnabled AndAlso (running OrElse paused), Me.btnSuspend, Me.mniActionsSuspend, Me.cmiListViewSuspend)
        EnableAction(allowed AndAlso settings.ShutdownEnabled AndAlso running, Me.btnShutdown, Me.mniActionsShutdown, Me.cmiListViewShutdown)
        EnableAction(allowed AndAlso settings.StopEnabled AndAlso (running OrElse paused), Me.btnStop, Me.mniActionsStop, Me.cmiListViewStop)
        EnableAction(allowed AndAlso settings.RDPConnectionEnabled AndAlso running, Me.btnRDPConnection, Me.mniActionsRDPConnection, Me.cmiListViewRDPConnection)
        ' Reading details queries the selected machine and can throw; the error goes to the label
        ' so the selection change still completes.
        Try
            Me.UpdateDetails(vm)
        Catch ex As Exception
            Me.ShowActionError(ex)
        End Try
    End Sub

    Private Shared Sub EnableAction(ByVal enabled As Boolean, ByVal ParamArray items() As ToolStripItem)
        ' The toolbar button, menu item and context item of one action get the same state, so all
        ' three entry points agree.
        For Each item As ToolStripItem In items
            item.Enabled = enabled
        Next
    End Sub

    ''' <summary>
    ''' Runs the action on the selected machine, then refreshes; a failure shows in the error label.
    ''' </summary>
    Private Sub RunAction(ByVal action As Action(Of VirtualMachine))
        Try
            action(Me.SelectedVM())
        Catch ex As Exception
            Me.ShowActionError(ex)
            ' Skips the refresh, since its UpdateUI would replace the error with the refresh
            ' result and hide it.
            Return
        End Try
        ' The refresh re-reads the servers so the list and buttons show the machine's new state.
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' An action's (or a detail reading's) failure shows in the error label, as a refresh's does.
    ''' </summary>
    Private Sub ShowActionError(ByVal ex As Exception)
        ' Kept in lastException until the next completed refresh replaces it.
        Me.lastException = ex
        Me.lblError.ToolTipText = ex.Message
        Me.lblError.Visible = True
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click, mniActionsStart.Click, cmiListViewStart.Click
        ' Each action runs through RunAction, so a failure or the follow-up refresh behaves the
        ' same for every action.
        Me.RunAction(Sub(vm) vm.TurnOn())
    End Sub

    Private Sub btnSuspend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuspend.Click, mniActionsSuspend.Click, cmiListViewSuspend.Click
        Me.RunAction(Sub(vm) vm.Suspend())
    End Sub

    Private Sub btnPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPause.Click, mniActionsPause.Click, cmiListViewPause.Click
        Me.RunAction(Sub(vm) vm.Pause())
    End Sub

    Private Sub btnShutdown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShutdown.Click, mniActionsShutdown.Click, cmiListViewShutdown.Click
        Me.RunAction(Sub(vm) vm.Shutdown(False))
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click, mniActionsStop.Click, cmiListViewStop.Click
        Me.RunAction(Sub(vm) vm.TurnOff())
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally runs the base Dispose even when disposing the component container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Its Tag holds the thumbnail image that panThumbnail_Paint draws.
    ''' </summary>
    Friend WithEvents panThumbnail As HVGuestConsole.UserPaintPanel
    Friend WithEvents lblCPUMin As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Tag holds the processor-load history that panProcessorLoad_Paint draws.
    ''' </summary>
    Friend WithEvents panProcessorLoad As HVGuestConsole.UserPaintPanel
    Friend WithEvents lblCPUAvgValue As System.Windows.Forms.Label
    Friend WithEvents lblCPUAvg As System.Windows.Forms.Label
    Friend WithEvents lblCPUMax As System.Windows.Forms.Label
    Friend WithEvents lblCPUMaxValue As System.Windows.Forms.Label
    Friend WithEvents grpHyperV As System.Windows.Forms.GroupBox
    Friend WithEvents lblHVCPUsValue As System.Windows.Forms.Label
    Friend WithEvents lblHVCPUs As System.Windows.Forms.Label
    Friend WithEvents lblHVMemoryValue As System.Windows.Forms.Label
    Friend WithEvents lblHVMemory As System.Windows.Forms.Label
    Friend WithEvents lblHVDNSNameValue As System.Windows.Forms.Label
    Friend WithEvents lblHVDNSName As System.Windows.Forms.Label
    Friend WithEvents lblHVOSValue As System.Windows.Forms.Label
    Friend WithEvents lblHVOS As System.Windows.Forms.Label
    Friend WithEvents lblHVInstallDate As System.Windows.Forms.Label
    Friend WithEvents lblHVLastBootUpTimeValue As System.Windows.Forms.Label
    Friend WithEvents lblHVInstallDateValue As System.Windows.Forms.Label
    Friend WithEvents lblHVLastBootUpTime As System.Windows.Forms.Label
    Friend WithEvents stsMain As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Visible only while lastException is set; the tooltip shows the error's message.
    ''' </summary>
    Friend WithEvents lblError As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Image order must follow StateImageIndex: 0 to 5.
    ''' </summary>
    Friend WithEvents imlListMain As System.Windows.Forms.ImageList
    Friend WithEvents dstHvData As HVData
    ''' <summary>
    ''' Its Tick is handled by btnRefresh_Click, and ApplyUpdateInterval sets its interval and
    ''' enabled state.
    ''' </summary>
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    ''' <summary>
    ''' DoWork reads the servers; RunWorkerCompleted stores the results and updates the UI.
    ''' </summary>
    Friend WithEvents bkwRefreshUI As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmsListView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmiListViewStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiListViewSuspend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiListViewPause As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiListViewShutdown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiListViewStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmiListViewRDPConnection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbpVHDs As System.Windows.Forms.TabPage
    Friend WithEvents tbpCPULoadHistory As System.Windows.Forms.TabPage
    Friend WithEvents tipMain As System.Windows.Forms.ToolTip
    Friend WithEvents grdVHDs As System.Windows.Forms.DataGridView
    Friend WithEvents tbpDVD As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Each row's Tag holds the DVD drive's device ID used by ChangeDVD.
    ''' </summary>
    Friend WithEvents grdDVD As System.Windows.Forms.DataGridView
    Friend WithEvents btnEjectDVD As System.Windows.Forms.Button
    Friend WithEvents btnConnectDVDToHostPhysicalDrive As System.Windows.Forms.Button
    Friend WithEvents btnConnectDVDToISOFile As System.Windows.Forms.Button
    Friend WithEvents tbpPhysicalDisks As System.Windows.Forms.TabPage
    Friend WithEvents colVHDFileName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVHDType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVHDParentPath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVHDSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVHDPath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVHDFileSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVHDDriveFreeSpace As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdPhysicalDisks As System.Windows.Forms.DataGridView
    Friend WithEvents colPhysicalDiskName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskPartitions As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskInterface As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskModel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhysicalDiskFirmware As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' UpdateDetails adds each DVD row as drive name followed by connection text, the order of
    ''' these two columns.
    ''' </summary>
    Friend WithEvents colDVDType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDVDConnection As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
