Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ' Delegates used to update GUI from different thread:
    Private Delegate Sub UpdateStatuLabelDelegateType(ByVal description As String)
    ''' <summary>
    ''' Takes no arguments, for refreshes from a worker thread that carry no status text.
    ''' </summary>
    Private Delegate Sub UpdateUIDelegateType()

End Class
