' Loads one of six built-in example datasets into the form's shared tables and then rebuilds the
' display from them. Beispiel first resets state with AllesInit and clears the BlockValues table.
' A Select Case on the preset number then sets ItemLimit, LayerCount, ColumnCount and HasOverride,
' and writes the preset's values through SetArrayValue2, SetArrayValue3 and direct Thresholds
' assignments. Only after every table and count is in place does it resize the two grids, show the
' counts in the text boxes, call BuildDiagram and DatenAufbau, and empty the chart's series.
Imports System.Drawing.Printing
Imports C1.Win.Chart
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Resources
Imports System.Management

Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index selects the preset, and only the values 1 to 6 have a case. Any other value skips the
    ''' Select Case entirely. The method still resets, clears BlockValues and rebuilds the grids and
    ''' diagram, using whatever ItemLimit and LayerCount are in effect after AllesInit.
    ''' </summary>
    Public Sub Beispiel(ByVal Index As Integer)
        ' The % suffix declares all three as Integer. a and b index the first two dimensions in
        ' the clearing loop, and b is reused later as the item index in the per-item fill loops of
        ' cases 1, 4, 5 and 6.
        Dim a%, b%, e%

        ' AllesInit runs before anything is written, so the preset values below are applied on top
        ' of its reset instead of being overwritten by it.
        AllesInit()

        ' Clears BlockValues over 2 × 3 × 24 = 144 slots. That box covers every index the cases
        ' write: at most first index 2, second index 3 and item 12. Whatever AllesInit does, slots
        ' a smaller preset does not write are therefore 0, for example column 2 and layer 3 when
        ' case 1 is loaded after case 4.
        For a = 1 To 2
            For b = 1 To 3
                For e = 1 To 24
                    SetArrayValue3(BlockValues, a, b, e, 0)
                Next
            Next
        Next

        ' In these presets SetArrayValue3 takes the table, then an index that runs up to ColumnCount,
        ' one up to LayerCount and one up to ItemLimit, and finally the value. SetArrayValue2 uses one
        ' index fewer. Each case sets its counts before writing, so its loops run over the new
        ' ItemLimit.
        Select Case Index
            ' Smallest preset: one column, two layers and four items. It writes 1 × 2 × 4 = 8
            ' BlockValues entries and two layer entries for each per-layer table.
            Case 1
                ItemLimit = 4
                LayerCount = 2
                ColumnCount = 1
                HasOverride = False
                ' Layer 1 runs 100, 90, 110, 100 over the four items, and layer 2 repeats that
                ' shape 100 higher (200, 190, 210, 200).
                SetArrayValue3(BlockValues, 1, 1, 1, 100)
                SetArrayValue3(BlockValues, 1, 1, 2, 90)
                SetArrayValue3(BlockValues, 1, 1, 3, 110)
                SetArrayValue3(BlockValues, 1, 1, 4, 100)
                SetArrayValue3(BlockValues, 1, 2, 1, 200)
                SetArrayValue3(BlockValues, 1, 2, 2, 190)
                SetArrayValue3(BlockValues, 1, 2, 3, 210)
                SetArrayValue3(BlockValues, 1, 2, 4, 200)
                ' Gains, BandValues and ChannelValues hold one value per column and item. Here
                ' every item of column 1 gets the same 200, 160 and 100.
                For b = 1 To ItemLimit
                    SetArrayValue2(Gains, 1, b, 200)
                    SetArrayValue2(BandValues, 1, b, 160)
                    SetArrayValue2(ChannelValues, 1, b, 100)
                Next
                ' The tilt, margin, coefficient, gain and phase tables take one value per column
                ' and layer. Each case writes exactly LayerCount entries for each column, here
                ' layers 1 and 2.
                SetArrayValue2(TiltValues, 1, 1, 36)
                SetArrayValue2(TiltValues, 1, 2, 220)
                SetArrayValue2(MarginValues, 1, 1, 4)
                SetArrayValue2(MarginValues, 1, 2, 4)
                ' Thresholds is indexed by column only. Single-column presets set just index 1,
                ' while the two-column cases 4 to 6 set indices 1 and 2.
                Thresholds(1) = 5
                ' In this preset Coefficients and GainValues swap values between the layers: layer
                ' 1 gets 1 and 0.5, and layer 2 gets 0.5 and 1.
                SetArrayValue2(Coefficients, 1, 1, 1)
                SetArrayValue2(Coefficients, 1, 2, 0.5)
                SetArrayValue2(GainValues, 1, 1, 0.5)
                SetArrayValue2(GainValues, 1, 2, 1)
                SetArrayValue2(PhaseValues, 1, 1, 0)
                SetArrayValue2(PhaseValues, 1, 2, 0)
                ' The first index of Deviations runs to LayerCount (rows 1 and 2 here, 1 to 3 in
                ' the later cases). EdgeValues uses only row 1, matching ColumnCount = 1.
                ' CellSamples is zeroed for each layer and item of column 1.
                For e = 1 To ItemLimit
                    SetArrayValue2(Deviations, 1, e, 99999)
                    SetArrayValue2(Deviations, 2, e, 99999)
                    SetArrayValue2(EdgeValues, 1, e, 99999)
                    SetArrayValue3(CellSamples, 1, 1, e, 0)
                    SetArrayValue3(CellSamples, 1, 2, e, 0)
                Next

            ' Largest item count: one column, three layers and 12 items, giving 1 × 3 × 12 = 36
            ' BlockValues entries. The clearing loop's 24-item range covers this.
            Case 2
                ItemLimit = 12
                LayerCount = 3
                ColumnCount = 1
                HasOverride = False
                SetArrayValue3(BlockValues, 1, 1, 1, 100)
                SetArrayValue3(BlockValues, 1, 1, 2, 90)
                SetArrayValue3(BlockValues, 1, 1, 3, 60)
                SetArrayValue3(BlockValues, 1, 1, 4, 150)
                SetArrayValue3(BlockValues, 1, 1, 5, 10)
                SetArrayValue3(BlockValues, 1, 1, 6, 50)
                SetArrayValue3(BlockValues, 1, 1, 7, 100)
                SetArrayValue3(BlockValues, 1, 1, 8, 250)
                SetArrayValue3(BlockValues, 1, 1, 9, 60)
                SetArrayValue3(BlockValues, 1, 1, 10, 40)
                SetArrayValue3(BlockValues, 1, 1, 11, 100)
                SetArrayValue3(BlockValues, 1, 1, 12, 180)
                SetArrayValue3(BlockValues, 1, 2, 1, 200)
                SetArrayValue3(BlockValues, 1, 2, 2, 190)
                SetArrayValue3(BlockValues, 1, 2, 3, 210)
                SetArrayValue3(BlockValues, 1, 2, 4, 200)
                SetArrayValue3(BlockValues, 1, 2, 5, 150)
                SetArrayValue3(BlockValues, 1, 2, 6, 120)
                SetArrayValue3(BlockValues, 1, 2, 7, 100)
                SetArrayValue3(BlockValues, 1, 2, 8, 280)
                SetArrayValue3(BlockValues, 1, 2, 9, 90)
                SetArrayValue3(BlockValues, 1, 2, 10, 50)
                SetArrayValue3(BlockValues, 1, 2, 11, 200)
                SetArrayValue3(BlockValues, 1, 2, 12, 250)
                ' Layer 3 first appears here, so case 1 never writes these slots. The clearing
                ' loop leaves them 0 when case 1 is loaded after this preset.
                SetArrayValue3(BlockValues, 1, 3, 1, 10)
                SetArrayValue3(BlockValues, 1, 3, 2, 140)
                SetArrayValue3(BlockValues, 1, 3, 3, 10)
                SetArrayValue3(BlockValues, 1, 3, 4, 150)
                SetArrayValue3(BlockValues, 1, 3, 5, 100)
                SetArrayValue3(BlockValues, 1, 3, 6, 200)
                SetArrayValue3(BlockValues, 1, 3, 7, 90)
                SetArrayValue3(BlockValues, 1, 3, 8, 50)
                SetArrayValue3(BlockValues, 1, 3, 9, 190)
                SetArrayValue3(BlockValues, 1, 3, 10, 80)
                SetArrayValue3(BlockValues, 1, 3, 11, 90)
                SetArrayValue3(BlockValues, 1, 3, 12, 150)
                ' Every one of the 12 items gets the same 500, 260 and 100 in column 1.
                For e = 1 To ItemLimit
                    SetArrayValue2(Gains, 1, e, 500)
                    SetArrayValue2(BandValues, 1, e, 260)
                    SetArrayValue2(ChannelValues, 1, e, 100)
                Next
                ' Per-layer values for layers 1 to 3. Layers 1 and 2 keep the tilt of 36 and
                ' change the second layer from 220 to 20 compared with case 1.
                SetArrayValue2(TiltValues, 1, 1, 36)
                SetArrayValue2(TiltValues, 1, 2, 20)
                SetArrayValue2(TiltValues, 1, 3, 10)
                SetArrayValue2(MarginValues, 1, 1, 3)
                SetArrayValue2(MarginValues, 1, 2, 3)
                SetArrayValue2(MarginValues, 1, 3, 5)
                Thresholds(1) = 6
                ' The third layer adds 0.8 to Coefficients and 1.2 to GainValues. Cases 4 to 6
                ' keep these but lower GainValues for layer 2 from 1 to 0.8.
                SetArrayValue2(Coefficients, 1, 1, 1)
                SetArrayValue2(Coefficients, 1, 2, 0.5)
                SetArrayValue2(Coefficients, 1, 3, 0.8)
                SetArrayValue2(GainValues, 1, 1, 0.5)
                SetArrayValue2(GainValues, 1, 2, 1)
                SetArrayValue2(GainValues, 1, 3, 1.2)
                SetArrayValue2(PhaseValues, 1, 1, 0)
                SetArrayValue2(PhaseValues, 1, 2, 0)
                SetArrayValue2(PhaseValues, 1, 3, 0)
                ' Deviations now needs three rows because LayerCount is 3. EdgeValues and
                ' CellSamples keep the single-column layout of case 1.
                For e = 1 To ItemLimit
                    SetArrayValue2(Deviations, 1, e, 99999)
                    SetArrayValue2(Deviations, 2, e, 99999)
                    SetArrayValue2(Deviations, 3, e, 99999)
                    SetArrayValue2(EdgeValues, 1, e, 99999)
                    SetArrayValue3(CellSamples, 1, 1, e, 0)
                    SetArrayValue3(CellSamples, 1, 2, e, 0)
                    SetArrayValue3(CellSamples, 1, 3, e, 0)
                Next

            ' Writes the same BlockValues, tilts, coefficients, gains and phases as case 2, but
            ' sets ItemLimit to 4 and uses different margins. All its per-item loops therefore
            ' cover items 1 to 4 only.
            Case 3
                ItemLimit = 4
                LayerCount = 3
                ColumnCount = 1
                HasOverride = False
                SetArrayValue3(BlockValues, 1, 1, 1, 100)
                SetArrayValue3(BlockValues, 1, 1, 2, 90)
                SetArrayValue3(BlockValues, 1, 1, 3, 60)
                SetArrayValue3(BlockValues, 1, 1, 4, 150)
                SetArrayValue3(BlockValues, 1, 1, 5, 10)
                SetArrayValue3(BlockValues, 1, 1, 6, 50)
                SetArrayValue3(BlockValues, 1, 1, 7, 100)
                SetArrayValue3(BlockValues, 1, 1, 8, 250)
                SetArrayValue3(BlockValues, 1, 1, 9, 60)
                SetArrayValue3(BlockValues, 1, 1, 10, 40)
                SetArrayValue3(BlockValues, 1, 1, 11, 100)
                SetArrayValue3(BlockValues, 1, 1, 12, 180)
                SetArrayValue3(BlockValues, 1, 2, 1, 200)
                SetArrayValue3(BlockValues, 1, 2, 2, 190)
                SetArrayValue3(BlockValues, 1, 2, 3, 210)
                SetArrayValue3(BlockValues, 1, 2, 4, 200)
                SetArrayValue3(BlockValues, 1, 2, 5, 150)
                SetArrayValue3(BlockValues, 1, 2, 6, 120)
                SetArrayValue3(BlockValues, 1, 2, 7, 100)
                SetArrayValue3(BlockValues, 1, 2, 8, 280)
                SetArrayValue3(BlockValues, 1, 2, 9, 90)
                SetArrayValue3(BlockValues, 1, 2, 10, 50)
                SetArrayValue3(BlockValues, 1, 2, 11, 200)
                SetArrayValue3(BlockValues, 1, 2, 12, 250)
                SetArrayValue3(BlockValues, 1, 3, 1, 10)
                SetArrayValue3(BlockValues, 1, 3, 2, 140)
                SetArrayValue3(BlockValues, 1, 3, 3, 10)
                SetArrayValue3(BlockValues, 1, 3, 4, 150)
                SetArrayValue3(BlockValues, 1, 3, 5, 100)
                SetArrayValue3(BlockValues, 1, 3, 6, 200)
                SetArrayValue3(BlockValues, 1, 3, 7, 90)
                SetArrayValue3(BlockValues, 1, 3, 8, 50)
                SetArrayValue3(BlockValues, 1, 3, 9, 190)
                SetArrayValue3(BlockValues, 1, 3, 10, 80)
                SetArrayValue3(BlockValues, 1, 3, 11, 90)
                SetArrayValue3(BlockValues, 1, 3, 12, 150)
                ' With ItemLimit 4 this loop writes items 1 to 4, against 1 to 12 in case 2.
                For e = 1 To ItemLimit
                    SetArrayValue2(Gains, 1, e, 500)
                    SetArrayValue2(BandValues, 1, e, 260)
                    SetArrayValue2(ChannelValues, 1, e, 100)
                Next
                SetArrayValue2(TiltValues, 1, 1, 36)
                SetArrayValue2(TiltValues, 1, 2, 20)
                SetArrayValue2(TiltValues, 1, 3, 10)
                ' Margins are 4, 2 and 6 here, against 3, 3 and 5 in case 2.
                SetArrayValue2(MarginValues, 1, 1, 4)
                SetArrayValue2(MarginValues, 1, 2, 2)
                SetArrayValue2(MarginValues, 1, 3, 6)
                Thresholds(1) = 6
                SetArrayValue2(Coefficients, 1, 1, 1)
                SetArrayValue2(Coefficients, 1, 2, 0.5)
                SetArrayValue2(Coefficients, 1, 3, 0.8)
                SetArrayValue2(GainValues, 1, 1, 0.5)
                SetArrayValue2(GainValues, 1, 2, 1)
                SetArrayValue2(GainValues, 1, 3, 1.2)
                SetArrayValue2(PhaseValues, 1, 1, 0)
                SetArrayValue2(PhaseValues, 1, 2, 0)
                SetArrayValue2(PhaseValues, 1, 3, 0)
                SetArrayValue2(EdgeValues, 1, 1, 99999)
                For e = 1 To ItemLimit
                    SetArrayValue2(Deviations, 1, e, 99999)
                    SetArrayValue2(Deviations, 2, e, 99999)
                    SetArrayValue2(Deviations, 3, e, 99999)
                    SetArrayValue2(EdgeValues, 1, e, 99999)
                    SetArrayValue3(CellSamples, 1, 1, e, 0)
                    SetArrayValue3(CellSamples, 1, 2, e, 0)
                    SetArrayValue3(CellSamples, 1, 3, e, 0)
                Next

            ' First two-column preset: ColumnCount 2, three layers and eight items. BlockValues is
            ' filled for 2 × 3 × 8 = 48 slots, and every per-column table gets a second column.
            Case 4
                ItemLimit = 8
                LayerCount = 3
                ColumnCount = 2
                HasOverride = False
                ' Column 1 block values, eight items for each of layers 1 to 3.
                SetArrayValue3(BlockValues, 1, 1, 1, 200)
                SetArrayValue3(BlockValues, 1, 1, 2, 190)
                SetArrayValue3(BlockValues, 1, 1, 3, 260)
                SetArrayValue3(BlockValues, 1, 1, 4, 150)
                SetArrayValue3(BlockValues, 1, 1, 5, 340)
                SetArrayValue3(BlockValues, 1, 1, 6, 50)
                SetArrayValue3(BlockValues, 1, 1, 7, 100)
                SetArrayValue3(BlockValues, 1, 1, 8, 250)
                SetArrayValue3(BlockValues, 1, 2, 1, 100)
                SetArrayValue3(BlockValues, 1, 2, 2, 190)
                SetArrayValue3(BlockValues, 1, 2, 3, 310)
                SetArrayValue3(BlockValues, 1, 2, 4, 100)
                SetArrayValue3(BlockValues, 1, 2, 5, 250)
                SetArrayValue3(BlockValues, 1, 2, 6, 20)
                SetArrayValue3(BlockValues, 1, 2, 7, 200)
                SetArrayValue3(BlockValues, 1, 2, 8, 280)
                SetArrayValue3(BlockValues, 1, 3, 1, 10)
                SetArrayValue3(BlockValues, 1, 3, 2, 140)
                SetArrayValue3(BlockValues, 1, 3, 3, 10)
                SetArrayValue3(BlockValues, 1, 3, 4, 150)
                SetArrayValue3(BlockValues, 1, 3, 5, 100)
                SetArrayValue3(BlockValues, 1, 3, 6, 250)
                SetArrayValue3(BlockValues, 1, 3, 7, 90)
                SetArrayValue3(BlockValues, 1, 3, 8, 50)
                ' Column 2 block values. Cases 5 and 6 repeat these 48 entries and the column 1
                ' entries unchanged.
                SetArrayValue3(BlockValues, 2, 1, 1, 100)
                SetArrayValue3(BlockValues, 2, 1, 2, 290)
                SetArrayValue3(BlockValues, 2, 1, 3, 60)
                SetArrayValue3(BlockValues, 2, 1, 4, 150)
                SetArrayValue3(BlockValues, 2, 1, 5, 10)
                SetArrayValue3(BlockValues, 2, 1, 6, 50)
                SetArrayValue3(BlockValues, 2, 1, 7, 100)
                SetArrayValue3(BlockValues, 2, 1, 8, 250)
                SetArrayValue3(BlockValues, 2, 2, 1, 250)
                SetArrayValue3(BlockValues, 2, 2, 2, 90)
                SetArrayValue3(BlockValues, 2, 2, 3, 10)
                SetArrayValue3(BlockValues, 2, 2, 4, 200)
                SetArrayValue3(BlockValues, 2, 2, 5, 50)
                SetArrayValue3(BlockValues, 2, 2, 6, 120)
                SetArrayValue3(BlockValues, 2, 2, 7, 380)
                SetArrayValue3(BlockValues, 2, 2, 8, 180)
                SetArrayValue3(BlockValues, 2, 3, 1, 10)
                SetArrayValue3(BlockValues, 2, 3, 2, 240)
                SetArrayValue3(BlockValues, 2, 3, 3, 10)
                SetArrayValue3(BlockValues, 2, 3, 4, 150)
                SetArrayValue3(BlockValues, 2, 3, 5, 200)
                SetArrayValue3(BlockValues, 2, 3, 6, 0)
                SetArrayValue3(BlockValues, 2, 3, 7, 90)
                SetArrayValue3(BlockValues, 2, 3, 8, 50)
                ' Both columns get identical per-item values of 500, 260 and 500.
                For b = 1 To ItemLimit
                    SetArrayValue2(Gains, 1, b, 500)
                    SetArrayValue2(BandValues, 1, b, 260)
                    SetArrayValue2(ChannelValues, 1, b, 500)
                    SetArrayValue2(Gains, 2, b, 500)
                    SetArrayValue2(BandValues, 2, b, 260)
                    SetArrayValue2(ChannelValues, 2, b, 500)
                Next
                ' In this preset the two columns differ only in BlockValues. Every other table
                ' gets the same values in column 1 and column 2.
                SetArrayValue2(TiltValues, 1, 1, 36)
                SetArrayValue2(TiltValues, 1, 2, 20)
                SetArrayValue2(TiltValues, 1, 3, 10)
                SetArrayValue2(TiltValues, 2, 1, 36)
                SetArrayValue2(TiltValues, 2, 2, 20)
                SetArrayValue2(TiltValues, 2, 3, 10)
                SetArrayValue2(MarginValues, 1, 1, 5)
                SetArrayValue2(MarginValues, 1, 2, 2)
                SetArrayValue2(MarginValues, 1, 3, 4)
                SetArrayValue2(MarginValues, 2, 1, 5)
                SetArrayValue2(MarginValues, 2, 2, 2)
                SetArrayValue2(MarginValues, 2, 3, 4)
                ' Thresholds rise to 25 for each column, against 5 or 6 in the single-column
                ' presets.
                Thresholds(1) = 25
                Thresholds(2) = 25
                SetArrayValue2(Coefficients, 1, 1, 1)
                SetArrayValue2(Coefficients, 1, 2, 0.5)
                SetArrayValue2(Coefficients, 1, 3, 0.8)
                SetArrayValue2(Coefficients, 2, 1, 1)
                SetArrayValue2(Coefficients, 2, 2, 0.5)
                SetArrayValue2(Coefficients, 2, 3, 0.8)
                SetArrayValue2(GainValues, 1, 1, 0.5)
                SetArrayValue2(GainValues, 1, 2, 0.8)
                SetArrayValue2(GainValues, 1, 3, 1.2)
                SetArrayValue2(GainValues, 2, 1, 0.5)
                SetArrayValue2(GainValues, 2, 2, 0.8)
                SetArrayValue2(GainValues, 2, 3, 1.2)
                SetArrayValue2(PhaseValues, 1, 1, 0)
                SetArrayValue2(PhaseValues, 1, 2, 0)
                SetArrayValue2(PhaseValues, 1, 3, 0)
                SetArrayValue2(PhaseValues, 2, 1, 0)
                SetArrayValue2(PhaseValues, 2, 2, 0)
                SetArrayValue2(PhaseValues, 2, 3, 0)
                ' Deviations rows follow LayerCount (1 to 3). EdgeValues row 1 is written here and
                ' row 2 in the next loop, one row per column. The rows are separate slots, so
                ' splitting them across loops gives the same table.
                For e = 1 To ItemLimit
                    SetArrayValue2(Deviations, 1, e, 99999)
                    SetArrayValue2(Deviations, 2, e, 99999)
                    SetArrayValue2(Deviations, 3, e, 99999)
                    SetArrayValue2(EdgeValues, 1, e, 99999)
                Next
                For e = 1 To ItemLimit
                    SetArrayValue2(EdgeValues, 2, e, 99999)
                Next
                ' CellSamples is zeroed per column, layer and item: 2 × 3 × 8 = 48 slots across
                ' these two loops.
                For e = 1 To ItemLimit
                    SetArrayValue3(CellSamples, 1, 1, e, 0)
                    SetArrayValue3(CellSamples, 1, 2, e, 0)
                    SetArrayValue3(CellSamples, 1, 3, e, 0)
                Next
                For e = 1 To ItemLimit
                    SetArrayValue3(CellSamples, 2, 1, e, 0)
                    SetArrayValue3(CellSamples, 2, 2, e, 0)
                    SetArrayValue3(CellSamples, 2, 3, e, 0)
                Next
                ' Volumes has a first index from 1 to 3 and two further indices from 1 to 2, and
                ' only the two-column presets write it. For each first index the off-diagonal
                ' slots (1,2) and (2,1) get the same value (3, 1 and 2 for first index 1, 2 and
                ' 3). The diagonal slots (1,1) and (2,2) get 99999, so each 2 × 2 block is
                ' symmetric.
                SetArrayValue3(Volumes, 1, 1, 2, 3)
                SetArrayValue3(Volumes, 1, 1, 1, 99999)
                SetArrayValue3(Volumes, 1, 2, 1, 3)
                SetArrayValue3(Volumes, 1, 2, 2, 99999)
                SetArrayValue3(Volumes, 2, 1, 2, 1)
                SetArrayValue3(Volumes, 2, 1, 1, 99999)
                SetArrayValue3(Volumes, 2, 2, 1, 1)
                SetArrayValue3(Volumes, 2, 2, 2, 99999)
                SetArrayValue3(Volumes, 3, 1, 2, 2)
                SetArrayValue3(Volumes, 3, 1, 1, 99999)
                SetArrayValue3(Volumes, 3, 2, 1, 2)
                SetArrayValue3(Volumes, 3, 2, 2, 99999)

            ' Same layout and BlockValues as case 4. It differs in HasOverride and in the
            ' per-item, phase, deviation, edge and sample values set below.
            Case 5
                ItemLimit = 8
                LayerCount = 3
                ColumnCount = 2
                ' Case 5 is the only preset that ends with HasOverride True.
                HasOverride = True
                SetArrayValue3(BlockValues, 1, 1, 1, 200)
                SetArrayValue3(BlockValues, 1, 1, 2, 190)
                SetArrayValue3(BlockValues, 1, 1, 3, 260)
                SetArrayValue3(BlockValues, 1, 1, 4, 150)
                SetArrayValue3(BlockValues, 1, 1, 5, 340)
                SetArrayValue3(BlockValues, 1, 1, 6, 50)
                SetArrayValue3(BlockValues, 1, 1, 7, 100)
                SetArrayValue3(BlockValues, 1, 1, 8, 250)
                SetArrayValue3(BlockValues, 1, 2, 1, 100)
                SetArrayValue3(BlockValues, 1, 2, 2, 190)
                SetArrayValue3(BlockValues, 1, 2, 3, 310)
                SetArrayValue3(BlockValues, 1, 2, 4, 100)
                SetArrayValue3(BlockValues, 1, 2, 5, 250)
                SetArrayValue3(BlockValues, 1, 2, 6, 20)
                SetArrayValue3(BlockValues, 1, 2, 7, 200)
                SetArrayValue3(BlockValues, 1, 2, 8, 280)
                SetArrayValue3(BlockValues, 1, 3, 1, 10)
                SetArrayValue3(BlockValues, 1, 3, 2, 140)
                SetArrayValue3(BlockValues, 1, 3, 3, 10)
                SetArrayValue3(BlockValues, 1, 3, 4, 150)
                SetArrayValue3(BlockValues, 1, 3, 5, 100)
                SetArrayValue3(BlockValues, 1, 3, 6, 250)
                SetArrayValue3(BlockValues, 1, 3, 7, 90)
                SetArrayValue3(BlockValues, 1, 3, 8, 50)
                SetArrayValue3(BlockValues, 2, 1, 1, 100)
                SetArrayValue3(BlockValues, 2, 1, 2, 290)
                SetArrayValue3(BlockValues, 2, 1, 3, 60)
                SetArrayValue3(BlockValues, 2, 1, 4, 150)
                SetArrayValue3(BlockValues, 2, 1, 5, 10)
                SetArrayValue3(BlockValues, 2, 1, 6, 50)
                SetArrayValue3(BlockValues, 2, 1, 7, 100)
                SetArrayValue3(BlockValues, 2, 1, 8, 250)
                SetArrayValue3(BlockValues, 2, 2, 1, 250)
                SetArrayValue3(BlockValues, 2, 2, 2, 90)
                SetArrayValue3(BlockValues, 2, 2, 3, 10)
                SetArrayValue3(BlockValues, 2, 2, 4, 200)
                SetArrayValue3(BlockValues, 2, 2, 5, 50)
                SetArrayValue3(BlockValues, 2, 2, 6, 120)
                SetArrayValue3(BlockValues, 2, 2, 7, 380)
                SetArrayValue3(BlockValues, 2, 2, 8, 180)
                SetArrayValue3(BlockValues, 2, 3, 1, 10)
                SetArrayValue3(BlockValues, 2, 3, 2, 240)
                SetArrayValue3(BlockValues, 2, 3, 3, 10)
                SetArrayValue3(BlockValues, 2, 3, 4, 150)
                SetArrayValue3(BlockValues, 2, 3, 5, 200)
                SetArrayValue3(BlockValues, 2, 3, 6, 0)
                SetArrayValue3(BlockValues, 2, 3, 7, 90)
                SetArrayValue3(BlockValues, 2, 3, 8, 50)
                ' Gains drop to 300 and ChannelValues to 200 in both columns. BandValues stays at
                ' 260.
                For b = 1 To ItemLimit
                    SetArrayValue2(Gains, 1, b, 300)
                    SetArrayValue2(BandValues, 1, b, 260)
                    SetArrayValue2(ChannelValues, 1, b, 200)
                    SetArrayValue2(Gains, 2, b, 300)
                    SetArrayValue2(BandValues, 2, b, 260)
                    SetArrayValue2(ChannelValues, 2, b, 200)
                Next
                SetArrayValue2(TiltValues, 1, 1, 36)
                SetArrayValue2(TiltValues, 1, 2, 20)
                SetArrayValue2(TiltValues, 1, 3, 10)
                SetArrayValue2(TiltValues, 2, 1, 36)
                SetArrayValue2(TiltValues, 2, 2, 20)
                SetArrayValue2(TiltValues, 2, 3, 10)
                SetArrayValue2(MarginValues, 1, 1, 5)
                SetArrayValue2(MarginValues, 1, 2, 2)
                SetArrayValue2(MarginValues, 1, 3, 4)
                SetArrayValue2(MarginValues, 2, 1, 5)
                SetArrayValue2(MarginValues, 2, 2, 2)
                SetArrayValue2(MarginValues, 2, 3, 4)
                Thresholds(1) = 25
                Thresholds(2) = 25
                SetArrayValue2(Coefficients, 1, 1, 1)
                SetArrayValue2(Coefficients, 1, 2, 0.5)
                SetArrayValue2(Coefficients, 1, 3, 0.8)
                SetArrayValue2(Coefficients, 2, 1, 1)
                SetArrayValue2(Coefficients, 2, 2, 0.5)
                SetArrayValue2(Coefficients, 2, 3, 0.8)
                SetArrayValue2(GainValues, 1, 1, 0.5)
                SetArrayValue2(GainValues, 1, 2, 0.8)
                SetArrayValue2(GainValues, 1, 3, 1.2)
                SetArrayValue2(GainValues, 2, 1, 0.5)
                SetArrayValue2(GainValues, 2, 2, 0.8)
                SetArrayValue2(GainValues, 2, 3, 1.2)
                ' PhaseValues is 10 for every column and layer here, while every other preset
                ' writes 0.
                SetArrayValue2(PhaseValues, 1, 1, 10)
                SetArrayValue2(PhaseValues, 1, 2, 10)
                SetArrayValue2(PhaseValues, 1, 3, 10)
                SetArrayValue2(PhaseValues, 2, 1, 10)
                SetArrayValue2(PhaseValues, 2, 2, 10)
                SetArrayValue2(PhaseValues, 2, 3, 10)
                ' Deviations get 38 for each layer and item, in place of the 99999 used by the
                ' other presets.
                For e = 1 To ItemLimit
                    SetArrayValue2(Deviations, 1, e, 38)
                    SetArrayValue2(Deviations, 2, e, 38)
                    SetArrayValue2(Deviations, 3, e, 38)
                Next
                ' EdgeValues are 200 per column and item, against 99999 in case 4 and 100 in case
                ' 6.
                For e = 1 To ItemLimit
                    SetArrayValue2(EdgeValues, 1, e, 200)
                    SetArrayValue2(EdgeValues, 2, e, 200)
                Next
                ' CellSamples start at 10 instead of the 0 of cases 1 to 4. Case 6 uses the same
                ' 10.
                For e = 1 To ItemLimit
                    SetArrayValue3(CellSamples, 1, 1, e, 10)
                    SetArrayValue3(CellSamples, 1, 2, e, 10)
                    SetArrayValue3(CellSamples, 1, 3, e, 10)
                Next
                For e = 1 To ItemLimit
                    SetArrayValue3(CellSamples, 2, 1, e, 10)
                    SetArrayValue3(CellSamples, 2, 2, e, 10)
                    SetArrayValue3(CellSamples, 2, 3, e, 10)
                Next
                ' The Volumes pattern is identical to case 4's.
                SetArrayValue3(Volumes, 1, 1, 2, 3)
                SetArrayValue3(Volumes, 1, 1, 1, 99999)
                SetArrayValue3(Volumes, 1, 2, 1, 3)
                SetArrayValue3(Volumes, 1, 2, 2, 99999)
                SetArrayValue3(Volumes, 2, 1, 2, 1)
                SetArrayValue3(Volumes, 2, 1, 1, 99999)
                SetArrayValue3(Volumes, 2, 2, 1, 1)
                SetArrayValue3(Volumes, 2, 2, 2, 99999)
                SetArrayValue3(Volumes, 3, 1, 2, 2)
                SetArrayValue3(Volumes, 3, 1, 1, 99999)
                SetArrayValue3(Volumes, 3, 2, 1, 2)
                SetArrayValue3(Volumes, 3, 2, 2, 99999)

            ' Same layout and BlockValues as case 4, with HasOverride False. It differs in the
            ' per-item gains, EdgeValues of 100 and CellSamples of 10.
            Case 6
                ItemLimit = 8
                LayerCount = 3
                ColumnCount = 2
                HasOverride = False
                SetArrayValue3(BlockValues, 1, 1, 1, 200)
                SetArrayValue3(BlockValues, 1, 1, 2, 190)
                SetArrayValue3(BlockValues, 1, 1, 3, 260)
                SetArrayValue3(BlockValues, 1, 1, 4, 150)
                SetArrayValue3(BlockValues, 1, 1, 5, 340)
                SetArrayValue3(BlockValues, 1, 1, 6, 50)
                SetArrayValue3(BlockValues, 1, 1, 7, 100)
                SetArrayValue3(BlockValues, 1, 1, 8, 250)
                SetArrayValue3(BlockValues, 1, 2, 1, 100)
                SetArrayValue3(BlockValues, 1, 2, 2, 190)
                SetArrayValue3(BlockValues, 1, 2, 3, 310)
                SetArrayValue3(BlockValues, 1, 2, 4, 100)
                SetArrayValue3(BlockValues, 1, 2, 5, 250)
                SetArrayValue3(BlockValues, 1, 2, 6, 20)
                SetArrayValue3(BlockValues, 1, 2, 7, 200)
                SetArrayValue3(BlockValues, 1, 2, 8, 280)
                SetArrayValue3(BlockValues, 1, 3, 1, 10)
                SetArrayValue3(BlockValues, 1, 3, 2, 140)
                SetArrayValue3(BlockValues, 1, 3, 3, 10)
                SetArrayValue3(BlockValues, 1, 3, 4, 150)
                SetArrayValue3(BlockValues, 1, 3, 5, 100)
                SetArrayValue3(BlockValues, 1, 3, 6, 250)
                SetArrayValue3(BlockValues, 1, 3, 7, 90)
                SetArrayValue3(BlockValues, 1, 3, 8, 50)
                SetArrayValue3(BlockValues, 2, 1, 1, 100)
                SetArrayValue3(BlockValues, 2, 1, 2, 290)
                SetArrayValue3(BlockValues, 2, 1, 3, 60)
                SetArrayValue3(BlockValues, 2, 1, 4, 150)
                SetArrayValue3(BlockValues, 2, 1, 5, 10)
                SetArrayValue3(BlockValues, 2, 1, 6, 50)
                SetArrayValue3(BlockValues, 2, 1, 7, 100)
                SetArrayValue3(BlockValues, 2, 1, 8, 250)
                SetArrayValue3(BlockValues, 2, 2, 1, 250)
                SetArrayValue3(BlockValues, 2, 2, 2, 90)
                SetArrayValue3(BlockValues, 2, 2, 3, 10)
                SetArrayValue3(BlockValues, 2, 2, 4, 200)
                SetArrayValue3(BlockValues, 2, 2, 5, 50)
                SetArrayValue3(BlockValues, 2, 2, 6, 120)
                SetArrayValue3(BlockValues, 2, 2, 7, 380)
                SetArrayValue3(BlockValues, 2, 2, 8, 180)
                SetArrayValue3(BlockValues, 2, 3, 1, 10)
                SetArrayValue3(BlockValues, 2, 3, 2, 240)
                SetArrayValue3(BlockValues, 2, 3, 3, 10)
                SetArrayValue3(BlockValues, 2, 3, 4, 150)
                SetArrayValue3(BlockValues, 2, 3, 5, 200)
                SetArrayValue3(BlockValues, 2, 3, 6, 0)
                SetArrayValue3(BlockValues, 2, 3, 7, 90)
                SetArrayValue3(BlockValues, 2, 3, 8, 50)
                ' Only preset where the two columns get different per-item values: Gains is 375 in
                ' column 1 and 400 in column 2.
                For b = 1 To ItemLimit
                    SetArrayValue2(Gains, 1, b, 375)
                    SetArrayValue2(BandValues, 1, b, 260)
                    SetArrayValue2(ChannelValues, 1, b, 500)
                    SetArrayValue2(Gains, 2, b, 400)
                    SetArrayValue2(BandValues, 2, b, 260)
                    SetArrayValue2(ChannelValues, 2, b, 500)
                Next
                SetArrayValue2(TiltValues, 1, 1, 36)
                SetArrayValue2(TiltValues, 1, 2, 20)
                SetArrayValue2(TiltValues, 1, 3, 10)
                SetArrayValue2(TiltValues, 2, 1, 36)
                SetArrayValue2(TiltValues, 2, 2, 20)
                SetArrayValue2(TiltValues, 2, 3, 10)
                SetArrayValue2(MarginValues, 1, 1, 5)
                SetArrayValue2(MarginValues, 1, 2, 2)
                SetArrayValue2(MarginValues, 1, 3, 4)
                SetArrayValue2(MarginValues, 2, 1, 5)
                SetArrayValue2(MarginValues, 2, 2, 2)
                SetArrayValue2(MarginValues, 2, 3, 4)
                Thresholds(1) = 25
                Thresholds(2) = 25
                SetArrayValue2(Coefficients, 1, 1, 1)
                SetArrayValue2(Coefficients, 1, 2, 0.5)
                SetArrayValue2(Coefficients, 1, 3, 0.8)
                SetArrayValue2(Coefficients, 2, 1, 1)
                SetArrayValue2(Coefficients, 2, 2, 0.5)
                SetArrayValue2(Coefficients, 2, 3, 0.8)
                SetArrayValue2(GainValues, 1, 1, 0.5)
                SetArrayValue2(GainValues, 1, 2, 0.8)
                SetArrayValue2(GainValues, 1, 3, 1.2)
                SetArrayValue2(GainValues, 2, 1, 0.5)
                SetArrayValue2(GainValues, 2, 2, 0.8)
                SetArrayValue2(GainValues, 2, 3, 1.2)
                SetArrayValue2(PhaseValues, 1, 1, 0)
                SetArrayValue2(PhaseValues, 1, 2, 0)
                SetArrayValue2(PhaseValues, 1, 3, 0)
                SetArrayValue2(PhaseValues, 2, 1, 0)
                SetArrayValue2(PhaseValues, 2, 2, 0)
                SetArrayValue2(PhaseValues, 2, 3, 0)
                ' Deviations return to 99999 as in case 4, while EdgeValues below are 100 for both
                ' columns.
                For e = 1 To ItemLimit
                    SetArrayValue2(Deviations, 1, e, 99999)
                    SetArrayValue2(Deviations, 2, e, 99999)
                    SetArrayValue2(Deviations, 3, e, 99999)
                Next
                For e = 1 To ItemLimit
                    SetArrayValue2(EdgeValues, 1, e, 100)
                    SetArrayValue2(EdgeValues, 2, e, 100)
                Next
                For e = 1 To ItemLimit
                    SetArrayValue3(CellSamples, 1, 1, e, 10)
                    SetArrayValue3(CellSamples, 1, 2, e, 10)
                    SetArrayValue3(CellSamples, 1, 3, e, 10)
                Next
                For e = 1 To ItemLimit
                    SetArrayValue3(CellSamples, 2, 1, e, 10)
                    SetArrayValue3(CellSamples, 2, 2, e, 10)
                    SetArrayValue3(CellSamples, 2, 3, e, 10)
                Next
                SetArrayValue3(Volumes, 1, 1, 2, 3)
                SetArrayValue3(Volumes, 1, 1, 1, 99999)
                SetArrayValue3(Volumes, 1, 2, 1, 3)
                SetArrayValue3(Volumes, 1, 2, 2, 99999)
                SetArrayValue3(Volumes, 2, 1, 2, 1)
                SetArrayValue3(Volumes, 2, 1, 1, 99999)
                SetArrayValue3(Volumes, 2, 2, 1, 1)
                SetArrayValue3(Volumes, 2, 2, 2, 99999)
                SetArrayValue3(Volumes, 3, 1, 2, 2)
                SetArrayValue3(Volumes, 3, 1, 1, 99999)
                SetArrayValue3(Volumes, 3, 2, 1, 2)
                SetArrayValue3(Volumes, 3, 2, 2, 99999)
                HasOverride = False
        End Select

        ' Both grids get 1 + LayerCount × 2 columns, taken from the count the case just set: 5 for
        ' case 1 (two layers) and 7 for cases 2 to 6 (three layers). This runs after the Select
        ' Case so the width matches the loaded preset.
        SetGridColumnCount(GetGridColumns(GetList20(Me)), 1 + LayerCount * 2)
        SetGridColumnCount(GetGridColumns(GetList21(Me)), 1 + LayerCount * 2)
        ' The two text boxes receive the new ItemLimit and LayerCount through FormatValue, so they
        ' show the counts of the preset just loaded.
        SetTextBoxText(GetPerBox(Me), FormatValue(ItemLimit, ""))
        SetTextBoxText(GetProdBox(Me), FormatValue(LayerCount, ""))
        ' BuildDiagram and DatenAufbau are called only after every table, count, grid width and
        ' text box has been set, so both run against the complete preset. Moved before the Select
        ' Case, they would run on the state left by AllesInit and the clearing loop.
        BuildDiagram()
        DatenAufbau()
        ' Runs last, after both build calls, so the chart ends with an empty Series collection.
        ' The result of GetFlexChart1 is cast to FlexChart to reach Series.
        ClearSeries(CType(GetFlexChart1(Me), FlexChart).Series)
    End Sub

End Class
End Namespace
