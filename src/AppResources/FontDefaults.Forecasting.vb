Namespace AppResources
    Partial Friend Module FontDefaults
        ''' <summary>
        ''' Stored seasonal factors of Winters, indexes 1 to 12; a zero at index 1 means none are
        ''' stored.
        ''' </summary>
        Public DefaultCoefficients(12) As Single
        ''' <summary>
        ''' The seasonal factors ZeitReih shows for its value-period listing: the same array that
        ''' ZeitReih fills as Geometry.UiDefaults.SeasonFactors.
        ''' </summary>
        Public SeasonalFactors As Object = Geometry.UiDefaults.SeasonFactors
    End Module
End Namespace
