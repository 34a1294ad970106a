''' <summary>
''' A double-buffered panel that its owner paints in its Paint event.
''' </summary>
Public Class UserPaintPanel
    Inherits Panel

    Public Sub New()
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

End Class
