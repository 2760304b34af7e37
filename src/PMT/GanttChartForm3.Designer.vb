Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GanttChartForm3
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel4ToolStripMenuItem As ToolStripMenuItem

    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _barCount As Integer
    Private _currentIndex As Integer
    Private _groupIndex As Integer
    Private _endIndex As Integer
    Private _residual As Single
    Private _runningSum As Single
    Private _isZoomed As Boolean
    Private _startTicks As Long
    Private _endTicks As Long
    Private _isPrinting As Boolean
    Private _fontScaleFactor As Double
    Private _clickCount As Integer
End Class
End Namespace
