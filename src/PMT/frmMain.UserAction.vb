' Two helper classes nested in the main form: UserAction is a read-only record of one action, and
' BuffersTopDownSort orders Buffer objects from top to bottom. UserAction values are set only in
' its constructor, and BuffersTopDownSort plugs into the non-generic sort APIs through IComparer.
Imports C1.C1FlexGrid
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Class-Level Declarations"

    Public Class UserAction
        ' This class will be used to record information about each user action.
        ' This information will later be used to implement the Undo and Redo functions.
        Public ReadOnly Property UserActionType As UserActionTypes
        Public ReadOnly Property AffectedStations As List(Of Station)
        Public ReadOnly Property AffectedBuffers As List(Of Buffer)
        Public ReadOnly Property OffsetX As Integer
        Public ReadOnly Property OffsetY As Integer
        Public ReadOnly Property OldValue As Object
        Public ReadOnly Property NewValue As Object
        ''' <summary>
        ''' The lists are stored by reference, so later changes the caller makes to them show up in
        ''' the recorded action.
        ''' </summary>
        Public Sub New(ByVal UserActionType As UserActionTypes, _
                       ByVal AffectedStations As List(Of Station), _
                       ByVal AffectedBuffers As List(Of Buffer), _
                       ByVal OffsetX As Integer, ByVal OffsetY As Integer, _
                       ByVal OldValue As Object, ByVal NewValue As Object)
            Me.UserActionType = UserActionType
            Me.AffectedStations = AffectedStations
            Me.AffectedBuffers = AffectedBuffers
            Me.OffsetX = OffsetX
            Me.OffsetY = OffsetY
            Me.OldValue = OldValue
            Me.NewValue = NewValue
        End Sub
    End Class

    Public Class BuffersTopDownSort : Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As System.Int32 Implements System.Collections.IComparer.Compare
            Dim s1 As Integer
            Dim s2 As Integer

            ' Each argument must be a Buffer whose PredecessorStation is set, or the cast or
            ' member access throws.
            s1 = CType(x, Buffer).PredecessorStation.Position.Y

            s2 = CType(y, Buffer).PredecessorStation.Position.Y

            ' The sort is ascending by Y: a buffer whose predecessor station is at Y 10 sorts
            ' before one at Y 30, and equal Y values return 0.
            Return s1.CompareTo(s2)
        End Function
    End Class

#End Region 'Class-Level Declarations

End Class
End Namespace
