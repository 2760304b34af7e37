' Sets up the Service form when it loads: title, window state, chart styling, default text box
' values and a read-only grid with one header row. It then rescales the fonts of the menu, the
' grid, the button and the labels and text boxes in the table layout to one common size. Those
' text boxes also get a key filter that rejects non-numeric keys and flags the box. Leaving the
' start or step box refills a missing value, cuts the grid back to its header row and rebuilds it
' through CalculateTable.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class Service
    Inherits Form

    Private Sub InitializeLayout(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Ctrl As Control
        Geometry.UiDefaults.CurrentTitle = LoadStringResource(41026)
        ConfigureFormControls(Me)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        FlexchartStil(Me.FlexChart1)
        Me.KeyPreview = True
        ' The first sizer column gets a third of the form width, so an 900-pixel form gives 300.
        Me.C1Sizer1.Grid.Columns(0).Size = CInt(Me.Width / 3)
        Me.txtMu.Text = LoadStringResource(2254)
        Me.txtSigma.Text = LoadStringResource(28086)
        Me.Button1.Visible = False
        Me.txtStart.Text = Format(0.0, LoadStringResource(31726))
        Me.txtStep.Text = Format(0.001, LoadStringResource(31726))
        Me.C1FlexGridDetails.Visible = False
        With Me.ItemList
            ' One fixed header row and no fixed columns, so the header row is the only row until
            ' CalculateTable adds more.
            .Rows.Count = 1
            .Cols.Fixed = 0
            .Rows.Fixed = 1
            .Cols.Count = 3
            Me.ItemList(0, 0) = Localization.SharedState.CornerText
            .AutoSearch = AutoSearchEnum.FromTop
            ' The first two columns each take half the client width; for a 600-pixel client area
            ' each is 300.
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            .AllowSorting = AllowSortingEnum.None
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = GetWindowColor()
            .Styles.Editor.BackColor = Color.GreenYellow
            .ScrollBars = ScrollBars.Vertical
            .HighLight = HighLightEnum.Never
            .AllowEditing = False
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With
        FlexchartStil(Me.FlexChart1)
        With Me.MenuStrip1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        Me.C1Sizer1.SplitterWidth = 8
        ' Each new font keeps the control's name, style and unit and changes only the size.
        For Each Ctrl In Me.TableLayoutPanel1.Controls
            If TypeOf Ctrl Is Label Then
                With Ctrl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf Ctrl Is TextBox Then
                With Ctrl
                    .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
                End With
            End If
        Next
        With Me.ItemList
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.Button1
            .Font = New Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        ' Only text boxes placed directly in TableLayoutPanel1 get the numeric key filter.
        For Each Ctrl In Me.TableLayoutPanel1.Controls
            If TypeOf Ctrl Is TextBox Then AddHandler CType(Ctrl, TextBox).KeyPress, AddressOf Me.Numein
        Next
        OnVfExpectedValueClick(Nothing, Nothing)
    End Sub

    Public Sub Numein(sender As Object, e As KeyPressEventArgs)
        ' The error is cleared before each check, so an accepted key removes any earlier mark.
        Me.ErrorProvider1.SetError(CType(sender, Control), "")
        ' Digits and control keys always pass; each of the two separator characters passes only
        ' while the string method named by resource 2522, called on the box text, returns -1 for
        ' it.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (CStr(e.KeyChar) = Geometry.UiDefaults.DefaultValue And CallByName(sender.Text, LoadStringResource(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1) Or (CStr(e.KeyChar) = LoadStringResource(33012) And CallByName(sender.Text, LoadStringResource(2522), CallType.Method, LoadStringResource(33012)) = -1)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            ' Marking the key handled stops the character from reaching the box.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shares the client width evenly over all columns; three columns in 600 pixels get 200 each.
    ''' </summary>
    Private Sub AutoSizeColumns(sender As Object, e As EventArgs)
        Dim I As Integer
        With Me.ItemList
            For I = 0 To .Cols.Count - 1
                .Cols(I).Width = CInt(.ClientSize.Width / .Cols.Count)
                .Cols(I).TextAlign = TextAlignEnum.CenterCenter
                .Cols(I).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
        End With
    End Sub

    Private Sub OnStartBoxLeave(sender As Object, e As EventArgs) Handles txtStart.Leave
        ' An empty start box gets 0.001, not the 0.0 set on load.
        If Me.txtStart.Text = "" Then
            Me.txtStart.Text = Format(0.001, LoadStringResource(31726))
        End If
        ' The grid is cut back to its header row so CalculateTable fills an empty body.
        Me.ItemList.Rows.Count = 1
        CalculateTable()
    End Sub

    Private Sub OnStepBoxLeave(sender As Object, e As EventArgs) Handles txtStep.Leave
        If Not IsNumeric(Me.txtStep.Text) Then
            Me.txtStep.Text = Format(0.0005, LoadStringResource(6982))
        End If
        ' The default above covers an empty or non-numeric box, so CSng reads a number.
        Dim StepSize As Double = CSng(Me.txtStep.Text)
        ' BeginUpdate holds back repainting while the table is rebuilt, and EndUpdate shows the
        ' result in one step.
        Me.ItemList.BeginUpdate()
        Me.ItemList.Rows.Count = 1
        CalculateTable()
        Me.ItemList.EndUpdate()
    End Sub
End Class
End Namespace
