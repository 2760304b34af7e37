' Writes the form's diagram data to a text file in a fixed order: a header, then blocks of rows
' taken from the form's arrays. Speichern first calls DatenUebernahme, then writes the header and
' each block in sequence. The same 1-based counts drive every loop: ColumnCount, LayerCount and
' ItemLimit. A reader must consume the blocks in exactly this order and with the same counts.
Imports Geometry
Imports Helpers

Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written into the header, and sets the inner loop range of the MarginValues block.
    ''' </summary>
    Private LayerCount As Integer
    ''' <summary>
    ''' Written into the header, and sets the per-column row count of the first three blocks.
    ''' </summary>
    Private ItemLimit As Integer

    ''' <summary>
    ''' For example, ColumnCount=2, ItemLimit=3 and LayerCount=4 give 6+6+3+8+1+1 = 25 data rows
    ''' after the header.
    ''' </summary>
    Public Sub Speichern(Datei As String)
        Dim fs As Object
        Dim Zeile As String
        Dim iSpieltag As Integer
        Dim iVerein As Integer
        Dim iR As Integer
        Dim Anfang As Single

        ' Called before the file is opened, so the arrays are read only after DatenUebernahme has
        ' run.
        DatenUebernahme()
        Anfang = 7
        ' FreeFile returns an unused file number. It is held in an Object, so every file call
        ' converts it with CInt.
        fs = FreeFile()
        FileOpen(CInt(fs), Datei, OpenMode.Output)
        ' FileOpen sits before the Try, so a failed open skips the Finally and no close is
        ' attempted.
        Try

        ' Print writes no line terminator, so records are split only by the strings the code
        ' appends.
        Print(CInt(fs), Anfang & GetResourceObject(2424))
        Print(CInt(fs), CStr(ColumnCount) & UiDefaults.delimiter)
        Print(CInt(fs), CStr(LayerCount) & UiDefaults.delimiter)
        Print(CInt(fs), CStr(ItemLimit) & UiDefaults.delimiter)
        Print(CInt(fs), CStr(HasOverride) & GetResourceObject(2424))

        ' The first block has one row per column and item: Gains, BandValues, ChannelValues and
        ' BlockValues slices 1 to 3.
        For iSpieltag = 1 To ColumnCount
            For iVerein = 1 To ItemLimit

                Zeile = Format(Gains(iSpieltag, iVerein), "") & UiDefaults.delimiter
                ' Each value after the first is read by calling, through CallByName, the member
                ' named by a resource string, with FlexGridHelpers.Culture as its argument.
                Zeile = Zeile & CallByName(BandValues(iSpieltag, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(ChannelValues(iSpieltag, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(BlockValues(iSpieltag, 1, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(BlockValues(iSpieltag, 2, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(BlockValues(iSpieltag, 3, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & GetResourceObject(2424)
                Print(CInt(fs), Zeile)

            Next iVerein
        Next iSpieltag

        ' The second block holds the three CellSamples slices for each column and item.
        For iSpieltag = 1 To ColumnCount
            For iVerein = 1 To ItemLimit

                Zeile = Format(CellSamples(iSpieltag, 1, iVerein), "") & UiDefaults.delimiter
                Zeile = Zeile & CallByName(CellSamples(iSpieltag, 2, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(CellSamples(iSpieltag, 3, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & GetResourceObject(2424)
                Print(CInt(fs), Zeile)

            Next iVerein
        Next iSpieltag

        ' The third block has one row per item and no column loop.
        For iVerein = 1 To ItemLimit

            Zeile = Format(EdgeValues(1, iVerein), "") & UiDefaults.delimiter
            Zeile = Zeile & CallByName(EdgeValues(2, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
            Zeile = Zeile & CallByName(Deviations(1, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
            Zeile = Zeile & CallByName(Deviations(2, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
            Zeile = Zeile & CallByName(Deviations(3, iVerein), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & GetResourceObject(2424)
            Print(CInt(fs), Zeile)

        Next iVerein

        ' In the fourth block, the inner loop runs to LayerCount rather than ItemLimit.
        For iSpieltag = 1 To ColumnCount
            For iR = 1 To LayerCount

                Zeile = Format(MarginValues(iSpieltag, iR), "") & UiDefaults.delimiter
                Zeile = Zeile & CallByName(PhaseValues(iSpieltag, iR), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(Coefficients(iSpieltag, iR), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(GainValues(iSpieltag, iR), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
                Zeile = Zeile & CallByName(TiltValues(iSpieltag, iR), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & GetResourceObject(2424)
                Print(CInt(fs), Zeile)

            Next iR
        Next iSpieltag

        Zeile = CallByName(Thresholds(1), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
        Zeile = Zeile & CallByName(Thresholds(2), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & GetResourceObject(2424)
        Print(CInt(fs), Zeile)

        ' Only the entries at second and third index 2 and 1 are written.
        Zeile = CallByName(Volumes(1, 2, 1), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
        Zeile = Zeile & CallByName(Volumes(2, 2, 1), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & UiDefaults.delimiter
        Zeile = Zeile & CallByName(Volumes(3, 2, 1), GetResourceObject(25878), CallType.Get, FlexGridHelpers.Culture) & GetResourceObject(2424)
        Print(CInt(fs), Zeile)

        Finally
        ' Runs even if a CallByName call throws partway through, which leaves a partial file.
        FileClose(CInt(fs))
        End Try

    End Sub
End Class
End Namespace
