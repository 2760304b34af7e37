' Pairs a list of selected integer indexes with an untyped context object.
Imports System.Collections.Generic

Namespace Scheduling2
	Friend Class SelectionState
		''' <summary>
		''' Starts as Nothing until a list is assigned.
		''' </summary>
		Public SelectedIndexes As List(Of Int32)
        Public Context As Object
	End Class
End Namespace
