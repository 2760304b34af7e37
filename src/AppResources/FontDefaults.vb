Namespace AppResources
    ''' <summary>
    ''' Values that the screens share for the whole run: one copy each, the last write wins.
    ''' </summary>
    Partial Friend Module FontDefaults
        ''' <summary>
        ''' The settings marker of the previous start (PMTMain.RunStartupChecks).
        ''' </summary>
        Public SettingsVersion As Object = ""
        ''' <summary>
        ''' The settings file chosen last in the launcher.
        ''' </summary>
        Public CurrentFilePath As Object = ""
    End Module
End Namespace
