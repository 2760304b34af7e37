' Prepares the form when it loads and keeps its input boxes to numeric entry. The load handler
' fills default values into two text boxes and builds two grids: a five-column table whose first
' row holds the captions, and a one-column list with a single caption row. It then rescales the
' fonts of the menu, grids, button and the labels and text boxes in TableLayoutPanel1 from
' Geometry.UiDefaults.Scale10. It hooks Numein to those text boxes and finally calls
' AlignGridColumns.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FlowMMC
    Inherits Form

#Region "Variables"
    Dim Thecurrentrow As Integer
#End Region

#Region "Forms Events"

#End Region

#Region "Form Code"
    Private Sub OnFormLoad2(sender As Object, e As EventArgs)
        Dim c As Control
        ForwardToHelper(Me)
        Geometry.UiDefaults.CurrentFormName = ""
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' KeyPreview lets the form see key events before the focused control does, and
        ' AcceptButton makes Enter click Button1.
        Me.KeyPreview = True
        Me.AcceptButton = Button1
        txtLambda.Text = Format(0.08, "")
        txtBm.Text = Format(10.0, "")
        Thecurrentrow = 0
        Button1.Text = ""

        With (mygrid)
            .AllowEditing = False
            ' With no fixed rows, row 0 is an ordinary cell row, so its captions are styled
            ' through the cell range built below rather than through the Fixed style.
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 5
            .Cols.Fixed = 0
            For i As Integer = 0 To .Cols.Count - 1
                ' CInt rounds the fifth of the client width, so 503 pixels gives 100.6 and then
                ' 101 per column, which makes the five columns 505 pixels in total.
                .Cols(i).Width = CInt(.ClientSize.Width / 5)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            mygrid(0, 0) = "Part Number"
            mygrid(0, 1) = "Discreption"
            mygrid(0, 2) = "Average Cost"
            mygrid(0, 3) = "Quantity"
            mygrid(0, 4) = "Cost"
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            ' Spill lets text that is too long for a cell run on into empty cells beside it.
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = ContextMenuStrip1
            ' This range covers row 0 across every column, so the caption row gets the accent
            ' background and blue text.
            Dim j As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            j.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            j.StyleNew.ForeColor = Color.Blue
        End With

        With (myieeegrid)
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 1
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            Dim p As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            p.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            p.StyleNew.ForeColor = Color.Blue
            myieeegrid(0, 0) = Localization.SharedState.HeaderCaption
            ' The single column takes the whole client width, and the scroll bars are turned off
            ' further down.
            .Cols(0).Width = .ClientSize.Width
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ScrollBars = ScrollBars.None
            .ContextMenuStrip = ContextMenuStrip1
        End With

        RunHelperStep(FlexChart1)

        With (TopsMenu)
            ' A new Font is built from the old name, style and unit, so only the size changes, to
            ' Geometry.UiDefaults.Scale10.
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        C1Sizer1.SplitterWidth = 8

        ' Only the direct children of TableLayoutPanel1 are visited, so controls nested inside
        ' other containers keep their fonts.
        For Each c In TableLayoutPanel1.Controls
            If TypeOf (c) Is Label Then
                With (c)
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf (c) Is TextBox Then
                With (c)
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With (mygrid)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With (myieeegrid)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With (Button1)
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Each text box in the panel gets Numein as a KeyPress handler, so each key typed into it
        ' is filtered.
        For Each c In TableLayoutPanel1.Controls
            If TypeOf (c) Is TextBox Then
                AddHandler c.KeyPress, AddressOf Numein
            End If
        Next

        ' Runs last, once the grids have their columns and scaled fonts, and passes Nothing for
        ' both arguments.
        AlignGridColumns(Nothing, Nothing)
    End Sub

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' Any earlier error is cleared first, so an accepted key removes the message left by a
        ' rejected one.
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' A key passes if it is a digit, a control key such as backspace, or the
        ' Geometry.UiDefaults.DefaultValue character while the box's text does not yet hold that
        ' character, so a second copy of it is refused.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And sender.Text.IndexOf(Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            ' Setting Handled drops the character, so the refused key never reaches the text box.
            e.Handled = True
        End If
    End Sub

#End Region


End Class
End Namespace
