' Sets up the Ablauf form once when it loads: window state, three C1FlexGrid grids, fonts, the
' default radio choice and the first example. List2 becomes a read-only two-column grid. glsys and
' ergeb each get 51 rows, and only glsys is editable. In all three grids, row 0 is an ordinary row
' painted to look like a header. Fonts are scaled to the shared Scale10 size before the example is
' loaded, and key handlers are attached last.
Namespace PMT
    Partial Class Ablauf
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Steps run in order, and the shared Geometry.UiDefaults values are read throughout.
        ''' </summary>
        Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Dim CG As Control
            Dim listHeader As C1.Win.C1FlexGrid.CellRange
            Dim glsysHeader As C1.Win.C1FlexGrid.CellRange
            Dim ergebHeader As C1.Win.C1FlexGrid.CellRange

            ForwardToHelper(Me)
            Geometry.UiDefaults.ResourceText = GetResourceObject(21836)
            ' The window is maximized only when the shared flag is set; otherwise the designer's
            ' window state stays.
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            ' With KeyPreview on, the form's own key events see keystrokes before the focused
            ' control does.
            Me.KeyPreview = True

            ' _cellStyle is reassigned three times and ends holding only the blue-on-yellow style;
            ' all three styles stay reachable by name through List2.Styles.
            _cellStyle = List2.Styles.Add(GetResourceObject(21862))
            _cellStyle.ForeColor = Color.Red
            _cellStyle = List2.Styles.Add(GetResourceObject(21884))
            _cellStyle.ForeColor = Color.Blue
            _cellStyle = List2.Styles.Add(GetResourceObject(21908))
            _cellStyle.ForeColor = Color.Blue
            _cellStyle.BackColor = Color.Yellow
            ResetHelperState()

            With List2
                .Cols.Count = 2
                ' Columns split the client width 80/20; for example, a width of 500 gives 400 and
                ' 100. The split is computed once, from the size at load time.
                .Cols(0).Width = CInt(.ClientSize.Width * 0.8)
                .Cols(1).Width = CInt(.ClientSize.Width * 0.2)
                ' With no fixed rows or columns, the header look comes only from the StyleNew
                ' applied to row 0 below.
                .Rows.Fixed = 0
                .Cols.Fixed = 0
                With .Styles
                    .Normal.Border.Style = Geometry.UiDefaults.HeaderBorderStyle
                    .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                    .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                .AllowEditing = False
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                ' Spill lets long text run on into empty cells beside it.
                .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
                .ContextMenuStrip = ContextMenuStrip1
                listHeader = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                listHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                listHeader.StyleNew.ForeColor = Color.Blue
                ' Any exception from the call with -1, -1 is discarded, so the rest of loading
                ' still runs.
                Try
                    SelectGridCell(List2, -1, -1)
                Catch ex As Exception
                End Try
            End With

            With glsys
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                ' Row 0 is styled as a header, which leaves rows 1 to 50 beneath it.
                .Rows.Count = 51
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
                ' Of the three grids, only glsys allows editing; its editor keystrokes go to
                ' NumeinFG, attached at the end.
                .AllowEditing = True
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                With .Styles
                    .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                    .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .ContextMenuStrip = ContextMenuStrip1
                glsysHeader = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                glsysHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                glsysHeader.StyleNew.ForeColor = Color.Blue
            End With

            With ergeb
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Rows.Count = 51
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                ' ergeb sets its border directly instead of taking the shared default border
                ' style.
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
                .AllowEditing = False
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                With .Styles
                    .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                    .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    .EmptyArea.BackColor = SystemColors.Window
                    .Editor.BackColor = Color.GreenYellow
                End With
                .ContextMenuStrip = ContextMenuStrip1
                ergebHeader = .GetCellRange(0, 0, 0, .Cols.Count - 1)
                ergebHeader.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
                ergebHeader.StyleNew.ForeColor = Color.Blue
            End With

            TabControl1.Appearance = TabAppearance.Normal
            ' Half the Gantt control's width at load time; for example, a width of 800 gives
            ' 400.0. Nothing here updates it if the control is later resized.
            _scaleFactor = 0.5 * PomGantt1.Width
            PomGantt1.ContextMenuStrip = ContextMenuStrip4

            With MenuStrip1
                ' A Font cannot be changed, so each control gets a new Font with the same name,
                ' style and unit and only the size replaced.
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                .AutoSize = True
            End With
            C1Sizer1.SplitterWidth = 8
            With TabControl1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With glsys
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With List2
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With NPbox
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With
            With TabControl1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            ' Only Labels and TextBoxes placed directly in the panel are changed; controls nested
            ' deeper are not visited.
            For Each CG In TableLayoutPanel1.Controls 'Font einstellen
                If TypeOf CG Is Label Then
                    With CG
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf CG Is TextBox Then
                    With CG
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            For Each CG In GroupBox1.Controls 'Font einstellen
                If TypeOf CG Is RadioButton Then
                    With CG
                        .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            ' The group box's font is changed after its radio buttons, which already carry their
            ' own explicitly set fonts.
            With GroupBox1
                .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            End With

            ' Called directly with Nothing for sender and arguments, after every font above has
            ' been set.
            AutoSizeColumns(Nothing, Nothing)
            ' Setting Checked raises CheckedChanged when the button was unchecked, so its handlers
            ' run here, before LoadExample.
            RadFCFS.Checked = True
            ' Runs after FCFS is checked, so the example loads with that option already selected.
            LoadExample(1)

            ' Handlers are attached only after the example has loaded, and each TextBox directly
            ' in the panel gets Numein once per call of this method.
            For Each CG In TableLayoutPanel1.Controls
                If TypeOf CG Is TextBox Then
                    AddHandler CG.KeyPress, AddressOf Numein
                End If
            Next

            ' KeyPressEdit is raised for keys typed into glsys's cell editor, not for keys pressed
            ' on the grid itself.
            AddHandler glsys.KeyPressEdit, AddressOf NumeinFG
        End Sub

    End Class
End Namespace
