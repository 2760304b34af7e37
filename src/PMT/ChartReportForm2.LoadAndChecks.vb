' Prepares the form on Load and keeps its numeric inputs valid. The load handler sets resource
' texts in the input boxes and builds a one-cell header grid. It scales fonts to a shared size and
' attaches the Numein key filter to the text boxes. Only then does it call RunCalculation once.
' Four LostFocus handlers restore a box to a resource default when it is empty or not positive,
' and three menu handlers pass the grid that opened ContextMenuStrip1 to helper routines.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports System.Windows.Forms

Namespace PMT
Partial Public Class ChartReportForm2
    Inherits Form

    ''' <summary>
    ''' The input texts and grid layout are set before the final RunCalculation call, so that call
    ''' runs after the form's initial values are in place.
    ''' </summary>
    Private Sub InitializeLayout(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Geometry.UiDefaults.WarningMessage = GetResourceObject(28132)
        DisposeResource(Me)
        If Geometry.UiDefaults.MaximizeWindows Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Me.KeyPreview = True
        CloseHelperObject(Me.FlexChart1)
        CloseHelperObject(Me.FlexChart2)
        _pageSize = 20
        Me.Bedarf.Enabled = True
        Me.TxtC1.Enabled = True
        Me.PValue.Enabled = True
        Me.PValue.Text = GetResourceObject(2200)
        Me.Bedarf.Text = GetResourceObject(5348)
        Me.TxtC1.Text = GetResourceObject(28086)
        Me.TxtC3.Text = GetResourceObject(2208)

        With Me.LotGrid
            ' With no fixed rows and one column, cell (0,0) is the only cell; Cols.Count - 1 is 0,
            ' so the styled range below covers just that cell.
            .Rows.Count = 1
            .Rows.Fixed = 0
            .Cols.Count = 1
            .Cols.Fixed = 0
            Dim rng As CellRange = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            rng.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            rng.StyleNew.ForeColor = Color.Blue
            LotGrid(0, 0) = Localization.SharedState.GridHeaderText
            .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            ' Setting the single column to the client width makes it fill the grid, which is why
            ' only vertical scrolling is enabled.
            .Cols(0).Width = .ClientSize.Width
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .BorderStyle = BaseControls.BorderStyleEnum.None
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = False
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With
        Me.FlexChart1.ContextMenuStrip = Me.GridContextMenu
        Me.FlexChart2.ContextMenuStrip = Me.GridContextMenu

        With Me.MenuStrip1
            ' Each font is rebuilt with the same name, style and unit, and only the size changes
            ' to Scale10.
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        Me.C1Sizer1.SplitterWidth = 8
        ' Only Labels and TextBoxes directly inside TableLayoutPanel1 are resized; other control
        ' types keep their fonts.
        For Each kt As Control In Me.TableLayoutPanel1.Controls
            If TypeOf kt Is System.Windows.Forms.Label Then
                With kt
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf kt Is TextBox Then
                With kt
                    .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next
        With Me.LotGrid
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Me.Button1
            .Font = New System.Drawing.Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        ' This second pass attaches Numein to the same TextBoxes, so typing in each of them goes
        ' through that filter.
        For Each kt As Control In Me.TableLayoutPanel1.Controls
            If TypeOf kt Is TextBox Then
                AddHandler kt.KeyPress, AddressOf Numein
            End If
        Next
        ' The call passes Nothing for both sender and event arguments because it is made directly
        ' rather than from an event.
        RunCalculation(Nothing, Nothing)

    End Sub
    Private Sub ValidateDemandBox(sender As Object, e As System.EventArgs) Handles Bedarf.LostFocus
        ' OrElse skips CSng when the text is empty. Text such as "0" converts to 0, fails the
        ' test, shows the message and is replaced by resource 28086.
        If Bedarf.Text = "" OrElse CSng(Bedarf.Text) <= 0 Then
            MsgBox(GetResourceObject(61222), MsgBoxStyle.Critical, Me.Text)
            Bedarf.Text = GetResourceObject(28086)
        End If
    End Sub
    Private Sub ValidateProductionRateBox(sender As Object, e As System.EventArgs) Handles PrimaryTextBox.LostFocus
        ' This uses the same rule as the demand check, applied to PValue.Text.
        If PValue.Text = "" OrElse CSng(PValue.Text) <= 0 Then
            MsgBox(GetResourceObject(61222), MsgBoxStyle.Critical, Me.Text)
            PValue.Text = GetResourceObject(28086)
        End If
    End Sub
    Private Sub ValidateHoldingCostBox(sender As Object, e As System.EventArgs) Handles txtC1.LostFocus
        If TxtC1.Text = "" OrElse CSng(TxtC1.Text) <= 0 Then
            MsgBox(GetResourceObject(61222), MsgBoxStyle.Critical, Me.Text)
            TxtC1.Text = GetResourceObject(28086)
        End If
    End Sub
    Private Sub ValidateSetupCostBox(sender As Object, e As System.EventArgs) Handles txtC3.LostFocus
        If TxtC3.Text = "" OrElse CSng(TxtC3.Text) <= 0 Then
            MsgBox(GetResourceObject(61222), MsgBoxStyle.Critical, Me.Text)
            TxtC3.Text = GetResourceObject(28086)
        End If
    End Sub

    ''' <summary>
    ''' Any earlier error marker is cleared first, so an accepted key removes it. A rejected key
    ''' sets the marker and Handled = True, which keeps the character out of the box.
    ''' </summary>
    Public Sub Numein(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ErrorProvider1.SetError(CType(sender, Control), "")
        ' Digits and control keys always pass. The DefaultValue character passes only when it is
        ' typed and a resource-named method, called on a resource-named property of the sender
        ' with that character, returns -1. Because Or and And do not short-circuit, the CallByName
        ' chain runs for every key.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = Geometry.UiDefaults.DefaultValue And CallByName(CallByName(sender, GetResourceObject(2510), CallType.Get), GetResourceObject(2522), CallType.Method, Geometry.UiDefaults.DefaultValue) = -1)) Then
            ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.OkOnly2)
            e.Handled = True
        End If
    End Sub

    Private Sub OnPrintClick(sender As Object, e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
        ' The grid that opened ContextMenuStrip1 is cast to C1FlexGrid and handed to the helper
        ' with resource string 2540.
        RunHelperFirst(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As System.EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        RunHelperSecond(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), GetResourceObject(2540))
    End Sub

    Private Sub OnCopyClick(sender As Object, e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim gridRows As Integer, gridCols As Integer
        ' When the source control's name matches resource 20636, the LotGrid size is passed, which
        ' is 1 by 1 after load. For any other grid, both counts stay 0.
        If ContextMenuStrip1.SourceControl.Name = CStr(GetResourceObject(20636)) Then
            gridRows = LotGrid.Rows.Count
            gridCols = LotGrid.Cols.Count
        End If
        RunHelperWithRange(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), gridRows, gridCols)
    End Sub
End Class
End Namespace
