' Sets up the form when it loads: it sizes the glsys and ergeb grids to 16 rows by 20 columns,
' builds list2 as a single styled cell, applies shared border, color and font settings to the
' grids and controls, and attaches key filters. glsys is left editable, and its cell editor's key
' presses go to NumeinFG. Every TextBox in TableLayoutPanel1 goes through NumIntein, which lets
' only digits and control keys through and shows a message on the box through ErrorProvider1 when
' it rejects a key.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class TRPROB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 13 during load, next to DefaultLimit's 16, before LoadExample runs.
    ''' </summary>
    Private _secondaryLimit As Integer
    Private DefaultLimit As Integer
    ''' <summary>
    ''' The single cell range of list2 at (0,0); its StyleNew gives that cell the accent back color
    ''' and blue text.
    ''' </summary>
    Private _selection As CellRange

    ''' <summary>
    ''' LoadExample(4) is called only after both grids are set to 16 by 20 and the two limits are
    ''' assigned, so whatever it writes goes into grids already that size.
    ''' </summary>
    Private Sub ApplyGridFormatting(sender As Object, e As EventArgs) Handles Me.Load
        Dim Ctrl As Control
        Dim I As Integer
        Geometry.UiDefaults.CurrentTitle = ""
        Call RunHelperInit(Me)
        If Geometry.UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' With KeyPreview on, the form sees key events before the focused control does.
        Me.KeyPreview = True
        _columnCount = 5
        Me.glsys.Rows.Count = 16
        Me.glsys.Cols.Count = 20
        Me.ergeb.Rows.Count = 16
        Me.ergeb.Cols.Count = 20
        DefaultLimit = 16
        _secondaryLimit = 13
        LoadExample(4)

        With Me.list2
            ' One row, one column and no fixed row or column, so (0,0) is an ordinary cell and can
            ' carry the custom style below.
            .Rows.Count = 1
            .Cols.Count = 1
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            _selection = .GetCellRange(0, 0, 0, 0)
            _selection.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            _selection.StyleNew.ForeColor = Color.Blue
            Me.list2(0, 0) = Localization.SharedState.CornerCaption
            ' The one column is as wide as the client area, so it fills the control.
            .Cols(0).Width = .ClientSize.Width
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .Normal.Border.Style = BorderStyleEnum.None
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Custom
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.glsys
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For I = 0 To .Cols.Count - 1
                ' Each column gets a tenth of the client width, so 20 columns are twice the
                ' visible width. For example, a width of 605 gives CInt(60.5) = 60 under banker's
                ' rounding, for 1200 pixels in total.
                .Cols(I).Width = CInt(.ClientSize.Width / 10)
                .Cols(I).TextAlign = TextAlignEnum.CenterCenter
                .Cols(I).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Custom
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.ergeb
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            For I = 0 To .Cols.Count - 1
                .Cols(I).Width = CInt(.ClientSize.Width / 10)
                .Cols(I).TextAlign = TextAlignEnum.CenterCenter
                .Cols(I).TextAlignFixed = TextAlignEnum.CenterCenter
            Next
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            ' Unlike glsys, ergeb gets AllowEditing turned off.
            .AllowEditing = False
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Custom
            .AllowSorting = AllowSortingEnum.None
            .ContextMenuStrip = Me.ContextMenuStrip1
        End With

        With Me.MenuStrip1
            ' Font is immutable, so a new one is built with the same name, style and unit and only
            ' the size set to Scale10.
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With
        Me.C1Sizer1.SplitterWidth = 8

        ' Only Label and TextBox children are rescaled; other controls in the panel keep their
        ' fonts.
        For Each Ctrl In Me.TableLayoutPanel1.Controls
            If TypeOf Ctrl Is Label Then
                With Ctrl
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf Ctrl Is TextBox Then
                With Ctrl
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.ergeb
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Me.glsys
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Me.list2
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With
        With Me.Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        ' glsys is the only grid left editable (AllowEditing is not turned off for it), so
        ' its cell editor gets its own key filter.
        AddHandler Me.glsys.KeyPressEdit, AddressOf NumeinFG
        ' This walks the same TextBox set that was rescaled above and attaches the numeric filter
        ' to each box.
        For Each Ctrl In Me.TableLayoutPanel1.Controls
            If TypeOf Ctrl Is TextBox Then
                AddHandler Ctrl.KeyPress, AddressOf NumIntein
            End If
        Next
    End Sub

    Public Sub NumIntein(sender As Object, e As KeyPressEventArgs)
        ' The error is cleared first, so it shows only while the most recent key was rejected.
        Me.ErrorProvider1.SetError(CType(sender, Control), "")
        ' Char.IsControl lets keys such as Backspace through. A minus sign or decimal point is
        ' rejected, so only non-negative whole numbers can be typed.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), Localization.SharedState.NumericOnlyMessage)
            ' Marking the key handled stops the character from reaching the text box.
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
