' Sets up and drives a form where four text boxes take values that are kept between 0 and 1, and a
' button searches for sampling plans from them. Loading the form sizes the window, fills the boxes
' with default values and sets up the single-row, five-column grid list2. It also scales the fonts
' of the menu, labels, text boxes, grid and button to UiDefaults.Scale10. Leaving any box clamps
' its value, and the button runs ComputeSamplingPlans only when all four boxes are numeric. Help
' opens from the F1 key through HelpRequested, or from HilfeAufrufen.
Imports C1.Win.C1FlexGrid
Imports Geometry
Imports Helpers

Namespace PMT
    Partial Public Class NCForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Each activation raises ViewMode to at least 1, so 0 or -3 becomes 1 while 2 stays 2, and
        ''' then repaints the form.
        ''' </summary>
        Private Sub OnFormActivated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
            If UiDefaults.ViewMode < 1 Then
                UiDefaults.ViewMode = 1
            End If
            Me.Refresh()
        End Sub

        ''' <summary>
        ''' With And instead of AndAlso, all four checks always run; if any box fails, the click
        ''' does nothing and shows no message.
        ''' </summary>
        Private Sub OnCalculateClick(sender As Object, e As System.EventArgs) Handles Button1.Click
            ' The plans are searched only when all four boxes hold numbers.
            If IsNumeric(Me.txtein1.Text) And IsNumeric(Me.txtein2.Text) And IsNumeric(Me.txtein3.Text) And IsNumeric(Me.txtein4.Text) Then ComputeSamplingPlans()
        End Sub

        Private Sub OnAqlLeave(sender As Object, e As System.EventArgs) Handles txtein1.Leave
            ' Values at or below 0 become 0 and values at or above 1 become 1, so 1.5 shows as 1.
            ' Values in between and non-numeric text, such as an emptied box, are left as typed.
            If Not IsNumeric(Me.txtein1.Text) Then Exit Sub
            ' The IsNumeric guard above lets CSng convert without failing; for example "-0.2" is
            ' rewritten as "0" and "0.3" is left alone.
            If CSng(Me.txtein1.Text) <= 0 Then
                Me.txtein1.Text = CStr(0.0F)
                Me.txtein1.Refresh()
            ElseIf CSng(Me.txtein1.Text) >= 1 Then
                Me.txtein1.Text = CStr(1.0F)
                Me.txtein1.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Applies the same clamping rule as OnAqlLeave to the second box; the load default 0.06
        ''' stays as it is and 2 becomes 1.
        ''' </summary>
        Private Sub OnLtpdLeave(sender As Object, e As System.EventArgs) Handles txtein2.Leave
            If Not IsNumeric(Me.txtein2.Text) Then Exit Sub
            If CSng(Me.txtein2.Text) <= 0 Then
                Me.txtein2.Text = CStr(0.0F)
                Me.txtein2.Refresh()
            ElseIf CSng(Me.txtein2.Text) >= 1 Then
                Me.txtein2.Text = CStr(1.0F)
                Me.txtein2.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Applies the same clamping rule to the third box.
        ''' </summary>
        Private Sub OnAlphaLeave(sender As Object, e As System.EventArgs) Handles txtein3.Leave
            If Not IsNumeric(Me.txtein3.Text) Then Exit Sub
            If CSng(Me.txtein3.Text) <= 0 Then
                Me.txtein3.Text = CStr(0.0F)
                Me.txtein3.Refresh()
            ElseIf CSng(Me.txtein3.Text) >= 1 Then
                Me.txtein3.Text = CStr(1.0F)
                Me.txtein3.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Applies the same clamping rule to the fourth box.
        ''' </summary>
        Private Sub OnBetaLeave(sender As Object, e As System.EventArgs) Handles txtein4.Leave
            If Not IsNumeric(Me.txtein4.Text) Then Exit Sub
            If CSng(Me.txtein4.Text) <= 0 Then
                Me.txtein4.Text = CStr(0.0F)
                Me.txtein4.Refresh()
            ElseIf CSng(Me.txtein4.Text) >= 1 Then
                Me.txtein4.Text = CStr(1.0F)
                Me.txtein4.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Builds the same path as the F1 handler but skips the IsReady check, so it always uses
        ''' HelpFilePath plus entry 31105 of ColorNames.
        ''' </summary>
        Public Sub HilfeAufrufen()
            Dim helpFile As String = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(31105)
            Help.ShowHelp(Me, helpFile)
        End Sub

        ''' <summary>
        ''' KeyPreview, set on load, lets the form receive F1 even while a child control has focus.
        ''' </summary>
        Private Overloads Sub OnHelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            ''F1-HILFE
            Dim helpFile As String
            ' If the helpers are not ready, this falls back to the help file from UiDefaults
            ' instead of the built help file path.
            If FlexGridHelpers.IsReady Then
                helpFile = FlexGridHelpers.HelpFilePath & FlexGridHelpers.ColorNames(31105)
                Help.ShowHelp(Me, helpFile)
            Else
                Help.ShowHelp(Me, UiDefaults.ContentTopic)
            End If
        End Sub

        Private Sub OnFormLoad(sender As Object, e As System.EventArgs) Handles MyBase.Load
            Dim formSize As System.Drawing.Size
            Dim itm As System.Windows.Forms.Control
            Dim T As C1.Win.C1FlexGrid.C1FlexGrid
            Dim cr As C1.Win.C1FlexGrid.CellRange
            Dim MyMenuStrip As System.Windows.Forms.MenuStrip
            Dim myLbl As System.Windows.Forms.Control
            Dim myTxt As System.Windows.Forms.Control
            Dim fontGrid As C1.Win.C1FlexGrid.C1FlexGrid
            Dim ChoiceButton As System.Windows.Forms.Button

            If UiDefaults.StartMaximized Then
                Me.WindowState = Windows.Forms.FormWindowState.Maximized
            End If
            Me.KeyPreview = True

            ' The 800 by 600 size serves as both the starting client size and the minimum size,
            ' and the maximum is limited to the primary screen's working area.
            formSize = New System.Drawing.Size(800, 600)
            Me.StartPosition = Windows.Forms.FormStartPosition.WindowsDefaultLocation
            Me.ClientSize = formSize
            Me.MinimumSize = formSize
            Me.MaximumSize = Screen.PrimaryScreen.WorkingArea.Size

            Me.txtein1.Text = Format(0.01, "")
            Me.txtein2.Text = Format(0.06, "")
            Me.txtein3.Text = Format(0.05, "")
            Me.txtein4.Text = Format(0.1, "")

            ' Neither rows nor columns are fixed, so row 0 is an ordinary cell row that the lines
            ' below style to look like a header.
            T = Me.list2
            T.Rows.Count = 1
            T.Cols.Count = 5
            T.Rows.Fixed = 0
            T.Cols.Fixed = 0

            Me.list2.SetData(0, 0, "")
            Me.list2.SetData(0, 1, "")
            Me.list2.SetData(0, 2, "")
            Me.list2.SetData(0, 3, "")
            Me.list2.SetData(0, 4, "")

            ' The range covers row 0 across all five columns and gives it the accent background
            ' with white text.
            cr = T.GetCellRange(0, 0, 0, T.Cols.Count - 1)
            cr.StyleNew.BackColor = FlexGridHelpers.AccentColor
            cr.StyleNew.ForeColor = Color.White

            ' color and column alignment
            T.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            T.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            ' Only column 0 is set here, to an equal fifth of the grid width; for example, a
            ' 600-pixel grid gives 120.
            T.Cols(0).Width = CInt(T.Size.Width / T.Cols.Count)

            T.AllowEditing = False
            T.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            T.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            T.BorderStyle = UiDefaults.DefaultBorderStyle

            ' Odd rows take the alternate WhiteSmoke background, which gives the striped look.
            With T.Styles
                .Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                .Normal.BackColor = Color.White
                .Alternate.BackColor = Color.WhiteSmoke
            End With

            T.AllowEditing = False
            T.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            T.ContextMenuStrip = Me.ContextMenuStrip1
            ' Setting T to Nothing only releases this local reference, and list2 keeps every
            ' setting made above.
            T = Nothing

            MyMenuStrip = Me.MenuStrip1
            ' A Font cannot be changed in place, so a new one is built that keeps the name, style
            ' and unit and takes only the size from Scale10.
            MyMenuStrip.Font = New System.Drawing.Font(MyMenuStrip.Font.Name, CSng(UiDefaults.Scale10), MyMenuStrip.Font.Style, MyMenuStrip.Font.Unit)
            MyMenuStrip.Visible = True
            MyMenuStrip = Nothing

            ' The loop looks only at direct children of TableLayoutPanel2, so labels or text boxes
            ' nested deeper keep their fonts.
            For Each itm In Me.TableLayoutPanel2.Controls
                If (TypeOf itm Is Windows.Forms.Label) Then
                    myLbl = itm
                    myLbl.Font = New System.Drawing.Font(myLbl.Font.Name, CSng(UiDefaults.Scale10), myLbl.Font.Style, myLbl.Font.Unit)
                    myLbl = Nothing
                End If
                If (TypeOf itm Is Windows.Forms.TextBox) Then
                    myTxt = itm
                    myTxt.Font = New System.Drawing.Font(myTxt.Font.Name, CSng(UiDefaults.Scale10), myTxt.Font.Style, myTxt.Font.Unit)
                    myTxt = Nothing
                End If
            Next

            fontGrid = Me.list2
            fontGrid.Font = New System.Drawing.Font(fontGrid.Font.Name, CSng(UiDefaults.Scale10), fontGrid.Font.Style, fontGrid.Font.Unit)
            fontGrid = Nothing

            ChoiceButton = Me.Button1
            ChoiceButton.UseVisualStyleBackColor = False
            ChoiceButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            ChoiceButton.FlatAppearance.BorderSize = 1
            ' The button draws its own flat one-pixel border, so the colours set here take the
            ' place of the visual-style look.
            ChoiceButton.FlatAppearance.BorderColor = CType(ButtonRandFarbe, Color)
            ChoiceButton.BackColor = CType(UiDefaults.ButtonBackColor, Color)
            ChoiceButton.Width = 120
            ChoiceButton.Height = 30
            ChoiceButton.Font = New System.Drawing.Font(ChoiceButton.Font.Name, CSng(UiDefaults.Scale10), ChoiceButton.Font.Style, ChoiceButton.Font.Unit)
            ChoiceButton.Enabled = True
            ' The handlers are added at run time, so each load of a new form instance wires its
            ' own button.
            AddHandler ChoiceButton.MouseEnter, AddressOf pomall.Button_MouseEnter
            AddHandler ChoiceButton.MouseLeave, AddressOf pomall.Button_MouseLeave
            ChoiceButton = Nothing

            ' This call comes last, after the grid font and column settings are in place, and
            ' passes no sender or event arguments.
            AdjustColumnWidths(Nothing, Nothing)
        End Sub

    End Class
End Namespace
