' Exports the flow diagram held in AddFlow1 to a text file, and routes four context-menu clicks to
' chart and grid helpers. ExportFlowReport builds the whole output in one string, in this order: a
' header, a size fragment taken from AddFlow1.Extent, a fixed run of fragments, one block per
' node, one per caption, one per link, and a closing fragment. Every literal piece comes from
' ResolveLocalizedText; only coordinates, colors and escaped item text are computed here. Both
' grid handlers find their grid the same way: the source control of the form's grid context menu,
' cast to C1FlexGrid.
Imports C1.Win.C1FlexGrid
Imports System.IO

Namespace PMT
Partial Public Class MainForm4

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the export to aPath, creating the file or overwriting it. Each appended line is
    ''' preceded by fragment 2424, which acts as the line separator. Numbers are formatted with the
    ''' culture named by fragment 35796 rather than the thread's current culture, so decimal
    ''' separators do not depend on the machine. The string is finished before the file is opened,
    ''' so an exception while reading diagram items leaves any existing file untouched.
    ''' </summary>
    Private Sub ExportFlowReport(ByVal aPath As String)


        Dim lCodeFileWriter As StreamWriter
        Dim lStrCode As String
        Dim lStrLine As String
        Dim lStrHeader As String
        Dim lStrSvg As String
        Dim i As Integer
        Dim lFactor As Integer
        Dim act_count As Integer
        Dim lNodes As List(Of Lassalle.Flow.Node)
        Dim lLinks As List(Of Lassalle.Flow.Link)
        Dim lCaption As List(Of Lassalle.Flow.Caption)
        Dim lImageSize As SizeF
        Dim lHeigth As Integer
        Dim lWidth As Integer
        Dim lColor_str As String
        Dim lLinkColor_str As String
        Dim lcolor As Color
        Dim caption As Lassalle.Flow.Caption
        Dim lnode_x As Double
        Dim lnode_y As Double
        Dim ltext_y As Double
        Dim ltext_x As Double
        Dim node As Lassalle.Flow.Node
        Dim link1 As Lassalle.Flow.Link
        Dim lx_start As Object
        Dim ly_start As Object
        Dim lx_stopp As Object
        Dim ly_stopp As Object
        Dim lmid_x As Double
        Dim lmid_y As Double
        Dim lpointlist As List(Of PointF)

        lFactor = 100
        act_count = 16 * lFactor
        ' A culture name the runtime does not recognize makes this constructor throw before
        ' anything is written.
        Dim cultureInfo As New Globalization.CultureInfo(CStr(ResolveLocalizedText(35796)))

        '!!header
        lStrHeader = ResolveLocalizedText(35810)

        lImageSize = AddFlow1.Extent
        ' CInt rounds to the nearest whole number with ties to even, so an extent of 640.5 becomes
        ' 640 and 641.5 becomes 642.
        lWidth = CInt(lImageSize.Width)
        lImageSize = AddFlow1.Extent
        lHeigth = CInt(lImageSize.Height)

        lStrSvg = ResolveLocalizedText(35856) + lWidth.ToString + ResolveLocalizedText(22480) + lHeigth.ToString + ResolveLocalizedText(22504) + lWidth.ToString + ResolveLocalizedText(2248) + lHeigth.ToString + ResolveLocalizedText(35954)

        lStrCode = lStrHeader
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrSvg

        ' This fixed run is emitted in exactly this order. Fragments 36018, 22718, 36106, 22856,
        ' 22898 and 22980 appear twice, once around 48548 and once around 274810, so reordering or
        ' merging these lines changes the output.
        lStrLine = ResolveLocalizedText(22570)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(35964)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(36018)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22718)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(36106)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(36186)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22856)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22898)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22980)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(48548)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(36018)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22718)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(36106)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(274810)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22856)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22898)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(22980)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        lStrLine = ResolveLocalizedText(23002)
        lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

        '!!Flowchart
        lNodes = AddFlow1.Items.OfType(Of Lassalle.Flow.Node).ToList

        '!!Verbindung
        lLinks = AddFlow1.Items.OfType(Of Lassalle.Flow.Link).ToList

        ' OfType splits Items by kind and keeps item order within each kind. The loops below
        ' always emit all nodes, then all captions, then all links, however these are interleaved
        ' in Items.
        lCaption = AddFlow1.Items.OfType(Of Lassalle.Flow.Caption).ToList

        ' The loop index goes into each block's opening fragment. Numbering starts at 0 and
        ' restarts for captions and links, so an index is unique only within one kind. An empty
        ' list skips its loop.
        For i = 0 To lNodes.Count - 1
            node = lNodes(i)

            lStrLine = ResolveLocalizedText(36670) + i.ToString + ResolveLocalizedText(22538)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
            lStrLine = ResolveLocalizedText(36702)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

            ' Each node's bounds are written twice: here closed by fragment 23236, and again below
            ' closed by 36798 and followed by the fill color.
            lStrLine = ResolveLocalizedText(36748) + node.Bounds.X.ToString(cultureInfo) + ResolveLocalizedText(23200) + node.Bounds.Y.ToString(cultureInfo) + ResolveLocalizedText(23214) + node.Bounds.Width.ToString(cultureInfo) + ResolveLocalizedText(22480) + node.Bounds.Height.ToString(cultureInfo) + ResolveLocalizedText(23236)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
            lStrLine = ResolveLocalizedText(36772)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

            lStrLine = ResolveLocalizedText(36748) + node.Bounds.X.ToString(cultureInfo) + ResolveLocalizedText(23200) + node.Bounds.Y.ToString(cultureInfo) + ResolveLocalizedText(23214) + node.Bounds.Width.ToString(cultureInfo) + ResolveLocalizedText(22480) + node.Bounds.Height.ToString(cultureInfo) + ResolveLocalizedText(36798)
            ' The fill color is written as its R, G and B bytes (0–255) joined by fragment 7648;
            ' alpha is not included.
            lColor_str = ResolveLocalizedText(36806) + CStr(node.FillColor.R) + ResolveLocalizedText(7648) + CStr(node.FillColor.G) + ResolveLocalizedText(7648) + CStr(node.FillColor.B) + ResolveLocalizedText(36828)
            lStrLine = lStrLine + ResolveLocalizedText(36836) + lColor_str + ResolveLocalizedText(36926)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

            ' The label anchor is the centre of the bounds, since (2X+W)/2 = X+W/2; X=10 and W=80
            ' give 50. The y value is moved down by 2, so Y=20 and H=40 give 42.
            lnode_x = ((2 * node.Bounds.X) + node.Bounds.Width) / 2
            lnode_y = ((2 * node.Bounds.Y) + node.Bounds.Height) / 2 + 2

            ' SecurityElement.Escape turns <, >, &, " and ' in the text into entities, so item
            ' text cannot break the surrounding markup.
            lStrLine = ResolveLocalizedText(36942) + lnode_x.ToString(cultureInfo) + ResolveLocalizedText(23200) + lnode_y.ToString(cultureInfo) + ResolveLocalizedText(36966) + System.Security.SecurityElement.Escape(node.Text) + ResolveLocalizedText(37174)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
            lStrLine = ResolveLocalizedText(37192)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        Next

        For i = 0 To lCaption.Count - 1
            caption = lCaption(i)

            lStrLine = ResolveLocalizedText(48872) + i.ToString + ResolveLocalizedText(22538)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

            ltext_x = ((2 * caption.Bounds.X) + caption.Bounds.Width) / 2
            ' Captions use the same centring as nodes but are offset by 4 instead of 2; Y=0 and
            ' H=20 give 14.
            ltext_y = ((2 * caption.Bounds.Y) + caption.Bounds.Height) / 2 + 4

            lStrLine = ResolveLocalizedText(36942) + ltext_x.ToString(cultureInfo) + ResolveLocalizedText(23200) + ltext_y.ToString(cultureInfo) + ResolveLocalizedText(36966) + System.Security.SecurityElement.Escape(caption.Text) + ResolveLocalizedText(37174)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
            lStrLine = ResolveLocalizedText(37192)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        Next

        For i = 0 To lLinks.Count - 1

            link1 = lLinks(i)

            lStrLine = ResolveLocalizedText(37204) + i.ToString + ResolveLocalizedText(22538)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

            ' Only points 0 and 1 are read, so a link with bends is exported as one straight
            ' segment. A link with fewer than two points throws here.
            lpointlist = link1.Points
            lx_start = lpointlist(0).X
            ly_start = lpointlist(0).Y
            lx_stopp = lpointlist(1).X
            ly_stopp = lpointlist(1).Y

            lLinkColor_str = ResolveLocalizedText(37236) + CStr(link1.DrawColor.R) + ResolveLocalizedText(7648) + CStr(link1.DrawColor.G) + ResolveLocalizedText(7648) + CStr(link1.DrawColor.B) + ResolveLocalizedText(5740)
            lcolor = link1.DrawColor

            ' A red channel of exactly 211 selects closing fragment 49390 instead of 49178;
            ' everything before it is identical. Red values of 210 or 212 take the first branch.
            If lcolor.R <> 211 Then
                lStrLine = ResolveLocalizedText(38888) + lLinkColor_str + ResolveLocalizedText(49124) + Convert.ToString(lx_start, cultureInfo) + ResolveLocalizedText(23950) + Convert.ToString(ly_start, cultureInfo) + ResolveLocalizedText(24320) + Convert.ToString(lx_stopp, cultureInfo) + ResolveLocalizedText(24336) + Convert.ToString(ly_stopp, cultureInfo) + ResolveLocalizedText(49178)
            Else
                lStrLine = ResolveLocalizedText(38888) + lLinkColor_str + ResolveLocalizedText(49124) + Convert.ToString(lx_start, cultureInfo) + ResolveLocalizedText(23950) + Convert.ToString(ly_start, cultureInfo) + ResolveLocalizedText(24320) + Convert.ToString(lx_stopp, cultureInfo) + ResolveLocalizedText(24336) + Convert.ToString(ly_stopp, cultureInfo) + ResolveLocalizedText(49390)
            End If
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine

            ' The coordinates are held as Object, so this arithmetic is late-bound. Points (0,0)
            ' and (100,50) give a label midpoint of (50,25).
            lmid_x = CDbl((lx_start + lx_stopp) / 2)
            lmid_y = CDbl((ly_start + ly_stopp) / 2)

            lStrLine = ResolveLocalizedText(36942) + lmid_x.ToString(cultureInfo) + ResolveLocalizedText(23200) + lmid_y.ToString(cultureInfo) + ResolveLocalizedText(36966) + System.Security.SecurityElement.Escape(link1.Text) + ResolveLocalizedText(37174)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
            lStrLine = ResolveLocalizedText(37192)
            lStrCode = lStrCode + ResolveLocalizedText(2424) + lStrLine
        Next

        ' The closing fragment is appended without the 2424 separator in front of it.
        lStrCode = lStrCode + ResolveLocalizedText(39030)

        '!!Code schreiben

        lCodeFileWriter = File.CreateText(aPath)

        Try

            ' The whole document is written in one call. Close flushes it, and the Finally block
            ' also releases the file if Write throws.
            lCodeFileWriter.Write(lStrCode)

            lCodeFileWriter.Close()

        Finally

            If lCodeFileWriter IsNot Nothing Then
                lCodeFileWriter.Dispose()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Copies the chart by calling ChartClipboard; the handler keeps no state of its own.
    ''' </summary>
    Private Sub CopyChartClick(sender As Object, e As EventArgs) Handles BildKopierenToolStripMenuItem.Click

        ChartClipboard()
    End Sub

    ''' <summary>
    ''' Prints the chart by calling ChartDrucken.
    ''' </summary>
    Private Sub PrintChartClick(sender As Object, e As EventArgs) Handles BildDruckenToolStripMenuItem.Click

        ChartDrucken()
    End Sub

    ''' <summary>
    ''' CType throws InvalidCastException if the control that opened the grid context menu is not a
    ''' C1FlexGrid. This handler passes fragment 2540, the same one the print handler passes.
    ''' </summary>
    Private Sub ExportGridClick(sender As Object, e As EventArgs) Handles ExcelDateiSpeichernToolStripMenuItem.Click

        AssignObject(CType(GetSourceControl(GetGridContextMenu(Me)), C1FlexGrid), ResolveLocalizedText(2540))
    End Sub

    ''' <summary>
    ''' Uses the same grid lookup and fragment as the export handler, but calls InvokeHelperAction
    ''' instead of AssignObject.
    ''' </summary>
    Private Sub PrintGridClick(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click

        InvokeHelperAction(CType(GetSourceControl(GetGridContextMenu(Me)), C1FlexGrid), ResolveLocalizedText(2540))
    End Sub
End Class
End Namespace
