''' <summary>
''' Used for easy access control binding
''' </summary>
<HideModuleName()>
Public Module HVGuestConsoleSettingsDefaultProperty
    ''' <summary>
    ''' Proprietà di aggancio che rende il HVGuestConsoleSettings.Default disponibile a livello di progetto
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Public ReadOnly Property HVGuestConsoleConfiguration() As Global.HVGuestConsole.HVGuestConsoleSettings
        Get
            ' Read on every access, so callers always get the instance that Clear last put in
            ' place.
            Return Global.HVGuestConsole.HVGuestConsoleSettings.Default
        End Get
    End Property
End Module
