Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then DisposeObject(_components)
        Finally
            DisposeFormCore(Me, disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lblAnkunftswahrscheinlichkeit As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents list2 As C1FlexGrid

    Private Total As Single
    Private _highlightStyle As CellStyle
End Class
End Namespace
