' Fills a form's table of text boxes from stored numeric arrays, showing up to ten columns of
' three boxes each. Two boxes in each column take values from a two-dimensional array and the
' third takes a weight. InitializeControls hides the columns beyond the current column count and
' fills, sizes and left-anchors the others; columns one and two are always shown. It then enables
' several input controls and the text boxes in the table, sets the button caption, and resets the
' page and iteration counters to -1. The column count and both arrays must be set before it runs,
' because it reads them by index.
Namespace PMT
    Partial Public Class Uniloc
        Inherits Form

        ''' <summary>
        ''' Set to -1 as the last step of InitializeControls.
        ''' </summary>
        Private _currentPage As Integer
        ''' <summary>
        ''' Decides which of columns 3 to 10 are shown. Any value below 3 still shows columns 1 and
        ''' 2, and any value above 10 shows all ten.
        ''' </summary>
        Private _columnCount As Integer
        ''' <summary>
        ''' Read at (c, 1) and (c, 2) for each shown column c, so it must reach at least (2, 2), and
        ''' further up to the shown column count capped at 10. Otherwise InitializeControls throws
        ''' an IndexOutOfRangeException; index 0 is never read here.
        ''' </summary>
        Private _gridValues As Single(,)
        ''' <summary>
        ''' Read at index c for each shown column c, with the same bounds as the grid values: at
        ''' least 2, and up to the shown column count capped at 10.
        ''' </summary>
        Private _weights As Single()
        ''' <summary>
        ''' Set to -1 by InitializeControls.
        ''' </summary>
        Private _iterationCount As Integer

        ''' <summary>
        ''' Each column c uses TextBox c for grid row 1, TextBox c+10 for grid row 2, and TextBox
        ''' c+20 for the weight. The method hides or fills these boxes, then enables input and
        ''' resets the counters.
        ''' </summary>
        Private Sub InitializeControls()
            ' Always eleven table columns, whatever _columnCount is. Columns with no data are
            ' hidden by making their boxes invisible, not by removing table columns.
            TableLayoutPanel1.ColumnCount = 11

            ' Columns 10 down to 3 are tested one by one, each with its own comparison, so the
            ' order of the blocks does not change the result. Example: with _columnCount = 5,
            ' columns 10 to 6 are hidden, columns 5, 4 and 3 are filled, and then columns 2 and 1
            ' are filled.
            If _columnCount < 10 Then
                ' A hidden box keeps its old text; only visibility changes.
                TextBox10.Visible = False
                TextBox20.Visible = False
                TextBox30.Visible = False
            Else
                With TextBox10
                    .Visible = True
                    ' Format with an empty style gives the value's default text form.
                    .Text = Format(_gridValues(10, 1), "")
                    ' A fixed width of 40 and a left-only anchor keep each box narrow at the left
                    ' of its cell, so it does not stretch across it.
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox20
                    .Visible = True
                    .Text = Format(_gridValues(10, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox30
                    .Visible = True
                    .Text = Format(_weights(10), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same hide-or-fill pattern as column 10, here for column 9.
            If _columnCount < 9 Then
                TextBox9.Visible = False
                TextBox19.Visible = False
                TextBox29.Visible = False
            Else
                With TextBox9
                    .Visible = True
                    .Text = Format(_gridValues(9, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox19
                    .Visible = True
                    .Text = Format(_gridValues(9, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox29
                    .Visible = True
                    .Text = Format(_weights(9), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same pattern for column 8.
            If _columnCount < 8 Then
                TextBox8.Visible = False
                TextBox18.Visible = False
                TextBox28.Visible = False
            Else
                With TextBox8
                    .Visible = True
                    .Text = Format(_gridValues(8, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox18
                    .Visible = True
                    .Text = Format(_gridValues(8, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox28
                    .Visible = True
                    .Text = Format(_weights(8), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same pattern for column 7.
            If _columnCount < 7 Then
                TextBox7.Visible = False
                TextBox17.Visible = False
                TextBox27.Visible = False
            Else
                With TextBox7
                    .Visible = True
                    .Text = Format(_gridValues(7, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox17
                    .Visible = True
                    .Text = Format(_gridValues(7, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox27
                    .Visible = True
                    .Text = Format(_weights(7), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same pattern for column 6.
            If _columnCount < 6 Then
                TextBox6.Visible = False
                TextBox16.Visible = False
                TextBox26.Visible = False
            Else
                With TextBox6
                    .Visible = True
                    .Text = Format(_gridValues(6, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox16
                    .Visible = True
                    .Text = Format(_gridValues(6, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox26
                    .Visible = True
                    .Text = Format(_weights(6), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same pattern for column 5.
            If _columnCount < 5 Then
                TextBox5.Visible = False
                TextBox15.Visible = False
                TextBox25.Visible = False
            Else
                With TextBox5
                    .Visible = True
                    .Text = Format(_gridValues(5, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox15
                    .Visible = True
                    .Text = Format(_gridValues(5, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox25
                    .Visible = True
                    .Text = Format(_weights(5), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same pattern for column 4.
            If _columnCount < 4 Then
                TextBox4.Visible = False
                TextBox14.Visible = False
                TextBox24.Visible = False
            Else
                With TextBox4
                    .Visible = True
                    .Text = Format(_gridValues(4, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox14
                    .Visible = True
                    .Text = Format(_gridValues(4, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox24
                    .Visible = True
                    .Text = Format(_weights(4), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Same pattern for column 3, the last one that depends on _columnCount.
            If _columnCount < 3 Then
                TextBox3.Visible = False
                TextBox13.Visible = False
                TextBox23.Visible = False
            Else
                With TextBox3
                    .Visible = True
                    .Text = Format(_gridValues(3, 1), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox13
                    .Visible = True
                    .Text = Format(_gridValues(3, 2), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
                With TextBox23
                    .Visible = True
                    .Text = Format(_weights(3), "")
                    .Width = 40
                    .Anchor = AnchorStyles.Left
                End With
            End If

            ' Columns 2 and 1 are filled with no check, so the arrays need indices 1 and 2 even
            ' when _columnCount is below 2.
            With TextBox2
                .Visible = True
                .Text = Format(_gridValues(2, 1), "")
                .Width = 40
                .Anchor = AnchorStyles.Left
            End With
            With TextBox12
                .Visible = True
                .Text = Format(_gridValues(2, 2), "")
                .Width = 40
                .Anchor = AnchorStyles.Left
            End With
            With TextBox22
                .Visible = True
                .Text = Format(_weights(2), "")
                .Width = 40
                .Anchor = AnchorStyles.Left
            End With

            With TextBox1
                .Visible = True
                .Text = Format(_gridValues(1, 1), "")
                .Width = 40
                .Anchor = AnchorStyles.Left
            End With
            With TextBox11
                .Visible = True
                .Text = Format(_gridValues(1, 2), "")
                .Width = 40
                .Anchor = AnchorStyles.Left
            End With
            With TextBox21
                .Visible = True
                .Text = Format(_weights(1), "")
                .Width = 40
                .Anchor = AnchorStyles.Left
            End With

            ' These controls are enabled every time, whatever the column count.
            Xpk.Enabled = True
            Ypk.Enabled = True
            C2k.Enabled = True
            C3k.Enabled = True
            ' Concatenating with "" turns a Nothing caption into an empty string instead of
            ' passing Nothing. This caption is replaced by ReadyCaption before the method returns.
            Button1.Text = "" & Localization.SharedState.InitialCaption
            Llk.Enabled = True

            ' Only direct children of the table are checked. Every TextBox among them is enabled,
            ' hidden ones included, but boxes nested inside other containers in the table are not
            ' reached.
            For Each ctrl As Control In TableLayoutPanel1.Controls
                If TypeOf ctrl Is TextBox Then
                    ctrl.Enabled = True
                End If
            Next

            ' This is the caption the button keeps once the method ends.
            Button1.Text = "" & Localization.SharedState.ReadyCaption
            ' Both counters are reset to -1 only after the grid and controls are ready.
            _iterationCount = -1
            _currentPage = -1
        End Sub

    End Class
End Namespace
