<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Private firstRefresh As Boolean = True
    Private HVs As New List(Of HyperVServer)
    Private VMs As New List(Of VirtualMachine)

    ''' <summary>
    ''' A plain Boolean with no locking. It is only consistent if it is read and written on the UI
    ''' thread.
    ''' </summary>
    Private isInRefreshingData As Boolean = False
    ' refresh start or end, do not refresh when in refreshing (to keep correct state)
    Private refreshCancelledResult() As Object = Nothing ' results when BackGround work is cancelled

    ''' <summary>
    ''' Field initializers run before the constructor body, so both delegates exist before
    ''' InitializeComponent. Each is bound to this form instance, and every call reuses the same
    ''' delegate object.
    ''' </summary>
    Private updateUIDelegate As New UpdateUIDelegateType(AddressOf UpdateUI) ' delegate to draw UI
    Private updateStatuLabelDelegate As New UpdateStatuLabelDelegateType(AddressOf UpdateStatuLabel) ' delegate to update UI

    Private lastException As Exception = Nothing

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control is used. The WithEvents fields are Nothing
    ''' until it assigns them, and their Handles-clause handlers attach only at that assignment.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched. Components is Nothing if the designer never created the container.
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
    ''' Declared as UserPaintPanel. Code that refers to this field uses the name exactly as spelled
    ''' here.
    ''' </summary>
    Friend WithEvents panThubnail As HVGuestConsole.UserPaintPanel
    Friend WithEvents lblCPUMin As System.Windows.Forms.Label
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
    Friend WithEvents lblError As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents imlListMain As System.Windows.Forms.ImageList
    Friend WithEvents dstHvData As HVData
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread. A tick can arrive while a background
    ''' refresh is still running.
    ''' </summary>
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls directly. RunWorkerAsync
    ''' throws InvalidOperationException while the worker is still busy, so a new refresh has to
    ''' wait until RunWorkerCompleted has been raised.
    ''' </summary>
    Friend WithEvents bkwRefreshUI As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Its Start, Suspend, Pause, Shutdown, Stop and RDP items parallel the Actions menu items and
    ''' the toolbar buttons. An action added or removed in one place has counterparts in the other
    ''' two.
    ''' </summary>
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
    Friend WithEvents grdDVD As System.Windows.Forms.DataGridView
    Friend WithEvents btnEjectDVD As System.Windows.Forms.Button
    Friend WithEvents btnConnectDVDToHostPhysicalDrive As System.Windows.Forms.Button
    Friend WithEvents btnConnectDVDToISOFile As System.Windows.Forms.Button
    Friend WithEvents tbpPhysicalDisks As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The column order of the VHD grid is set by the order in which InitializeComponent adds these
    ''' columns, not by this declaration order.
    ''' </summary>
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
    Friend WithEvents colDVDType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDVDConnection As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
