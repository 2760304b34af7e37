' Holds the state fields of a Windows Forms window and releases its designer-created components
' when the form is disposed. Dispose touches only the component container, not the other fields.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without bounds, so this two-dimensional array stays Nothing until it is
    ''' dimensioned.
    ''' </summary>
    Dim FloatGrid(,) As Single
    Dim _stationCount As Integer
    Dim _selectedIndex As Integer
    Dim ThresholdIndex As Integer
    Dim ShowValues As Integer
    Dim _isOptimized As Boolean
    Dim _threshold2 As Single
    Dim TopMargin As Single
    Dim _currentStation As Integer
    Dim BottomMargin As Single
    Dim _selectedRow As Integer
    Dim _cycleTime As Single
    Dim _maxIndex As Integer
    Dim _efficiency As Single
    Dim _highlightStyle As CellStyle
    Dim NodeSize As Single
    Dim Positions() As Integer
    Dim _highlightRange As CellRange
    Dim _defaultFileName As String
    Dim _fileLoaded As Boolean

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not from finalization, and
            ' only if a container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' In Finally, so base form cleanup still runs if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
