' Prepares the simulation form when it loads: it applies shared UI settings, fills the input boxes
' and the left probability grid from saved values or from built-in defaults, lays out three grids
' with a highlighted header row, rescales fonts and attaches numeric key filters. Values flow from
' Geometry.UiDefaults into the text boxes and fgProbL. ML.Text and Mr.Text are then parsed into
' _lastColumn and _bestRun. The summary routines and ChartReset run only after this grid content
' and these counters exist. Key handlers are attached last.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class sqsimul
        Inherits System.Windows.Forms.Form

        Private Sub ApplyLayoutAndFonts(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim ctl As System.Windows.Forms.Control
            Dim g As Integer
            Dim rng As CellRange
            Dim rng2 As CellRange
            Dim rng3 As CellRange

            RunExternalSetup(Me)
            Geometry.UiDefaults.ModeText = GetCaqrcObject(41026)
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            RunExternalTeardown(FlexChart1)
            ' KeyPreview lets the form see key events before the focused control. AcceptButton
            ' makes Enter in any box click Button1.
            Me.KeyPreview = True
            Me.AcceptButton = Button1
            ReviewTextBox.Text = RunIndex.ToString()
            _elapsedTicks2 = 0

            ' The menu item and the fgWarten grid are shown or hidden together. CheckOnClick is
            ' set only when they are shown.
            If Geometry.UiDefaults.ShowWaitTimes Then
                WaitTimePerUnitToolStripMenuItem.Visible = True
                WaitTimePerUnitToolStripMenuItem.CheckOnClick = True
                fgWarten.Visible = True
            Else
                WaitTimePerUnitToolStripMenuItem.Visible = False
                fgWarten.Visible = False
            End If
            ToolStripSeparator1.Visible = False
            WaitTimeDistributionToolStripMenuItem.Visible = False
            ' This shared flag stays True after load. Other code reading Geometry.UiDefaults can
            ' use it to tell that this form is open.
            Geometry.UiDefaults.SimulationFormOpen = True

            ' ClearFlags.Content empties cell values but keeps the grid's styles and layout.
            fgProb.Clear(ClearFlags.Content)
            fgProbL.Clear(ClearFlags.Content)

            EvR.Enabled = True
            ParameterBox.Enabled = True
            Quantity.Enabled = True
            ReorderPoint.Enabled = True

            ' A positive SavedQuantity is taken as proof that earlier settings exist. Otherwise
            ' the four boxes get the fixed defaults 50, 5, 350 and 50, and a single value of 4
            ' with probability 1.
            If Geometry.UiDefaults.SavedQuantity > 0 Then
                EvR.Text = Format(Geometry.UiDefaults.SavedEvR, GetCaqrcObject(2440))
                ParameterBox.Text = Format(Geometry.UiDefaults.SavedParameter, GetCaqrcObject(2440))
                Quantity.Text = Format(Geometry.UiDefaults.SavedQuantity, GetCaqrcObject(2440))
                ReorderPoint.Text = Format(Geometry.UiDefaults.SavedReorderPoint, GetCaqrcObject(2440))
                ' A zero in DistributionValues(1) selects the single-value case. Row 1 then holds
                ' SingleValue with probability 1, and ML.Text is 1.
                If Geometry.UiDefaults.DistributionValues(1) = 0 Then
                    ML.Text = CStr(1)
                    fgProbL(0, 0) = GetCaqrcObject(41060)
                    fgProbL(0, 1) = GetCaqrcObject(41066)
                    fgProbL(1, 0) = Format(Geometry.UiDefaults.SingleValue, GetCaqrcObject(2254))
                    fgProbL(1, 1) = Format(1.0, GetCaqrcObject(2254))
                Else
                    fgProbL(0, 0) = GetCaqrcObject(41060)
                    fgProbL(0, 1) = GetCaqrcObject(41066)
                    ML.Text = CStr(10)
                    ' Rows 1 to 10 are copied until the first non-positive value, and ML.Text
                    ' receives the number of rows filled. For example, if values 1 to 3 are
                    ' positive and value 4 is zero, rows 1 to 3 are written and ML.Text becomes 3.
                    ' If all ten are positive, it stays 10.
                    For g = 1 To 10
                        If Geometry.UiDefaults.DistributionValues(g) > 0 Then
                            fgProbL(g, 0) = Format(Geometry.UiDefaults.DistributionValues(g), GetCaqrcObject(2254))
                            fgProbL(g, 1) = Format(Geometry.UiDefaults.DistributionProbabilities(g), GetCaqrcObject(2440))
                        Else
                            ML.Text = Format(g - 1, "")
                            Exit For
                        End If
                    Next
                End If
            Else
                EvR.Text = CStr(50)
                ParameterBox.Text = CStr(5)
                Quantity.Text = CStr(350)
                ReorderPoint.Text = CStr(50)
                ML.Text = CStr(1)
                fgProbL(0, 0) = GetCaqrcObject(41060)
                fgProbL(0, 1) = GetCaqrcObject(41066)
                fgProbL(1, 0) = Format(4, GetCaqrcObject(2254))
                fgProbL(1, 1) = Format(1.0, GetCaqrcObject(2254))
            End If

            ' A positive saved value wins. Otherwise the box gets the resource text, which
            ' replaces the RunIndex set earlier in either case.
            If Geometry.UiDefaults.SavedReviewValue > 0 Then
                ReviewTextBox.Text = Geometry.UiDefaults.SavedReviewValue.ToString()
            Else
                ReviewTextBox.Text = GetCaqrcObject(28086)
            End If

            ' _lastColumn must be set from ML.Text before SummeausgebenL runs. ML.Text always
            ' holds a whole number from one of the three branches above, so CInt succeeds.
            _lastColumn = CInt(ML.Text)
            SummeausgebenL()
            ResetBuffers()
            SelectNormalDistribution(Nothing, Nothing)
            _runCount = 0
            Text1.Text = GetCaqrcObject(2254)
            ' Text1.Text is parsed as a Double and multiplied by 10, so the resource text must be
            ' numeric or CDbl throws. A text of 2.5 would give 25.
            _periodCount = CInt(CDbl(Text1.Text) * 10)
            Mr.Text = GetCaqrcObject(5342)

            fgProb(0, 0) = GetCaqrcObject(41082)
            fgProb(0, 1) = GetCaqrcObject(41088)
            fgProb(1, 0) = GetCaqrcObject(5342)
            fgProb(1, 1) = GetCaqrcObject(285832)
            fgProb(2, 0) = GetCaqrcObject(5348)
            fgProb(2, 1) = GetCaqrcObject(285842)
            ' Mr.Text, the same resource text written into fgProb(1, 0), must parse as an integer
            ' here.
            _bestRun = CInt(Mr.Text)
            fgProb.Cols.Fixed = 0
            fgProbL.Cols.Fixed = 0
            Mr.Enabled = True
            Summeausgeben()
            ' New Single(20) {} gives 21 elements, indexes 0 to 20, matching the 21 rows the grids
            ' are given below.
            Geometry.UiDefaults.ResultBuffer = New Single(20) {}

            ' The grid's cells were written above, before its row count is fixed at 21. Rows.Fixed
            ' = 0 makes row 0 an ordinary editable row, so the header look comes only from the
            ' style applied to rng.
            With Me.fgProbL
                .Cols.Count = 2
                .Rows.Count = 21
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                ' Each column gets half the client width, rounded by CInt. An odd width leaves the
                ' two halves summing to one pixel off the total.
                .Cols(0).Width = CInt(.ClientSize.Width / 2)
                .Cols(1).Width = CInt(.ClientSize.Width / 2)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowEditing = True
                .AllowSorting = AllowSortingEnum.None
                ' Select(1, 0) puts the cursor on the first data row, under the header row.
                .Select(1, 0)
                .AutoClipboard = True
                ' The range spans row 0 across every column. StyleNew gives it its own style, so
                ' the accent back colour and blue text apply only to that header row.
                rng = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                rng.StyleNew.ForeColor = Color.Blue
            End With

            ' fgProb gets the same layout and header styling as fgProbL. Its labels were already
            ' written into rows 0 to 2.
            With Me.fgProb
                .Cols.Count = 2
                .Rows.Count = 21
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                .Cols(0).Width = CInt(.ClientSize.Width / 2)
                .Cols(1).Width = CInt(.ClientSize.Width / 2)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowEditing = True
                .AllowSorting = AllowSortingEnum.None
                .Select(1, 0)
                .AutoClipboard = True
                rng2 = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                rng2.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                rng2.StyleNew.ForeColor = Color.Blue
            End With

            ' fgWarten is cleared and its header is written before its layout is set. Its row
            ' count is not changed here, and unlike the other two grids it gets ContextMenuStrip1.
            With Me.fgWarten
                .Cols.Count = 2
                .Clear(ClearFlags.Content)
                fgWarten(0, 0) = GetCaqrcObject(101880)
                fgWarten(0, 1) = GetCaqrcObject(285852)
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                ' Column widths are split one third and two thirds. For a client width of 300,
                ' that gives 100 and 200.
                .Cols(0).Width = CInt(.ClientSize.Width / 3)
                .Cols(1).Width = CInt(.ClientSize.Width / 3 * 2)
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
                .Styles.EmptyArea.BackColor = SystemColors.Window
                .Styles.Editor.BackColor = Color.GreenYellow
                .HighLight = HighLightEnum.Never
                .AllowEditing = True
                .AllowSorting = AllowSortingEnum.None
                .Select(1, 0)
                .ContextMenuStrip = ContextMenuStrip1
                .AutoClipboard = True
                rng3 = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                rng3.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                rng3.StyleNew.ForeColor = Color.Blue
            End With

            ServiceLevel.BackColor = Color.Yellow
            ServiceLevel.ForeColor = Color.Blue
            ChartReset()

            With Me.MenuStrip1
                ' Each rescaled font keeps the control's font name, style and unit and changes
                ' only the size, to Scale10.
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Controls covers only the direct children of TableLayoutPanel2. Labels, text boxes
            ' and check boxes inside nested containers keep their font.
            For Each ctl In Me.TableLayoutPanel2.Controls
                If TypeOf ctl Is System.Windows.Forms.Label Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctl Is System.Windows.Forms.TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            ' GroupBox4 is handled like the panel above, but check boxes are skipped.
            For Each ctl In Me.GroupBox4.Controls
                If TypeOf ctl Is System.Windows.Forms.Label Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctl Is System.Windows.Forms.TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With Me.TabControl1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            For Each ctl In Me.TableLayoutPanel4.Controls
                If TypeOf ctl Is System.Windows.Forms.Label Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctl Is System.Windows.Forms.TextBox Then
                    With ctl
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With Me.GroupBox1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With Me.GroupBox2
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With Me.GroupBox3
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With Me.GroupBox4
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            ' AutoSize lets Button1 grow to fit the larger font.
            With Me.Button1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' Numein is attached to each text box directly inside TableLayoutPanel2. Load runs
            ' once per form instance, so each box gets one handler. Attaching again would make
            ' Numein run twice per key.
            For Each ctl In Me.TableLayoutPanel2.Controls
                If TypeOf ctl Is System.Windows.Forms.TextBox Then
                    AddHandler ctl.KeyPress, AddressOf Numein
                End If
            Next

            ' KeyPressEdit fires for keys typed into a cell editor. The two grids get separate
            ' filters, NumeinFG and NumeinFGL.
            AddHandler fgProb.KeyPressEdit, AddressOf NumeinFG
            AddHandler fgProbL.KeyPressEdit, AddressOf NumeinFGL
        End Sub
    End Class
End Namespace
