' Designer part of a form that releases its component container on disposal and declares private
' fields that no code here reads or writes.
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.Chart
Imports C1.Win.Chart.Interaction

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpoGl1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose run even if disposing the container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only when a container exists.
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
    ''' These fields start at their type defaults (zero, False or Nothing) because nothing here
    ''' initializes them.
    ''' </summary>
    Dim _lastIndex As Integer
    Dim _columnIndex As Integer
    Dim _binCount As Integer
    Dim _sampleCount As Integer
    Dim _selectedFilePath As String
    Dim _startText As String
    Dim _isDirty As Boolean
    Dim _selectedItem As Object
    Dim _dataLoaded As Boolean
    Dim _defaultFileName As String
    Dim _binWidth As Single
    Dim _currentText As String
    Dim _selectedRow As Integer
    Dim _selectedRange As C1.Win.C1FlexGrid.CellRange
    Dim _dataReader As System.IO.StreamReader
    Dim _dialogVisible As Boolean
    Dim _currentPage As Integer
    Dim _axisScrollbar As AxisScrollbar
    Dim _chartZoomX As Single
    Dim _chartZoomY As Single
    Dim _barCount As Integer
    Dim _barWidth As Single

End Class
End Namespace
