' Prepares the FlowGG1 form when it loads and filters the keystrokes typed into its input boxes.
' OnFormLoad fills the text boxes with default values, zeroes the form's fields, builds a
' seven-column header grid and a one-cell summary grid, and scales the fonts of the menu, labels,
' text boxes, grids and first button. It then attaches Numein to every TextBox in the layout
' table. Numein runs on each key press in those boxes. It clears any earlier error and rejects
' keys that are not digits, control keys or an allowed separator. AlignGridColumns is called last,
' once the grids have their final columns and fonts.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports Geometry
Imports Helpers
Imports Localization

Namespace PMT
Partial Public Class FlowGG1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This field and the three below it are set to zero by OnFormLoad every time the form loads.
    ''' </summary>
    Private CurrentIndex As Integer
    Private scaleX1 As Single
    Private Accumulator As Single
    Private OroiginalWidth As Integer

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctrl As Control

        ForwardFormEvent(Me)
        UiDefaults.StatusText = GetResourceObject(69884)
        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Lets the form receive key presses before the focused control does.
        Me.KeyPreview = True
        CType(GetLambdaControl(Me), TextBox).Enabled = True
        CType(GetCvFirstControl(Me), TextBox).Enabled = True
        ' Pressing Enter anywhere on the form clicks the first button.
        Me.AcceptButton = CType(GetFirstButton(Me), Button)
        ' Default inputs: 0.08, 10.0 and 0.1 are written using formats taken from the resources,
        ' while CStr(1.0) yields plain "1". None of the boxes starts empty.
        CType(GetLambdaControl(Me), TextBox).Text = Format(0.08, GetResourceObject(5492))
        CType(GetBmControl(Me), TextBox).Text = Format(10.0, GetResourceObject(6572))
        CType(GetCvFirstControl(Me), TextBox).Text = CStr(1.0)
        CType(GetCvmControl(Me), TextBox).Text = Format(0.1, GetResourceObject(5492))
        scaleX1 = 0
        Accumulator = 0
        CurrentIndex = 0
        OroiginalWidth = 0
        CType(GetBLabelControl(Me), Label).Text = GetResourceObject(71684) & Format(1, GetResourceObject(2254)) & GetResourceObject(57464)
        CType(GetCvLabel(Me), Label).Text = GetResourceObject(71728) & Format(1, GetResourceObject(2254)) & GetResourceObject(57464)
        CType(GetFirstButton(Me), Button).Text = GetResourceObject(5418) & SharedState.ButtonCaptionSuffix

        With CType(GetGrid1(Me), C1FlexGrid)
            .AllowEditing = False
            ' The grid has one row and no fixed rows or columns. Row 0 holds the seven column
            ' titles as ordinary cells. AllowEditing = False keeps them read-only, and they get
            ' their colours from the cell range below rather than from the Fixed style.
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 7
            CType(GetGrid1(Me), C1FlexGrid)(0, 0) = GetResourceObject(71742)
            CType(GetGrid1(Me), C1FlexGrid)(0, 1) = GetResourceObject(71764)
            CType(GetGrid1(Me), C1FlexGrid)(0, 2) = GetResourceObject(71776)
            CType(GetGrid1(Me), C1FlexGrid)(0, 3) = GetResourceObject(71792)
            CType(GetGrid1(Me), C1FlexGrid)(0, 4) = GetResourceObject(71810)
            CType(GetGrid1(Me), C1FlexGrid)(0, 5) = GetResourceObject(71828)
            CType(GetGrid1(Me), C1FlexGrid)(0, 6) = GetResourceObject(71846)
            .BorderStyle = BaseControls.BorderStyleEnum.None
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = GetEmptyAreaColor()
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            ' Spill lets long text run into empty neighbouring cells instead of being cut off.
            .AllowMerging = AllowMergingEnum.Spill
            .ContextMenuStrip = CType(GetContextMenu1(Me), ContextMenuStrip)
            Dim headerRange As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            headerRange.StyleNew.BackColor = FlexGridHelpers.AccentColor
            headerRange.StyleNew.ForeColor = Color.Blue
        End With

        With CType(GetGrid2(Me), C1FlexGrid)
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 1
            .Cols.Fixed = 0
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            Dim titleRange As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            titleRange.StyleNew.BackColor = FlexGridHelpers.AccentColor
            titleRange.StyleNew.ForeColor = Color.Blue
            CType(GetGrid2(Me), C1FlexGrid)(0, 0) = SharedState.SummaryTitle
            ' The single column is stretched to the grid's visible width. With scroll bars turned
            ' off below, no horizontal scroll bar appears.
            .Cols(0).Width = .ClientSize.Width
            .BorderStyle = BaseControls.BorderStyleEnum.None
            With .Styles
                .Normal.Border.Style = UiDefaults.HeaderBorderStyle
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = GetEmptyAreaColor()
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .ScrollBars = ScrollBars.None
            .ContextMenuStrip = CType(GetContextMenu1(Me), ContextMenuStrip)
        End With

        RunHelperAction(GetFlexChart(Me))

        With CType(GetMenuStrip(Me), MenuStrip)
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        CType(GetSizer(Me), C1.Win.C1Sizer.C1Sizer).SplitterWidth = 8

        ' Labels and text boxes in the layout table get the scaled font size and keep their own
        ' font name, style and unit.
        For Each ctrl In CType(GetLayoutTable(Me), TableLayoutPanel).Controls
            If TypeOf ctrl Is Label Then
                With ctrl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf ctrl Is TextBox Then
                With ctrl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With CType(GetGrid1(Me), C1FlexGrid)
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With CType(GetGrid2(Me), C1FlexGrid)
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With CType(GetFirstButton(Me), Button)
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' Handlers are added only to TextBoxes placed directly in the layout table, so nested
        ' controls are not visited. Load runs once per form instance, so each box gets Numein
        ' once.
        For Each ctrl In CType(GetLayoutTable(Me), TableLayoutPanel).Controls
            If TypeOf ctrl Is TextBox Then
                AddHandler ctrl.KeyPress, AddressOf Numein
            End If
        Next

        ' Runs last so it works on the finished grid layout and fonts. Nothing is passed for both
        ' the sender and the event arguments.
        AlignGridColumns(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' KeyPress filter for the input boxes. Any earlier error mark on the sender is cleared first,
    ''' so a valid key removes the message left by a rejected one.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        CType(GetErrorProvider(Me), ErrorProvider).SetError(CType(sender, Control), "")

        Dim isAllowed As Object = Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)
        Dim isSeparator As Object = CStr(e.KeyChar) = UiDefaults.DefaultValue
        ' The sender's text member and the lookup made on it are both called late-bound, with
        ' member names taken from the resources. The lookup is passed UiDefaults.DefaultValue.
        Dim textValue As Object = LateGetMember(sender, Nothing, GetResourceObject(2510), New Object() {}, Nothing, Nothing, Nothing)
        Dim indexArgs As Object() = New Object() {UiDefaults.DefaultValue}
        Dim copyBack As Boolean() = New Boolean() {True}
        Dim position As Object = LateGetMember(textValue, Nothing, GetResourceObject(2522), indexArgs, Nothing, Nothing, copyBack)
        ' The argument goes by reference through late binding, so any value the call writes back
        ' is copied into UiDefaults.DefaultValue.
        If copyBack(0) Then
            UiDefaults.DefaultValue = CStr(indexArgs(0))
        End If

        ' Accepted keys are digits, control keys such as Backspace, or the separator when the
        ' lookup returned -1. For example, '7' passes. A letter such as 'x' fails both tests, so
        ' the error text is shown and e.Handled = True stops the character from reaching the box.
        If Not (isAllowed Or (isSeparator And position = -1)) Then
            CType(GetErrorProvider(Me), ErrorProvider).SetError(CType(sender, Control), SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
