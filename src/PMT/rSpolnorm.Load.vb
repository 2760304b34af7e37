' Prepares the form when it loads, before the user works with it. It fills the numeric parameter
' controls with fixed defaults and loads the lead-time grid from the shared NumLieferzeit,
' Lieferzeit and ProbLieferzeit values, or writes one default row when none exist. It then bounds
' the trackbar and scrollbar to match those defaults and styles grdSpol and C1FlexGrid1. It
' resizes the fonts of selected controls to MenuFontsize and runs the resize routine once. Only
' after that does it attach the numeric-entry key handlers.
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports PMT.rAnwltab
Imports PMT.rAnwltabCopy
Imports System.Data
Imports PMT.PMTExtensions

Namespace PMT
Partial Public Class rSpolnorm
    Inherits System.Windows.Forms.Form


    Private Sub rSpolnorm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As Control
        Dim iZeile As Integer
        Dim threeline As CellRange

        LastAnw = ""
        Me.CenterToScreen()
        If FensterMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' With KeyPreview on, the form sees key events before the focused control does.
        Me.KeyPreview = True
        Me.ActiveControl = Me.gpboxParameter
        Me.C1Chart1.Visible = False
        Me.C1Chart1.Reset()

        numMittelwert.Value = 100
        ' ER must be set here, before the scrollbar setup, because its maximum is computed from
        ' it.
        ER = 100
        numStandardabw.Value = 30
        numBestellniveau.Value = 600
        numIntervall.Value = 5
        numServicegrad.Value = 0.95

        ' Lead-time rows are loaded from the shared arrays starting at index 1, so grid row i
        ' holds entry i and row 0 stays as the header.
        If NumLieferzeit > 0 Then
            numLieferzeiten.Value = NumLieferzeit
            numWBZLieferant = NumLieferzeit
            C1FlexGrid1(0, 0) = ""
            C1FlexGrid1(0, 1) = ""
            C1FlexGrid1.Rows.Count = NumLieferzeit + 1
            For iZeile = 1 To NumLieferzeit
                C1FlexGrid1(iZeile, 0) = Format(Lieferzeit(iZeile), "")
                C1FlexGrid1(iZeile, 1) = Format(ProbLieferzeit(iZeile), "")
            Next
            ' SummeausgebenL runs after the rows are filled, in both branches, so it works on the
            ' final grid contents.
            SummeausgebenL()
        Else
            ' With no stored lead times, a single row is written with the values 8 and 1.0.
            numLieferzeiten.Value = 1
            numWBZLieferant = 1
            C1FlexGrid1(0, 0) = ""
            C1FlexGrid1(0, 1) = ""
            C1FlexGrid1(1, 0) = Format(8, "")
            C1FlexGrid1(1, 1) = Format(1.0, "")
            SummeausgebenL()
        End If

        With trbIntervall
            .Minimum = 1
            .Maximum = 100
            ' The value is read from the text of numIntervall, which is 5 at this point and lies
            ' inside 1 to 100.
            .Value = Val(numIntervall.Text)
        End With

        With hsbBestellniveau
            .Minimum = -1000
            ' With ER = 100 the maximum is 100 * 10 * 2 = 2000, so the initial value of 600 fits
            ' the range -1000 to 2000.
            .Maximum = ER * 10 * 2
            .Value = Val(numBestellniveau.Text)
            .LargeChange = 50
            .SmallChange = 1
        End With

        With grdSpol
            .Rows.Count = 1
            .Cols.Count = 3
            ' Rows.Fixed is 0, so row 0 is an ordinary row; the coloring at the cell range below
            ' is what makes it look like a header.
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols(0).Width = .Size.Width / 3
            .Cols(1).Width = .Size.Width / 3
            .Cols(2).Width = .Size.Width / 3
            .BorderStyle = ListBorderStyle
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .Normal.BackColor = Color.White
                .Highlight.BackColor = Color.LightBlue
            End With
            .AllowSorting = AllowSortingEnum.None
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ScrollBars = ScrollBars.Vertical
            threeline = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            threeline.StyleNew.BackColor = pomall.rgStyleNewBackColor
            threeline.StyleNew.ForeColor = Color.White
            .ContextMenuStrip = Me.cmsGrid
            .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
        End With

        With C1FlexGrid1
            .Cols.Fixed = 0
            .Cols.Count = 2
            ' The grid keeps at least 4 rows. For example, NumLieferzeit = 2 gives 3 rows earlier,
            ' and here the count is raised to 4, leaving one empty row.
            .Rows.Count = Math.Max(4, NumLieferzeit + 1)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(0).Width = .Size.Width / 2
            .Cols(1).Width = .Size.Width / 2
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .Normal.BackColor = Color.White
                .Highlight.BackColor = Color.LightBlue
            End With
            threeline = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            threeline.StyleNew.BackColor = pomall.rgStyleNewBackColor
            threeline.StyleNew.ForeColor = Color.White
            .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
            .HighLight = HighLightEnum.Never
            .ExtendLastCol = True
            .AllowSorting = AllowSortingEnum.None
            ' The cursor starts on the first data row rather than on row 0.
            .Select(1, 0)
            .AllowEditing = True
        End With

        ' This replaces the maximum of 100 set earlier with ZyklusMaxLaenge.
        trbIntervall.Maximum = ZyklusMaxLaenge
        ' The top sizer row is sized to the bottom edge of gpboxParameter plus 150.
        C1Sizer1.Grid.Rows(0).Size = gpboxParameter.Top + gpboxParameter.Height + 150
        C1Sizer1.Grid.Rows(0).IsFixedSize = False

        With C1Chart1
            .ContextMenuStrip = Me.cmsChart
            .ChartArea.AxisY.Min = 1
        End With

        With Me.MenuStrip1
            .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
            .Visible = True
        End With

        ' Each font is rebuilt at MenuFontsize while keeping its name, style and unit. Only
        ' Labels, TextBoxes, CheckBoxes and Buttons inside gpboxSpol are changed here.
        For Each ctl In Me.gpboxSpol.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is TextBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is CheckBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctl Is Button Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
        Next
        ' In C1Sizer1 and pnlGruppen, only GroupBoxes are resized, plus the Labels handled in the
        ' next loop.
        For Each ctl In Me.C1Sizer1.Controls
            If TypeOf ctl Is GroupBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
        Next
        For Each ctl In Me.pnlGruppen.Controls
            If TypeOf ctl Is GroupBox Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
        Next
        For Each ctl In Me.C1Sizer1.Controls
            If TypeOf ctl Is Label Then
                With ctl
                    .Font = New System.Drawing.Font(.Font.Name, MenuFontsize, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        Me.Button1.Visible = False

        ' The resize routine is called directly with Nothing arguments, so the layout is applied
        ' once before the form is first shown.
        rsqpolnorm_Resize(Nothing, Nothing)

        ' Numein is attached to every TextBox in gpboxSpol. The lead-time grid gets its own
        ' handler on its edit key presses below.
        For Each ctl In Me.gpboxSpol.Controls
            If TypeOf ctl Is TextBox Then
                AddHandler ctl.KeyPress, AddressOf Numein
            End If
        Next
        AddHandler C1FlexGrid1.KeyPressEdit, AddressOf NumeinFGL

    End Sub

End Class
End Namespace
