' Declares two private delegate types on MainForm: one takes a status description string, and the
' other takes no arguments and is for UI updates.
#Region "Imports"

Imports WMI = System.Management
Imports Microsoft.VisualBasic.CallType
Imports System.ComponentModel

#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Private Delegate Sub"
    Private Delegate Sub UpdateStatusLabelDelegateType(ByVal description As String)
    Private Delegate Sub UpdateUIDelegateType()
#End Region

End Class
