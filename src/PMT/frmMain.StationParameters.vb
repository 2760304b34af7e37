' Applies the values typed into the station-properties panel to every selected station, and
' records each change so it can be undone. Each field is handled the same way: it is skipped when
' its text is empty or the panel is hidden; otherwise it is parsed, range-checked and written to
' each selected station whose current value differs. Every write pushes a UserAction holding that
' one station with its old and new value. All actions from one call are grouped so that a single
' undo reverses the whole apply, and the system picture is redrawn at the end.
Namespace PMT
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Event-handler signature; sender and e are not read, so the handler can be wired to any
    ''' control event that should commit the panel's edits.
    ''' </summary>
    Private Sub ApplyParameters(sender As Object, e As EventArgs)

        Dim _value As Decimal
        Dim _isControlStation As Boolean
        ' Collects every change made in this call; being a stack, popping it returns the changes
        ' in reverse order of application.
        Dim _actions As New Stack(Of UserAction)

        If _tb_Name.Text <> "" And _pnl_StationProperties.Visible Then

            ' The same name is written to every selected station, so with several stations
            ' selected they all end up sharing one name.
            For Each _currentStation In _selectedStations

                ' Stations already holding the value are skipped, which keeps unchanged stations
                ' out of the undo record; the numeric fields below follow the same rule.
                If _currentStation.Name <> _tb_Name.Text Then
                    Dim _affectedstHs As New List(Of Station)
                    Dim _affectedBs As New List(Of Buffer)
                    _affectedstHs.Add(_currentStation)
                    _actions.Push(New UserAction(UserActionTypes.SetName, _affectedstHs, _affectedBs, 0, 0, _currentStation.Name, _tb_Name.Text))
                    _currentStation.Name = _tb_Name.Text
                End If
            Next
        End If

        If _tb_setupTR.Text <> "" And _pnl_StationProperties.Visible Then

            _value = ParseAmount(_tb_setupTR.Text)
            ' A rejected value only shows a warning and leaves the stations untouched; the
            ' remaining fields are still processed.
            If _value >= 0 And _value <= Decimal.MaxValue Then

                For Each _currentStation In _selectedStations

                    If _currentStation.Bearbeitungsrate <> _value Then
                        Dim _affectedstHs As New List(Of Station)
                        Dim _affectedBs As New List(Of Buffer)
                        _affectedstHs.Add(_currentStation)
                        _actions.Push(New UserAction(UserActionTypes.SetBearbeitungsrate, _affectedstHs, _affectedBs, 0, 0, _currentStation.Bearbeitungsrate, _value))
                        _currentStation.Bearbeitungsrate = _value
                    End If
                Next
            Else
                MessageBox.Show(GetLocalizedValue(91704) & Decimal.MaxValue.ToString() & GetLocalizedValue(91894), GetLocalizedValue(91974), _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                    CType(0, MessageBoxOptions), False)
            End If
        End If

        If _tb_cv.Text <> "" And _pnl_StationProperties.Visible Then

            _value = ParseAmount(_tb_cv.Text)
            If _value >= 0 And _value <= Decimal.MaxValue Then

                For Each _currentStation In _selectedStations

                    If _currentStation.Variationskoeffizient <> _value Then
                        Dim _affectedstHs As New List(Of Station)
                        Dim _affectedBs As New List(Of Buffer)
                        _affectedstHs.Add(_currentStation)
                        _actions.Push(New UserAction(UserActionTypes.SetVariationskoeffizient, _affectedstHs, _affectedBs, 0, 0, _currentStation.Variationskoeffizient, _value))
                        _currentStation.Variationskoeffizient = _value
                    End If
                Next
            Else
                MessageBox.Show(GetLocalizedValue(92012) & Decimal.MaxValue.ToString() & GetLocalizedValue(91894), GetLocalizedValue(91974), _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                    CType(0, MessageBoxOptions), False)
            End If
        End If

        If _tb_DefectQuota.Text <> "" And _pnl_StationProperties.Visible Then

            _value = ParseAmount(_tb_DefectQuota.Text)
            ' Defect quota must lie in 0 to 1 inclusive. For example, 0.05 is written to the
            ' stations, while 1.2 shows the warning and nothing is changed.
            If _value >= 0 And _value <= 1 Then

                For Each _currentStation In _selectedStations

                    If _currentStation.DefectQuota <> _value Then
                        Dim _affectedstHs As New List(Of Station)
                        Dim _affectedBs As New List(Of Buffer)
                        _affectedstHs.Add(_currentStation)
                        _actions.Push(New UserAction(UserActionTypes.SetDefectQuota, _affectedstHs, _affectedBs, 0, 0, _currentStation.DefectQuota, _value))
                        _currentStation.DefectQuota = _value
                    End If
                Next
            Else
                MessageBox.Show(GetLocalizedValue(92194), GetLocalizedValue(91974), _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                    CType(0, MessageBoxOptions), False)
            End If
        End If

        ' An indeterminate check box leaves IsControlStation as it is on every selected station;
        ' checked or unchecked sets it to True or False on all of them.
        If Not CheckBox66.CheckState = CheckState.Indeterminate And _pnl_StationProperties.Visible Then

            If CheckBox66.CheckState = CheckState.Checked Then
                _isControlStation = True
            Else
                _isControlStation = False
            End If

            For Each _currentStation In _selectedStations

                If _currentStation.IsControlStation <> _isControlStation Then
                    Dim _affectedstHs As New List(Of Station)
                    Dim _affectedBs As New List(Of Buffer)
                    _affectedstHs.Add(_currentStation)
                    _actions.Push(New UserAction(UserActionTypes.SetIsControlStation, _affectedstHs, _affectedBs, 0, 0, _currentStation.IsControlStation, _isControlStation))
                    _currentStation.IsControlStation = _isControlStation
                End If
            Next
        End If

        ' Like the control-station check box, an indeterminate availability box leaves MTTF, MTTR
        ' and the repair-time coefficient untouched.
        If Not _cb_Availability.CheckState = CheckState.Indeterminate And _pnl_StationProperties.Visible Then

            ' Unchecked availability overwrites both text boxes with the same localized text
            ' before they are parsed, so the values written come from that text rather than from
            ' what the user typed.
            If _cb_Availability.CheckState = CheckState.Unchecked Then
                _tb_mttf.Text = GetLocalizedValue(2254)
                _tb_mttr.Text = GetLocalizedValue(2254)
            End If

            ' MTTF and MTTR must be given as a pair: both positive or both zero. For example, 100
            ' and 5 pass, 0 and 0 pass, but 100 and 0 fails; the warning is then shown and neither
            ' value is written.
            If (ParseAmount(_tb_mttf.Text) > 0 And ParseAmount(_tb_mttr.Text) > 0) Or (ParseAmount(_tb_mttf.Text) = 0 And ParseAmount(_tb_mttr.Text) = 0) Then

                _value = ParseAmount(_tb_mttf.Text)
                If _value >= 0 And _value <= Decimal.MaxValue Then

                    For Each _currentStation In _selectedStations

                        If _currentStation.MTTF <> _value Then
                            Dim _affectedstHs As New List(Of Station)
                            Dim _affectedBs As New List(Of Buffer)
                            _affectedstHs.Add(_currentStation)
                            _actions.Push(New UserAction(UserActionTypes.SetMTTF, _affectedstHs, _affectedBs, 0, 0, _currentStation.MTTF, _value))
                            _currentStation.MTTF = _value
                        End If
                    Next
                Else
                    MessageBox.Show(GetLocalizedValue(92440) & Decimal.MaxValue.ToString() & GetLocalizedValue(91894), GetLocalizedValue(91974), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                        CType(0, MessageBoxOptions), False)
                End If

                _value = ParseAmount(_tb_mttr.Text)
                If _value >= 0 And _value <= Decimal.MaxValue Then

                    For Each _currentStation In _selectedStations

                        If _currentStation.MTTR <> _value Then
                            Dim _affectedstHs As New List(Of Station)
                            Dim _affectedBs As New List(Of Buffer)
                            _affectedstHs.Add(_currentStation)
                            _actions.Push(New UserAction(UserActionTypes.SetMTTR, _affectedstHs, _affectedBs, 0, 0, _currentStation.MTTR, _value))
                            _currentStation.MTTR = _value
                        End If
                    Next
                Else
                    MessageBox.Show(GetLocalizedValue(92620) & Decimal.MaxValue.ToString() & GetLocalizedValue(91894), GetLocalizedValue(91974), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                        CType(0, MessageBoxOptions), False)
                End If
            Else
                MessageBox.Show(GetLocalizedValue(92804), GetLocalizedValue(93362), _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                    CType(0, MessageBoxOptions), False)
            End If

            ' Because this block sits inside the availability block, the repair-time coefficient
            ' is applied only when the availability check box is not indeterminate.
            If _tb_cvTR.Text <> "" And _pnl_StationProperties.Visible Then

                _value = ParseAmount(_tb_cvTR.Text)
                If _value >= 0 And _value <= Decimal.MaxValue Then

                    For Each _currentStation In _selectedStations

                        If _currentStation.CoefficientOfVariation_TR <> _value Then
                            Dim _affectedstHs As New List(Of Station)
                            Dim _affectedBs As New List(Of Buffer)
                            _affectedstHs.Add(_currentStation)
                            _actions.Push(New UserAction(UserActionTypes.SetCoefficientOfVariationOfRepairTime, _affectedstHs, _affectedBs, 0, 0, _currentStation.CoefficientOfVariation_TR, _value))
                            _currentStation.CoefficientOfVariation_TR = _value
                        End If
                    Next
                Else
                    MessageBox.Show(GetLocalizedValue(93396) & Decimal.MaxValue.ToString() & GetLocalizedValue(91894), GetLocalizedValue(91974), _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                        CType(0, MessageBoxOptions), False)
                End If
            End If
        End If

        ' Pushes the whole batch as a single undo entry. It is pushed only when something actually
        ' changed, so an apply that changes nothing adds no empty step to the undo history.
        If _actions.Count > 0 Then _undoStack.Push(_actions)

        ' Redraws the system picture so the new names and parameters appear at once.
        _pb_System.Refresh()

    End Sub

End Class
End Namespace
