' Loads one of four preset location examples into the form and computes their weighted centre, and
' opens help for the form. LoadExample empties the flow diagram and fills the point grid, the
' weights and the parameter text boxes. It reads the parameters back from those boxes and combines
' each point with a baseline point into a weighted average. It stores that average in the result
' grid and rebuilds the diagram. Both help methods build the same help path; the event handler
' uses a topic-based help call instead while FlexGridHelpers is not ready.
Imports C1.Win.C1FlexGrid

Imports Lassalle.Flow

Namespace PMT
Partial Public Class Uniloc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Baseline point used as one more term in the average: X at index 1, Y at index 2.
    ''' </summary>
    Private _baseline() As Single
    ''' <summary>
    ''' Computed weighted centre: X at index 1, Y at index 2.
    ''' </summary>
    Private _demands() As Single
    Private _baseScale As Single
    Private _baselineFactor As Single
    ''' <summary>
    ''' Sum of the unscaled weights for the first _columnCount points; it sizes the baseline's
    ''' weight.
    ''' </summary>
    Private _accumulator As Single
    Private _resultGrid(,) As Single

    ''' <summary>
    ''' Selects example a (0 to 3). No Case Else exists, so any other value keeps the current grid
    ''' data and parameters but still clears the diagram and recomputes with them.
    ''' </summary>
    Private Sub LoadExample(ByVal a As Integer)
        Dim point As Integer
        Dim weight As Single
        Dim sumY As Single
        Dim sumX As Single
        Dim sumWeights As Single

        ' Every item is selected first because DeleteSelection removes only selected items;
        ' together they empty the diagram.
        For Each flowItem As Item In CType(GetAddFlow1(Me), AddFlow).Items
            SetItemSelected(flowItem, True)
        Next
        DeleteSelection(GetAddFlow1(Me))

        Select Case a
            Case 0
                _columnCount = 5
                SetArrayValue(_gridValues, 1, 1, 325)
                SetArrayValue(_gridValues, 2, 1, 400)
                SetArrayValue(_gridValues, 3, 1, 450)
                SetArrayValue(_gridValues, 4, 1, 350)
                SetArrayValue(_gridValues, 5, 1, 25)
                SetArrayValue(_gridValues, 1, 2, 75)
                SetArrayValue(_gridValues, 2, 2, 150)
                SetArrayValue(_gridValues, 3, 2, 350)
                SetArrayValue(_gridValues, 4, 2, 400)
                SetArrayValue(_gridValues, 5, 2, 450)
                _weights(1) = 1500
                _weights(2) = 250
                _weights(3) = 450
                _weights(4) = 350
                _weights(5) = 450
                SetTextBoxText(GetC2kControl(Me), FormatValue(0, GetResourceObject(6572)))
                SetTextBoxText(GetC3kControl(Me), GetResourceObject(28086))
                SetTextBoxText(GetXpkControl(Me), GetResourceObject(2254))
                SetTextBoxText(GetYpkControl(Me), GetResourceObject(2254))
                ' Parameters are parsed back from the text boxes just filled, so the calculation
                ' uses the displayed text rather than the literal values.
                _baselineFactor = GetFloatValue(GetTextBoxText(GetC2kControl(Me)))
                _baseScale = GetFloatValue(GetTextBoxText(GetC3kControl(Me)))
                _baseline(1) = GetFloatValue(GetTextBoxText(GetXpkControl(Me)))
                _baseline(2) = GetFloatValue(GetTextBoxText(GetYpkControl(Me)))
                SetTextBoxText(GetLlkControl(Me), GetResourceObject(21934))
                InitializeControls()
            Case 1
                _columnCount = 6
                SetArrayValue(_gridValues, 1, 1, 60)
                SetArrayValue(_gridValues, 2, 1, 100)
                SetArrayValue(_gridValues, 3, 1, 30)
                SetArrayValue(_gridValues, 4, 1, 90)
                SetArrayValue(_gridValues, 5, 1, 127)
                SetArrayValue(_gridValues, 6, 1, 65)
                SetArrayValue(_gridValues, 1, 2, 115)
                SetArrayValue(_gridValues, 2, 2, 75)
                SetArrayValue(_gridValues, 3, 2, 120)
                SetArrayValue(_gridValues, 4, 2, 110)
                SetArrayValue(_gridValues, 5, 2, 130)
                SetArrayValue(_gridValues, 6, 2, 40)
                _weights(1) = 400
                _weights(2) = 300
                _weights(3) = 200
                _weights(4) = 100
                _weights(5) = 300
                _weights(6) = 100
                SetTextBoxText(GetC2kControl(Me), FormatValue(0.5, GetResourceObject(6572)))
                SetTextBoxText(GetC3kControl(Me), GetResourceObject(5342))
                SetTextBoxText(GetXpkControl(Me), GetResourceObject(304502))
                SetTextBoxText(GetYpkControl(Me), GetResourceObject(2200))
                _baselineFactor = GetFloatValue(GetTextBoxText(GetC2kControl(Me)))
                _baseScale = GetFloatValue(GetTextBoxText(GetC3kControl(Me)))
                _baseline(1) = GetFloatValue(GetTextBoxText(GetXpkControl(Me)))
                _baseline(2) = GetFloatValue(GetTextBoxText(GetYpkControl(Me)))
                SetTextBoxText(GetLlkControl(Me), GetResourceObject(31782))
                InitializeControls()
            Case 2
                _columnCount = 3
                SetArrayValue(_gridValues, 1, 1, 120)
                SetArrayValue(_gridValues, 2, 1, 51)
                SetArrayValue(_gridValues, 3, 1, 91)
                SetArrayValue(_gridValues, 1, 2, 109)
                SetArrayValue(_gridValues, 2, 2, 111)
                SetArrayValue(_gridValues, 3, 2, 68)
                _weights(1) = 50
                _weights(2) = 40
                _weights(3) = 64
                SetTextBoxText(GetC2kControl(Me), FormatValue(0.1, GetResourceObject(6572)))
                SetTextBoxText(GetC3kControl(Me), GetResourceObject(5342))
                SetTextBoxText(GetXpkControl(Me), GetResourceObject(304510))
                SetTextBoxText(GetYpkControl(Me), GetResourceObject(304520))
                _baselineFactor = GetFloatValue(GetTextBoxText(GetC2kControl(Me)))
                _baseScale = GetFloatValue(GetTextBoxText(GetC3kControl(Me)))
                _baseline(1) = GetFloatValue(GetTextBoxText(GetXpkControl(Me)))
                _baseline(2) = GetFloatValue(GetTextBoxText(GetYpkControl(Me)))
                SetTextBoxText(GetLlkControl(Me), GetResourceObject(41182))
                InitializeControls()
            Case 3
                _columnCount = 6
                SetArrayValue(_gridValues, 1, 1, 100)
                SetArrayValue(_gridValues, 2, 1, 500)
                SetArrayValue(_gridValues, 3, 1, 700)
                SetArrayValue(_gridValues, 4, 1, 800)
                SetArrayValue(_gridValues, 5, 1, 900)
                SetArrayValue(_gridValues, 6, 1, 300)
                SetArrayValue(_gridValues, 1, 2, 500)
                SetArrayValue(_gridValues, 2, 2, 700)
                SetArrayValue(_gridValues, 3, 2, 600)
                SetArrayValue(_gridValues, 4, 2, 500)
                SetArrayValue(_gridValues, 5, 2, 200)
                SetArrayValue(_gridValues, 6, 2, 100)
                _weights(1) = 150
                _weights(2) = 90
                _weights(3) = 240
                _weights(4) = 60
                _weights(5) = 200
                _weights(6) = 20
                SetTextBoxText(GetC2kControl(Me), GetResourceObject(2254))
                SetTextBoxText(GetC3kControl(Me), GetResourceObject(28086))
                SetTextBoxText(GetXpkControl(Me), GetResourceObject(50762))
                SetTextBoxText(GetYpkControl(Me), GetResourceObject(50762))
                _baselineFactor = GetFloatValue(GetTextBoxText(GetC2kControl(Me)))
                _baseScale = GetFloatValue(GetTextBoxText(GetC3kControl(Me)))
                _baseline(1) = GetFloatValue(GetTextBoxText(GetXpkControl(Me)))
                _baseline(2) = GetFloatValue(GetTextBoxText(GetYpkControl(Me)))
                SetTextBoxText(GetLlkControl(Me), GetResourceObject(31782))
                InitializeControls()
        End Select

        ' Cuts the list grid back to a single row and writes only the header into it.
        SetRowCount2(GetGridRows(GetList1(Me)), 1)
        SetGridCell(GetList1(Me), 0, 0, Localization.SharedState.HeaderText)

        ' Totals the raw weights before _baseScale is applied. In example 0 this gives
        ' 1500+250+450+350+450 = 3000.
        _accumulator = 0
        For point = 1 To _columnCount
            _accumulator += _weights(point)
        Next

        sumX = 0
        sumY = 0
        sumWeights = 0
        weight = 0
        ' Each point's weight is _baseScale times its own weight. Its X and Y (grid columns 1 and
        ' 2) are added in proportion to that weight.
        For point = 1 To _columnCount
            weight = _baseScale * _weights(point)
            sumX += weight * GetArrayValue(_gridValues, point, 1)
            sumY += weight * GetArrayValue(_gridValues, point, 2)
            sumWeights += weight
        Next

        ' The baseline weighs _baselineFactor times the total raw weight, so its share relative to
        ' the points is _baselineFactor/_baseScale. In example 2, if the text parses back as 0.1,
        ' the baseline weighs 0.1 × 154 = 15.4.
        weight = _baselineFactor * _accumulator
        sumX += weight * _baseline(1)
        sumY += weight * _baseline(2)
        sumWeights += weight

        ' Example 0 with a baseline factor of 0 and any nonzero scale: X = 923750/3000 ≈ 307.92, Y
        ' = 650000/3000 ≈ 216.67. The scale cancels in that case. If sumWeights is 0, Single
        ' division gives NaN or infinity instead of throwing.
        _demands(1) = sumX / sumWeights
        _demands(2) = sumY / sumWeights
        ' The centre is written to column 0 of the result grid, with X in row 1 and Y in row 2.
        SetArrayValue(_resultGrid, 1, 0, _demands(1))
        SetArrayValue(_resultGrid, 2, 0, _demands(2))

        ' The diagram emptied at the start is rebuilt only after the new centre has been stored.
        initAddflow()
        BuildLayout(0)
    End Sub

    ''' <summary>
    ''' Builds the help file path from HelpFilePath and entry 11110 of ColorNames, and shows context
    ''' help for this form with it.
    ''' </summary>
    Public Sub HilfeAufrufen()
        Dim strHelpFile As String =
 ConcatTwo(Helpers.FlexGridHelpers.HelpFilePath,
 Helpers.FlexGridHelpers.ColorNames(11110))

        Call ShowContextHelp(Me, strHelpFile)

    End Sub

    Private Sub HandleHelpRequested(ByVal sender As System.Object,
                   ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        Dim strHelpFile As String


        ' While FlexGridHelpers is not ready, help opens by topic ID through the navigator and the
        ' method returns before building the file path.
        If Not (Helpers.FlexGridHelpers.IsReady) Then
            Call ShowHelpWithNavigator(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, GetResourceObject(304528))
            Return
        End If


        ' Once ready, the handler uses the same path and call as HilfeAufrufen.
        strHelpFile = ConcatTwo(Helpers.FlexGridHelpers.HelpFilePath,
            Helpers.FlexGridHelpers.ColorNames(11110))
        Call ShowContextHelp(Me, strHelpFile)


        Return


    End Sub
End Class
End Namespace
