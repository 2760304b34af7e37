' Handles the transport-problem form's saving, grid context-menu actions and startup. Speichern
' writes the cost matrix and its row and column values to a semicolon-separated text file. The
' copy, TeX copy, Excel and print menu entries act on whichever C1FlexGrid opened
' ContextMenuStrip1, and the copy entries pass that grid's row and column counts on. The
' constructor adds a menu entry that opens help and sets localized captions.
Imports C1.Win.C1FlexGrid
Namespace PMT
Partial Public Class TRPROB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Speichern reads these from index 1 up, so index 0 goes unused and _rowCount may not exceed
    ''' 13 nor _columnCount 16.
    ''' </summary>
    Dim CostMatrix(13, 16) As Integer
    Dim _rowValues(13) As Integer
    Dim _columnValues(16) As Integer
    Dim WeightMatrix(13, 16) As Integer
    Dim _baseValues(12) As Integer
    Dim _defaultValues(15) As Integer


    ''' <summary>
    ''' Writes the fixed value 7, then _rowCount, then _columnCount, each on its own line. Then it
    ''' writes one line per column and finally one line of row values.
    ''' </summary>
    Sub Speichern(ByVal Datei As String)
        Dim fn As Object, ausgabe As String, Abst As String, Trenner As Single
        Dim i As Integer, j As Integer

        ' Chr(59) is the semicolon that separates values on a line.
        Abst = Chr(59)
        Trenner = 7
        fn = FreeFile()
        FileOpen(fn, Datei, OpenMode.Output)
        Try
        PrintLine(fn, CStr(Trenner) & "")
        PrintLine(fn, CStr(_rowCount) & Abst)
        PrintLine(fn, CStr(_columnCount) & "")
        ' Each line holds one column: its costs for every row, then that column's value. With two
        ' rows, costs 4 and 5, and column value 9, the line is "4;5;9".
        For i = 1 To _columnCount
            ausgabe = ""
            For j = 1 To _rowCount
                ausgabe = ausgabe & Format(CostMatrix(j, i), "") & Abst
            Next j
            ausgabe = ausgabe & Format(_columnValues(i), "") & ""
            PrintLine(fn, ausgabe)
        Next i

        ' Every row value is followed by a semicolon, the last one too.
        ausgabe = ""
        For j = 1 To _rowCount
            ausgabe = ausgabe & Format(_rowValues(j), "") & Abst
        Next j
        PrintLine(fn, ausgabe)
        Finally
        ' Runs even when a write fails, so the file handle is always released.
        FileClose(fn)
        End Try

    End Sub

    Private Sub OnPrintClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        InvokeHelperPair(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnExcelSaveClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click
        InvokeHelperSecond(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), "")
    End Sub

    Private Sub OnCopyClick(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click

        Dim zel, spa As Integer

        ' The counts come from list2, glsys or ergeb, depending on which branch matches. If none
        ' does, both stay 0 when passed on.
        If ContextMenuStrip1.SourceControl.Name = "" Then
            zel = list2.Rows.Count
            spa = list2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl Is glsys Then
            zel = glsys.Rows.Count
            spa = glsys.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl Is ergeb Then
            zel = ergeb.Rows.Count
            spa = ergeb.Cols.Count
        End If

        ProcessGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), zel, spa)

    End Sub

    Private Sub OnTexCopyClick(sender As Object, e As EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click

        Dim zel As Integer
        Dim spa As Integer
        If ContextMenuStrip1.SourceControl.Name = "" Then
            zel = list2.Rows.Count
            spa = list2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl Is glsys Then
            zel = glsys.Rows.Count
            spa = glsys.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl Is ergeb Then
            zel = ergeb.Rows.Count
            spa = ergeb.Cols.Count
        End If
        MergeGridRange(CType(ContextMenuStrip1.SourceControl, C1FlexGrid), zel, spa)
    End Sub


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem Aufruf InitializeComponent() hinzu.
        Try
            ' Exceptions while adding the menu entry are caught and ignored, so the form still
            ' opens without it.
            Dim men1 As New ToolStripMenuItem
            With men1
                .Text = "Lastprofile laden"
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler men1.Click, AddressOf ShowHelp
            End With
            ' Count - 1 places the entry just before the current last item.
            MenuStrip1.Items.Insert(MenuStrip1.Items.Count - 1, men1)

        Catch excep As Exception
            Dim fehler As Exception = excep

        End Try
        Me.Text = Localization.SharedState.TrprobTitle
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1Text
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2Text
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3Text
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        Button1.Text = "" & Localization.SharedState.Button1Caption
        lblAnzahlNachfrager.Text = Localization.SharedState.DemanderCountText & ""
        lblAnzahlAnbieter.Text = Localization.SharedState.SharedSlot059 & ""

    End Sub


    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            ' Focus errors are swallowed because they do not affect the form's content.
            lblAnzahlNachfrager.Select()
        Catch excep As Exception
            Dim fehler As Exception = excep

        End Try
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs)
        ' Called from the menu entry added in the constructor.
        HilfeAufrufen()
    End Sub


End Class
End Namespace
