''' <summary>
''' A list view that draws double-buffered, so refreshing its items does not flicker.
''' </summary>
Public Class DoubleBufferListView
    Inherits ListView

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

End Class
