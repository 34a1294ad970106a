Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.mnsMain = New System.Windows.Forms.MenuStrip()
        Me.mniFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniViewRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuActions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniActionsStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniActionsSuspend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniActionsPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniActionsShutdown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniActionsStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniActionsRDPConnection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniToolsSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsMain = New System.Windows.Forms.ToolStrip()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStart = New System.Windows.Forms.ToolStripButton()
        Me.btnSuspend = New System.Windows.Forms.ToolStripButton()
        Me.btnPause = New System.Windows.Forms.ToolStripButton()
        Me.btnShutdown = New System.Windows.Forms.ToolStripButton()
        Me.btnStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRDPConnection = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSettings = New System.Windows.Forms.ToolStripButton()
        Me.cmsListView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmiListViewStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiListViewSuspend = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiListViewPause = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiListViewShutdown = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmiListViewStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmiListViewRDPConnection = New System.Windows.Forms.ToolStripMenuItem()
        Me.imlListMain = New System.Windows.Forms.ImageList(Me.components)
        Me.grpVMDetails = New System.Windows.Forms.GroupBox()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tbpSystemInformation = New System.Windows.Forms.TabPage()
        Me.lblProcessID = New System.Windows.Forms.Label()
        Me.lblNUMANodesAssignedValue = New System.Windows.Forms.Label()
        Me.lblProcessIDValue = New System.Windows.Forms.Label()
        Me.lblNUMANodesAssigned = New System.Windows.Forms.Label()
        Me.lblOSValue = New System.Windows.Forms.Label()
        Me.lblOS = New System.Windows.Forms.Label()
        Me.lblIntegrationServicesVersionValue = New System.Windows.Forms.Label()
        Me.lblSystemName = New System.Windows.Forms.Label()
        Me.lblIntegrationServicesVersion = New System.Windows.Forms.Label()
        Me.lblSystemNameValue = New System.Windows.Forms.Label()
        Me.lblInstallDate = New System.Windows.Forms.Label()
        Me.lblOnTimeValue = New System.Windows.Forms.Label()
        Me.lblInstallDateValue = New System.Windows.Forms.Label()
        Me.lblOnTime = New System.Windows.Forms.Label()
        Me.tbpCPULoadHistory = New System.Windows.Forms.TabPage()
        Me.lblCPUMinValue = New System.Windows.Forms.Label()
        Me.lblCPUMax = New System.Windows.Forms.Label()
        Me.lblCPUMin = New System.Windows.Forms.Label()
        Me.lblCPUMaxValue = New System.Windows.Forms.Label()
        Me.lblCPUAvgValue = New System.Windows.Forms.Label()
        Me.lblCPUAvg = New System.Windows.Forms.Label()
        Me.tbpVHDs = New System.Windows.Forms.TabPage()
        Me.grdVHDs = New System.Windows.Forms.DataGridView()
        Me.tbpPhysicalDisks = New System.Windows.Forms.TabPage()
        Me.tbpNetworkInformation = New System.Windows.Forms.TabPage()
        Me.lsvIPv6 = New System.Windows.Forms.ListView()
        Me.colIPv6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIPv6RDPEnabled = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lsvIPv4 = New System.Windows.Forms.ListView()
        Me.colIPv4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIPv4RDPEnabled = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblFullyQualifiedDomainName = New System.Windows.Forms.Label()
        Me.lblFullyQualifiedDomainNameValue = New System.Windows.Forms.Label()
        Me.tbpDVD = New System.Windows.Forms.TabPage()
        Me.btnConnectDVDToISOFile = New System.Windows.Forms.Button()
        Me.btnConnectDVDToHostPhysicalDrive = New System.Windows.Forms.Button()
        Me.btnEjectDVD = New System.Windows.Forms.Button()
        Me.grdDVD = New System.Windows.Forms.DataGridView()
        Me.grpHyperV = New System.Windows.Forms.GroupBox()
        Me.lblHVCPUsValue = New System.Windows.Forms.Label()
        Me.lblHVCPUs = New System.Windows.Forms.Label()
        Me.lblHVMemoryValue = New System.Windows.Forms.Label()
        Me.lblHVMemory = New System.Windows.Forms.Label()
        Me.lblHVDNSNameValue = New System.Windows.Forms.Label()
        Me.lblHVDNSName = New System.Windows.Forms.Label()
        Me.lblHVOSValue = New System.Windows.Forms.Label()
        Me.lblHVOS = New System.Windows.Forms.Label()
        Me.lblHVInstallDate = New System.Windows.Forms.Label()
        Me.lblHVLastBootUpTimeValue = New System.Windows.Forms.Label()
        Me.lblHVInstallDateValue = New System.Windows.Forms.Label()
        Me.lblHVLastBootUpTime = New System.Windows.Forms.Label()
        Me.stsMain = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.bkwRefreshUI = New System.ComponentModel.BackgroundWorker()
        Me.tipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.dstHvData = New HVGuestConsole.HVData()
        Me.grdPhysicalDisks = New System.Windows.Forms.DataGridView()
        Me.colVHDFileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVHDType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVHDParentPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVHDSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVHDPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVHDFileSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVHDDriveFreeSpace = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskPartitions = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskInterface = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskModel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhysicalDiskFirmware = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lsvMain = New HVGuestConsole.DoubleBufferListView()
        Me.colVMName = New System.Windows.Forms.ColumnHeader()
        Me.colState = New System.Windows.Forms.ColumnHeader()
        Me.colHeartbeat = New System.Windows.Forms.ColumnHeader()
        Me.colProcessorLoad = New System.Windows.Forms.ColumnHeader()
        Me.colProcessors = New System.Windows.Forms.ColumnHeader()
        Me.colMemory = New System.Windows.Forms.ColumnHeader()
        Me.colMemoryAvailable = New System.Windows.Forms.ColumnHeader()
        Me.colDynamicMemory = New System.Windows.Forms.ColumnHeader()
        Me.panThumbnail = New HVGuestConsole.UserPaintPanel()
        Me.panProcessorLoad = New HVGuestConsole.UserPaintPanel()
        Me.colDVDType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDVDConnection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mnsMain.SuspendLayout()
        Me.tlsMain.SuspendLayout()
        Me.cmsListView.SuspendLayout()
        Me.grpVMDetails.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tbpSystemInformation.SuspendLayout()
        Me.tbpCPULoadHistory.SuspendLayout()
        Me.tbpVHDs.SuspendLayout()
        CType(Me.grdVHDs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpPhysicalDisks.SuspendLayout()
        Me.tbpNetworkInformation.SuspendLayout()
        Me.tbpDVD.SuspendLayout()
        CType(Me.grdDVD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHyperV.SuspendLayout()
        Me.stsMain.SuspendLayout()
        CType(Me.dstHvData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPhysicalDisks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnsMain
        '
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFile, Me.mniView, Me.mnuActions, Me.mniTools, Me.mniHelp})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(742, 24)
        Me.mnsMain.TabIndex = 13
        Me.mnsMain.Text = "MenuStrip1"
        '
        'mniFile
        '
        Me.mniFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFileExit})
        Me.mniFile.Name = "mniFile"
        Me.mniFile.Size = New System.Drawing.Size(35, 20)
        Me.mniFile.Text = "&File"
        '
        'mniFileExit
        '
        Me.mniFileExit.Name = "mniFileExit"
        Me.mniFileExit.Size = New System.Drawing.Size(103, 22)
        Me.mniFileExit.Text = "E&xit"
        '
        'mniView
        '
        Me.mniView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniViewRefresh})
        Me.mniView.Name = "mniView"
        Me.mniView.Size = New System.Drawing.Size(41, 20)
        Me.mniView.Text = "&View"
        '
        'mniViewRefresh
        '
        Me.mniViewRefresh.Image = CType(resources.GetObject("mniViewRefresh.Image"), System.Drawing.Image)
        Me.mniViewRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mniViewRefresh.Name = "mniViewRefresh"
        Me.mniViewRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mniViewRefresh.Size = New System.Drawing.Size(142, 22)
        Me.mniViewRefresh.Text = "Refresh"
        Me.mniViewRefresh.ToolTipText = "Refresh"
        '
        'mnuActions
        '
        Me.mnuActions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniActionsStart, Me.mniActionsSuspend, Me.mniActionsPause, Me.mniActionsShutdown, Me.mniActionsStop, Me.ToolStripSeparator4, Me.mniActionsRDPConnection})
        Me.mnuActions.Name = "mnuActions"
        Me.mnuActions.Size = New System.Drawing.Size(54, 20)
        Me.mnuActions.Text = "&Actions"
        '
        'mniActionsStart
        '
        Me.mniActionsStart.Enabled = False
        Me.mniActionsStart.Image = My.Resources.Resources.StartButton
        Me.mniActionsStart.Name = "mniActionsStart"
        Me.mniActionsStart.Size = New System.Drawing.Size(160, 22)
        Me.mniActionsStart.Text = "&Start"
        '
        'mniActionsSuspend
        '
        Me.mniActionsSuspend.Enabled = False
        Me.mniActionsSuspend.Image = My.Resources.Resources.SuspendButton
        Me.mniActionsSuspend.Name = "mniActionsSuspend"
        Me.mniActionsSuspend.Size = New System.Drawing.Size(160, 22)
        Me.mniActionsSuspend.Text = "Suspend"
        '
        'mniActionsPause
        '
        Me.mniActionsPause.Enabled = False
        Me.mniActionsPause.Image = My.Resources.Resources.PauseButton
        Me.mniActionsPause.Name = "mniActionsPause"
        Me.mniActionsPause.Size = New System.Drawing.Size(160, 22)
        Me.mniActionsPause.Text = "&Pause"
        '
        'mniActionsShutdown
        '
        Me.mniActionsShutdown.Enabled = False
        Me.mniActionsShutdown.Image = My.Resources.Resources.ShutdownButton
        Me.mniActionsShutdown.Name = "mniActionsShutdown"
        Me.mniActionsShutdown.Size = New System.Drawing.Size(160, 22)
        Me.mniActionsShutdown.Text = "Shut&down"
        '
        'mniActionsStop
        '
        Me.mniActionsStop.Enabled = False
        Me.mniActionsStop.Image = My.Resources.Resources.StopButton
        Me.mniActionsStop.Name = "mniActionsStop"
        Me.mniActionsStop.Size = New System.Drawing.Size(160, 22)
        Me.mniActionsStop.Text = "S&top"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(157, 6)
        '
        'mniActionsRDPConnection
        '
        Me.mniActionsRDPConnection.Enabled = False
        Me.mniActionsRDPConnection.Image = My.Resources.Resources.RDP
        Me.mniActionsRDPConnection.Name = "mniActionsRDPConnection"
        Me.mniActionsRDPConnection.Size = New System.Drawing.Size(160, 22)
        Me.mniActionsRDPConnection.Text = "RDP connection"
        '
        'mniTools
        '
        Me.mniTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniToolsSettings})
        Me.mniTools.Name = "mniTools"
        Me.mniTools.Size = New System.Drawing.Size(44, 20)
        Me.mniTools.Text = "&Tools"
        '
        'mniToolsSettings
        '
        Me.mniToolsSettings.Image = My.Resources.Resources.PropertiesHS
        Me.mniToolsSettings.Name = "mniToolsSettings"
        Me.mniToolsSettings.Size = New System.Drawing.Size(124, 22)
        Me.mniToolsSettings.Text = "&Settings"
        '
        'mniHelp
        '
        Me.mniHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniHelpAbout})
        Me.mniHelp.Name = "mniHelp"
        Me.mniHelp.Size = New System.Drawing.Size(40, 20)
        Me.mniHelp.Text = "&Help"
        '
        'mniHelpAbout
        '
        Me.mniHelpAbout.Name = "mniHelpAbout"
        Me.mniHelpAbout.Size = New System.Drawing.Size(114, 22)
        Me.mniHelpAbout.Text = "&About"
        '
        'tlsMain
        '
        Me.tlsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.ToolStripSeparator1, Me.btnStart, Me.btnSuspend, Me.btnPause, Me.btnShutdown, Me.btnStop, Me.ToolStripSeparator2, Me.btnRDPConnection, Me.ToolStripSeparator3, Me.btnSettings})
        Me.tlsMain.Location = New System.Drawing.Point(0, 24)
        Me.tlsMain.Name = "tlsMain"
        Me.tlsMain.Size = New System.Drawing.Size(742, 25)
        Me.tlsMain.TabIndex = 14
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = My.Resources.Resources.RefreshButton
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.ToolTipText = "Refresh"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnStart
        '
        Me.btnStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStart.Enabled = False
        Me.btnStart.Image = My.Resources.Resources.StartButton
        Me.btnStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(23, 22)
        Me.btnStart.Text = "Start"
        '
        'btnSuspend
        '
        Me.btnSuspend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSuspend.Enabled = False
        Me.btnSuspend.Image = My.Resources.Resources.SuspendButton
        Me.btnSuspend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSuspend.Name = "btnSuspend"
        Me.btnSuspend.Size = New System.Drawing.Size(23, 22)
        Me.btnSuspend.Text = "Suspend"
        '
        'btnPause
        '
        Me.btnPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPause.Enabled = False
        Me.btnPause.Image = My.Resources.Resources.PauseButton
        Me.btnPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(23, 22)
        Me.btnPause.Text = "Pause"
        '
        'btnShutdown
        '
        Me.btnShutdown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShutdown.Enabled = False
        Me.btnShutdown.Image = My.Resources.Resources.ShutdownButton
        Me.btnShutdown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShutdown.Name = "btnShutdown"
        Me.btnShutdown.Size = New System.Drawing.Size(23, 22)
        Me.btnShutdown.Text = "Shutdown"
        '
        'btnStop
        '
        Me.btnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStop.Enabled = False
        Me.btnStop.Image = My.Resources.Resources.StopButton
        Me.btnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(23, 22)
        Me.btnStop.Text = "Stop"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnRDPConnection
        '
        Me.btnRDPConnection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRDPConnection.Enabled = False
        Me.btnRDPConnection.Image = My.Resources.Resources.RDP
        Me.btnRDPConnection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRDPConnection.Name = "btnRDPConnection"
        Me.btnRDPConnection.Size = New System.Drawing.Size(23, 22)
        Me.btnRDPConnection.Text = "RDP connection"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnSettings
        '
        Me.btnSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSettings.Image = My.Resources.Resources.PropertiesHS
        Me.btnSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(23, 22)
        Me.btnSettings.Text = "Settings"
        '
        'cmsListView
        '
        Me.cmsListView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmiListViewStart, Me.cmiListViewSuspend, Me.cmiListViewPause, Me.cmiListViewShutdown, Me.cmiListViewStop, Me.ToolStripSeparator5, Me.cmiListViewRDPConnection})
        Me.cmsListView.Name = "cmsListView"
        Me.cmsListView.Size = New System.Drawing.Size(161, 142)
        '
        'cmiListViewStart
        '
        Me.cmiListViewStart.Enabled = False
        Me.cmiListViewStart.Image = My.Resources.Resources.StartButton
        Me.cmiListViewStart.Name = "cmiListViewStart"
        Me.cmiListViewStart.Size = New System.Drawing.Size(160, 22)
        Me.cmiListViewStart.Text = "&Start"
        '
        'cmiListViewSuspend
        '
        Me.cmiListViewSuspend.Enabled = False
        Me.cmiListViewSuspend.Image = My.Resources.Resources.SuspendButton
        Me.cmiListViewSuspend.Name = "cmiListViewSuspend"
        Me.cmiListViewSuspend.Size = New System.Drawing.Size(160, 22)
        Me.cmiListViewSuspend.Text = "Suspend"
        '
        'cmiListViewPause
        '
        Me.cmiListViewPause.Enabled = False
        Me.cmiListViewPause.Image = My.Resources.Resources.PauseButton
        Me.cmiListViewPause.Name = "cmiListViewPause"
        Me.cmiListViewPause.Size = New System.Drawing.Size(160, 22)
        Me.cmiListViewPause.Text = "&Pause"
        '
        'cmiListViewShutdown
        '
        Me.cmiListViewShutdown.Enabled = False
        Me.cmiListViewShutdown.Image = My.Resources.Resources.ShutdownButton
        Me.cmiListViewShutdown.Name = "cmiListViewShutdown"
        Me.cmiListViewShutdown.Size = New System.Drawing.Size(160, 22)
        Me.cmiListViewShutdown.Text = "Shut&down"
        '
        'cmiListViewStop
        '
        Me.cmiListViewStop.Enabled = False
        Me.cmiListViewStop.Image = My.Resources.Resources.StopButton
        Me.cmiListViewStop.Name = "cmiListViewStop"
        Me.cmiListViewStop.Size = New System.Drawing.Size(160, 22)
        Me.cmiListViewStop.Text = "S&top"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(157, 6)
        '
        'cmiListViewRDPConnection
        '
        Me.cmiListViewRDPConnection.Enabled = False
        Me.cmiListViewRDPConnection.Image = My.Resources.Resources.RDP
        Me.cmiListViewRDPConnection.Name = "cmiListViewRDPConnection"
        Me.cmiListViewRDPConnection.Size = New System.Drawing.Size(160, 22)
        Me.cmiListViewRDPConnection.Text = "RDP connection"
        '
        'imlListMain
        '
        Me.imlListMain.ImageStream = CType(resources.GetObject("imlListMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlListMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imlListMain.Images.SetKeyName(0, "LedOff.png")
        Me.imlListMain.Images.SetKeyName(1, "LedGreen.png")
        Me.imlListMain.Images.SetKeyName(2, "LedYellow.png")
        Me.imlListMain.Images.SetKeyName(3, "LedRed.png")
        Me.imlListMain.Images.SetKeyName(4, "LedAzure.png")
        Me.imlListMain.Images.SetKeyName(5, "LedOrange.png")
        '
        'grpVMDetails
        '
        Me.grpVMDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpVMDetails.Controls.Add(Me.tabDetails)
        Me.grpVMDetails.Location = New System.Drawing.Point(0, 312)
        Me.grpVMDetails.Name = "grpVMDetails"
        Me.grpVMDetails.Size = New System.Drawing.Size(742, 180)
        Me.grpVMDetails.TabIndex = 27
        Me.grpVMDetails.TabStop = False
        Me.grpVMDetails.Text = "Virtual machine details"
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tbpSystemInformation)
        Me.tabDetails.Controls.Add(Me.tbpCPULoadHistory)
        Me.tabDetails.Controls.Add(Me.tbpVHDs)
        Me.tabDetails.Controls.Add(Me.tbpPhysicalDisks)
        Me.tabDetails.Controls.Add(Me.tbpNetworkInformation)
        Me.tabDetails.Controls.Add(Me.tbpDVD)
        Me.tabDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDetails.Location = New System.Drawing.Point(3, 16)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(736, 161)
        Me.tabDetails.TabIndex = 27
        '
        'tbpSystemInformation
        '
        Me.tbpSystemInformation.Controls.Add(Me.lblProcessID)
        Me.tbpSystemInformation.Controls.Add(Me.lblNUMANodesAssignedValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblProcessIDValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblNUMANodesAssigned)
        Me.tbpSystemInformation.Controls.Add(Me.lblOSValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblOS)
        Me.tbpSystemInformation.Controls.Add(Me.panThumbnail)
        Me.tbpSystemInformation.Controls.Add(Me.lblIntegrationServicesVersionValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblSystemName)
        Me.tbpSystemInformation.Controls.Add(Me.lblIntegrationServicesVersion)
        Me.tbpSystemInformation.Controls.Add(Me.lblSystemNameValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblInstallDate)
        Me.tbpSystemInformation.Controls.Add(Me.lblOnTimeValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblInstallDateValue)
        Me.tbpSystemInformation.Controls.Add(Me.lblOnTime)
        Me.tbpSystemInformation.Location = New System.Drawing.Point(4, 22)
        Me.tbpSystemInformation.Name = "tbpSystemInformation"
        Me.tbpSystemInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSystemInformation.Size = New System.Drawing.Size(728, 135)
        Me.tbpSystemInformation.TabIndex = 0
        Me.tbpSystemInformation.Text = "System information"
        Me.tbpSystemInformation.UseVisualStyleBackColor = True
        '
        'lblProcessID
        '
        Me.lblProcessID.AutoSize = True
        Me.lblProcessID.Location = New System.Drawing.Point(172, 114)
        Me.lblProcessID.Name = "lblProcessID"
        Me.lblProcessID.Size = New System.Drawing.Size(65, 13)
        Me.lblProcessID.TabIndex = 11
        Me.lblProcessID.Text = "Process ID :"
        Me.tipMain.SetToolTip(Me.lblProcessID, "The identifier of the process under which this VM is running." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value can be used to uniquely identify the in" & _
                "stance of Vmwp.exe on the system that is running the VM.")
        '
        'lblNUMANodesAssignedValue
        '
        Me.lblNUMANodesAssignedValue.AutoSize = True
        Me.lblNUMANodesAssignedValue.Location = New System.Drawing.Point(252, 101)
        Me.lblNUMANodesAssignedValue.Name = "lblNUMANodesAssignedValue"
        Me.lblNUMANodesAssignedValue.Size = New System.Drawing.Size(71, 13)
        Me.lblNUMANodesAssignedValue.TabIndex = 14
        Me.lblNUMANodesAssignedValue.Text = "NUMA nodes"
        '
        'lblProcessIDValue
        '
        Me.lblProcessIDValue.AutoSize = True
        Me.lblProcessIDValue.Location = New System.Drawing.Point(252, 114)
        Me.lblProcessIDValue.Name = "lblProcessIDValue"
        Me.lblProcessIDValue.Size = New System.Drawing.Size(58, 13)
        Me.lblProcessIDValue.TabIndex = 12
        Me.lblProcessIDValue.Text = "process ID"
        '
        'lblNUMANodesAssigned
        '
        Me.lblNUMANodesAssigned.AutoSize = True
        Me.lblNUMANodesAssigned.Location = New System.Drawing.Point(172, 101)
        Me.lblNUMANodesAssigned.Name = "lblNUMANodesAssigned"
        Me.lblNUMANodesAssigned.Size = New System.Drawing.Size(74, 13)
        Me.lblNUMANodesAssigned.TabIndex = 13
        Me.lblNUMANodesAssigned.Text = "NUMA nodes:"
        Me.tipMain.SetToolTip(Me.lblNUMANodesAssigned, "NUMA (Non-Uniform Memory Access) nodes assigned to the VM.")
        '
        'lblOSValue
        '
        Me.lblOSValue.AutoSize = True
        Me.lblOSValue.Location = New System.Drawing.Point(251, 7)
        Me.lblOSValue.Name = "lblOSValue"
        Me.lblOSValue.Size = New System.Drawing.Size(90, 13)
        Me.lblOSValue.TabIndex = 35
        Me.lblOSValue.Text = "Operating System"
        '
        'lblOS
        '
        Me.lblOS.AutoSize = True
        Me.lblOS.Location = New System.Drawing.Point(172, 7)
        Me.lblOS.Name = "lblOS"
        Me.lblOS.Size = New System.Drawing.Size(25, 13)
        Me.lblOS.TabIndex = 34
        Me.lblOS.Text = "OS:"
        Me.tipMain.SetToolTip(Me.lblOS, "Operating System of the VM.")
        '
        'lblIntegrationServicesVersionValue
        '
        Me.lblIntegrationServicesVersionValue.AutoSize = True
        Me.lblIntegrationServicesVersionValue.Location = New System.Drawing.Point(251, 20)
        Me.lblIntegrationServicesVersionValue.Name = "lblIntegrationServicesVersionValue"
        Me.lblIntegrationServicesVersionValue.Size = New System.Drawing.Size(54, 13)
        Me.lblIntegrationServicesVersionValue.TabIndex = 33
        Me.lblIntegrationServicesVersionValue.Text = "IS version"
        '
        'lblSystemName
        '
        Me.lblSystemName.AutoSize = True
        Me.lblSystemName.Location = New System.Drawing.Point(172, 88)
        Me.lblSystemName.Name = "lblSystemName"
        Me.lblSystemName.Size = New System.Drawing.Size(73, 13)
        Me.lblSystemName.TabIndex = 24
        Me.lblSystemName.Text = "System name:"
        Me.tipMain.SetToolTip(Me.lblSystemName, "GUID of the VM.")
        '
        'lblIntegrationServicesVersion
        '
        Me.lblIntegrationServicesVersion.AutoSize = True
        Me.lblIntegrationServicesVersion.Location = New System.Drawing.Point(172, 20)
        Me.lblIntegrationServicesVersion.Name = "lblIntegrationServicesVersion"
        Me.lblIntegrationServicesVersion.Size = New System.Drawing.Size(58, 13)
        Me.lblIntegrationServicesVersion.TabIndex = 32
        Me.lblIntegrationServicesVersion.Text = "IS Version:"
        Me.tipMain.SetToolTip(Me.lblIntegrationServicesVersion, "Version of Integration Services installed in the VM.")
        '
        'lblSystemNameValue
        '
        Me.lblSystemNameValue.AutoSize = True
        Me.lblSystemNameValue.Location = New System.Drawing.Point(252, 88)
        Me.lblSystemNameValue.Name = "lblSystemNameValue"
        Me.lblSystemNameValue.Size = New System.Drawing.Size(70, 13)
        Me.lblSystemNameValue.TabIndex = 25
        Me.lblSystemNameValue.Text = "System name"
        '
        'lblInstallDate
        '
        Me.lblInstallDate.AutoSize = True
        Me.lblInstallDate.Location = New System.Drawing.Point(172, 33)
        Me.lblInstallDate.Name = "lblInstallDate"
        Me.lblInstallDate.Size = New System.Drawing.Size(61, 13)
        Me.lblInstallDate.TabIndex = 28
        Me.lblInstallDate.Text = "Install date:"
        Me.tipMain.SetToolTip(Me.lblInstallDate, "Install date of the operating system of the VM.")
        '
        'lblOnTimeValue
        '
        Me.lblOnTimeValue.AutoSize = True
        Me.lblOnTimeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnTimeValue.Location = New System.Drawing.Point(252, 46)
        Me.lblOnTimeValue.Name = "lblOnTimeValue"
        Me.lblOnTimeValue.Size = New System.Drawing.Size(48, 13)
        Me.lblOnTimeValue.TabIndex = 27
        Me.lblOnTimeValue.Text = "on time"
        '
        'lblInstallDateValue
        '
        Me.lblInstallDateValue.AutoSize = True
        Me.lblInstallDateValue.Location = New System.Drawing.Point(251, 33)
        Me.lblInstallDateValue.Name = "lblInstallDateValue"
        Me.lblInstallDateValue.Size = New System.Drawing.Size(57, 13)
        Me.lblInstallDateValue.TabIndex = 29
        Me.lblInstallDateValue.Text = "install date"
        '
        'lblOnTime
        '
        Me.lblOnTime.AutoSize = True
        Me.lblOnTime.Location = New System.Drawing.Point(172, 46)
        Me.lblOnTime.Name = "lblOnTime"
        Me.lblOnTime.Size = New System.Drawing.Size(46, 13)
        Me.lblOnTime.TabIndex = 26
        Me.lblOnTime.Text = "On time:"
        '
        'tbpCPULoadHistory
        '
        Me.tbpCPULoadHistory.Controls.Add(Me.panProcessorLoad)
        Me.tbpCPULoadHistory.Controls.Add(Me.lblCPUMinValue)
        Me.tbpCPULoadHistory.Controls.Add(Me.lblCPUMax)
        Me.tbpCPULoadHistory.Controls.Add(Me.lblCPUMin)
        Me.tbpCPULoadHistory.Controls.Add(Me.lblCPUMaxValue)
        Me.tbpCPULoadHistory.Controls.Add(Me.lblCPUAvgValue)
        Me.tbpCPULoadHistory.Controls.Add(Me.lblCPUAvg)
        Me.tbpCPULoadHistory.Location = New System.Drawing.Point(4, 22)
        Me.tbpCPULoadHistory.Name = "tbpCPULoadHistory"
        Me.tbpCPULoadHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpCPULoadHistory.Size = New System.Drawing.Size(728, 135)
        Me.tbpCPULoadHistory.TabIndex = 4
        Me.tbpCPULoadHistory.Text = "CPU load history"
        Me.tbpCPULoadHistory.UseVisualStyleBackColor = True
        '
        'lblCPUMinValue
        '
        Me.lblCPUMinValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCPUMinValue.AutoSize = True
        Me.lblCPUMinValue.Location = New System.Drawing.Point(695, 113)
        Me.lblCPUMinValue.Name = "lblCPUMinValue"
        Me.lblCPUMinValue.Size = New System.Drawing.Size(27, 13)
        Me.lblCPUMinValue.TabIndex = 26
        Me.lblCPUMinValue.Text = "00%"
        '
        'lblCPUMax
        '
        Me.lblCPUMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCPUMax.AutoSize = True
        Me.lblCPUMax.Location = New System.Drawing.Point(666, 6)
        Me.lblCPUMax.Name = "lblCPUMax"
        Me.lblCPUMax.Size = New System.Drawing.Size(30, 13)
        Me.lblCPUMax.TabIndex = 20
        Me.lblCPUMax.Text = "Max:"
        Me.lblCPUMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCPUMin
        '
        Me.lblCPUMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCPUMin.AutoSize = True
        Me.lblCPUMin.Location = New System.Drawing.Point(666, 113)
        Me.lblCPUMin.Name = "lblCPUMin"
        Me.lblCPUMin.Size = New System.Drawing.Size(27, 13)
        Me.lblCPUMin.TabIndex = 25
        Me.lblCPUMin.Text = "Min:"
        Me.lblCPUMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCPUMaxValue
        '
        Me.lblCPUMaxValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCPUMaxValue.AutoSize = True
        Me.lblCPUMaxValue.Location = New System.Drawing.Point(695, 6)
        Me.lblCPUMaxValue.Name = "lblCPUMaxValue"
        Me.lblCPUMaxValue.Size = New System.Drawing.Size(27, 13)
        Me.lblCPUMaxValue.TabIndex = 21
        Me.lblCPUMaxValue.Text = "00%"
        '
        'lblCPUAvgValue
        '
        Me.lblCPUAvgValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCPUAvgValue.AutoSize = True
        Me.lblCPUAvgValue.Location = New System.Drawing.Point(695, 52)
        Me.lblCPUAvgValue.Name = "lblCPUAvgValue"
        Me.lblCPUAvgValue.Size = New System.Drawing.Size(27, 13)
        Me.lblCPUAvgValue.TabIndex = 23
        Me.lblCPUAvgValue.Text = "00%"
        '
        'lblCPUAvg
        '
        Me.lblCPUAvg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCPUAvg.AutoSize = True
        Me.lblCPUAvg.Location = New System.Drawing.Point(666, 52)
        Me.lblCPUAvg.Name = "lblCPUAvg"
        Me.lblCPUAvg.Size = New System.Drawing.Size(29, 13)
        Me.lblCPUAvg.TabIndex = 22
        Me.lblCPUAvg.Text = "Avg:"
        Me.lblCPUAvg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbpVHDs
        '
        Me.tbpVHDs.Controls.Add(Me.grdVHDs)
        Me.tbpVHDs.Location = New System.Drawing.Point(4, 22)
        Me.tbpVHDs.Name = "tbpVHDs"
        Me.tbpVHDs.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpVHDs.Size = New System.Drawing.Size(728, 135)
        Me.tbpVHDs.TabIndex = 3
        Me.tbpVHDs.Text = "Virtual hard disks"
        Me.tbpVHDs.UseVisualStyleBackColor = True
        '
        'grdVHDs
        '
        Me.grdVHDs.AllowUserToAddRows = False
        Me.grdVHDs.AllowUserToDeleteRows = False
        Me.grdVHDs.AllowUserToResizeRows = False
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdVHDs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.grdVHDs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdVHDs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colVHDFileName, Me.colVHDType, Me.colVHDParentPath, Me.colVHDSize, Me.colVHDPath, Me.colVHDFileSize, Me.colVHDDriveFreeSpace})
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle41.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle41.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdVHDs.DefaultCellStyle = DataGridViewCellStyle41
        Me.grdVHDs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVHDs.Location = New System.Drawing.Point(3, 3)
        Me.grdVHDs.Name = "grdVHDs"
        Me.grdVHDs.ReadOnly = True
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdVHDs.RowHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.grdVHDs.RowHeadersVisible = False
        Me.grdVHDs.Size = New System.Drawing.Size(722, 129)
        Me.grdVHDs.TabIndex = 0
        '
        'tbpPhysicalDisks
        '
        Me.tbpPhysicalDisks.Controls.Add(Me.grdPhysicalDisks)
        Me.tbpPhysicalDisks.Location = New System.Drawing.Point(4, 22)
        Me.tbpPhysicalDisks.Name = "tbpPhysicalDisks"
        Me.tbpPhysicalDisks.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpPhysicalDisks.Size = New System.Drawing.Size(728, 135)
        Me.tbpPhysicalDisks.TabIndex = 6
        Me.tbpPhysicalDisks.Text = "Physical disks"
        Me.tbpPhysicalDisks.UseVisualStyleBackColor = True
        '
        'tbpNetworkInformation
        '
        Me.tbpNetworkInformation.Controls.Add(Me.lsvIPv6)
        Me.tbpNetworkInformation.Controls.Add(Me.lsvIPv4)
        Me.tbpNetworkInformation.Controls.Add(Me.lblFullyQualifiedDomainName)
        Me.tbpNetworkInformation.Controls.Add(Me.lblFullyQualifiedDomainNameValue)
        Me.tbpNetworkInformation.Location = New System.Drawing.Point(4, 22)
        Me.tbpNetworkInformation.Name = "tbpNetworkInformation"
        Me.tbpNetworkInformation.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpNetworkInformation.Size = New System.Drawing.Size(728, 135)
        Me.tbpNetworkInformation.TabIndex = 2
        Me.tbpNetworkInformation.Text = "Network information"
        Me.tbpNetworkInformation.UseVisualStyleBackColor = True
        '
        'lsvIPv6
        '
        Me.lsvIPv6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lsvIPv6.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIPv6, Me.colIPv6RDPEnabled})
        Me.lsvIPv6.Location = New System.Drawing.Point(467, 6)
        Me.lsvIPv6.Name = "lsvIPv6"
        Me.lsvIPv6.Size = New System.Drawing.Size(255, 123)
        Me.lsvIPv6.TabIndex = 1
        Me.lsvIPv6.UseCompatibleStateImageBehavior = False
        Me.lsvIPv6.View = System.Windows.Forms.View.Details
        '
        'colIPv6
        '
        Me.colIPv6.Text = "IPv6"
        Me.colIPv6.Width = 180
        '
        'colIPv6RDPEnabled
        '
        Me.colIPv6RDPEnabled.Text = "RDP"
        Me.colIPv6RDPEnabled.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colIPv6RDPEnabled.Width = 55
        '
        'lsvIPv4
        '
        Me.lsvIPv4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lsvIPv4.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIPv4, Me.colIPv4RDPEnabled})
        Me.lsvIPv4.Location = New System.Drawing.Point(286, 6)
        Me.lsvIPv4.Name = "lsvIPv4"
        Me.lsvIPv4.Size = New System.Drawing.Size(175, 123)
        Me.lsvIPv4.TabIndex = 0
        Me.lsvIPv4.UseCompatibleStateImageBehavior = False
        Me.lsvIPv4.View = System.Windows.Forms.View.Details
        '
        'colIPv4
        '
        Me.colIPv4.Text = "IPv4"
        Me.colIPv4.Width = 100
        '
        'colIPv4RDPEnabled
        '
        Me.colIPv4RDPEnabled.Text = "RDP"
        Me.colIPv4RDPEnabled.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colIPv4RDPEnabled.Width = 55
        '
        'lblFullyQualifiedDomainName
        '
        Me.lblFullyQualifiedDomainName.AutoSize = True
        Me.lblFullyQualifiedDomainName.Location = New System.Drawing.Point(6, 6)
        Me.lblFullyQualifiedDomainName.Name = "lblFullyQualifiedDomainName"
        Me.lblFullyQualifiedDomainName.Size = New System.Drawing.Size(40, 13)
        Me.lblFullyQualifiedDomainName.TabIndex = 30
        Me.lblFullyQualifiedDomainName.Text = "FQDN:"
        Me.tipMain.SetToolTip(Me.lblFullyQualifiedDomainName, "Fully Qualified Domain Name of the VM.")
        '
        'lblFullyQualifiedDomainNameValue
        '
        Me.lblFullyQualifiedDomainNameValue.AutoSize = True
        Me.lblFullyQualifiedDomainNameValue.Location = New System.Drawing.Point(52, 6)
        Me.lblFullyQualifiedDomainNameValue.Name = "lblFullyQualifiedDomainNameValue"
        Me.lblFullyQualifiedDomainNameValue.Size = New System.Drawing.Size(37, 13)
        Me.lblFullyQualifiedDomainNameValue.TabIndex = 31
        Me.lblFullyQualifiedDomainNameValue.Text = "FQDN"
        '
        'tbpDVD
        '
        Me.tbpDVD.Controls.Add(Me.btnConnectDVDToISOFile)
        Me.tbpDVD.Controls.Add(Me.btnConnectDVDToHostPhysicalDrive)
        Me.tbpDVD.Controls.Add(Me.btnEjectDVD)
        Me.tbpDVD.Controls.Add(Me.grdDVD)
        Me.tbpDVD.Location = New System.Drawing.Point(4, 22)
        Me.tbpDVD.Name = "tbpDVD"
        Me.tbpDVD.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDVD.Size = New System.Drawing.Size(728, 135)
        Me.tbpDVD.TabIndex = 5
        Me.tbpDVD.Text = "DVD"
        Me.tbpDVD.UseVisualStyleBackColor = True
        '
        'btnConnectDVDToISOFile
        '
        Me.btnConnectDVDToISOFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConnectDVDToISOFile.Enabled = False
        Me.btnConnectDVDToISOFile.Location = New System.Drawing.Point(240, 106)
        Me.btnConnectDVDToISOFile.Name = "btnConnectDVDToISOFile"
        Me.btnConnectDVDToISOFile.Size = New System.Drawing.Size(150, 23)
        Me.btnConnectDVDToISOFile.TabIndex = 4
        Me.btnConnectDVDToISOFile.Text = "Connect to ISO file..."
        Me.tipMain.SetToolTip(Me.btnConnectDVDToISOFile, "Connect to host physical drive")
        Me.btnConnectDVDToISOFile.UseVisualStyleBackColor = True
        '
        'btnConnectDVDToHostPhysicalDrive
        '
        Me.btnConnectDVDToHostPhysicalDrive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConnectDVDToHostPhysicalDrive.Enabled = False
        Me.btnConnectDVDToHostPhysicalDrive.Location = New System.Drawing.Point(84, 106)
        Me.btnConnectDVDToHostPhysicalDrive.Name = "btnConnectDVDToHostPhysicalDrive"
        Me.btnConnectDVDToHostPhysicalDrive.Size = New System.Drawing.Size(150, 23)
        Me.btnConnectDVDToHostPhysicalDrive.TabIndex = 3
        Me.btnConnectDVDToHostPhysicalDrive.Text = "Connect to host drive..."
        Me.tipMain.SetToolTip(Me.btnConnectDVDToHostPhysicalDrive, "Connect to host physical drive")
        Me.btnConnectDVDToHostPhysicalDrive.UseVisualStyleBackColor = True
        '
        'btnEjectDVD
        '
        Me.btnEjectDVD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEjectDVD.Enabled = False
        Me.btnEjectDVD.Location = New System.Drawing.Point(3, 106)
        Me.btnEjectDVD.Name = "btnEjectDVD"
        Me.btnEjectDVD.Size = New System.Drawing.Size(75, 23)
        Me.btnEjectDVD.TabIndex = 2
        Me.btnEjectDVD.Text = "Eject"
        Me.btnEjectDVD.UseVisualStyleBackColor = True
        '
        'grdDVD
        '
        Me.grdDVD.AllowUserToAddRows = False
        Me.grdDVD.AllowUserToDeleteRows = False
        Me.grdDVD.AllowUserToResizeRows = False
        Me.grdDVD.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDVD.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.grdDVD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDVD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDVDType, Me.colDVDConnection})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDVD.DefaultCellStyle = DataGridViewCellStyle22
        Me.grdDVD.Location = New System.Drawing.Point(3, 3)
        Me.grdDVD.Name = "grdDVD"
        Me.grdDVD.ReadOnly = True
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDVD.RowHeadersDefaultCellStyle = DataGridViewCellStyle37
        Me.grdDVD.RowHeadersVisible = False
        Me.grdDVD.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDVD.Size = New System.Drawing.Size(722, 97)
        Me.grdDVD.TabIndex = 1
        '
        'grpHyperV
        '
        Me.grpHyperV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHyperV.Controls.Add(Me.lblHVCPUsValue)
        Me.grpHyperV.Controls.Add(Me.lblHVCPUs)
        Me.grpHyperV.Controls.Add(Me.lblHVMemoryValue)
        Me.grpHyperV.Controls.Add(Me.lblHVMemory)
        Me.grpHyperV.Controls.Add(Me.lblHVDNSNameValue)
        Me.grpHyperV.Controls.Add(Me.lblHVDNSName)
        Me.grpHyperV.Controls.Add(Me.lblHVOSValue)
        Me.grpHyperV.Controls.Add(Me.lblHVOS)
        Me.grpHyperV.Controls.Add(Me.lblHVInstallDate)
        Me.grpHyperV.Controls.Add(Me.lblHVLastBootUpTimeValue)
        Me.grpHyperV.Controls.Add(Me.lblHVInstallDateValue)
        Me.grpHyperV.Controls.Add(Me.lblHVLastBootUpTime)
        Me.grpHyperV.Location = New System.Drawing.Point(0, 234)
        Me.grpHyperV.Name = "grpHyperV"
        Me.grpHyperV.Size = New System.Drawing.Size(742, 74)
        Me.grpHyperV.TabIndex = 26
        Me.grpHyperV.TabStop = False
        Me.grpHyperV.Text = "Hyper-V System information"
        '
        'lblHVCPUsValue
        '
        Me.lblHVCPUsValue.AutoSize = True
        Me.lblHVCPUsValue.Location = New System.Drawing.Point(85, 55)
        Me.lblHVCPUsValue.Name = "lblHVCPUsValue"
        Me.lblHVCPUsValue.Size = New System.Drawing.Size(30, 13)
        Me.lblHVCPUsValue.TabIndex = 37
        Me.lblHVCPUsValue.Text = "cpus"
        '
        'lblHVCPUs
        '
        Me.lblHVCPUs.AutoSize = True
        Me.lblHVCPUs.Location = New System.Drawing.Point(6, 55)
        Me.lblHVCPUs.Name = "lblHVCPUs"
        Me.lblHVCPUs.Size = New System.Drawing.Size(37, 13)
        Me.lblHVCPUs.TabIndex = 36
        Me.lblHVCPUs.Text = "CPUs:"
        '
        'lblHVMemoryValue
        '
        Me.lblHVMemoryValue.AutoSize = True
        Me.lblHVMemoryValue.Location = New System.Drawing.Point(85, 42)
        Me.lblHVMemoryValue.Name = "lblHVMemoryValue"
        Me.lblHVMemoryValue.Size = New System.Drawing.Size(46, 13)
        Me.lblHVMemoryValue.TabIndex = 35
        Me.lblHVMemoryValue.Text = "memory:"
        '
        'lblHVMemory
        '
        Me.lblHVMemory.AutoSize = True
        Me.lblHVMemory.Location = New System.Drawing.Point(6, 42)
        Me.lblHVMemory.Name = "lblHVMemory"
        Me.lblHVMemory.Size = New System.Drawing.Size(47, 13)
        Me.lblHVMemory.TabIndex = 34
        Me.lblHVMemory.Text = "Memory:"
        '
        'lblHVDNSNameValue
        '
        Me.lblHVDNSNameValue.AutoSize = True
        Me.lblHVDNSNameValue.Location = New System.Drawing.Point(85, 16)
        Me.lblHVDNSNameValue.Name = "lblHVDNSNameValue"
        Me.lblHVDNSNameValue.Size = New System.Drawing.Size(59, 13)
        Me.lblHVDNSNameValue.TabIndex = 31
        Me.lblHVDNSNameValue.Text = "DNS name"
        '
        'lblHVDNSName
        '
        Me.lblHVDNSName.AutoSize = True
        Me.lblHVDNSName.Location = New System.Drawing.Point(6, 16)
        Me.lblHVDNSName.Name = "lblHVDNSName"
        Me.lblHVDNSName.Size = New System.Drawing.Size(62, 13)
        Me.lblHVDNSName.TabIndex = 30
        Me.lblHVDNSName.Text = "DNS name:"
        '
        'lblHVOSValue
        '
        Me.lblHVOSValue.AutoSize = True
        Me.lblHVOSValue.Location = New System.Drawing.Point(85, 29)
        Me.lblHVOSValue.Name = "lblHVOSValue"
        Me.lblHVOSValue.Size = New System.Drawing.Size(90, 13)
        Me.lblHVOSValue.TabIndex = 29
        Me.lblHVOSValue.Text = "Operating System"
        '
        'lblHVOS
        '
        Me.lblHVOS.AutoSize = True
        Me.lblHVOS.Location = New System.Drawing.Point(7, 29)
        Me.lblHVOS.Name = "lblHVOS"
        Me.lblHVOS.Size = New System.Drawing.Size(25, 13)
        Me.lblHVOS.TabIndex = 28
        Me.lblHVOS.Text = "OS:"
        '
        'lblHVInstallDate
        '
        Me.lblHVInstallDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHVInstallDate.AutoSize = True
        Me.lblHVInstallDate.Location = New System.Drawing.Point(553, 29)
        Me.lblHVInstallDate.Name = "lblHVInstallDate"
        Me.lblHVInstallDate.Size = New System.Drawing.Size(61, 13)
        Me.lblHVInstallDate.TabIndex = 26
        Me.lblHVInstallDate.Text = "Install date:"
        '
        'lblHVLastBootUpTimeValue
        '
        Me.lblHVLastBootUpTimeValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHVLastBootUpTimeValue.AutoSize = True
        Me.lblHVLastBootUpTimeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHVLastBootUpTimeValue.Location = New System.Drawing.Point(622, 42)
        Me.lblHVLastBootUpTimeValue.Name = "lblHVLastBootUpTimeValue"
        Me.lblHVLastBootUpTimeValue.Size = New System.Drawing.Size(77, 13)
        Me.lblHVLastBootUpTimeValue.TabIndex = 25
        Me.lblHVLastBootUpTimeValue.Text = "boot up time"
        '
        'lblHVInstallDateValue
        '
        Me.lblHVInstallDateValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHVInstallDateValue.AutoSize = True
        Me.lblHVInstallDateValue.Location = New System.Drawing.Point(622, 29)
        Me.lblHVInstallDateValue.Name = "lblHVInstallDateValue"
        Me.lblHVInstallDateValue.Size = New System.Drawing.Size(57, 13)
        Me.lblHVInstallDateValue.TabIndex = 27
        Me.lblHVInstallDateValue.Text = "install date"
        '
        'lblHVLastBootUpTime
        '
        Me.lblHVLastBootUpTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHVLastBootUpTime.AutoSize = True
        Me.lblHVLastBootUpTime.Location = New System.Drawing.Point(553, 42)
        Me.lblHVLastBootUpTime.Name = "lblHVLastBootUpTime"
        Me.lblHVLastBootUpTime.Size = New System.Drawing.Size(69, 13)
        Me.lblHVLastBootUpTime.TabIndex = 24
        Me.lblHVLastBootUpTime.Text = "Last boot up:"
        '
        'stsMain
        '
        Me.stsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblError})
        Me.stsMain.Location = New System.Drawing.Point(0, 494)
        Me.stsMain.Name = "stsMain"
        Me.stsMain.ShowItemToolTips = True
        Me.stsMain.Size = New System.Drawing.Size(742, 22)
        Me.stsMain.TabIndex = 28
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(727, 17)
        Me.lblStatus.Spring = True
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblError
        '
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(31, 17)
        Me.lblError.Text = "Error"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblError.Visible = False
        '
        'tmrMain
        '
        Me.tmrMain.Enabled = True
        '
        'bkwRefreshUI
        '
        Me.bkwRefreshUI.WorkerSupportsCancellation = True
        '
        'dstHvData
        '
        Me.dstHvData.DataSetName = "HVData"
        Me.dstHvData.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'grdPhysicalDisks
        '
        Me.grdPhysicalDisks.AllowUserToAddRows = False
        Me.grdPhysicalDisks.AllowUserToDeleteRows = False
        Me.grdPhysicalDisks.AllowUserToResizeRows = False
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPhysicalDisks.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.grdPhysicalDisks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPhysicalDisks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPhysicalDiskName, Me.colPhysicalDiskID, Me.colPhysicalDiskSize, Me.colPhysicalDiskPartitions, Me.colPhysicalDiskInterface, Me.colPhysicalDiskType, Me.colPhysicalDiskModel, Me.colPhysicalDiskFirmware})
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPhysicalDisks.DefaultCellStyle = DataGridViewCellStyle20
        Me.grdPhysicalDisks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPhysicalDisks.Location = New System.Drawing.Point(3, 3)
        Me.grdPhysicalDisks.Name = "grdPhysicalDisks"
        Me.grdPhysicalDisks.ReadOnly = True
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPhysicalDisks.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdPhysicalDisks.RowHeadersVisible = False
        Me.grdPhysicalDisks.Size = New System.Drawing.Size(722, 129)
        Me.grdPhysicalDisks.TabIndex = 1
        '
        'colVHDFileName
        '
        Me.colVHDFileName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVHDFileName.HeaderText = "Name"
        Me.colVHDFileName.Name = "colVHDFileName"
        Me.colVHDFileName.ReadOnly = True
        Me.colVHDFileName.Width = 60
        '
        'colVHDType
        '
        Me.colVHDType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVHDType.HeaderText = "Type"
        Me.colVHDType.Name = "colVHDType"
        Me.colVHDType.ReadOnly = True
        Me.colVHDType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVHDType.Width = 37
        '
        'colVHDParentPath
        '
        Me.colVHDParentPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colVHDParentPath.HeaderText = "Parent"
        Me.colVHDParentPath.Name = "colVHDParentPath"
        Me.colVHDParentPath.ReadOnly = True
        Me.colVHDParentPath.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVHDParentPath.ToolTipText = "Parent VHD path"
        Me.colVHDParentPath.Width = 44
        '
        'colVHDSize
        '
        Me.colVHDSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colVHDSize.DefaultCellStyle = DataGridViewCellStyle39
        Me.colVHDSize.HeaderText = "Size"
        Me.colVHDSize.Name = "colVHDSize"
        Me.colVHDSize.ReadOnly = True
        Me.colVHDSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVHDSize.ToolTipText = "Internal VHD size"
        Me.colVHDSize.Width = 33
        '
        'colVHDPath
        '
        Me.colVHDPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colVHDPath.HeaderText = "Path"
        Me.colVHDPath.Name = "colVHDPath"
        Me.colVHDPath.ReadOnly = True
        Me.colVHDPath.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVHDPath.Width = 35
        '
        'colVHDFileSize
        '
        Me.colVHDFileSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colVHDFileSize.DefaultCellStyle = DataGridViewCellStyle40
        Me.colVHDFileSize.HeaderText = "File size"
        Me.colVHDFileSize.MinimumWidth = 50
        Me.colVHDFileSize.Name = "colVHDFileSize"
        Me.colVHDFileSize.ReadOnly = True
        Me.colVHDFileSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVHDFileSize.ToolTipText = "VHD file size"
        Me.colVHDFileSize.Width = 50
        '
        'colVHDDriveFreeSpace
        '
        Me.colVHDDriveFreeSpace.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colVHDDriveFreeSpace.DefaultCellStyle = DataGridViewCellStyle29
        Me.colVHDDriveFreeSpace.HeaderText = "Drive free space"
        Me.colVHDDriveFreeSpace.MinimumWidth = 100
        Me.colVHDDriveFreeSpace.Name = "colVHDDriveFreeSpace"
        Me.colVHDDriveFreeSpace.ReadOnly = True
        Me.colVHDDriveFreeSpace.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVHDDriveFreeSpace.ToolTipText = "Free space in the host drive in which the vhd file is stored"
        '
        'colPhysicalDiskName
        '
        Me.colPhysicalDiskName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colPhysicalDiskName.HeaderText = "Name"
        Me.colPhysicalDiskName.Name = "colPhysicalDiskName"
        Me.colPhysicalDiskName.ReadOnly = True
        Me.colPhysicalDiskName.ToolTipText = "User-friendly name on Hyper-V"
        Me.colPhysicalDiskName.Width = 60
        '
        'colPhysicalDiskID
        '
        Me.colPhysicalDiskID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskID.DefaultCellStyle = DataGridViewCellStyle31
        Me.colPhysicalDiskID.HeaderText = "ID"
        Me.colPhysicalDiskID.Name = "colPhysicalDiskID"
        Me.colPhysicalDiskID.ReadOnly = True
        Me.colPhysicalDiskID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskID.ToolTipText = "The number of the physical drives on the hosting computer system"
        Me.colPhysicalDiskID.Width = 24
        '
        'colPhysicalDiskSize
        '
        Me.colPhysicalDiskSize.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskSize.DefaultCellStyle = DataGridViewCellStyle42
        Me.colPhysicalDiskSize.HeaderText = "Size"
        Me.colPhysicalDiskSize.Name = "colPhysicalDiskSize"
        Me.colPhysicalDiskSize.ReadOnly = True
        Me.colPhysicalDiskSize.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskSize.Width = 33
        '
        'colPhysicalDiskPartitions
        '
        Me.colPhysicalDiskPartitions.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskPartitions.DefaultCellStyle = DataGridViewCellStyle30
        Me.colPhysicalDiskPartitions.HeaderText = "Partitions"
        Me.colPhysicalDiskPartitions.Name = "colPhysicalDiskPartitions"
        Me.colPhysicalDiskPartitions.ReadOnly = True
        Me.colPhysicalDiskPartitions.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskPartitions.ToolTipText = "Number of partitions on this physical disk drive that are recognized by the opera" & _
            "ting system"
        Me.colPhysicalDiskPartitions.Width = 56
        '
        'colPhysicalDiskInterface
        '
        Me.colPhysicalDiskInterface.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskInterface.DefaultCellStyle = DataGridViewCellStyle32
        Me.colPhysicalDiskInterface.HeaderText = "Interface"
        Me.colPhysicalDiskInterface.Name = "colPhysicalDiskInterface"
        Me.colPhysicalDiskInterface.ReadOnly = True
        Me.colPhysicalDiskInterface.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskInterface.ToolTipText = "Interface type of physical disk drive"
        Me.colPhysicalDiskInterface.Width = 55
        '
        'colPhysicalDiskType
        '
        Me.colPhysicalDiskType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskType.DefaultCellStyle = DataGridViewCellStyle35
        Me.colPhysicalDiskType.HeaderText = "Type"
        Me.colPhysicalDiskType.Name = "colPhysicalDiskType"
        Me.colPhysicalDiskType.ReadOnly = True
        Me.colPhysicalDiskType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskType.ToolTipText = "Type of media used or accessed by this device"
        Me.colPhysicalDiskType.Width = 37
        '
        'colPhysicalDiskModel
        '
        Me.colPhysicalDiskModel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskModel.DefaultCellStyle = DataGridViewCellStyle23
        Me.colPhysicalDiskModel.HeaderText = "Model"
        Me.colPhysicalDiskModel.Name = "colPhysicalDiskModel"
        Me.colPhysicalDiskModel.ReadOnly = True
        Me.colPhysicalDiskModel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskModel.ToolTipText = "Manufacturer's model number of the disk drive"
        Me.colPhysicalDiskModel.Width = 42
        '
        'colPhysicalDiskFirmware
        '
        Me.colPhysicalDiskFirmware.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colPhysicalDiskFirmware.DefaultCellStyle = DataGridViewCellStyle24
        Me.colPhysicalDiskFirmware.HeaderText = "Firmware"
        Me.colPhysicalDiskFirmware.Name = "colPhysicalDiskFirmware"
        Me.colPhysicalDiskFirmware.ReadOnly = True
        Me.colPhysicalDiskFirmware.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colPhysicalDiskFirmware.ToolTipText = "Revision for the disk drive firmware that is assigned by the manufacturer"
        Me.colPhysicalDiskFirmware.Width = 55
        '
        'lsvMain
        '
        Me.lsvMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvMain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colVMName, Me.colState, Me.colHeartbeat, Me.colProcessorLoad, Me.colProcessors, Me.colMemory, Me.colMemoryAvailable, Me.colDynamicMemory})
        Me.lsvMain.ContextMenuStrip = Me.cmsListView
        Me.lsvMain.FullRowSelect = True
        Me.lsvMain.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvMain.HideSelection = False
        Me.lsvMain.Location = New System.Drawing.Point(0, 49)
        Me.lsvMain.MultiSelect = False
        Me.lsvMain.Name = "lsvMain"
        Me.lsvMain.ShowItemToolTips = True
        Me.lsvMain.Size = New System.Drawing.Size(742, 179)
        Me.lsvMain.SmallImageList = Me.imlListMain
        Me.lsvMain.TabIndex = 17
        Me.lsvMain.UseCompatibleStateImageBehavior = False
        Me.lsvMain.View = System.Windows.Forms.View.Details
        '
        'colVMName
        '
        Me.colVMName.Text = "Virtual Machine"
        Me.colVMName.Width = 110
        '
        'colState
        '
        Me.colState.Text = "State"
        Me.colState.Width = 190
        '
        'colHeartbeat
        '
        Me.colHeartbeat.Text = "Heartbeat"
        Me.colHeartbeat.Width = 100
        '
        'colProcessorLoad
        '
        Me.colProcessorLoad.Text = "CPU"
        Me.colProcessorLoad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colProcessorLoad.Width = 37
        '
        'colProcessors
        '
        Me.colProcessors.Text = "CPUs"
        Me.colProcessors.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colProcessors.Width = 42
        '
        'colMemory
        '
        Me.colMemory.Text = "Mem usage"
        Me.colMemory.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colMemory.Width = 70
        '
        'colMemoryAvailable
        '
        Me.colMemoryAvailable.Text = "Mem available"
        Me.colMemoryAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colMemoryAvailable.Width = 85
        '
        'colDynamicMemory
        '
        Me.colDynamicMemory.Text = "Dynamic Mem"
        Me.colDynamicMemory.Width = 85
        '
        'panThumbnail
        '
        Me.panThumbnail.BackColor = System.Drawing.Color.Black
        Me.panThumbnail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panThumbnail.Location = New System.Drawing.Point(6, 7)
        Me.panThumbnail.Name = "panThumbnail"
        Me.panThumbnail.Size = New System.Drawing.Size(160, 120)
        Me.panThumbnail.TabIndex = 24
        '
        'panProcessorLoad
        '
        Me.panProcessorLoad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panProcessorLoad.BackColor = System.Drawing.Color.Black
        Me.panProcessorLoad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panProcessorLoad.Location = New System.Drawing.Point(6, 6)
        Me.panProcessorLoad.Name = "panProcessorLoad"
        Me.panProcessorLoad.Size = New System.Drawing.Size(654, 120)
        Me.panProcessorLoad.TabIndex = 19
        '
        'colDVDType
        '
        Me.colDVDType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colDVDType.HeaderText = "Type"
        Me.colDVDType.Name = "colDVDType"
        Me.colDVDType.ReadOnly = True
        Me.colDVDType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDVDType.Width = 37
        '
        'colDVDConnection
        '
        Me.colDVDConnection.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colDVDConnection.HeaderText = "Connection"
        Me.colDVDConnection.Name = "colDVDConnection"
        Me.colDVDConnection.ReadOnly = True
        Me.colDVDConnection.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDVDConnection.Width = 67
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 516)
        Me.Controls.Add(Me.stsMain)
        Me.Controls.Add(Me.lsvMain)
        Me.Controls.Add(Me.grpHyperV)
        Me.Controls.Add(Me.tlsMain)
        Me.Controls.Add(Me.mnsMain)
        Me.Controls.Add(Me.grpVMDetails)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 550)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "{0} {1}"
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        Me.tlsMain.ResumeLayout(False)
        Me.tlsMain.PerformLayout()
        Me.cmsListView.ResumeLayout(False)
        Me.grpVMDetails.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tbpSystemInformation.ResumeLayout(False)
        Me.tbpSystemInformation.PerformLayout()
        Me.tbpCPULoadHistory.ResumeLayout(False)
        Me.tbpCPULoadHistory.PerformLayout()
        Me.tbpVHDs.ResumeLayout(False)
        CType(Me.grdVHDs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpPhysicalDisks.ResumeLayout(False)
        Me.tbpNetworkInformation.ResumeLayout(False)
        Me.tbpNetworkInformation.PerformLayout()
        Me.tbpDVD.ResumeLayout(False)
        CType(Me.grdDVD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHyperV.ResumeLayout(False)
        Me.grpHyperV.PerformLayout()
        Me.stsMain.ResumeLayout(False)
        Me.stsMain.PerformLayout()
        CType(Me.dstHvData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPhysicalDisks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
