''' <summary>
''' OK and Cancel close this dialog through their designer-set DialogResult values, with no click
''' handlers here.
''' </summary>
Public Class SettingsForm

End Class
