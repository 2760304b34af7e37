' Designer-generated half of the CONWIP form, which releases its component container on disposal
' and holds integer, Single-array and Boolean fields as form state.
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CONWIP
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, and only if the container
            ' was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt
    Private _components As System.ComponentModel.IContainer


    Private _selectedStation As Integer
    Private _currentIndex As Integer
    ''' <summary>
    ''' Declared without bounds, so this array and the other Single array stay Nothing until
    ''' assigned.
    ''' </summary>
    Private _barValues() As Single
    Private _stationCount As Integer
    Private _cardCount As Integer
    Private _rowIndex As Integer
    Private _columnIndex As Integer
    Private _maxStations As Integer
    Private _maxCards As Integer
    Private _pageNumber As Integer
    Private _pageSize As Integer
    Private _startIndex As Integer
    Private _endIndex As Integer
    Private _totalPages As Integer
    Private _stepSize As Integer
    Private _isDirty As Boolean
    Private _partialSums() As Single
    Private _isInitialized As Boolean
End Class
End Namespace
