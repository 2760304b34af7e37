' Releases the form's designer component container along with the base form, and declares a few
' private fields of the form.
Imports C1.Win.Chart.Printing
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid
Imports Lassalle.PrnFlow
Imports C1.Chart
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose, not during finalization, and
            ' only if one was created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer


    Private _variationCoefficient As Single
    Private _rowCount As Integer
    Private Smax As Integer

    Private _hasResults As Boolean

End Class
End Namespace
