' Holds the designer-side half of the sample size form. It declares a Dispose override that
' releases the designer component container before the base form cleans up. It also declares
' WithEvents references to the form's menus, tabs, text inputs, radio options, grids, sizers and
' chart, plus a set of plain form-level numeric and string fields.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SampleSizeForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the component container
        ' throws, so the form and its child controls are still released.
        Try
            ' Managed components are touched only when disposing is True, meaning an explicit
            ' Dispose rather than finalization; a container left as Nothing is skipped.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets Handles clauses elsewhere in this partial class bind to
    ''' their events, and assigning a new instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ChartContextMenu As ContextMenuStrip
    Friend WithEvents SaveImageMenuItem As ToolStripMenuItem
    Friend WithEvents CopyImageMenuItem As ToolStripMenuItem
    Friend WithEvents PrintImageMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents MainMenu As MenuStrip
    Friend WithEvents ExamplesMenuItem As ToolStripMenuItem
    Friend WithEvents Example1MenuItem As ToolStripMenuItem
    Friend WithEvents Example2MenuItem As ToolStripMenuItem
    Friend WithEvents Example3MenuItem As ToolStripMenuItem
    Friend WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents ErrorProvider As ErrorProvider
    Friend WithEvents MainTabControl As TabControl
    Friend WithEvents InputTabPage As TabPage
    Friend WithEvents ResultTabPage As TabPage
    Friend WithEvents SumPLLabel As Label
    Friend WithEvents SumLTextBox As TextBox
    Friend WithEvents SumPDLabel As Label
    Friend WithEvents LayoutPanel As TableLayoutPanel
    Friend WithEvents DemandCountLabel As Label
    Friend WithEvents LeftTextBox As TextBox
    Friend WithEvents RightTextBox As TextBox
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents NTextBox As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Option2RadioButton As RadioButton
    Friend WithEvents Option1RadioButton As RadioButton
    Friend WithEvents Option3RadioButton As RadioButton
    Friend WithEvents SampleSizeLabel As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CopyMenuItem As ToolStripMenuItem
    Friend WithEvents CopyTexMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenMenuItem As ToolStripMenuItem
    Friend WithEvents Grid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FgProbLGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ProbGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents CountLabel As Label
    Friend WithEvents SizerControl As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents Chart As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' From here on the fields are working state rather than designer controls, so Dispose above
    ''' never touches them, and they start at zero or Nothing when the form is created.
    ''' </summary>
    Dim State As Integer
    Dim _elapsedTicks As Long
    Dim ChartMode As Integer
    Dim _minValue As Single
    Dim _maxValue As Single
    Dim _valueRange As Single
    Dim _firstIndex As Integer
    Dim _secondIndex As Integer
    Dim _selectedRow As Integer
    Dim _chartState As Integer
    Dim _columnIndex As Integer
    Dim _sixthIndex As Integer
    Dim _seventhIndex As Integer
    Dim _currentFileName As String
    ''' <summary>
    ''' These Single fields keep roughly seven significant digits, so repeated arithmetic on them
    ''' rounds sooner than Double would.
    ''' </summary>
    Dim Scale As Single
    Dim InverseScale As Single
    Dim BaseValue As Single
    Dim Spread As Single

End Class
End Namespace
