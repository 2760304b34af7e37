' Declares a designer-generated form with menu items, two FlexGrid tables and a FlexChart,
' releases its component container on disposal, and holds private numeric arrays and values.
Imports C1.Win.C1Sizer
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexChart.Printing
Imports Lassalle.PrnFlow
Imports C1.C1Excel

Namespace PMT
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FlowGG1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal; on the finalizer path (disposing
            ' False) they are left alone, and a Nothing container is skipped.
            If disposing AndAlso Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form still releases its own resources even if disposing a
            ' component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents list1 As C1FlexGrid
    Friend WithEvents list2 As C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents OptionenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SensitivitätsanalyseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NeuToolStripMenuItem As ToolStripMenuItem

    Private _values1 As Double()
    Private _values2 As Double()
    Private _values3 As Double()
    Private _floatValue As Single
    Private _counter As Integer
    Private _seriesValues As Double()
    Private CurrentRate As Double
End Class
End Namespace
