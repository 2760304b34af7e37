' Part of the sspol form: it releases the designer component container on dispose and holds the
' form's menu items, grids and numeric setting fields.
Imports C1.Win.C1FlexGrid
Imports C1.Chart
Imports C1.Win.C1TileControl
Imports System.Management

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sspol
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' On finalizer calls (disposing False) managed objects are left alone, and the check
            ' skips forms whose designer created no components.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' In Finally so the base form still releases its resources if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these controls.
    ''' </summary>
    Friend WithEvents ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ServiceLevelGrid As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' Class-level Dim makes these fields Private; each numeric field starts at zero until
    ''' assigned.
    ''' </summary>
    Dim _intSetting1, _intSetting2 As Integer
    Dim _floatSetting1 As Single
    Dim _doubleSetting1 As Double
    Dim _floatSetting2, _floatSetting3, _floatSetting4, _floatSetting5 As Single
    Dim _floatSetting6, _floatSetting7, _floatSetting8, _floatSetting9 As Single
    Dim _firstMean, _firstWeight, _firstScale, _floatSetting13 As Single
    Dim _valueA, _valueB, _valueC, _valueD, _valueE As Single
    Dim _valueF As Double

End Class
End Namespace
