' Handles a click on the station grid to move the edited values into a diagram node. When the
' clicked cell is row 0, column 1, the grid's cell (0,0) becomes the label in Labels, and up to
' three numbers from column 1 go into ScoreTable. Both use the row LastRowIndex. The grid is then
' hidden, and the text of the AddFlow node at index _arrowCount is rebuilt from that label and
' those scores. ScoreTable must be filled before the text is built, because the text reads it
' back.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow

Namespace PMT
Partial Public Class Editor
    Inherits Form

    ''' <summary>
    ''' Acts only on row 0, column 1; any other cell just clears the local grid reference.
    ''' </summary>
    Private Sub RefreshNodeLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles StationGrid.Click

        Dim Dong As Integer
        Dim Do_Thi_Kq As Integer
        Dim Ad_Node As List(Of Node)
        Dim F_Sel As C1FlexGrid
        Dim Thao_Tac As String
        Dim Nhan_Thao_Tac As String

        ' Lists only Node items, in AddFlow item order, so _arrowCount must be between 0 and
        ' Count-1 or the indexer throws.
        Ad_Node = CType(GetAddFlow1(Me), AddFlow).Items.OfType(Of Node)().ToList()
        F_Sel = CType(GetStationGrid(Me), C1FlexGrid)

        If F_Sel.Row = 0 And F_Sel.Col = 1 Then
            ' The same row is written here and read again when the node text is built.
            Dong = LastRowIndex
            Labels(Dong) = CStr(CType(GetStationGrid(Me), C1FlexGrid).Item(0, 0))

            Thao_Tac = CStr(Geometry.UiDefaults.EmptyText)
            ' The first case stores nothing. The others copy column 1 of rows 1, 2 and 3 into
            ' ScoreTable columns 1, 2 and 3, one to three values. CSng throws if a cell holds
            ' non-numeric text.
            Select Case Thao_Tac
                Case CStr(GetResourceByIndex(33028)), CStr(GetResourceByIndex(53942))

                Case CStr(GetResourceByIndex(44668))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
                    ScoreTable(Dong, 2) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(2, 1))
                Case CStr(GetResourceByIndex(45090))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
                Case CStr(GetResourceByIndex(53954))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
                Case CStr(GetResourceByIndex(53966))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
                Case CStr(GetResourceByIndex(53980))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
                Case CStr(GetResourceByIndex(53992))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
                    ScoreTable(Dong, 2) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(2, 1))
                    ScoreTable(Dong, 3) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(3, 1))
                Case CStr(GetResourceByIndex(54004))
                    ScoreTable(Dong, 1) = CSng(CType(GetStationGrid(Me), C1FlexGrid).Item(1, 1))
            End Select

            F_Sel.Visible = False
            Do_Thi_Kq = _arrowCount

            Nhan_Thao_Tac = CStr(Geometry.UiDefaults.EmptyText)
            ' Each case joins the label, a separator resource and scores formatted with resource
            ' 2440. For example, case 44668 gives label, separator 54056, score 1, separator
            ' 54068, score 2.
            Select Case Nhan_Thao_Tac
                Case CStr(GetResourceByIndex(33028)), CStr(GetResourceByIndex(53942))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong)
                Case CStr(GetResourceByIndex(44668))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54056)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2440))) & CStr(GetResourceByIndex(54068)) & Format(ScoreTable(Dong, 2), CStr(GetResourceByIndex(2440)))
                Case CStr(GetResourceByIndex(45090))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54044)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2440)))
                Case CStr(GetResourceByIndex(53954))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54032)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2440)))
                Case CStr(GetResourceByIndex(53966))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54032)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2440)))
                Case CStr(GetResourceByIndex(53980))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54032)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2440)))
                Case CStr(GetResourceByIndex(53992))
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54032)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2440)))
                Case CStr(GetResourceByIndex(54004))
                    ' This case alone uses separator 54892 and format resource 2254.
                    Ad_Node(Do_Thi_Kq).Text = Labels(Dong) & CStr(GetResourceByIndex(54892)) & Format(ScoreTable(Dong, 1), CStr(GetResourceByIndex(2254)))
            End Select
        End If

        F_Sel = Nothing

    End Sub

End Class
End Namespace
