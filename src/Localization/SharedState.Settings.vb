Namespace Localization
Partial Module SharedState
    ''' <summary>
    ''' The culture the launcher chose for the program's texts (PMTMain.9).
    ''' </summary>
    Public CurrentCulture2 As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentUICulture
    Public ProgramName As Object = ""
    Public NewVersionText As Object = ""
    Public CurrentVersionText As Object = ""
    Public CurrentCaption As Object = ""
End Module
End Namespace
