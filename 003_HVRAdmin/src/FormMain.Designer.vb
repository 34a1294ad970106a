<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Me.components = New System.ComponentModel.Container
        Me.tlsMain = New System.Windows.Forms.ToolStrip
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton
        Me.btnTurnOn = New System.Windows.Forms.ToolStripButton
        Me.btnTurnOff = New System.Windows.Forms.ToolStripButton
        Me.btnShutdown = New System.Windows.Forms.ToolStripButton
        Me.btnSettings = New System.Windows.Forms.ToolStripButton
        Me.lsvMain = New System.Windows.Forms.ListView
        Me.colServer = New System.Windows.Forms.ColumnHeader
        Me.colVirtualMachine = New System.Windows.Forms.ColumnHeader
        Me.colState = New System.Windows.Forms.ColumnHeader
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.tlsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsMain
        '
        Me.tlsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnTurnOn, Me.btnTurnOff, Me.btnShutdown, Me.btnSettings})
        Me.tlsMain.Location = New System.Drawing.Point(0, 0)
        Me.tlsMain.Name = "tlsMain"
        Me.tlsMain.Size = New System.Drawing.Size(484, 25)
        Me.tlsMain.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        '
        'btnTurnOn
        '
        Me.btnTurnOn.Name = "btnTurnOn"
        Me.btnTurnOn.Text = "Turn on"
        '
        'btnTurnOff
        '
        Me.btnTurnOff.Name = "btnTurnOff"
        Me.btnTurnOff.Text = "Turn off"
        '
        'btnShutdown
        '
        Me.btnShutdown.Name = "btnShutdown"
        Me.btnShutdown.Text = "Shut down"
        '
        'btnSettings
        '
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Text = "Settings"
        '
        'lsvMain
        '
        Me.lsvMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colServer, Me.colVirtualMachine, Me.colState})
        Me.lsvMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvMain.FullRowSelect = True
        Me.lsvMain.HideSelection = False
        Me.lsvMain.MultiSelect = False
        Me.lsvMain.Name = "lsvMain"
        Me.lsvMain.TabIndex = 1
        Me.lsvMain.UseCompatibleStateImageBehavior = False
        Me.lsvMain.View = System.Windows.Forms.View.Details
        '
        'colServer
        '
        Me.colServer.Text = "Server"
        Me.colServer.Width = 120
        '
        'colVirtualMachine
        '
        Me.colVirtualMachine.Text = "Virtual machine"
        Me.colVirtualMachine.Width = 150
        '
        'colState
        '
        Me.colState.Text = "State"
        Me.colState.Width = 200
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 262)
        Me.Controls.Add(Me.lsvMain)
        Me.Controls.Add(Me.tlsMain)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HVRAdmin"
        Me.tlsMain.ResumeLayout(False)
        Me.tlsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTurnOn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTurnOff As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnShutdown As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents lsvMain As System.Windows.Forms.ListView
    Friend WithEvents colServer As System.Windows.Forms.ColumnHeader
    Friend WithEvents colVirtualMachine As System.Windows.Forms.ColumnHeader
    Friend WithEvents colState As System.Windows.Forms.ColumnHeader
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
End Class
