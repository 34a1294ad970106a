<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ISOFileForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ISOFileForm))
        Me.rbtHostISOFiles = New System.Windows.Forms.RadioButton
        Me.rbtSpecifyISOFile = New System.Windows.Forms.RadioButton
        Me.grbSpecifyISOFile = New System.Windows.Forms.GroupBox
        Me.lblSpecifyISOFileLink1 = New System.Windows.Forms.LinkLabel
        Me.lblSpecifyISOFileNotes = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtPathISOFile = New System.Windows.Forms.TextBox
        Me.lblPathISOFile = New System.Windows.Forms.Label
        Me.ofdSpecifyISOFile = New System.Windows.Forms.OpenFileDialog
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grbHostISOFiles = New System.Windows.Forms.GroupBox
        Me.lsvHostISOFiles = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colPath = New System.Windows.Forms.ColumnHeader
        Me.colSize = New System.Windows.Forms.ColumnHeader
        Me.grbSpecifyISOFile.SuspendLayout()
        Me.grbHostISOFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbtHostISOFiles
        '
        Me.rbtHostISOFiles.AutoSize = True
        Me.rbtHostISOFiles.Location = New System.Drawing.Point(12, 150)
        Me.rbtHostISOFiles.Name = "rbtHostISOFiles"
        Me.rbtHostISOFiles.Size = New System.Drawing.Size(353, 17)
        Me.rbtHostISOFiles.TabIndex = 0
        Me.rbtHostISOFiles.Text = "ISO file on host (search of ISO file on host might take several minutes)"
        Me.rbtHostISOFiles.UseVisualStyleBackColor = True
        '
        'rbtSpecifyISOFile
        '
        Me.rbtSpecifyISOFile.AutoSize = True
        Me.rbtSpecifyISOFile.Checked = True
        Me.rbtSpecifyISOFile.Location = New System.Drawing.Point(12, 12)
        Me.rbtSpecifyISOFile.Name = "rbtSpecifyISOFile"
        Me.rbtSpecifyISOFile.Size = New System.Drawing.Size(112, 17)
        Me.rbtSpecifyISOFile.TabIndex = 1
        Me.rbtSpecifyISOFile.TabStop = True
        Me.rbtSpecifyISOFile.Text = "Specify an ISO file"
        Me.rbtSpecifyISOFile.UseVisualStyleBackColor = True
        '
        'grbSpecifyISOFile
        '
        Me.grbSpecifyISOFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbSpecifyISOFile.Controls.Add(Me.lblSpecifyISOFileLink1)
        Me.grbSpecifyISOFile.Controls.Add(Me.lblSpecifyISOFileNotes)
        Me.grbSpecifyISOFile.Controls.Add(Me.btnBrowse)
        Me.grbSpecifyISOFile.Controls.Add(Me.txtPathISOFile)
        Me.grbSpecifyISOFile.Controls.Add(Me.lblPathISOFile)
        Me.grbSpecifyISOFile.Location = New System.Drawing.Point(12, 35)
        Me.grbSpecifyISOFile.Name = "grbSpecifyISOFile"
        Me.grbSpecifyISOFile.Size = New System.Drawing.Size(468, 100)
        Me.grbSpecifyISOFile.TabIndex = 2
        Me.grbSpecifyISOFile.TabStop = False
        '
        'lblSpecifyISOFileLink1
        '
        Me.lblSpecifyISOFileLink1.AutoSize = True
        Me.lblSpecifyISOFileLink1.Location = New System.Drawing.Point(6, 72)
        Me.lblSpecifyISOFileLink1.Name = "lblSpecifyISOFileLink1"
        Me.lblSpecifyISOFileLink1.Size = New System.Drawing.Size(457, 13)
        Me.lblSpecifyISOFileLink1.TabIndex = 7
        Me.lblSpecifyISOFileLink1.TabStop = True
        Me.lblSpecifyISOFileLink1.Text = "For info read:""Cannot attach a network ISO when remotely managing a server runnin" & _
            "g Hyper-V"""
        '
        'lblSpecifyISOFileNotes
        '
        Me.lblSpecifyISOFileNotes.AutoSize = True
        Me.lblSpecifyISOFileNotes.Location = New System.Drawing.Point(6, 46)
        Me.lblSpecifyISOFileNotes.Name = "lblSpecifyISOFileNotes"
        Me.lblSpecifyISOFileNotes.Size = New System.Drawing.Size(458, 26)
        Me.lblSpecifyISOFileNotes.TabIndex = 6
        Me.lblSpecifyISOFileNotes.Text = "The path must be valid and accesible from host." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If the path refers" & _
            " to a network share, host must be configured for mount ISO from network share."
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Location = New System.Drawing.Point(387, 11)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtPathISOFile
        '
        Me.txtPathISOFile.Location = New System.Drawing.Point(44, 13)
        Me.txtPathISOFile.Name = "txtPathISOFile"
        Me.txtPathISOFile.Size = New System.Drawing.Size(337, 20)
        Me.txtPathISOFile.TabIndex = 4
        '
        'lblPathISOFile
        '
        Me.lblPathISOFile.AutoSize = True
        Me.lblPathISOFile.Location = New System.Drawing.Point(6, 16)
        Me.lblPathISOFile.Name = "lblPathISOFile"
        Me.lblPathISOFile.Size = New System.Drawing.Size(32, 13)
        Me.lblPathISOFile.TabIndex = 3
        Me.lblPathISOFile.Text = "Path:"
        '
        'ofdSpecifyISOFile
        '
        Me.ofdSpecifyISOFile.DefaultExt = "iso"
        Me.ofdSpecifyISOFile.Filter = "Image ISO files|*.iso"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(405, 331)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(324, 331)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'grbHostISOFiles
        '
        Me.grbHostISOFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbHostISOFiles.Controls.Add(Me.lsvHostISOFiles)
        Me.grbHostISOFiles.Enabled = False
        Me.grbHostISOFiles.Location = New System.Drawing.Point(12, 173)
        Me.grbHostISOFiles.Name = "grbHostISOFiles"
        Me.grbHostISOFiles.Size = New System.Drawing.Size(468, 152)
        Me.grbHostISOFiles.TabIndex = 5
        Me.grbHostISOFiles.TabStop = False
        '
        'lsvHostISOFiles
        '
        Me.lsvHostISOFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colPath, Me.colSize})
        Me.lsvHostISOFiles.FullRowSelect = True
        Me.lsvHostISOFiles.HideSelection = False
        Me.lsvHostISOFiles.Location = New System.Drawing.Point(7, 16)
        Me.lsvHostISOFiles.MultiSelect = False
        Me.lsvHostISOFiles.Name = "lsvHostISOFiles"
        Me.lsvHostISOFiles.ShowItemToolTips = True
        Me.lsvHostISOFiles.Size = New System.Drawing.Size(453, 127)
        Me.lsvHostISOFiles.TabIndex = 0
        Me.lsvHostISOFiles.UseCompatibleStateImageBehavior = False
        Me.lsvHostISOFiles.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 140
        '
        'colPath
        '
        Me.colPath.Text = "Path"
        Me.colPath.Width = 230
        '
        'colSize
        '
        Me.colSize.Text = "Size"
        Me.colSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ISOFileForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 366)
        Me.Controls.Add(Me.grbHostISOFiles)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grbSpecifyISOFile)
        Me.Controls.Add(Me.rbtSpecifyISOFile)
        Me.Controls.Add(Me.rbtHostISOFiles)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ISOFileForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect to ISO file on {0}"
        Me.grbSpecifyISOFile.ResumeLayout(False)
        Me.grbSpecifyISOFile.PerformLayout()
        Me.grbHostISOFiles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbtHostISOFiles As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSpecifyISOFile As System.Windows.Forms.RadioButton
    Friend WithEvents grbSpecifyISOFile As System.Windows.Forms.GroupBox
    Friend WithEvents txtPathISOFile As System.Windows.Forms.TextBox
    Friend WithEvents lblPathISOFile As System.Windows.Forms.Label
    Friend WithEvents lblSpecifyISOFileNotes As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblSpecifyISOFileLink1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ofdSpecifyISOFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grbHostISOFiles As System.Windows.Forms.GroupBox
    Friend WithEvents lsvHostISOFiles As System.Windows.Forms.ListView
    Friend WithEvents colPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSize As System.Windows.Forms.ColumnHeader
End Class
