Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Fields the other pieces of frmCompPoisson use and none declares.
''' </summary>
Partial Class frmCompPoisson
    Private _components As System.ComponentModel.IContainer
    Private _previousIndex As Integer
    Private _largeCount As Integer
    Private _highlightStyle As CellStyle
    ''' <summary>
    ''' Name of the style that marks the found row (the one _highlightStyle adds).
    ''' </summary>
    Private C1ISS As String = LookupResource(42252)
    ''' <summary>
    ''' File filter of the chart picture's save dialog.
    ''' </summary>
    Private stdSpsIMA As String = LookupResource(2558)

End Class
End Namespace
