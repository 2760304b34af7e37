' Prepares the form when it loads and keeps its result grid sized on resize. Load sets up a
' borderless, read-only grid with no header rows or columns, scales the fonts of the menu, the tab
' control, the labels, text boxes and check boxes, the grid and both numeric inputs to one shared
' size, and hooks a key filter onto each text box. The filter allows only digits, control keys and
' a single separator character per box.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Localization

Namespace PMT
Partial Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        UiDefaults.ActiveFormKey = ""
        RunHelperInit(Me)
        If UiDefaults.StartMaximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' Lets the form see key events before the focused control does.
        Me.KeyPreview = True

        'initialisieren des Grids
        With Me.List1
            ' Suspends repainting until EndUpdate, so the many property changes below draw only
            ' once.
            .BeginUpdate()
            .Cols.Count = 3
            .Rows.Count = 0
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            ' Columns 0 and 1 each take half the client width; with a width of 601, 601 / 2 =
            ' 300.5 and CInt rounds half to even, giving 300.
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .BorderStyle = UiDefaults.DefaultBorderStyle
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .Styles.Editor.BackColor = Color.GreenYellow
            .HighLight = HighLightEnum.Never
            ' Spill lets long text run on into empty cells to its right.
            .AllowMerging = AllowMergingEnum.Spill
            .AllowSorting = AllowSortingEnum.None
            .AllowEditing = False
            .ContextMenuStrip = Me.ContextMenuStrip1
            .AllowResizing = AllowResizingEnum.Columns
            .EndUpdate()
        End With

        With Me.MenuStrip1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        '########################################
        '  Style

        Dim ctrl As Control
        For Each ctrl In Me.TableLayoutPanel1.Controls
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
            If TypeOf ctrl Is CheckBox Then
                With ctrl
                    .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With Me.List1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        ' The two numeric inputs are scaled here on their own, apart from the panel loop above.
        With CType(Me.TbTransportkosten, NumericUpDown)
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With CType(Me.TbEinstandspreis, NumericUpDown)
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        For Each ctrl In Me.TableLayoutPanel1.Controls   ' TextBoxen kriegen ihren KeyPress handler
            If TypeOf ctrl Is TextBox Then AddHandler ctrl.KeyPress, AddressOf Numein
        Next

        With Me.TabControl1
            .Font = New Font(.Font.Name, UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

    End Sub


    Public Sub Numein(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ' Clears any earlier mark first, so the error icon shows only while the latest key is
        ' rejected.
        Me.ErrorProvider1.SetError(CType(sender, Control), "")
        ' The separator passes only when the box does not yet hold one: in "12" it is accepted,
        ' and a second one is rejected. Or does not short-circuit, so sender.Text is read on every
        ' key.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = UiDefaults.DefaultValue And sender.Text.IndexOf(UiDefaults.DefaultValue) = -1)) Then
            Me.ErrorProvider1.SetError(CType(sender, Control), SharedState.OkOnly2)
            e.Handled = True
        End If

    End Sub


    Private Sub AdjustColumnWidths(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Runs berechnen on each resize, before the columns are split again in the same way as at
        ' load.
        berechnen()
        With Me.List1
            .Cols(0).Width = CInt(.ClientSize.Width / 2)
            .Cols(1).Width = CInt(.ClientSize.Width / 2)
        End With
    End Sub

End Class
End Namespace
