' Sets up the order-sequencing form: the constructor adds a help menu entry and fills every
' visible caption from the shared localization state, and the handlers pass user actions on to
' sequencing and column-sizing routines defined elsewhere in the class. The Single, Integer and
' Long arrays are class-level buffers that the rest of the partial class can share.
Imports System.Math
Imports Lassalle.Flow


Namespace PMT
Partial Public Class Ablauf
    Inherits System.Windows.Forms.Form

    Dim _exportInProgress As Boolean = False

    ''' <summary>
    ''' In Visual Basic the bound 20 is the upper index, so each of these arrays holds 21 elements,
    ''' indexed 0 through 20.
    ''' </summary>
    Dim _cellWidths(20) As Single
    Dim _rowHeights(20) As Single
    Dim _minWidths(20) As Single
    Dim _cellHeights(20) As Single
    Dim _cellOffsets(20) As Single
    Dim _sizeBuffer6(20) As Single
    Dim _indexBuffer(20) As Integer
    Dim _priorities(20) As Single
    Dim _timestampBuffer(20) As Long

    Private Sub OnFcfsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles radFCFS.Click
        ' Clicking the FCFS option re-runs the sequencing with the currently selected rule.
        ApplySequencingRule()
    End Sub

    Private Sub HandlePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub OnSplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles C1Sizer1.SplitterMoved
        ' Moving the sizer splitter changes the space available to the grid, so the column widths
        ' are recalculated; no sender or event data is passed.
        AutoSizeColumns(Nothing, Nothing)
    End Sub

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        'Menueeinträge mit Handlern verknüpfen
        Dim i As Integer
        ' If the menu strip were empty, Insert would get index -1 and throw; the empty Catch lets
        ' the constructor carry on to the caption setup.
        Try
            Dim neu As New ToolStripMenuItem
            With neu
                .Text = ""
                ' Builds a new font with the same name, style and unit, two points larger than the
                ' item's default font.
                .Font = New Font(.Font.Name, _
                                  .Font.Size + 2, _
                                  .Font.Style, _
                                  .Font.Unit)
                AddHandler neu.Click, AddressOf HilfeAufrufen
            End With
            i = MenuStrip1.Items.Count
            ' Inserts just before the last menu item; with four items the new entry goes to index
            ' 3 and the former last item moves to index 4.
            MenuStrip1.Items.Insert(i - 1, neu)
        Catch ex As Exception
        End Try

        ' Captions are set after InitializeComponent because the controls only exist once it has
        ' run.
        Me.Text = Localization.SharedState.FormTitle
        DateiToolStripMenuItem.Text = Localization.SharedState.FileMenu
        ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenu
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesMenu
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3
        Beispiel4ToolStripMenuItem.Text = Localization.SharedState.Example4 & ""
        lblAnzahlAuftrage.Text = Localization.SharedState.OrderCountLabel & ""
        radFCFS.Text = ""
        radLOZ.Text = Localization.SharedState.LozRule
        radKOZ.Text = Localization.SharedState.KozRule
        radAuftragsIndex.Text = Localization.SharedState.OrderIndexRule
        radLiefertermin.Text = Localization.SharedState.DueDateRule
        radHodgson.Text = Localization.SharedState.HodgsonRule

        Dim a As String
        ' Upper-cases only the first character of the caption, so "priority rule" becomes
        ' "Priority rule".
        a = Localization.SharedState.PriorityRuleCaption.Substring(0, 1).ToUpper()
        GroupBox1.Text = a & Localization.SharedState.PriorityRuleCaption.Substring(1)

        TabPage1.Text = Localization.SharedState.TabPage1Text
        TabPage2.Text = Localization.SharedState.TabPage2Text
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyMenu
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXToClipboardMenu
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveMenu
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintMenu
        GanttChartSpeichernToolStripMenuItemSVG.Text = Localization.SharedState.GanttChartSave & ""
        GanttChartSpeichernToolStripMenuItem.Text = Localization.SharedState.GanttChartSave & ""
        GanttChartkopierenToolStripMenuItem.Text = Localization.SharedState.GanttChartCopy
        GanttChartdruckenToolStripMenuItem.Text = Localization.SharedState.GanttChartPrint
        ZeichenVerkleinernToolStripMenuItem.Text = Localization.SharedState.ZoomOut
        ZeichenVergrößernToolStripMenuItem.Text = Localization.SharedState.ZoomIn

    End Sub

#Region "Speicher- und Druckfunktionen"
    Private Sub HandleEditKeyPress(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles glsys.KeyPressEdit
        ' Setting Handled for column 0 discards every keystroke typed into that column's editor.
        If e.Col = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region
#Region "Daten rund um das Grid herum füllen"
    Private Sub HandleRangeChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles glsys.BeforeRowColChange
        Dim col As Integer
        ' Reads the left column of the range the grid selection is moving to.
        col = e.NewRange.LeftCol
    End Sub
#End Region

End Class
End Namespace
