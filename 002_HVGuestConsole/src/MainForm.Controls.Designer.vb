Partial Class MainForm
	Inherits System.Windows.Forms.Form

#Region "Designer generated code"

	Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
	Friend WithEvents mniFile As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniFileExit As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniViewRefresh As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuActions As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniActionsStart As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniActionsSuspend As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniActionsPause As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniActionsShutdown As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniActionsStop As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mniActionsRDPConnection As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mniTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniToolsSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSuspend As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPause As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnShutdown As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRDPConnection As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents lsvMain As HVGuestConsole.DoubleBufferListView
    Friend WithEvents colVMName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colState As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHeartbeat As System.Windows.Forms.ColumnHeader
    Friend WithEvents colProcessorLoad As System.Windows.Forms.ColumnHeader
    Friend WithEvents colProcessors As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMemory As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMemoryAvailable As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDynamicMemory As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpVMDetails As System.Windows.Forms.GroupBox
    Friend WithEvents tabDetails As System.Windows.Forms.TabControl
    Friend WithEvents tbpSystemInformation As System.Windows.Forms.TabPage
    Friend WithEvents lblOSValue As System.Windows.Forms.Label
    Friend WithEvents lblOS As System.Windows.Forms.Label
    Friend WithEvents lblFullyQualifiedDomainName As System.Windows.Forms.Label
    Friend WithEvents lblIntegrationServicesVersionValue As System.Windows.Forms.Label
    Friend WithEvents lblSystemName As System.Windows.Forms.Label
    Friend WithEvents lblIntegrationServicesVersion As System.Windows.Forms.Label
    Friend WithEvents lblSystemNameValue As System.Windows.Forms.Label
    Friend WithEvents lblFullyQualifiedDomainNameValue As System.Windows.Forms.Label
    Friend WithEvents lblInstallDate As System.Windows.Forms.Label
    Friend WithEvents lblOnTimeValue As System.Windows.Forms.Label
    Friend WithEvents lblInstallDateValue As System.Windows.Forms.Label
    Friend WithEvents lblOnTime As System.Windows.Forms.Label
    Friend WithEvents lblNUMANodesAssignedValue As System.Windows.Forms.Label
    Friend WithEvents lblNUMANodesAssigned As System.Windows.Forms.Label
    Friend WithEvents lblProcessID As System.Windows.Forms.Label
    Friend WithEvents lblProcessIDValue As System.Windows.Forms.Label
    Friend WithEvents tbpNetworkInformation As System.Windows.Forms.TabPage
    Friend WithEvents lsvIPv6 As System.Windows.Forms.ListView
    Friend WithEvents colIPv6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIPv6RDPEnabled As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvIPv4 As System.Windows.Forms.ListView
    Friend WithEvents colIPv4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIPv4RDPEnabled As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblCPUMinValue As System.Windows.Forms.Label
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents tbpResources As System.Windows.Forms.TabPage
    Friend WithEvents tbpIPAddresses As System.Windows.Forms.TabPage
#End Region
End Class
