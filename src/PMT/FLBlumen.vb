' Builds a table of five computed series over an index range entered in three text boxes, shows it
' in the grid and keeps the numbers in _cellValues for Bild. On load, the form fills in default
' inputs, sets up the grid and fonts, and runs the first calculation itself. F1 and HilfeAufrufen
' open help, and the plus and minus keys resize the grid font.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class FLBlumen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inclusive upper bound of the calculation loop, read from Nmax on each calculation.
    ''' </summary>
    Dim AnzahlNX As Integer

    ''' <summary>
    ''' The inputs are parsed with CSng and CInt, so non-numeric text in Vk, Mstat or Nmax throws
    ''' before the grid is touched.
    ''' </summary>
    Private Sub CalculateTable(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim index As Integer
        Dim inverseRatio, densityRatio, curveValue, complementRatio, fittedRatio As Single

        _variationCoefficient = CSng(Vk.Text)
        _rowCount = CInt(Mstat.Text)
        AnzahlNX = CInt(Nmax.Text)
        ' Cutting the grid to one row keeps row 0, which holds the corner text set at load, and
        ' drops earlier results so repeated clicks don't pile up rows.
        List1.Rows.Count = 1
        List1.AddItem(Localization.SharedState.TableHeader & GetResourceObject(69776))
        ' The bound is inclusive, so Nmax = 10 gives 11 data rows for indices 0 to 10, and every
        ' index must fit the second dimension of _cellValues.
        For index = 0 To AnzahlNX
            inverseRatio = ComputeInverseRatio(index, _rowCount)
            densityRatio = ComputeDensityRatio(index, _rowCount)
            curveValue = ComputeCurveValue(index, _rowCount, _variationCoefficient)
            complementRatio = ComputeComplementRatio(index, _rowCount)
            fittedRatio = ComputeFittedRatio(index, _rowCount, _variationCoefficient)
            ' Each value is formatted and joined with the same separator resource, so the index
            ' and the five results each land in one of the six grid columns.
            List1.AddItem(Format(index, GetResourceObject(2254)) & GetResourceObject(5522) & Format(inverseRatio, GetResourceObject(6982)) & GetResourceObject(5522) & Format(densityRatio, GetResourceObject(6982)) & GetResourceObject(5522) & Format(curveValue, GetResourceObject(6982)) & GetResourceObject(5522) & Format(complementRatio, GetResourceObject(6982)) & GetResourceObject(5522) & Format(fittedRatio, GetResourceObject(6982)))
            ' Slot 0 of the first dimension is not written here; slots 1 to 5 mirror the five grid
            ' columns for Bild, which runs only after every row is stored.
            _cellValues(1, index) = inverseRatio
            _cellValues(2, index) = densityRatio
            _cellValues(3, index) = curveValue
            _cellValues(4, index) = complementRatio
            _cellValues(5, index) = fittedRatio
        Next index
        Bild()
    End Sub


    ''' <summary>
    ''' Opens the same help file topic that F1 uses when help is ready.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim Topic As String
        Topic = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12270)
        Help.ShowHelp(Me, Topic)
    End Sub

    ''' <summary>
    ''' When help is ready, F1 opens the file topic; otherwise it falls back to a topic-ID lookup in
    ''' the default content.
    ''' </summary>
    Private Overloads Sub OnHelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        Dim helpstr As String
        'Hilfethema bestimmen und Hilfefenster anzeigen
        If Helpers.FlexGridHelpers.IsReady = True Then
            helpstr = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12270)
            Help.ShowHelp(Me, helpstr)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceObject(69870))
        End If

    End Sub
    Private Sub FontSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'Ändert die Schriftgröße, wenn +,- in den grids gedrückt wird
        Dim Schriftgröße As Single
        Dim Taste As Char
        Dim GridOb As C1FlexGrid

        ' Escape is ignored, and resizing works only while showHelpHints is on.
        If e.KeyChar = ChrW(27) Then Exit Sub
        If Not Geometry.UiDefaults.showHelpHints Then Exit Sub

        Taste = e.KeyChar

        Select Case Taste
            Case "+"c, "#"c
                GridOb = List1
                Schriftgröße = GridOb.Font.Size
                ' A 10% step per key press; for example 10 pt becomes 11 pt, and the minus branch
                ' turns 11 back into 10, apart from rounding.
                Schriftgröße = Schriftgröße * 1.1
                GridOb.Font = New Font(GridOb.Font.Name, Schriftgröße, GridOb.Font.Style, GridOb.Font.Unit)
                ' Marking the key handled keeps the character from reaching the focused control.
                e.Handled = True
                GridOb = Nothing
            Case "-"c, "'"c
                GridOb = List1
                Schriftgröße = GridOb.Font.Size
                Schriftgröße = Schriftgröße / 1.1
                GridOb.Font = New Font(GridOb.Font.Name, Schriftgröße, GridOb.Font.Style, GridOb.Font.Unit)
                e.Handled = True
                GridOb = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' The order matters: inputs get their defaults and the grid gets its columns before
    ''' CalculateTable parses and fills them.
    ''' </summary>
    Private Sub InitializeLayout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim g As Control
        Dim Bereich As CellRange

        Geometry.UiDefaults.ActiveFormKey = GetResourceObject(69884)
        If Geometry.UiDefaults.StartMaximized Then
            WindowState = FormWindowState.Maximized
        End If
        DisposeTarget(Me)
        ' This lets the form's KeyPress handler see keys typed into the grid and text boxes.
        KeyPreview = True
        Mstat.Text = GetResourceObject(2200)
        Nmax.Text = GetResourceObject(2200)
        Vk.Text = Format(0.4, GetResourceObject(6572))
        RunStartupRoutine()
        BasuMenuItem.Checked = True
        MartinMenuItem.Checked = True
        KnottMenuItem.Checked = True
        AndersonMoodieMenuItem.Checked = True

        With List1
            ' Six columns hold the index and the five results, each sized to one sixth of the
            ' grid's client width.
            .Cols.Count = 6
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            List1.Item(0, 0) = Localization.SharedState.CornerText
            For i = 0 To .Cols.Count - 1
                .Cols(i).Width = CInt(.ClientSize.Width / 6)
                .Cols(i).TextAlign = TextAlignEnum.CenterCenter
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next i
            .Styles.EmptyArea.BackColor = SystemColors.Window
            .BorderStyle = Geometry.UiDefaults.DefaultBorderStyle
            With .Styles
                .EmptyArea.Border.Style = BorderStyleEnum.None
                .Fixed.Border.Style = BorderStyleEnum.Flat
                .EmptyArea.BackColor = SystemColors.Window
                .Editor.BackColor = Color.GreenYellow
            End With
            .HighLight = HighLightEnum.Never
            .AllowMerging = AllowMergingEnum.Spill
            .AllowEditing = False
            .ContextMenuStrip = ContextMenuStrip1
            ' Row 0 across all columns gets header colours.
            Bereich = .GetCellRange(0, 0, 0, .Cols.Count - 1)
            Bereich.StyleNew.BackColor = Helpers.FlexGridHelpers.AccentColor
            Bereich.StyleNew.ForeColor = Color.Blue
        End With

        CleanUpObject(FlexChart1)
        _hasResults = True
        ' Called directly with no sender, so the table appears without a button click.
        CalculateTable(Nothing, Nothing)

        With MenuStrip1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        For Each g In TableLayoutPanel1.Controls
            If TypeOf g Is Label Then
                With g
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
            If TypeOf g Is TextBox Then
                With g
                    .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
                End With
            End If
        Next

        With TabControl1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
        End With

        With Button1
            .Font = New Font(.Font.Name, Geometry.UiDefaults.Scale10, .Font.Style, .Font.Unit)
            .AutoSize = True
        End With

        For Each g In TableLayoutPanel1.Controls
            If TypeOf g Is TextBox Then
                ' Numein is attached once per text box at load time.
                AddHandler g.KeyPress, AddressOf Numein
            End If
        Next
    End Sub

End Class
End Namespace
