' Builds a text document describing the diagram held by the form's AddFlow control and writes it
' to a file in one step. Nearly every fixed fragment comes from LookupString and is joined with
' CultureInfo-formatted numbers and item data. The document is assembled in one growing string:
' first a header sized to the flow extent, then a fixed preamble, then one block per node, per
' caption and per link, in that order, and finally a closing fragment. Item text goes through
' SecurityElement.Escape, so characters that are special in XML cannot break the markup.
Imports System.Globalization
Imports System.IO
Imports Lassalle.Flow

Namespace PMT
    Partial Public Class MainForm6
        Inherits Form

        ''' <summary>
        ''' Nothing is written to disk until the whole string is built, so an exception while
        ''' reading items leaves any existing file at fileName untouched.
        ''' </summary>
        Private Sub WriteSvgNetwork(fileName As String)
            Dim index As Integer
            Dim header As String
            Dim extentWidth As Integer
            Dim extentHeight As Integer
            Dim extentLine As String
            Dim ftxt As String
            Dim buf As String
            Dim nodes As List(Of Node)
            Dim links As List(Of Link)
            Dim captions As List(Of Caption)
            Dim sz As SizeF
            Dim nd As Node
            Dim fillCol As String
            Dim xcenter As Double
            Dim ycenter As Double
            Dim comp As Caption
            Dim captionFill As String
            Dim xcenter1 As Double
            Dim height1 As Double
            Dim lk As Link
            Dim p0x As Object
            Dim p0y As Object
            Dim p1x As Object
            Dim p1y As Object
            Dim linkCol As String
            Dim xc As Double
            Dim yc As Double
            Dim pnt As PointF
            Dim outSW As StreamWriter

            ' This culture formats every coordinate below; the integer extents and colour bytes
            ' are not passed through it.
            Dim culture As New CultureInfo(CStr(LookupString(35796)))
            header = CStr(LookupString(35810))
            ' GetFlowExtent is called once for the width and again for the height, and each result
            ' is truncated to an integer with CInt.
            sz = GetFlowExtent(ReadAddFlow(Me))
            extentWidth = CInt(sz.Width)
            sz = GetFlowExtent(ReadAddFlow(Me))
            extentHeight = CInt(sz.Height)
            ' The extent appears twice in this line, with width and height alternating and joined
            ' by different lookup fragments.
            extentLine = LookupString(35856) & extentWidth.ToString() & LookupString(22480) & extentHeight.ToString() _
                & LookupString(22504) & extentWidth.ToString() & LookupString(2248) & extentHeight.ToString() & LookupString(35954)

            ' Every later piece is added with LookupString(2424) in front of it, so that fragment
            ' separates consecutive pieces throughout the document.
            ftxt = header
            ftxt = ftxt & LookupString(2424) & extentLine
            ' The preamble is three runs of fragments that share the same surrounding pieces
            ' (36018, 22718, 36106 and 22856, 22898, 22980) and differ only in two fragments per
            ' run.
            buf = CStr(LookupString(22570))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(61332))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36018))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22718))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36106))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(48420))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22856))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22898))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22980))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(48548))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36018))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22718))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36106))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(61388))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22856))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22898))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22980))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36326))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36018))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22718))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36106))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(36380))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22856))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22898))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(22980))
            ftxt = ftxt & LookupString(2424) & buf
            buf = CStr(LookupString(23002))
            ftxt = ftxt & LookupString(2424) & buf

            ' Items are split by type into three lists, and each list keeps the order of the
            ' AddFlow item collection. Each list is walked by position, so its index becomes that
            ' item's number in the output.
            nodes = CType(ReadAddFlow(Me), AddFlow).Items.OfType(Of Node).ToList()
            links = CType(ReadAddFlow(Me), AddFlow).Items.OfType(Of Link).ToList()
            captions = CType(ReadAddFlow(Me), AddFlow).Items.OfType(Of Caption).ToList()

            ' Node numbering starts at 0, and the caption and link loops restart from 0 as well. A
            ' node and a caption can therefore carry the same number, with only the lookup prefix
            ' telling them apart.
            For index = 0 To nodes.Count - 1
                nd = nodes(index)
                ' The opening fragment wraps the item index between a kind-specific prefix and
                ' LookupString(22538).
                buf = LookupString(36670) & index.ToString() & LookupString(22538)
                ftxt = ftxt & LookupString(2424) & buf
                ' Numbers are written with the culture created above, so the decimal separator
                ' does not depend on the machine's settings.
                buf = LookupString(36748) & GetItemBounds(nd).X.ToString(culture) & LookupString(23200) & GetItemBounds(nd).Y.ToString(culture) _
                    & LookupString(23214) & GetItemBounds(nd).Width.ToString(culture) & LookupString(22480) & GetItemBounds(nd).Height.ToString(culture) _
                    & LookupString(36798)
                ' Only the R, G and B bytes are written, as decimal integers separated by
                ' LookupString(7648), so alpha is dropped. For example, fill (255, 128, 0) gives
                ' 255, separator, 128, separator, 0.
                fillCol = LookupString(36806) & CStr(GetItemFillColor(nd).R) & LookupString(7648) & CStr(GetItemFillColor(nd).G) _
                    & LookupString(7648) & CStr(GetItemFillColor(nd).B) & LookupString(36828)
                buf = buf & LookupString(36836) & fillCol & LookupString(36926)
                ftxt = ftxt & LookupString(2424) & buf
                ' (2X + W) / 2 is the horizontal centre of the bounds. For X = 10 and W = 40 it
                ' gives (20 + 40) / 2 = 30.
                xcenter = (2 * GetItemBounds(nd).X + GetItemBounds(nd).Width) / 2
                ' This is the vertical centre pushed down by 2. For Y = 5 and H = 20 it gives (10
                ' + 20) / 2 + 2 = 17.
                ycenter = (2 * GetItemBounds(nd).Y + GetItemBounds(nd).Height) / 2 + 2
                buf = LookupString(36942) & xcenter.ToString(culture) & LookupString(23200) & ycenter.ToString(culture) _
                    & LookupString(36966) & System.Security.SecurityElement.Escape(GetItemText(nd)) & LookupString(37174)
                ftxt = ftxt & LookupString(2424) & buf
                buf = CStr(LookupString(37192))
                ftxt = ftxt & LookupString(2424) & buf
            Next

            ' Captions use the same rectangle and text layout as nodes, but with their own prefix
            ' (48872) and fill fragment (177034).
            For index = 0 To captions.Count - 1
                comp = captions(index)
                buf = LookupString(48872) & index.ToString() & LookupString(22538)
                ftxt = ftxt & LookupString(2424) & buf
                buf = LookupString(36748) & GetItemBounds(comp).X.ToString(culture) & LookupString(23200) & GetItemBounds(comp).Y.ToString(culture) _
                    & LookupString(23214) & GetItemBounds(comp).Width.ToString(culture) & LookupString(22480) & GetItemBounds(comp).Height.ToString(culture) _
                    & LookupString(36798)
                captionFill = LookupString(36806) & CStr(GetItemFillColor(comp).R) & LookupString(7648) & CStr(GetItemFillColor(comp).G) _
                    & LookupString(7648) & CStr(GetItemFillColor(comp).B) & LookupString(36828)
                buf = buf & LookupString(177034) & captionFill & LookupString(36926)
                ftxt = ftxt & LookupString(2424) & buf
                xcenter1 = (2 * GetItemBounds(comp).X + GetItemBounds(comp).Width) / 2
                ' Despite its name, this holds the label's y position: the vertical centre plus 4,
                ' where node labels add 2. For Y = 5 and H = 20 it gives 19.
                height1 = (2 * GetItemBounds(comp).Y + GetItemBounds(comp).Height) / 2 + 4
                buf = LookupString(36942) & xcenter1.ToString(culture) & LookupString(23200) & height1.ToString(culture) _
                    & LookupString(36966) & System.Security.SecurityElement.Escape(GetItemText(comp)) & LookupString(37174)
                ftxt = ftxt & LookupString(2424) & buf
                buf = CStr(LookupString(37192))
                ftxt = ftxt & LookupString(2424) & buf
            Next

            ' Link output comes after every node and caption block.
            For index = 0 To links.Count - 1
                lk = links(index)
                buf = LookupString(37204) & index.ToString() & LookupString(22538)
                ftxt = ftxt & LookupString(2424) & buf
                ' Only the first two points are read, so a link needs at least two points, and any
                ' later points are ignored. The coordinates are stored as Object, so the
                ' arithmetic and formatting below are late-bound.
                With lk.Points
                    pnt = .Item(0)
                    p0x = pnt.X
                    pnt = .Item(0)
                    p0y = pnt.Y
                    pnt = .Item(1)
                    p1x = pnt.X
                    pnt = .Item(1)
                    p1y = pnt.Y
                End With
                ' Links take their colour from the draw colour rather than the fill colour,
                ' between fragments 37236 and 5740.
                linkCol = LookupString(37236) & CStr(GetItemDrawColor(lk).R) & LookupString(7648) & CStr(GetItemDrawColor(lk).G) _
                    & LookupString(7648) & CStr(GetItemDrawColor(lk).B) & LookupString(5740)
                ' Red and the fallback branch share fragment 49124 and differ only in their
                ' closing fragment. Blue uses different fragments in both places (61568 and
                ' 49310).
                If GetItemDrawColor(lk) = Color.Red Then
                    buf = LookupString(38888) & linkCol & LookupString(49124) & Convert.ToString(p0x, culture) & LookupString(23950) & Convert.ToString(p0y, culture) _
                        & LookupString(24320) & Convert.ToString(p1x, culture) & LookupString(24336) & Convert.ToString(p1y, culture) & LookupString(49178)
                ElseIf GetItemDrawColor(lk) = Color.Blue Then
                    buf = LookupString(38888) & linkCol & LookupString(61568) & Convert.ToString(p0x, culture) & LookupString(23950) & Convert.ToString(p0y, culture) _
                        & LookupString(24320) & Convert.ToString(p1x, culture) & LookupString(24336) & Convert.ToString(p1y, culture) & LookupString(49310)
                Else
                    buf = LookupString(38888) & linkCol & LookupString(49124) & Convert.ToString(p0x, culture) & LookupString(23950) & Convert.ToString(p0y, culture) _
                        & LookupString(24320) & Convert.ToString(p1x, culture) & LookupString(24336) & Convert.ToString(p1y, culture) & LookupString(61674)
                End If
                ftxt = ftxt & LookupString(2424) & buf
                ' The label sits at the midpoint of the first two points. For (0, 0) and (100, 40)
                ' it is placed at (50, 20).
                xc = CDbl((p0x + p1x) / 2)
                yc = CDbl((p0y + p1y) / 2)
                buf = LookupString(36942) & xc.ToString(culture) & LookupString(23200) & yc.ToString(culture) _
                    & LookupString(36966) & System.Security.SecurityElement.Escape(GetItemText(lk)) & LookupString(37174)
                ftxt = ftxt & LookupString(2424) & buf
                buf = CStr(LookupString(37192))
                ftxt = ftxt & LookupString(2424) & buf
            Next

            ' The closing fragment is added without the usual separator in front of it.
            ftxt = ftxt & LookupString(39030)
            ' File.CreateText creates or overwrites fileName. The Using block disposes the writer
            ' even if WriteLine throws, and WriteLine adds a trailing line break after the
            ' document.
            outSW = File.CreateText(fileName)
            Using outSW
                outSW.WriteLine(ftxt)
                outSW.Close()
            End Using
        End Sub
    End Class
End Namespace
