' Event handlers and the constructor for the tspol form, which reads its inputs from text boxes
' and check boxes. The constructor adds one extra menu item and fills every caption from
' Localization.SharedState. The lead-time field and UpdateReport are shared with the report code,
' so the lead-time button drives reporting by rewriting that field. The EvR box stores its value
' in LastValue and only redraws the chart while PendingDelta is positive.
Namespace PMT
Partial Public Class tspol
    Inherits System.Windows.Forms.Form


    Private Sub OnEvRTextBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles EvRTextBox.Leave

        ' A parsed value of zero or below is written back as 0 and LastValue keeps its previous
        ' value. For example, "-3" leaves the box at 0, while "5" sets LastValue to 5.
        If ParseSingle(GetTextBoxText(GetEvR(Me))) <= 0 Then
            WriteHelperSingle(GetEvR(Me), 0.0F)
        Else
            LastValue = ParseSingle(GetTextBoxText(GetEvR(Me)))
            ' The chart is rebuilt only when PendingDelta is positive, so a new LastValue may wait
            ' until then before it shows.
            If PendingDelta > 0 Then
                BuildDistributionChart()
            End If
        End If
    End Sub

    Private Sub ReportEachLeadTime(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Lead times 1 through 13 are placed in the field one at a time, and UpdateReport runs
        ' after each one. The field is left showing 13 when the loop ends.
        For i As Integer = 1 To 13
            SetTextBoxText(GetLeadtimeEvField(Me), FormatValue(i, ""))
            UpdateReport(Nothing, Nothing)
        Next

    End Sub


    Public Sub New()
        Dim i As Integer

        InitializeComponent()

        ' Any exception while building or inserting the extra item is swallowed, so the form still
        ' opens without it.
        Try
            Dim newitem As System.Windows.Forms.ToolStripMenuItem = _
                New System.Windows.Forms.ToolStripMenuItem

            SetToolStripItemText(newitem, GetLocalizedObject(2650))
            ' The new font is two units larger than the item's current font and keeps its family,
            ' style and unit.
            SetToolStripItemFont(newitem, New System.Drawing.Font(DirectCast(GetFontName(GetToolStripItemFont(newitem)), String), GetFontSize(GetToolStripItemFont(newitem)) + 2.0F, GetFontStyle(GetToolStripItemFont(newitem)), GetFontUnit(GetToolStripItemFont(newitem))))
            SubscribeToolStripClick(newitem, New System.EventHandler(AddressOf HilfeAufrufen))

            i = GetArrangedElementCount(GetToolStripItems(MenuStrip1))
            ' Inserting at count minus one places the item before the last existing menu entry.
            InsertToolStripItem(GetToolStripItems(MenuStrip1), i - 1, newitem)

        Catch ex As Exception
        End Try

        SetFormTitle(Me, Localization.SharedState.FormTitle)
        SetToolStripItemText(GetEndMenuItem(Me), Localization.SharedState.ExitText)
        ' Most captions get GetLocalizedObject(2656) appended to a SharedState text. The
        ' service-level label also gets a prefix, and the button caption puts its localized part
        ' first.
        SetLabelText(GetEvonDLabel(Me), ConcatStrings(Localization.SharedState.EvonD, GetLocalizedObject(2656)))
        SetLabelText(GetSigmaLabel(Me), ConcatStrings(Localization.SharedState.SigmaText, GetLocalizedObject(2656)))
        SetLabelText(GetLeadtimeLabel(Me), ConcatStrings(Localization.SharedState.LeadtimeText, GetLocalizedObject(2656)))
        SetLabelText(GetHoldingCostLabel(Me), ConcatStrings(Localization.SharedState.HoldingCostText, GetLocalizedObject(2656)))
        SetLabelText(GetSetupCostLabel(Me), ConcatStrings(Localization.SharedState.SetupCostText, GetLocalizedObject(2656)))
        SetLabelText(GetServiceLevelLabel(Me), ConcatThreeStrings(GetLocalizedObject(279630), Localization.SharedState.ServiceLevelText, GetLocalizedObject(2656)))
        SetButtonText(GetCycleCheckBox(Me), ConcatStrings(Localization.SharedState.CycleOption, GetLocalizedObject(2656)))
        SetButtonText(GetLevelCheckBox(Me), ConcatStrings(Localization.SharedState.LevelOption, GetLocalizedObject(2656)))
        SetButtonText(GetButtonControl(Me), ConcatStrings(GetLocalizedObject(5418), Localization.SharedState.ButtonCaption))
        SetToolStripItemText(GetCopyMenuItem(Me), Localization.SharedState.CopyText)
        SetToolStripItemText(GetTeXClipboardMenuItem(Me), Localization.SharedState.TeXClipboardText)
        SetToolStripItemText(GetExcelSaveMenuItem(Me), Localization.SharedState.ExcelSaveText)
        SetToolStripItemText(GetPrintMenuItem(Me), Localization.SharedState.PrintText)
        SetToolStripItemText(GetPrintImageMenuItem(Me), Localization.SharedState.BildDruckenText)
        SetToolStripItemText(GetSaveImageMenuItem(Me), Localization.SharedState.SaveImageText)
        SetToolStripItemText(GetCopyImageMenuItem(Me), Localization.SharedState.CopyImageText)

    End Sub


    ''' <summary>
    ''' The search looks in the form's controls for a C1Sizer, then inside it for a
    ''' TableLayoutPanel, and selects the first Label it finds. If no label is found nothing
    ''' happens, and any error is ignored.
    ''' </summary>
    Private Sub FocusFirstSizerLabel(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            For Each c As Control In GetControls(Me)

                If TypeOf c Is C1.Win.C1Sizer.C1Sizer Then

                    For Each k As Control In GetControlCollection(c)

                        If TypeOf k Is TableLayoutPanel Then

                            For Each j As Control In GetControlCollection(k)
                                If TypeOf j Is Label Then
                                    SelectControl(j)

                                    ' Exit Sub stops the search, so only the first matching label
                                    ' is ever selected.
                                    Exit Sub
                                End If

                            Next
                        End If

                    Next

                End If
            Next

        Catch
        End Try

    End Sub


    Private Sub EnableCycleFields(ByVal sender As Object, ByVal e As System.EventArgs) Handles CycleTextBox.DoubleClick

        ' Double-clicking the box ticks its check box and enables the box itself.
        SetCheckBoxChecked(GetCycleCheckBox(Me), True)
        SetControlEnabled(GetCycleTextBox(Me), True)

    End Sub


    Private Sub EnableLevelFields(ByVal sender As Object, ByVal e As System.EventArgs) Handles LevelTextBox.DoubleClick

        SetCheckBoxChecked(GetLevelCheckBox(Me), True)
        SetControlEnabled(GetLevelTextBox(Me), True)
    End Sub


    ''' <summary>
    ''' Any failure to select the label is ignored.
    ''' </summary>
    Private Sub FocusEvonDLabel(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            SelectControl(GetEvonDLabel(Me))
        Catch
        End Try

    End Sub
End Class
End Namespace
