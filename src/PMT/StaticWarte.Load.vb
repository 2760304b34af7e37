' Prepares the form when it loads: it places and sizes the window, loads example 1 and sets the
' starting option, menu and status states with the run paused. It then gives Grid3, Grid1 and
' ProtGrid the same flat, alternating-row look with no fixed rows or columns, and splits each
' grid's width evenly across columns 1 onward. Menu, tab control, buttons and the labels, text
' boxes and check boxes in TableLayoutPanel1 all get one font size from UiDefaults.Scale10.
' Numeric key handlers are attached, and AutoSizeGridColumns runs both before and after the font
' and visibility changes.
Imports C1.Win.C1FlexGrid

Namespace PMT
    Partial Public Class StaticWarte
        Inherits System.Windows.Forms.Form

        Private Sub StaticWarte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Me.CenterToScreen()
            ' The resource text goes into the shared UiDefaults title, not into this form's Text.
            Geometry.UiDefaults.CurrentTitle = GetResourceObject(293966)
            If Geometry.UiDefaults.StartMaximized Then
                Me.WindowState = FormWindowState.Maximized
            End If
            Me.KeyPreview = True
            LoadExample(1)
            ' The caption is the resource text with StartSuffix appended.
            Button1.Text = GetResourceObject(5418) & ResourceKeys.CellText.StartSuffix
            rbAktLosOptimieren.Checked = True
            ToolStripStatusLabel1.Text = Nothing
            ToolStripProgressBar1.Visible = False
            StatusStrip1.Refresh()
            ' The Alpha and Beta menu items are set as a pair, so only Beta starts checked.
            AlphaServicegradToolStripMenuItem.Checked = False
            BetaServicegradToolStripMenuItem.Checked = True
            BetaLabel.Text = GetResourceObject(293988)
            ProtokollToolStripMenuItem.Checked = True
            ' The form starts in the paused state.
            IsPaused = True

            With Grid3
                ' Eleven columns with none fixed, so column 0 holds ordinary cells and keeps its
                ' own width in the split below.
                .Cols.Count = 11
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .ExtendLastCol = True
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                SetScrollableControlBorderStyle(Grid3, Geometry.UiDefaults.DefaultBorderStyle)
                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .Normal.BackColor = Color.White
                    .Alternate.BackColor = Color.WhiteSmoke
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AutoClipboard = True
                .ContextMenuStrip = ContextMenuStrip1
                For col As Integer = 1 To .Cols.Count - 1
                    ' Column 0 keeps its width, and the rest of the control's current width is
                    ' shared by the other columns. For example, a width of 1000 with column 0 at
                    ' 100 gives CInt(900 / 10) = 90 for each of columns 1 to 10. ExtendLastCol
                    ' then stretches the last column over any gap left by rounding.
                    .Cols(col).Width = CInt((.Size.Width - .Cols(0).Width) / (.Cols.Count - 1))
                Next
            End With

            With Grid1
                .Cols.Count = 7
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                .Cols(0).TextAlign = TextAlignEnum.RightCenter
                SetScrollableControlBorderStyle(Grid1, Geometry.UiDefaults.DefaultBorderStyle)
                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .Normal.BackColor = Color.White
                    .Alternate.BackColor = Color.WhiteSmoke
                End With
                .HighLight = HighLightEnum.Never
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AutoClipboard = True
                .ContextMenuStrip = ContextMenuStrip1
                For col As Integer = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.Size.Width - .Cols(0).Width) / (.Cols.Count - 1))
                    .Cols(col).TextAlign = TextAlignEnum.RightCenter
                Next
                .ExtendLastCol = True
            End With

            With ProtGrid
                .Cols.Count = 10
                .Cols.Fixed = 0
                .Rows.Fixed = 0
                ' With ColumnsUniform, resizing one column resizes every column alike.
                ProtGrid.AllowResizing = AllowResizingEnum.ColumnsUniform
                .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                SetScrollableControlBorderStyle(ProtGrid, Geometry.UiDefaults.DefaultBorderStyle)
                With .Styles
                    .Normal.Border.Style = BorderStyleEnum.None
                    .Fixed.Border.Style = BorderStyleEnum.Flat
                    .Normal.BackColor = Color.White
                    .Alternate.BackColor = Color.WhiteSmoke
                End With
                ' Unlike Grid3 and Grid1, which never highlight, this grid shows its selection
                ' while it has focus.
                .HighLight = HighLightEnum.WithFocus
                .AllowMerging = AllowMergingEnum.Spill
                .AllowSorting = AllowSortingEnum.None
                .AutoClipboard = True
                .ContextMenuStrip = ContextMenuStrip1
                For col As Integer = 1 To .Cols.Count - 1
                    .Cols(col).Width = CInt((.Size.Width - .Cols(0).Width) / (.Cols.Count - 1))
                Next
            End With

            With MenuStrip1
                ' The name, style and unit stay the same, so Scale10 is read in the font's
                ' existing unit.
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            ' This is called directly, with Nothing for both event arguments, once the grid widths
            ' are set.
            AutoSizeGridColumns(Nothing, Nothing)
            ' NumeinFG gets the key presses made while a Grid3 cell is being edited.
            AddHandler Grid3.KeyPressEdit, AddressOf NumeinFG

            ' Only direct children of TableLayoutPanel1 are scanned, so text boxes inside nested
            ' containers get no Numein handler.
            For Each ctrl As Control In TableLayoutPanel1.Controls
                If TypeOf ctrl Is TextBox Then
                    AddHandler ctrl.KeyPress, AddressOf Numein
                End If
            Next

            With TabControl1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            End With

            ' Labels, text boxes and check boxes each get a new Scale10 font. Other control types
            ' in the panel keep their font.
            For Each ctrl As Control In TableLayoutPanel1.Controls
                If TypeOf ctrl Is Label Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctrl Is TextBox Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
                If TypeOf ctrl Is CheckBox Then
                    With ctrl
                        .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                    End With
                End If
            Next

            With Button1
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
            End With

            With Button2
                .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                .AutoSize = True
                ' Button2 is styled like Button1 but starts hidden.
                .Visible = False
            End With

            txtIncrement.Visible = False
            ' This second pass runs after the fonts have grown and Button2 and txtIncrement are
            ' hidden, so the columns are sized for the final layout.
            AutoSizeGridColumns(Nothing, Nothing)
        End Sub
    End Class
End Namespace
