' Sets up the time-series form when it loads, lays out and styles the six-column result grid,
' rescales control fonts, and attaches a key filter to the input text boxes. Numein restricts
' keystrokes in those boxes and flags any rejected key through the error provider.
' ResizeGridColumns and AutoSizeGridColumns apply the same column layout, one for sizer events and
' one for ordinary events. The load handler calls AutoSizeGridColumns once, after the fonts
' change.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class ZeitReih
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(a As Object, b As EventArgs) Handles Me.Load

        Dim i As Integer
        Dim c As Control
        Dim grid As C1FlexGrid
        Dim headerRange As CellRange
        Dim menuBar As MenuStrip
        Dim labelControl As Control
        Dim textControl As Control
        Dim valueGrid As C1FlexGrid
        Dim combo As ComboBox
        Dim grp As GroupBox
        Dim btn As Button

        ResetForm(Me)
        Geometry.UiDefaults.CurrentView = BoxInt(2314)

        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

        Me.KeyPreview = True
        SetControlToolTip(GetToolTip(Me), NTBox, BoxInt(309542))
        NTBox.Text = BoxInt(2200)

        grid = Ergeb
        grid.Cols.Count = 6
        grid.Cols(0).Width = 50
        grid.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        ' With no fixed rows or columns, row 0 is an ordinary cell row, so it gets its header
        ' colours by hand through the cell range below.
        grid.Rows.Fixed = 0
        grid.Cols.Fixed = 0

        headerRange = grid.GetCellRange(0, 0, 0, grid.Cols.Count - 1)
        headerRange.StyleNew.BackColor = Color.AliceBlue
        headerRange.StyleNew.ForeColor = Color.Blue

        ' Column 0 stays at 50 pixels and columns 1–5 share the rest evenly. For example, a client
        ' width of 553 gives (553 − 50) / 5 = 100.6, which CInt rounds to 101.
        For i = 1 To 5
            grid.Cols(i).Width = CInt((grid.ClientSize.Width - 50) / 5)
            grid.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            grid.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next

        With grid.Styles
            .Normal.Border.Style = BorderStyleEnum.None
            .EmptyArea.Border.Style = BorderStyleEnum.None
            .Fixed.Border.Style = BorderStyleEnum.Flat
            .EmptyArea.BackColor = SystemColors.Window
            .Editor.BackColor = Color.GreenYellow
        End With

        grid.BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
        grid.HighLight = HighLightEnum.Never
        grid.ContextMenuStrip = ContextMenuStrip1
        grid.AutoClipboard = True
        grid.AllowSorting = AllowSortingEnum.None
        grid = Nothing

        FinishForm(FlexChart1)
        SetControlVisible(ComboBox1, False)

        ' When options are shown, single values start checked and value-period mapping starts
        ' unchecked, and CheckOnClick lets the user toggle each one. Otherwise the whole menu is
        ' both hidden and disabled.
        If Geometry.UiDefaults.ShowOptions Then
            OptionenToolStripMenuItem.Visible = True
            OptionenToolStripMenuItem.Enabled = True
            GetSingleValuesMenuItem(Me).Checked = True
            GetSingleValuesMenuItem(Me).CheckOnClick = True
            GetValuePeriodMappingMenuItem(Me).Checked = False
            GetValuePeriodMappingMenuItem(Me).CheckOnClick = True
        Else
            OptionenToolStripMenuItem.Visible = False
            OptionenToolStripMenuItem.Enabled = False
        End If

        LoadExample(1)

        menuBar = MenuStrip1
        ' Each font here is rebuilt with only its size replaced by Scale10, keeping its name,
        ' style and unit.
        menuBar.Font = New Font(menuBar.Font.Name, Geometry.UiDefaults.Scale10, menuBar.Font.Style, menuBar.Font.Unit)
        menuBar.AutoSize = True
        menuBar = Nothing

        C1Sizer1.SplitterWidth = 8

        ' Only Label and TextBox children of the table are rescaled; any other control type there
        ' keeps its font.
        For Each c In TableLayoutPanel1.Controls
            If TypeOf c Is Label Then
                labelControl = c
                labelControl.Font = New Font(labelControl.Font.Name, Geometry.UiDefaults.Scale10, labelControl.Font.Style, labelControl.Font.Unit)
                labelControl = Nothing
            End If
            If TypeOf c Is TextBox Then
                textControl = c
                textControl.Font = New Font(textControl.Font.Name, Geometry.UiDefaults.Scale10, textControl.Font.Style, textControl.Font.Unit)
                textControl = Nothing
            End If
        Next

        valueGrid = Ergeb
        valueGrid.Font = New Font(valueGrid.Font.Name, Geometry.UiDefaults.Scale10, valueGrid.Font.Style, valueGrid.Font.Unit)
        valueGrid = Nothing

        combo = ComboBox1
        combo.Font = New Font(combo.Font.Name, Geometry.UiDefaults.Scale10, combo.Font.Style, combo.Font.Unit)
        combo = Nothing

        grp = GroupBox1
        grp.Font = New Font(grp.Font.Name, Geometry.UiDefaults.Scale10, grp.Font.Style, grp.Font.Unit)
        grp = Nothing

        btn = Button1
        btn.Font = New Font(btn.Font.Name, Geometry.UiDefaults.Scale10, btn.Font.Style, btn.Font.Unit)
        btn.AutoSize = True
        btn = Nothing

        ' Runs after the font changes so the columns fit the final client width; the handler
        ' ignores its arguments.
        AutoSizeGridColumns(Nothing, Nothing)

        ' Only the TextBox children of the table get the key filter, the same boxes whose fonts
        ' were scaled above.
        For Each c In TableLayoutPanel1.Controls
            If TypeOf c Is TextBox Then
                AddHandler c.KeyPress, AddressOf Numein
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears any earlier error on the box first. A key is accepted if it is a digit or a control
    ''' key, or if it is the DefaultValue character and a by-name method call on a member of the
    ''' sender, passed that character, returns -1. Any other key is dropped through Handled, and the
    ''' box shows the error message. VB's Or and And do not short-circuit, so the by-name calls run
    ''' on every key press.
    ''' </summary>
    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)

        GetErrorProvider(Me).SetError(CType(sender, Control), "")

        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, BoxInt(2510), CallType.Get), BoxInt(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            GetErrorProvider(Me).SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Reapplies the result grid's column layout on sizer events; it expects the six columns set up
    ''' on load to exist.
    ''' </summary>
    Private Sub ResizeGridColumns(a As Object, b As C1.Win.C1Sizer.C1SizerEventArgs)

        Dim i As Integer
        Dim grid As C1FlexGrid

        grid = Ergeb
        grid.Cols(0).Width = 50
        grid.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

        For i = 1 To 5
            grid.Cols(i).Width = CInt((grid.ClientSize.Width - 50) / 5)
            grid.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            grid.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next

        grid = Nothing

    End Sub

    ''' <summary>
    ''' Same layout as ResizeGridColumns but with an EventArgs signature, so the load handler can
    ''' call it directly with Nothing arguments.
    ''' </summary>
    Private Sub AutoSizeGridColumns(a As Object, b As EventArgs)

        Dim i As Integer
        Dim grid As C1FlexGrid

        grid = Ergeb
        grid.Cols(0).Width = 50
        grid.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter

        For i = 1 To 5
            grid.Cols(i).Width = CInt((grid.ClientSize.Width - 50) / 5)
            grid.Cols(i).TextAlign = TextAlignEnum.CenterCenter
            grid.Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
        Next

        grid = Nothing

    End Sub

End Class
End Namespace
