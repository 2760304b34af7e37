' Declares the disposal logic and private state fields of a partial Windows Forms form class,
' releasing its designer component container when the form is disposed.
Imports System.Drawing.Printing
Imports C1.Win.Chart
Imports C1.Chart.Interaction
Imports C1.Chart
Imports C1.Win.C1FlexGrid


Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ABCLOT
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call; during finalization
        ' (disposing False) they are skipped.
        If disposing Then
            ' The container can be Nothing when no designer components exist, so it is checked
            ' first.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base form is disposed on every call, whichever branch ran above.
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Private _isInitialized As Boolean
    Private _dataPending As Boolean
    Private ReportText As String
    Private _columnCount As Integer
    Private _productCount As Integer
    Private _totalCost As Single
    Private _totalCost2 As Single
    Private _horizon As Integer
    Private _startPeriod As Integer
    Private _endPeriod As Integer
    Private _isLoaded As Integer
    Private _hasResult As Boolean
    Private _defaultColumnWidth As Single
    Private _lastFilePath As String
    ''' <summary>
    ''' Holds a C1FlexGrid cell range, which spans a block of grid cells rather than one cell.
    ''' </summary>
    Private _costRange As C1.Win.C1FlexGrid.CellRange

End Class
End Namespace
