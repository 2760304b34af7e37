Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NEHnonPertub
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Release managed objects only on an explicit Dispose call; when called from the
        ' finalizer, objects such as components may already be finalized and must not be touched.
        If disposing Then
            ' components stays Nothing when no container-tracked component was created, so the
            ' check avoids a NullReferenceException.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases so the base form always releases its window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Numeric and Boolean fields start at zero and False, and String fields at Nothing, until
    ''' assigned.
    ''' </summary>
    Private _rowCount As Integer
    ''' <summary>
    ''' ColumnCount and _columnCount are separate fields; setting one does not change the other.
    ''' </summary>
    ''' <summary>
    ''' Array fields stay Nothing until sized with ReDim or assigned, so indexing them earlier
    ''' throws a NullReferenceException.
    ''' </summary>
    Private SelectedIndex As Integer
    Private PivotIndex As Integer
    Private PivotColumn As Integer
    Private _startHour As Integer
    Private _ganttScale As Single
    Private _isDirty As Boolean
    Private _startTicks As Long
    Private _endTicks As Long
    Private _isCalculated As Boolean
    Private _lastFilePath As String
    Private _loadFailed As Boolean
    Private _fontScale As Double

End Class
End Namespace
