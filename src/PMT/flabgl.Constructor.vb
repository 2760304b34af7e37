' Sets up the form after the designer code has run: it adds a "?" help entry to the main menu,
' fills menu, label, button and tab captions from Localization.SharedState, and declares
' fixed-size arrays of 31 entries. InitializeComponent must run before everything else in the
' constructor, because every later statement reads controls it creates. The form also has two
' handlers. One sorts a C1FlexGrid's data rows through a temporary grid and copies them back. The
' other keeps AddFlow1 sized to its parent.
Option Explicit On
Imports C1.Chart
Imports C1.Chart.FlexChart
Imports C1.Chart.FlexPie
Imports C1.Win.FlexChart
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

#Region "Initialisierung: Form"
    ''' <summary>
    ''' Visual Basic bounds are inclusive, so each array holds 31 entries, and Coefficients is 31 by 31.
    ''' </summary>
    Dim Coefficients(30, 30) As Single
    ''' <summary>
    ''' Holds two values for each of the same 31 positions, as a 31 by 2 table.
    ''' </summary>
    Dim PairFloatGrid(30, 1) As Single
    Dim ItemCounts(30) As Integer
    Dim LabelValues(30) As Single
    Dim RowStates(30) As Integer
    Dim Thresholds(30) As Single
    Dim ColorIndices(30) As Integer
    Dim HiddenFlags(30) As Integer
    Dim Priorities(30) As Integer
    Dim _rowColors(30) As Color
    Dim Timestamps(30) As Long
    Dim Ratios(30) As Single
    Dim Anchors(30) As Integer
    Dim PivotRows(30) As Integer
    Dim Markers(30) As Integer

    Public Sub New()

        ' --> Wird von Windows Form-Designer benötigt.
        InitializeComponent()
        ' <--

        ' --> Hinzufügungen nach InitializeComponent() erfolgen hier.
        ' --> LOAD Flabgl

        Try
            Dim p_iIndex As Integer
            Dim p_Strip1 As New ToolStripMenuItem
            ' Builds the help entry with a font two points larger than its default menu font, and
            ' routes its Click to HilfeAufrufen.
            With p_Strip1
                .Text = "?"
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler p_Strip1.Click, AddressOf HilfeAufrufen
            End With
            p_iIndex = Me.MenuStrip1.Items.Count
            ' Inserting at Count minus one places the entry just before the last existing item.
            ' With an empty strip the index is -1 and Insert throws, so the empty Catch leaves the
            ' form without the entry instead of failing construction.
            Me.MenuStrip1.Items.Insert(p_iIndex - 1, p_Strip1)

        Catch ex As Exception
        End Try

        ' One caption value can serve several controls; for example KH9BBO0KZhV labels both the
        ' menu item and TabPage1.
        Me.Text = Localization.SharedState.W2FBTla2rDB
        Me.EndeToolStripMenuItem.Text = Localization.SharedState.vJKButEenGY
        Me.DateiToolStripMenuItem.Text = Localization.SharedState.mvmBtNigJqj
        Me.ÖffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        Me.SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        Me.VorranggraphToolStripMenuItem.Text = Localization.SharedState.KH9BBO0KZhV
        Me.SortierkriteriumToolStripMenuItem.Text = Localization.SharedState.goMBBeS7OA2
        Me.OptimierungToolStripMenuItem.Text = Localization.SharedState.BBGBuu5pOpk
        Me.PythonModellToolStripMenuItem.Text = Localization.SharedState.DYjBuIWF4Dd
        Me.BerechnenToolStripMenuItem.Text = Localization.SharedState.CIFBuyNGQZZ
        Me.RangwertToolStripMenuItem.Text = Localization.SharedState.LCiBBJHSmwX
        Me.AnzahlNachfolgerToolStripMenuItem.Text = Localization.SharedState.GDjBB4Zwkiq
        Me.ElementzeitToolStripMenuItem.Text = Localization.SharedState.XHwBBd6oxSU
        Me.PositionswertToolStripMenuItem.Text = Localization.SharedState.kHyBBAOL0Df
        ' Concatenating with an empty string turns a Nothing value into an empty caption.
        Me.lblAnzahlArbeitselemente.Text = Localization.SharedState.FYIBBzWUPxH & ""
        Me.lblPeriodenlänge.Text = Localization.SharedState.O00BBsPvZAn & ""
        Me.lblTaktzeit.Text = Localization.SharedState.XXpBB3GGEXN & ""
        Me.lblProduktionsmenge.Text = Localization.SharedState.cl3BBcxfu4Z & ""
        Me.Button1.Text = "" & Localization.SharedState.XRfBuxOOhxQ
        Me.TabPage1.Text = Localization.SharedState.KH9BBO0KZhV
        Me.TabPage2.Text = Localization.SharedState.GBXBj5FDhDf
        Me.KopierenToolStripMenuItem.Text = Localization.SharedState.YegBjFFWKwt
        Me.TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.z9gBj3QCGIH
        Me.ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.if1BjcH7TKu
        Me.DruckenToolStripMenuItem.Text = Localization.SharedState.XNuBjsM6hXE
        Me.BildDruckenToolStripMenuItem.Text = Localization.SharedState.EH9BjfS1Dmk
        Me.BildSpeichernToolStripMenuItem.Text = Localization.SharedState.pTqBj1nGIM8
        Me.BildKopierenToolStripMenuItem.Text = Localization.SharedState.MAbBjWPchBI
        Me.AddFlowSvgToolStripMenuItem.Text = Localization.SharedState.pTqBj1nGIM8 & ""
        Me.AddflowSpeichernImWMFFormatToolStripMenuItem.Text = Localization.SharedState.pTqBj1nGIM8 & ""
        Me.AddflowKopierenToolStripMenuItem.Text = Localization.SharedState.MAbBjWPchBI
        Me.AddflowDruckenToolStripMenuItem.Text = Localization.SharedState.EH9BjfS1Dmk
        Me.OnlineOptimierenToolStripMenuItem.Text = Localization.SharedState.r1pBuGA1IPN
        Me.AMPLDateilokalErzeugenToolStripMenuItem.Text = Localization.SharedState.zvFBjaSJJh2
        Me.AMPLDateiNeosErzeugenToolStripMenuItem.Text = Localization.SharedState.ixSBjzHF3O6
        Me.GamsDateiErzeugenToolStripMenuItem.Text = Localization.SharedState.GXuBuVqFQFV
        Me.GAMSResultEinlesenToolStripMenuItem2.Text = Localization.SharedState.acxBurvQCLg
        ' <--
    End Sub

    ''' <summary>
    ''' Casts sender to a C1FlexGrid. It returns at once when the grid's current row is 0 or its
    ''' current column is 1.
    ''' </summary>
    Private Sub FillSortedGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim p_Flex As C1FlexGrid
        Dim p_Sort As C1FlexGrid
        Dim p_Col As Object
        Dim p_Flags As SortFlags
        Dim p_iRow As Integer
        Dim p_iCol As Integer
        Dim p_iRow2 As Integer
        Dim p_iCol2 As Integer
        Dim p_iWert As Integer

        p_Flex = CType(sender, C1FlexGrid)
        p_Col = p_Flex.Col
        If p_Flex.Row = 0 Then Exit Sub
        If p_Col = 1 Then Exit Sub

        p_Flags = SortFlags.Ascending
        p_Sort = New C1FlexGrid
        p_Sort.Cols.Count = p_Flex.Cols.Count
        ' The scratch grid skips the first two source rows. With 10 source rows it gets 8, and its
        ' rows 1 to 7 take source rows 3 to 9, so source rows 0 to 2 are never touched.
        p_Sort.Rows.Count = p_Flex.Rows.Count - 2

        For p_iRow = 1 To p_Sort.Rows.Count - 1
            ' The loop starts at column 1, so only columns 1 and 2 reach a Case and are copied;
            ' any further columns stay empty in the scratch grid.
            For p_iCol = 1 To p_Sort.Cols.Count - 1
                Select Case p_iCol
                    Case 0
                        p_iWert = CInt(p_Flex(p_iRow + 2, p_iCol))
                        p_Sort(p_iRow, p_iCol) = p_iWert.ToString("")
                    Case 1
                        p_Sort(p_iRow, p_iCol) = p_Flex(p_iRow + 2, p_iCol)
                    Case 2
                        p_Sort(p_iRow, p_iCol) = p_Flex(p_iRow + 2, p_iCol)
                End Select
            Next
        Next

        ' Only a current column of 0 or 2 triggers an ascending sort. For any other column the
        ' rows go back unchanged in order.
        Select Case p_Col
            Case 0, 2
                p_Sort.Sort(p_Flags, p_Col)
        End Select

        ' Writes each scratch column from 1 onwards back into the source grid, using the same
        ' two-row offset as the copy.
        For p_iRow2 = 1 To p_Sort.Rows.Count - 1
            For p_iCol2 = 1 To p_Sort.Cols.Count - 1
                If p_iCol2 = 0 Then
                    p_Flex(p_iRow2 + 2, p_iCol2) = p_Sort(p_iRow2, p_iCol2).ToString.TrimStart("0"c)
                Else
                    p_Flex(p_iRow2 + 2, p_iCol2) = p_Sort(p_iRow2, p_iCol2)
                End If
            Next
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Runs on every size change of the form, so AddFlow1 always fills its parent's client area
    ''' from the top-left corner.
    ''' </summary>
    Private Sub ResizeContentArea(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim newSize As System.Drawing.RectangleF = AddFlow1.Parent.ClientRectangle
        Call AddFlow1.SetBounds(0, 0, CInt(newSize.Width), CInt(newSize.Height))
    End Sub
End Class
End Namespace
