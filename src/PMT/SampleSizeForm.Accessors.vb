Imports C1.Win.C1FlexGrid

Namespace PMT
''' <summary>
''' Accessors of SampleSizeForm. The designer piece names its controls in English; the
''' field lists of the other pieces name most of them otherwise and no code uses those names, so the
''' designer's names that no piece declares are declared here.
''' </summary>
Partial Public Class SampleSizeForm

#Region "Designer controls"
    Friend WithEvents InputSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents FirstTabPage As TabPage
    Friend WithEvents ResultChart As C1.Win.Chart.FlexChart
    Friend WithEvents SecondTabPage As TabPage
    Friend WithEvents OutputSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents SecondaryGrid As C1FlexGrid
    Friend WithEvents PrimaryGrid As C1FlexGrid
    Friend WithEvents ResultSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents SizeGroupBox As GroupBox
    Friend WithEvents OptionsGroupBox As GroupBox
    Friend WithEvents ProbabilityGrid As C1FlexGrid
    Friend WithEvents MethodGroupBox As GroupBox
    Friend WithEvents ProbabilityGridLeft As C1FlexGrid
    Friend WithEvents SumPLabel As Label
    Friend WithEvents SumDTextBox As TextBox
    Friend WithEvents MainLayoutPanel As TableLayoutPanel
    Friend WithEvents ML As TextBox
    Friend WithEvents CountLabelWBZ As Label
    Friend WithEvents MR As TextBox
    Friend WithEvents GridContextMenu As ContextMenuStrip
    ''' <summary>The Load path sets its splitter width; the designer makes none, so it stands alone.</summary>
    Friend WithEvents SplitContainer1 As New SplitContainer
#End Region

#Region "Accessors"
    Friend Shared Function GetButton1(f As SampleSizeForm) As Button
        Return f.Button1
    End Function
    Friend Shared Function GetChartContextMenu(f As SampleSizeForm) As ContextMenuStrip
        Return f.ChartContextMenu
    End Function
    Friend Shared Function GetMLControl(f As SampleSizeForm) As TextBox
        Return f.ML
    End Function
    Friend Shared Function GetMRControl(f As SampleSizeForm) As TextBox
        Return f.MR
    End Function
    Friend Shared Function GetNboxControl(f As SampleSizeForm) As TextBox
        Return f.Nbox
    End Function
    Friend Shared Function GetPrimaryGrid(f As SampleSizeForm) As C1FlexGrid
        Return f.PrimaryGrid
    End Function
    Friend Shared Function GetProbabilityGrid(f As SampleSizeForm) As C1FlexGrid
        Return f.ProbabilityGrid
    End Function
    Friend Shared Function GetProbabilityGridLeft(f As SampleSizeForm) As C1FlexGrid
        Return f.ProbabilityGridLeft
    End Function
    Friend Shared Function GetRadioButton1(f As SampleSizeForm) As RadioButton
        Return f.RadioButton1
    End Function
    Friend Shared Function GetResultChart(f As SampleSizeForm) As C1.Win.Chart.FlexChart
        Return f.ResultChart
    End Function
    Friend Shared Function GetSecondaryGrid(f As SampleSizeForm) As C1FlexGrid
        Return f.SecondaryGrid
    End Function
    Friend Shared Function GetSumDTextBox(f As SampleSizeForm) As TextBox
        Return f.SumDTextBox
    End Function
    Friend Shared Function GetSumLTextBox(f As SampleSizeForm) As TextBox
        Return f.SumLTextBox
    End Function
    Friend Shared Function GetSumPDLabel(f As SampleSizeForm) As Label
        Return f.SumPDLabel
    End Function
#End Region

#Region "Random draws (the same as sqsimul's)"
    ''' <summary>A standard normal draw.</summary>
    Friend Shared Function GetHelperRandom() As Single
        Return sqsimul.DrawStandardNormal()
    End Function
    ''' <summary>A gamma draw with shape and scale.</summary>
    Friend Shared Function CalculateHelperValue(shape As Single, scale As Single) As Object
        Return sqsimul.DrawGamma(shape, scale)
    End Function
#End Region

    ''' <summary>Prints the grid (pomall.fgDrucken).</summary>
    Friend Shared Sub PrintGridWithTitle(grid As Object, title As Object)
        PMT.pomall.fgDrucken(grid, title)
    End Sub

    ''' <summary>A probability-table cell as a number (CDbl, so a cell holding a number reads too).</summary>
    Friend Shared Function ParseValue(value As Object) As Double
        Return CDbl(value)
    End Function

End Class
End Namespace
