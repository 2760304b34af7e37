' Designer-managed part of a Windows Forms window with a text box, a label, a layout panel, two
' FlexChart controls and a button, plus private numeric fields for quantities, costs and demand
' shared by the form's code.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BstMeng
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal, and the container may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events.
    ''' </summary>
    Friend WithEvents Bedarf As System.Windows.Forms.TextBox
    Friend WithEvents lblBestellkostensatz As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents Button1 As System.Windows.Forms.Button

#Region "Globale Klassenvariable"
    Private _orderQuantity As Integer
    Private _pointCount As Long
    Private _baseValue As Single
    Private _quantityRatio As Single
    Private _orderCostValue As Single
    Private _minimumQuantity As Single
    Private _maximumQuantity As Single
    Private _orderCost As Single
    Private _annualDemand As Single
    Private _holdingCostRate As Single
#End Region

End Class
End Namespace
