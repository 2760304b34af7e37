Imports System.Runtime.CompilerServices
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class prozkon
    Inherits System.Windows.Forms.Form

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetGlobalSystem(ByVal f As prozkon) As C1FlexGrid
        Return f.glsys
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetFirstList(ByVal f As prozkon) As C1FlexGrid
        Return f.list1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSecondList(ByVal f As prozkon) As C1FlexGrid
        Return f.list2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetXMapMenuItem(ByVal f As prozkon) As ToolStripMenuItem
        Return f.XKarteToolStripMenuItem
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButton1(ByVal f As prozkon) As Button
        Return f.Button1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetButton2(ByVal f As prozkon) As Button
        Return f.Button2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetChartView(ByVal f As prozkon) As C1.Win.Chart.FlexChart
        Return f.FlexChart1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetLayoutPanel(ByVal f As prozkon) As TableLayoutPanel
        Return f.TableLayoutPanel1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetNpBox(ByVal f As prozkon) As TextBox
        Return f.NPBox
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetContextMenu(ByVal f As prozkon) As ContextMenuStrip
        Return f.ContextMenuStrip1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSecondContextMenu(ByVal f As prozkon) As ContextMenuStrip
        Return f.ContextMenuStrip2
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetSizerPanel(ByVal f As prozkon) As C1.Win.C1Sizer.C1Sizer
        Return f.C1Sizer1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetMenuStrip(ByVal f As prozkon) As MenuStrip
        Return f.MenuStrip1
    End Function

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Shared Function GetErrorProvider1(ByVal f As prozkon) As ErrorProvider
        Return f.ErrorProvider1
    End Function

    Friend Sub SetErrorProvider1(ByVal value As ErrorProvider)
        ErrorProvider1 = value
    End Sub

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

    ''' <summary>
    ''' Puts the sample size back into its box and marks the box with the message.
    ''' </summary>
    Private Sub SetBoxToLimit(ByVal box As Object, ByVal value As Integer, ByVal message As Object)
        DirectCast(box, TextBox).Text = CStr(value)
        ErrorProvider1.SetError(DirectCast(box, Control), CStr(message))
    End Sub

    Private Sub SetBoxToMaximum(ByVal box As Object, ByVal value As Integer, ByVal message As Object)
        SetBoxToLimit(box, value, message)
    End Sub

    ''' <summary>
    ''' A value of a data file: Speichern writes them with a period (FlexGridHelpers.Culture), which
    ''' Val reads whatever the culture.
    ''' </summary>
    Private Shared Function ParseFileValue(ByVal text As Object) As Object
        Return Val(CStr(text))
    End Function
End Class
End Namespace
