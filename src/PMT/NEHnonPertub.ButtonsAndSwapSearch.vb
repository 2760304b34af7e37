' Partial form that localizes its menus and labels, switches an arrival-times option, and edits
' and searches the schedule grid FgSchedule. SwapScheduleColumns exchanges two columns of the grid
' from a start row down, and EvaluateSchedule scores the current grid into LastValue.
' SearchBestSwap drives both by writing the row and target column into the text boxes, then
' swapping, scoring and swapping back, so the grid is restored after each trial. Only the lowest
' score is kept, in _averageLoad, with its IndexMatrix copied into _indexGrid. The search then
' writes that best grid back and scores it once more.
Namespace PMT
Partial Class NEHnonPertub
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

   Dim _columnCount As Integer
   ''' <summary>
   ''' Bounds are upper limits, so these arrays hold indices 0..10 by 0..20, and the loops here use
   ''' them from 1.
   ''' </summary>
   Dim _cellValues(10, 20) As Single
   Dim IndexMatrix(10, 20) As Integer
   Dim _indexGrid(10, 20) As Integer
   Dim _processTimes(20) As Single
   Dim _keyRow(20) As Integer
   Dim _setupTimes(20) As Single
   Dim SortOrder(20) As Integer
   Dim _rowIndices(20) As Integer
   Dim _flagRow(20) As Integer
   Dim ForwardMatrix(20, 10) As Single
   Dim ResultMatrix(20, 10) As Single
   Dim LastValue As Single
   ''' <summary>
   ''' Best score found so far. A result only replaces it when strictly lower, and nothing in this
   ''' file resets it, so a later search keeps the best grid from earlier runs unless it beats that
   ''' score.
   ''' </summary>
   Dim _averageLoad As Single = 99999
   Dim IsExportEnabled As Boolean = False
   Dim RowValues(20) As Single

#End Region

   Public Sub New()
      Dim li As Integer

      InitializeComponent()

      Try
         Dim BObj1 As New ToolStripMenuItem
         With BObj1
            .Text = "Hilfe"
            .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)

            AddHandler BObj1.Click, AddressOf ShowHelp

         End With

         li = Me.MenuStrip1.Items.Count
         ' Puts the help item just before the last menu item: with 5 items it goes in at index 4
         ' and the old last item moves to 5. On an empty strip the index is -1, the insert throws,
         ' and the Catch leaves the form without a help item.
         Me.MenuStrip1.Items.Insert(li - 1, BObj1)
      Catch ex As Exception

      End Try

      Me.Text = Localization.SharedState.FormTitle
      Me.FileMenuItem.Text = Localization.SharedState.FileText
      Me.OpenMenuItem.Text = Localization.SharedState.FileFilter
      Me.SaveMenuItem.Text = Localization.SharedState.XmlFilter
      Me.EndMenuItem.Text = Localization.SharedState.EndText
      Me.ExamplesMenuItem.Text = Localization.SharedState.ExamplesText
      Me.Example1MenuItem.Text = Localization.SharedState.Example1Text
      Me.Example2MenuItem.Text = Localization.SharedState.Example2Text
      Me.Example3MenuItem.Text = Localization.SharedState.Example3Text
      Me.OptionsMenuItem.Text = Localization.SharedState.OptionsText
      Me.ArrivalTimesMenuItem.Text = Localization.SharedState.ArrivalTimesText
      Me.OrderCountLabel.Text = Localization.SharedState.OrderCountText & ""
      Me.MachineCountLabel.Text = Localization.SharedState.MachineCountText & ""
      Me.Button1.Text = LookupByIndex(32438)
      Me.TabPage1.Text = Localization.SharedState.TabPage1Text
      Me.TabPage2.Text = Localization.SharedState.TabPage2Text
      Me.KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
      Me.TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardText
      Me.ExcelSaveMenuItem.Text = Localization.SharedState.ExcelSaveText
      Me.PrintMenuItem.Text = Localization.SharedState.PrintText
      Me.GanttChartPrintMenuItem.Text = Localization.SharedState.GanttChartPrintText
      Me.GanttChartCopyMenuItem.Text = Localization.SharedState.GanttChartCopyText
      Me.GanttChartSaveMenuItem.Text = Localization.SharedState.GanttChartSaveText
      Me.ShrinkCharacterMenuItem.Text = Localization.SharedState.ShrinkCharacterText
      Me.EnlargeCharacterMenuItem.Text = Localization.SharedState.EnlargeCharacterText

   End Sub

   Private Sub FocusOrderCountLabel(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

      Try
         Me.OrderCountLabel.Select()

      Catch ex As Exception

      End Try

   End Sub

   Private Sub OnArrivalTimesClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnkunftszeitenToolstripMenuItem.Click

      ' Flips the option and its check mark together, then rebuilds the grid so the change shows
      ' at once.
      If Not IsExportEnabled Then
         IsExportEnabled = True
         Me.ArrivalTimesMenuItem.Checked = True
      Else
         IsExportEnabled = False
         Me.ArrivalTimesMenuItem.Checked = False
      End If

      PopulateGrid3(Nothing, Nothing)

   End Sub

   Private Sub SwapScheduleColumns(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnPlanaendern.Click
      Dim SourceCol As Integer
      Dim TargetCol As Integer
      Dim StartRow As Integer
      Dim Temp As Integer
      Dim Row As Integer

      SourceCol = CInt(Me.SourceProduct.Text)
      TargetCol = CInt(Me.FollowingProduct.Text)
      StartRow = CInt(Me.SourceMachine.Text)

      ' Swapping the same pair twice restores the grid, which SearchBestSwap relies on. Cells pass
      ' through CInt, so they are treated as whole numbers.
      For Row = StartRow To ColumnCount
         Temp = CInt(Me.FgSchedule(Row, SourceCol))
         Me.FgSchedule(Row, SourceCol) = Me.FgSchedule(Row, TargetCol)
         Me.FgSchedule(Row, TargetCol) = Temp
      Next

   End Sub

   Private Sub EvaluateSchedule(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNPBerechnen.Click
      Dim ValueText As String

      ConfigureGrid()
      ' ZyklusNonPertub is run before and after ganttnp, and only the second return value becomes
      ' the score.
      ZyklusNonPertub()
      ganttnp()
      LastValue = ZyklusNonPertub()

      ValueText = LastValue.ToString()
      Me.List1.AddItem(Localization.SharedState.ResultText & "" & ValueText)

      Me.StatusLabel.Text = Localization.SharedState.ResultText & "" & CStr(LastValue)

   End Sub

   Private Sub SearchBestSwap(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
      Dim Machine As Integer
      Dim Product As Integer
      Dim Row As Integer
      Dim Col As Integer

      ' Only the start row and target column are set here. The source column stays whatever the
      ' user entered in SourceProduct.
      For Machine = 1 To ColumnCount
         Me.SourceMachine.Text = Machine.ToString()

         For Product = 2 To _columnCount
            Me.FollowingProduct.Text = Product.ToString()

            SwapScheduleColumns(Nothing, Nothing)
            EvaluateSchedule(Nothing, Nothing)
            SwapScheduleColumns(Nothing, Nothing)

            ' Strict comparison, so ties keep the first grid found: with a best of 120, a score of
            ' 118 replaces it and 120 does not.
            If _averageLoad > LastValue Then
               _averageLoad = LastValue

               ' Array.Copy copies every element in row-major order, and the loops then copy the
               ' used 1-based block again.
               Array.Copy(IndexMatrix, _indexGrid, IndexMatrix.Length)

               For Row = 1 To ColumnCount
                  For Col = 1 To _columnCount
                     _indexGrid(Row, Col) = IndexMatrix(Row, Col)
                  Next
               Next
            End If
         Next
      Next

      ' Writes the best schedule to the grid, then reads it back into IndexMatrix so both hold the
      ' same schedule before the final scoring.
      For Machine = 1 To ColumnCount
         For Product = 1 To _columnCount
            Me.FgSchedule(Machine, Product) = _indexGrid(Machine, Product)
         Next
      Next

      For Row = 1 To ColumnCount
         For Col = 1 To _columnCount
            IndexMatrix(Row, Col) = CInt(Me.FgSchedule(Row, Col))
         Next
      Next

      EvaluateSchedule(Nothing, Nothing)
      ganttnp()

      ' Overwrites the status set by EvaluateSchedule with the best total found.
      Me.StatusLabel.Text = Localization.SharedState.ResultText & "" & CStr(_averageLoad)

   End Sub

   Private Sub ShowHelp(ByVal sender As Object, ByVal e As System.EventArgs)
      Me.HilfeAufrufen()
   End Sub

End Class
End Namespace
