Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents tbpResources As System.Windows.Forms.TabPage
    Friend WithEvents tbpIPAddresses As System.Windows.Forms.TabPage
End Class
