Namespace PMT
Partial Class MainForm5

    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid

    Friend Shared Function GetGrid2(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm5).list2
    End Function

    Friend Shared Function GetAddFlow(target As Object) As Lassalle.Flow.AddFlow
        Return DirectCast(target, MainForm5).AddFlow1
    End Function

    Friend Shared Function GetGrid1(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm5).list1
    End Function

    Friend Shared Function GetSystemGrid(target As Object) As C1.Win.C1FlexGrid.C1FlexGrid
        Return DirectCast(target, MainForm5).glsys
    End Function

    Friend Shared Function GetContextMenuStrip1(target As Object) As System.Windows.Forms.ContextMenuStrip
        Return DirectCast(target, MainForm5).ContextMenuStrip1
    End Function

    Friend Shared Function GetNpTextBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm5).NPbox
    End Function

    Friend Shared Function GetDepotTextBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm5).txtDepot
    End Function

    Friend Shared Function GetButton1(target As Object) As System.Windows.Forms.Button
        Return DirectCast(target, MainForm5).Button1
    End Function

    Friend Shared Function GetTableLayoutPanel2(target As Object) As System.Windows.Forms.TableLayoutPanel
        Return DirectCast(target, MainForm5).TableLayoutPanel2
    End Function

    Friend Shared Function GetKapaTextBox(target As Object) As System.Windows.Forms.TextBox
        Return DirectCast(target, MainForm5).NKapBox
    End Function
    Friend Shared Function GetSaveFileDialog(target As Object) As SaveFileDialog
        Return DirectCast(target, MainForm5).SaveFileDialog1
    End Function

    ' The step dialog's text.
    Friend Shared Function GetLoginLabel(target As Object) As Label
        Return DirectCast(target, LoginForm1).Label
    End Function

    Friend Shared Sub ConfigureForm(target As Object)
        Global.Helpers.FlexGridHelpers.ConfigureFormControls(target)
    End Sub

    ''' <summary>
    ''' A start-up step of the form whose code is not in the tree; nothing is left for it to do.
    ''' </summary>
    Private Sub InitializeHelper()
    End Sub

    ''' <summary>
    ''' The diagram saved as a picture file of the chosen name (the exporter of the routes diagram
    ''' is not in the tree).
    ''' </summary>
    Private Sub ExportFlowToFile(fileName As String)
        Using img As Image = DirectCast(ExportFlowMetafile(AddFlow1, False, True, True), Image)
            img.Save(fileName)
        End Using
    End Sub

    ''' <summary>
    ''' The examples of the Beispiele menu. Their data is not in the tree; every number loads the
    ''' same small network, built the way OpenXMLFile builds one from a file: depot 1 in the middle,
    ''' customers 2 to 5 with demands 4, 5, 3 and 6, vehicle capacity 12, and two-way roads
    ''' 1-2 10, 1-3 12, 1-4 9, 1-5 11, 2-3 20, 2-4 8, 3-5 7, 4-5 19.
    ''' </summary>
    Private Sub beispiel(ByVal index As Integer)
        Dim roads As Integer(,) = {{1, 2, 10}, {1, 3, 12}, {1, 4, 9}, {1, 5, 11}, {2, 3, 20}, {2, 4, 8}, {3, 5, 7}, {4, 5, 19}}
        Dim xs As Integer() = {0, 300, 100, 500, 100, 500}
        Dim ys As Integer() = {0, 200, 100, 100, 300, 300}
        Dim demand As Integer() = {0, 0, 4, 5, 3, 6}
        Dim node, road, k As Integer

        UiDefaults.MaxIndex = 5
        _rowCount = 5
        _exportLevel = 12
        _customerCount = 1
        SetTextBoxText(GetKapaTextBox(Me), _exportLevel.ToString())
        SetTextBoxText(GetDepotTextBox(Me), _customerCount.ToString())
        For node = 1 To 5
            UiDefaults.LabelTexts(node) = Format(node, "")
            UiDefaults.Sizes(node, 1) = xs(node)
            UiDefaults.Sizes(node, 2) = ys(node)
            _costs(node) = demand(node)
        Next
        UiDefaults.LinkCount = 0
        For road = 0 To roads.GetUpperBound(0)
            For k = 0 To 1
                UiDefaults.LinkCount = UiDefaults.LinkCount + 1
                UiDefaults.LinkTable(UiDefaults.LinkCount, 1) = roads(road, k)
                UiDefaults.LinkTable(UiDefaults.LinkCount, 2) = roads(road, 1 - k)
                UiDefaults.Slots(roads(road, k), roads(road, 1 - k)) = CSng(roads(road, 2))
            Next
        Next
        For node = 1 To 5
            UiDefaults.ChildCounts(node) = 0
            UiDefaults.Durations(node) = 0
            For road = 1 To UiDefaults.LinkCount
                If UiDefaults.LinkTable(road, 1) = node Then
                    UiDefaults.ChildCounts(node) = UiDefaults.ChildCounts(node) + 1
                    UiDefaults.Ranks(node, UiDefaults.ChildCounts(node)) = UiDefaults.LinkTable(road, 2)
                End If
                If UiDefaults.LinkTable(road, 2) = node Then
                    UiDefaults.Durations(node) = UiDefaults.Durations(node) + 1
                    UiDefaults.LinkTargets(node, UiDefaults.Durations(node)) = UiDefaults.LinkTable(road, 1)
                End If
            Next
        Next
    End Sub
End Class
End Namespace
