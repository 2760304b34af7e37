Imports System.Runtime.CompilerServices

Namespace PMT
Partial Public Class NCForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The print job's document name: none is given, as in QualKon's print.
    ''' </summary>
    Friend langnumber As Object = ""

    ' The grid jobs of the context menu, the same helpers as QualKon's twins (QualKon.ControlWrappers.vb).
    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub PrintGrid(ByVal grid As Object, ByVal documentName As Object)
        FlexGridHelpers.PrintGridReport(grid, documentName)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub SaveGridToFile(ByVal grid As Object, ByVal sheetName As Object)
        FlexGridHelpers.ExportGridToFile(grid, sheetName)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyGridAsTex(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        FlexGridHelpers.ExportMatrixReport(grid, rows, cols)
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Sub CopyGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        FlexGridHelpers.SortMatrix(grid, rows, cols)
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
