''' <summary>
''' Lets the user pick an ISO image either as a local file path or from a list of ISO files found on
''' a Hyper-V host, and enables OK only when the chosen mode has a usable value. Initialize must run
''' before the host list is shown, because the listing reads the stored server. Each radio button's
''' handler enables its own group box, and SetEnableButtonOK re-evaluates OK on every text,
''' selection or mode change. The host list is rebuilt from the server each time that mode is
''' checked.
''' </summary>
Public Class ISOFileForm

    Private hyperVValue As HyperVServer = Nothing

    Private Sub ISOFileForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblSpecifyISOFileLink1.Links(0).LinkData = "http://technet.microsoft.com/en-us/library/ee681707(WS.10).aspx"
    End Sub

    Public Sub Initialize(ByVal hyperV As HyperVServer)
        hyperVValue = hyperV

        ' The designer caption is used as a format string, so its {0} placeholder becomes the host
        ' name.
        Me.Text = String.Format(Me.Text, hyperV.Hostname)
    End Sub

    Private Sub lblSpecifyISOFileLink1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSpecifyISOFileLink1.LinkClicked
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString())
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If ofdSpecifyISOFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtPathISOFile.Text = Me.ofdSpecifyISOFile.FileName
        End If
    End Sub

    Private Sub rbtSpecifyISOFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtSpecifyISOFile.CheckedChanged
        grbSpecifyISOFile.Enabled = rbtSpecifyISOFile.Checked
        If rbtSpecifyISOFile.Checked Then
            SetEnableButtonOK()
        End If
    End Sub

    Private Sub rbtHostISOFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtHostISOFiles.CheckedChanged
        grbHostISOFiles.Enabled = rbtHostISOFiles.Checked
        If rbtHostISOFiles.Checked Then
            SetEnableButtonOK()
        End If

        ' CheckedChanged also fires when this button is unchecked, so the wait cursor toggles even
        ' when no query runs.
        Util.SetWaitCursor(True)
        Try
            If rbtHostISOFiles.Checked Then
                lsvHostISOFiles.Items.Clear()

                Dim listIso As List(Of HyperVServer.FileIso) = hyperVValue.GetIsoFiles()
                For Each iso As HyperVServer.FileIso In listIso
                    Dim item As ListViewItem = lsvHostISOFiles.Items.Add(iso.Name & "." & iso.Extension)

                    ' The column 0 text is the item itself, so one empty subitem per remaining
                    ' column is added so that colPath and colSize indexes exist before they are
                    ' assigned.
                    For Index As Integer = 1 To lsvHostISOFiles.Columns.Count - 1
                        item.SubItems.Add(String.Empty)
                    Next
                    item.SubItems.Item(colPath.Index).Text = iso.Drive & iso.Path
                    item.SubItems.Item(colSize.Index).Text = Util.FormatBytesSize(iso.Size)
                Next
            End If
        Catch ex As Exception
            Util.ShowErrorException(String.Format("Error during searh ISO files on server {0}.", hyperVValue.Hostname), ex, False)
        End Try
        Util.SetWaitCursor(False)
    End Sub

    Private Sub SetEnableButtonOK()
        If rbtSpecifyISOFile.Checked Then
            btnOK.Enabled = Not String.IsNullOrEmpty(txtPathISOFile.Text)
        ElseIf rbtHostISOFiles.Checked Then
            ' OK needs exactly one selected host file, so zero or multiple selections disable it.
            btnOK.Enabled = lsvHostISOFiles.SelectedItems.Count = 1
        End If
    End Sub


    Private Sub txtPathISOFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPathISOFile.TextChanged
        SetEnableButtonOK()
    End Sub

    Private Sub lsvHostISOFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvHostISOFiles.SelectedIndexChanged
        SetEnableButtonOK()
    End Sub

    Private Sub lsvHostISOFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvHostISOFiles.DoubleClick
        ' A double-click acts as OK.
        btnOK.PerformClick()
    End Sub

End Class
