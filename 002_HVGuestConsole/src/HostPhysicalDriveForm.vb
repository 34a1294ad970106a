''' <summary>
''' Lists each host CD-ROM as a row whose Tag holds its device ID, and allows OK only when exactly
''' one row is selected, by button or double-click.
''' </summary>
Public Class HostPhysicalDriveForm

    Public Sub Initialize(ByVal hyperV As HyperVServer)
        ' The designer title is used as a format string, so a placeholder there receives the host
        ' name.
        Me.Text = String.Format(Me.Text, hyperV.Hostname)
        For Each cdrom As HyperVServer.CDROM In hyperV.CDROMs
            Dim item As ListViewItem = Me.lsvDrives.Items.Add(cdrom.Drive)
            item.Tag = cdrom.DeviceID
            ' Adds an empty subitem for every column so the indexed assignments below stay in
            ' range.
            For i As Integer = 1 To Me.lsvDrives.Columns.Count - 1
                item.SubItems.Add(String.Empty)
            Next
            item.SubItems.Item(Me.colType.Index).Text = cdrom.MediaType
            If cdrom.MediaLoaded Then
                item.SubItems.Item(Me.colMedia.Index).Text = "Loaded"
            End If
            item.SubItems.Item(Me.colStatus.Index).Text = cdrom.Status
        Next cdrom
    End Sub

    Private Sub lsvDrives_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDrives.SelectedIndexChanged
        Me.btnOK.Enabled = Me.lsvDrives.SelectedItems.Count = 1
    End Sub

    Private Sub lsvDrives_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDrives.DoubleClick
        Me.btnOK.PerformClick()
    End Sub
End Class
