Namespace Routing
    ''' <summary>
    ''' One saving of the savings method (MainForm5): joining stop FromIndex to stop ToIndex saves
    ''' Saving distance units.
    ''' </summary>
    Friend Class CellValue
        Public FromIndex As Integer
        Public ToIndex As Integer
        Public Saving As Double
    End Class
End Namespace
