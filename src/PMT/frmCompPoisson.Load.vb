' Prepares the form on load by setting defaults, building two grids and a chart, scaling fonts and
' attaching keystroke handlers. It first applies shared form configuration and the maximize
' setting, and puts starting text in the input boxes. It then builds the four-column read-only
' grid, sets the two count fields and calls ApplyScenario(1) before the chart axes are configured.
' Next it sets up the editable two-column grid, whose first row is styled apart from the rest.
' Finally every listed control is given a font of size Scale10, and the key handlers are attached
' once all defaults are in place.
Imports C1.Chart
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class frmCompPoisson
    Inherits Form

    Private Sub frmCompPoisson_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctl As Control
        Dim rango As CellRange

        ConfigureFormControls(Me)
        ' The looked-up resource text is stored in the shared UI defaults, so any code reading
        ' CurrentFormCode sees this form's value.
        Geometry.UiDefaults.CurrentFormCode = LookupResource(41026)
        If Geometry.UiDefaults.MaximizeForms Then
            Me.WindowState = FormWindowState.Maximized
        End If
        FlexchartStil(Me.FlexChart1)
        Me.KeyPreview = True
        Me.AcceptButton = Me.Button1
        Me.Lambda.Text = CStr(1)
        Me.MR.Text = CStr(2)
        ' Both indexes start at -1, which lies outside any grid row, so no row counts as previous
        ' or selected yet.
        _previousIndex = -1
        _selectedIndex = -1
        Me.Button1.Enabled = True
        ' The new style is added to List1's style collection under a looked-up name and kept in a
        ' field, giving it a yellow background wherever it is later applied.
        _highlightStyle = Me.List1.Styles.Add(LookupResource(42252))
        _highlightStyle.BackColor = Color.Yellow
        Me.Vein.Visible = False
        Me.lblSuche.Visible = False

        With Me.List1
            ' With one row and no fixed rows, row 0 is an ordinary cell row that holds the
            ' captions set below.
            .Rows.Count = 1
            .Cols.Count = 4
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            Me.List1(0, 0) = LookupResource(41082)
            Me.List1(0, 1) = LookupResource(41088)
            Me.List1(0, 2) = LookupResource(80572)
            Me.List1(0, 3) = LookupResource(80588)
            ' Each column gets a quarter of the client width, for example 100 pixels from 400;
            ' CInt rounds halves to even, so 402 gives 100.5, which becomes 100.
            .Cols(0).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(1).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(2).Width = CInt(.ClientSize.Width / .Cols.Count)
            .Cols(3).Width = CInt(.ClientSize.Width / .Cols.Count)
            ' No sorting or editing is allowed, so rows keep the order in which they are written.
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        ' Both fields are set before ApplyScenario(1) runs, so that call sees these values.
        _count = 51
        _largeCount = 250
        ApplyScenario(1)
        Me.Panel1.Visible = True

        With Me.FlexChart1
            With .AxisX
                .Title = LookupResource(41082)
                .Format = LookupResource(2254)
                .AxisLine = True
                .MajorGrid = False
                ' A major unit of 1 puts an X-axis label at every whole number.
                .MajorUnit = 1
            End With
            With .AxisY
                .Title = LookupResource(41088)
                .Format = LookupResource(31726)
                .AxisLine = True
                .LabelAlignment = AxisLabelAlignment.Center
                .MajorGrid = False
                .MajorTickMarks = TickMark.Outside
            End With
            .Visible = True
        End With

        Me.Vein.Visible = False
        Me.lblSuche.Visible = False

        With Me.fgProb
            .Cols.Count = 2
            ' This grid has 21 rows and no fixed rows; row 0 is marked off only by the range style
            ' applied below.
            .Rows.Count = 21
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            ' Spill merging lets long text run on into empty cells beside it.
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = True
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = Me.ContextMenuStrip1
            ' The cursor is placed on row 1, the first row under the styled row 0.
            .Select(1, 0)
            ' The range spans row 0 across every column; StyleNew gives that range its own style
            ' for the accent background and blue text.
            rango = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rango.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rango.StyleNew.ForeColor = Color.Blue
        End With

        With Me.MenuStrip1
            ' A Font cannot be changed in place, so a new one is built that keeps the name, style
            ' and unit and sets the size to Scale10 converted to Single.
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        Me.C1Sizer1.SplitterWidth = 8

        ' Only labels and text boxes held directly in TableLayoutPanel2 are resized; controls
        ' nested deeper are not visited by this loop.
        For Each ctl In Me.TableLayoutPanel2.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.List1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.Button1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        With Me.TabControl1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.GroupBox1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.fgProb
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.txtSumD
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.lblSumPA
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With

        ' The column formatting routine is called with Nothing for both of its parameters, after
        ' the fonts have been set.
        FormatGridColumns(Nothing, Nothing)

        ' Handlers are attached last, after the starting text has been written, so each text box
        ' in the panel sends its keystrokes to Numein.
        For Each ctl In Me.TableLayoutPanel2.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next
        ' KeyPressEdit is raised while a grid cell is being edited, so keystrokes typed into
        ' fgProb go to NumeinFG.
        AddHandler Me.fgProb.KeyPressEdit, AddressOf NumeinFG
    End Sub
End Class
End Namespace
