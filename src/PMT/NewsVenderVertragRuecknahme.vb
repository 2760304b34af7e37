' Declares the designer-managed part of a Windows form, exposing a C1FlexGrid, a numeric input and
' Excel-save and print menu items as event-bound fields. It also holds private Double fields for
' prices, costs, quantities and statistical values as state shared across the form's members.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang der Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base form's Dispose runs even if releasing the component
        ' container throws.
        Try
            ' Components are released only on explicit disposal, not from the finalizer, and only
            ' if a container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tbEinstandspreis As System.Windows.Forms.NumericUpDown

#Region "Variable"

    Private RetailPrice As Double
    Private WholesalePrice As Double
    Private OverageCost As Double
    Private UnitCost As Double
    Private ProductionCost As Double
    Private SalvageValue As Double
    Private BuybackShare As Double
    Private OrderQuantity As Double
    Private DemandStdDeviation As Double
    Private _netRevenue As Double
    Private ZScore As Double
    Private Ewn As Double
    Private _margin As Double
    ''' <summary>
    ''' Holds a cell range from the same grid library as List1, kept between calls rather than
    ''' recomputed.
    ''' </summary>
    Private _selectedRange As C1.Win.C1FlexGrid.CellRange

#End Region

End Class
End Namespace
