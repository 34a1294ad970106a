''' <summary>
''' Declares the SettingsForm class with an empty body, so it adds no members or event handlers
''' here.
''' </summary>
Public Class SettingsForm

End Class
