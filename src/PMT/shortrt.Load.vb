' Prepares the form on load by resetting the shared layout arrays in Geometry.UiDefaults and the
' form's own counters and buffers, then calling beispiel(1). It then builds the glsys grid from
' _columnCount and styles glsys, List1 and List2. Last, it applies the Scale10 font size and draws
' through FormatGridsAndDrawNetwork. _columnCount is read only after beispiel(1) has run, so its
' value at that point fixes the NPbox text, the row headers and the argument to Gridauf.
Namespace PMT
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each Load event. Because the KeyPressEdit handler is attached at the very end, grid
    ''' edits made during setup do not reach NumeinFG.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i1 As Integer
        Dim i2 As Integer
        Dim ctl As Control
        Dim Range1 As C1.Win.C1FlexGrid.CellRange
        Dim Range2 As C1.Win.C1FlexGrid.CellRange

        Geometry.UiDefaults.CurrentTitle = ""
        ConfigureForm(Me)
        Me.KeyPreview = True

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Resets the 30 by 30 Slots block starting at index 1; any row or column 0 is left
        ' unchanged.
        For i1 = 1 To 30
            For i2 = 1 To 30
                Geometry.UiDefaults.Slots(i1, i2) = 0.0F
            Next i2
        Next i1

        For i1 = 1 To 30
            ' Each label becomes its own index as text, so slot 7 gets "7"; an empty format string
            ' gives general number formatting.
            Geometry.UiDefaults.LabelTexts(i1) = "" & Format(i1, "")
            Geometry.UiDefaults.Sizes(i1, 1) = 0
        Next i1

        _finalIndex = 0
        _edgeCount = -1
        ' Clears the per-column buffers and the dirty flag before beispiel runs, so earlier
        ' contents do not carry into the new data.
        Array.Clear(_columnWidths, 0, _columnWidths.Length)
        Array.Clear(_cachedSizes, 0, _columnWidths.Length)
        Array.Clear(_branchCounts, 0, _branchCounts.Length)
        _isDirty = False

        beispiel(1)

        Me.NPbox.Text = CStr(_columnCount)
        _currentIndex = -1

        With Me.glsys
            ' Splits the client width equally across all columns, so 600 pixels over 4 columns
            ' gives 150 each; CInt rounds any fraction.
            For i1 = 0 To .Cols.Count - 1
                .Cols(i1).Width = CInt(.ClientSize.Width / .Cols.Count)
            Next i1
        End With

        Me.glsys(0, 0) = ""
        Me.glsys(0, 1) = ""

        ' If writing a header fails, for example when _columnCount exceeds the grid's rows, the
        ' exception is swallowed and the remaining headers are skipped.
        Try
            For i1 = 1 To _columnCount
                Me.glsys(i1, 0) = "" & Format(i1, "")
            Next i1
        Catch ex As Exception
        End Try

        Me.Button1.Text = "" & Localization.SharedState.ButtonCaption

        ' Called only after the headers are written, with the same column count.
        Gridauf(_columnCount)

        With Me.glsys
            ' With no fixed rows or columns, row 0 and column 0 become ordinary cells, so the
            ' labels written above are not frozen headers.
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .ScrollBars = System.Windows.Forms.ScrollBars.Both
            With .Styles
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .EndUpdate()
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.List1
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 3
            ' Covers row 0 across all three columns, so the caption row gets the blue-on-accent
            ' style; Spill merging lets the caption run into the empty cells beside it.
            Range1 = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            Range1.StyleNew.ForeColor = Color.Blue
            Range1.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            Me.List1(0, 0) = Localization.SharedState.List1Caption
            With .Styles
                .Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .EndUpdate()
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.List2
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            ' List2 keeps its existing column count, and its header range spans whatever count
            ' that is.
            Range2 = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            Range2.StyleNew.ForeColor = Color.Blue
            Range2.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            Me.List2(0, 0) = Localization.SharedState.List2Caption
            With .Styles
                .Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill
            .ContextMenuStrip = Me.ContextMenuStrip1
            .EndUpdate()
        End With

        With Me.MenuStrip1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        Me.C1Sizer1.SplitterWidth = 8

        ' Only labels and text boxes directly inside TableLayoutPanel1 get the scaled font; other
        ' child controls keep their own.
        For Each ctl In Me.TableLayoutPanel1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.glsys
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.List1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.List2
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Me.Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        With Me.Button1
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = CType(Geometry.UiDefaults.FrameColor, Color)
            .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
            ' The fixed 120 by 30 size is set before AutoSize is switched on, so the button can
            ' still grow to fit its scaled caption.
            .Width = 120
            .Height = 30
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
            ' The hover handlers come from pomall, so this button shares the same enter and leave
            ' behaviour.
            AddHandler .MouseEnter, AddressOf PMT.pomall.Button_MouseEnter
            AddHandler .MouseLeave, AddressOf PMT.pomall.Button_MouseLeave
        End With

        FormatGridsAndDrawNetwork(Nothing, Nothing)

        ' Selecting row 1, column 2 sets glsys's current cell, but keyboard focus ends on Button1
        ' below.
        Me.glsys.Focus()
        Me.glsys.Select(1, 2)

        _currentStep = 9999999

        Me.Button1.Focus()

        AddHandler Me.glsys.KeyPressEdit, AddressOf NumeinFG

    End Sub

End Class
End Namespace
