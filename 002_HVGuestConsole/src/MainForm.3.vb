<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' 
    'This form is the main form for the program to display data of VM
    '

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are only disposed when called through Dispose(), not from the finalizer,
            ' because other managed objects may already be finalized by then.
            If disposing Then
                ' This stays Nothing when the designer created no component that needs the
                ' container, so the check cannot be dropped.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' This sits in Finally so the base form always releases its window handle and child
            ' controls, even when disposing the designer components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的

    Friend WithEvents lblCPUHistoryLoad As System.Windows.Forms.Label

#Region "MainForm fields"

    '
    ' First refresh mark
    '

    '
    ' Hyper-v server list
    '

    '
    ' Hyper-V VM list
    '

    '
    ' The delegate to Databand to the UI update function
    '

    '
    ' Last exception
    '

#End Region

End Class
