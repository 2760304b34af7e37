Namespace PMT
''' <summary>
''' The controls that InitializeComponent creates under their own names, the regression's work
''' arrays that no piece declares, and the form's controls as its helper calls name them.
''' </summary>
Partial Public Class MultRegression

    Friend WithEvents OeffnenToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' The ticked predictors, rows 1 to _rowCount and columns 1 to the number ticked; X'y; the
    ''' regression sum of squares.
    ''' </summary>
    Private _xData(2000, 50) As Double
    Private _xtyVector(50) As Double
    Private _regressionSumOfSquares As Double
    Private _imageIndex As Integer
    Private _imageOffset As Integer

    Friend Shared Function GetErgeb(form As MultRegression) As C1.Win.C1FlexGrid.C1FlexGrid
        Return form.Ergeb
    End Function

    Friend Shared Function GetObservationsTextBox(form As MultRegression) As TextBox
        Return form.TbBeobachtungen
    End Function

    Friend Shared Function GetUnabVariableTextBox(form As MultRegression) As TextBox
        Return form.TbUnabVariablen
    End Function

    Friend Shared Function GetCoordInfoLabel(form As MultRegression) As Label
        Return form.LabCoordInfo
    End Function

    Friend Shared Function GetButton1(form As MultRegression) As Button
        Return form.Button1
    End Function

    Friend Shared Function GetTabControl1(form As MultRegression) As TabControl
        Return form.TabControl1
    End Function

    Friend Shared Function GetLineGraphMenuItem(form As MultRegression) As ToolStripMenuItem
        Return form.LineGraphikToolStripMenuItem
    End Function

    Friend Shared Function GetColumnGraphMenuItem(form As MultRegression) As ToolStripMenuItem
        Return form.ColumnGraphikToolStripMenuItem
    End Function

    Friend Shared Function GetCountLabel(form As MultRegression) As Label
        Return form.LblAnzahlBeobachtungen
    End Function

    Friend Shared Function GetComboBox1(form As MultRegression) As ComboBox
        Return form.ComboBox1
    End Function

End Class
End Namespace
