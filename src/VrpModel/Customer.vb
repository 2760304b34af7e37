Namespace VrpModel
    ''' <summary>
    ''' One route of the savings method (MainForm5): its stops in order, its two end stops, the
    ''' palette colour it is drawn in and the demand it carries.
    ''' </summary>
    Friend Class Customer
        Public PaletteIndex As Integer
        Public Stops As List(Of Integer)
        Public FirstStop As Integer
        Public LastStop As Integer
        Public Load As Double
    End Class
End Namespace
