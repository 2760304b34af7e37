' Declares one part of a Windows Forms form: text box, check box and grid controls wired for
' events, private single-precision, integer, flag and array fields, and a disposal override that
' releases the form's components before the base form cleans up.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Chart
Imports C1.Win.Chart
Imports System.Math
Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sqPoisson
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Friend WithEvents EvR As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Because these fields are WithEvents, handlers using Handles clauses attach to whichever
    ''' control is currently assigned to them.
    ''' </summary>
    Friend WithEvents txtbpein As System.Windows.Forms.TextBox
    Friend WithEvents chkPeriodischeUeberwachung As System.Windows.Forms.CheckBox
    Friend WithEvents chkBestellmenge As System.Windows.Forms.CheckBox
    Friend WithEvents tbBestellmenge As System.Windows.Forms.TextBox
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkBestellpunkt As System.Windows.Forms.CheckBox

    Private _holdingRate As Single
    Private _setupRate As Single
    Private _cachedValue As Object
    Private _currentPageIndex As Integer
    Private _currentPeriod As Integer
    Private _iterationCount As Integer
    Private _gain As Single
    Private _bracketLocked As Boolean
    Private _convergenceState As Integer
    Private _ratio As Single
    Private _minDemand As Single
    Private _maxDemand As Single
    Private _spread As Single
    Private _variance As Single
    Private _selectedRange As C1.Win.C1FlexGrid.CellRange
    Private _stepSize As Single
    Private _lambda As Single
    Private _meanDemand As Single
    Private _previousValue As Single
    Private _baseValue As Single
    Private _currentValue As Single
    Private _markerColor As Integer
    Private _hasResult As Boolean
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until assigned.
    ''' </summary>
    Private _demandHistory() As Double
    Private _costHistory() As Double

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees that the base Dispose runs even if disposing the components throws.
        Try
            ' When disposing is False, the components are left alone and only the base cleanup
            ' runs.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
