' Builds one text document that describes the items of the form's flow diagram and writes it to a
' file. The document starts with a header and a size line taken from the diagram's extent,
' followed by fixed lines from the resource table. Nodes, then captions, then links are each
' written as a numbered block. Each block holds a shape line with position and color, and an
' XML-escaped label placed at the item's center or midpoint. The whole document is built in one
' string and reaches the file in a single write at the end.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Namespace PMT
Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The path is passed unchanged to CreateTextFile, and nothing here checks it, so any failure
    ''' to open or write the file propagates to the caller.
    ''' </summary>
    Private Sub ExportFlowReport(ByVal path As String)
        Dim inv As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        Dim header As String = CStr(GetResourceByIndex(35810))
        ' CInt rounds the Single extent to the nearest integer, with halves going to the even
        ' neighbor, so a width of 640.5 becomes 640 and 641.5 becomes 642.
        Dim extent As SizeF = GetFlowExtent(GetAddFlowControl(Me))
        Dim extentWidth As Integer = CInt(extent.Width)
        extent = GetFlowExtent(GetAddFlowControl(Me))
        Dim extentHeight As Integer = CInt(extent.Height)
        ' Width and height each appear twice in the size line, so both places always carry the
        ' same pair of numbers.
        Dim sizeLine As String = GetResourceByIndex(35856) & extentWidth.ToString() & GetResourceByIndex(22480) & extentHeight.ToString() & GetResourceByIndex(22504) & extentWidth.ToString() & GetResourceByIndex(2248) & extentHeight.ToString() & GetResourceByIndex(35954)

        Dim text As String = header
        ' The resource at 2424 is placed before every appended line, so it sits between
        ' consecutive lines, while the header has nothing in front of it.
        text = text & GetResourceByIndex(2424) & sizeLine
        Dim line As String = CStr(GetResourceByIndex(22570))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(61332))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36018))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22718))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36106))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(48420))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22856))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22898))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22980))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(48548))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36018))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22718))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36106))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(61388))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22856))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22898))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22980))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36326))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36018))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22718))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36106))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(36380))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22856))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22898))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(22980))
        text = text & GetResourceByIndex(2424) & line
        line = CStr(GetResourceByIndex(23002))
        text = text & GetResourceByIndex(2424) & line

        ' OfType keeps the diagram's item order and drops items of any other type, so each list
        ' holds only its own kind, and the three queries run against the same control in turn.
        Dim nodes As List(Of Node) = CType(GetAddFlowControl(Me), AddFlow).Items.OfType(Of Node)().ToList()
        Dim links As List(Of Link) = CType(GetAddFlowControl(Me), AddFlow).Items.OfType(Of Link)().ToList()
        Dim captions As List(Of Caption) = CType(GetAddFlowControl(Me), AddFlow).Items.OfType(Of Caption)().ToList()

        Dim index As Integer
        ' With no nodes this is -1 and the loop body never runs; the same holds for the caption
        ' and link loops below.
        Dim lastNode As Integer = nodes.Count - 1
        For index = 0 To lastNode
            Dim currentNode As Node = nodes(index)
            ' The index restarts at 0 in each of the three loops, so a number identifies an item
            ' only together with the prefix resource written before it.
            line = GetResourceByIndex(36670) & index.ToString() & GetResourceByIndex(22538)
            text = text & GetResourceByIndex(2424) & line
            ' Numbers are written with the invariant culture, so a fractional bound keeps a point
            ' as the decimal mark on every system.
            line = GetResourceByIndex(36748) & GetItemBounds(currentNode).X.ToString(inv) & GetResourceByIndex(23200) & GetItemBounds(currentNode).Y.ToString(inv) & GetResourceByIndex(23214) & GetItemBounds(currentNode).Width.ToString(inv) & GetResourceByIndex(22480) & GetItemBounds(currentNode).Height.ToString(inv) & GetResourceByIndex(36798)
            ' Each channel of the fill color is a byte, so the components are written as whole
            ' numbers from 0 to 255, separated by the resource at 7648.
            Dim nodeColor As String = GetResourceByIndex(36806) & CStr(GetItemFillColor(currentNode).R) & GetResourceByIndex(7648) & CStr(GetItemFillColor(currentNode).G) & GetResourceByIndex(7648) & CStr(GetItemFillColor(currentNode).B) & GetResourceByIndex(36828)
            line = line & GetResourceByIndex(36836) & nodeColor & GetResourceByIndex(36926)
            text = text & GetResourceByIndex(2424) & line
            ' (2X + W) / 2 equals X + W / 2, the horizontal center, so X = 10 and W = 80 give 50.
            ' The vertical center gets 2 added, so Y = 20 and H = 30 give (40 + 30) / 2 + 2 = 37.
            Dim centerX As Double = (2 * GetItemBounds(currentNode).X + GetItemBounds(currentNode).Width) / 2
            Dim centerY As Double = (2 * GetItemBounds(currentNode).Y + GetItemBounds(currentNode).Height) / 2 + 2
            ' SecurityElement.Escape replaces ampersands, angle brackets, quotes and apostrophes
            ' with entities, so item text cannot break the surrounding markup.
            line = GetResourceByIndex(36942) & centerX.ToString(inv) & GetResourceByIndex(23200) & centerY.ToString(inv) & GetResourceByIndex(36966) & System.Security.SecurityElement.Escape(CStr(GetItemText(currentNode))) & GetResourceByIndex(37174)
            text = text & GetResourceByIndex(2424) & line
            line = CStr(GetResourceByIndex(37192))
            text = text & GetResourceByIndex(2424) & line
        Next

        Dim lastCaption As Integer = captions.Count - 1
        For index = 0 To lastCaption
            Dim currentCaption As Caption = captions(index)
            line = GetResourceByIndex(48872) & index.ToString() & GetResourceByIndex(22538)
            text = text & GetResourceByIndex(2424) & line
            line = GetResourceByIndex(36748) & GetItemBounds(currentCaption).X.ToString(inv) & GetResourceByIndex(23200) & GetItemBounds(currentCaption).Y.ToString(inv) & GetResourceByIndex(23214) & GetItemBounds(currentCaption).Width.ToString(inv) & GetResourceByIndex(22480) & GetItemBounds(currentCaption).Height.ToString(inv) & GetResourceByIndex(36798)
            Dim captionColor As String = GetResourceByIndex(36806) & CStr(GetItemFillColor(currentCaption).R) & GetResourceByIndex(7648) & CStr(GetItemFillColor(currentCaption).G) & GetResourceByIndex(7648) & CStr(GetItemFillColor(currentCaption).B) & GetResourceByIndex(36828)
            ' Only captions get a thickness value, written with the invariant culture like the
            ' bounds; node blocks are written without one.
            Dim thickness As Single = GetItemThickness(currentCaption)
            Dim thicknessText As String = thickness.ToString(inv)
            line = line & GetResourceByIndex(264102) & thicknessText & GetResourceByIndex(264146) & captionColor & GetResourceByIndex(36926)
            text = text & GetResourceByIndex(2424) & line
            Dim captionX As Double = (2 * GetItemBounds(currentCaption).X + GetItemBounds(currentCaption).Width) / 2
            ' Captions use the same center formula as nodes but move the label 4 units down
            ' instead of 2.
            Dim captionY As Double = (2 * GetItemBounds(currentCaption).Y + GetItemBounds(currentCaption).Height) / 2 + 4
            line = GetResourceByIndex(36942) & captionX.ToString(inv) & GetResourceByIndex(23200) & captionY.ToString(inv) & GetResourceByIndex(36966) & System.Security.SecurityElement.Escape(CStr(GetItemText(currentCaption))) & GetResourceByIndex(37174)
            text = text & GetResourceByIndex(2424) & line
            line = CStr(GetResourceByIndex(37192))
            text = text & GetResourceByIndex(2424) & line
        Next

        Dim lastLink As Integer = links.Count - 1
        For index = 0 To lastLink
            Dim currentLink As Link = links(index)
            line = GetResourceByIndex(37204) & index.ToString() & GetResourceByIndex(22538)
            text = text & GetResourceByIndex(2424) & line
            ' Only the first two points are read, so a link needs at least two points or the
            ' indexing throws, and any further points do not appear in the output.
            Dim points As List(Of PointF) = currentLink.Points
            ' Declared as Object, these hold boxed Single values, and the late-bound sum and
            ' division below still give numeric results.
            Dim startX As Object = points(0).X
            Dim startY As Object = points(0).Y
            Dim endX As Object = points(1).X
            Dim endY As Object = points(1).Y
            ' The link color comes from the draw color, where nodes and captions use the fill
            ' color.
            Dim linkColor As String = GetResourceByIndex(37236) & CStr(GetItemDrawColor(currentLink).R) & GetResourceByIndex(7648) & CStr(GetItemDrawColor(currentLink).G) & GetResourceByIndex(7648) & CStr(GetItemDrawColor(currentLink).B) & GetResourceByIndex(5740)
            ' Color equality also compares the name and known-color state, so a color built from
            ' the same ARGB values as Red or Blue is not equal here and takes the last branch. The
            ' Red branch and the last branch share the same middle resource and differ only in the
            ' closing one.
            If GetItemDrawColor(currentLink) = Color.Red Then
                line = GetResourceByIndex(38888) & linkColor & GetResourceByIndex(49124) & Convert.ToString(startX, inv) & GetResourceByIndex(23950) & Convert.ToString(startY, inv) & GetResourceByIndex(24320) & Convert.ToString(endX, inv) & GetResourceByIndex(24336) & Convert.ToString(endY, inv) & GetResourceByIndex(49178)
            ElseIf GetItemDrawColor(currentLink) = Color.Blue Then
                line = GetResourceByIndex(38888) & linkColor & GetResourceByIndex(61568) & Convert.ToString(startX, inv) & GetResourceByIndex(23950) & Convert.ToString(startY, inv) & GetResourceByIndex(24320) & Convert.ToString(endX, inv) & GetResourceByIndex(24336) & Convert.ToString(endY, inv) & GetResourceByIndex(49310)
            Else
                line = GetResourceByIndex(38888) & linkColor & GetResourceByIndex(49124) & Convert.ToString(startX, inv) & GetResourceByIndex(23950) & Convert.ToString(startY, inv) & GetResourceByIndex(24320) & Convert.ToString(endX, inv) & GetResourceByIndex(24336) & Convert.ToString(endY, inv) & GetResourceByIndex(61674)
            End If
            text = text & GetResourceByIndex(2424) & line
            ' The midpoint is the average of the two endpoints, so a link from (10, 20) to (30,
            ' 60) gets its label at (20, 40).
            Dim middleX As Double = CDbl((startX + endX) / 2)
            Dim middleY As Double = CDbl((startY + endY) / 2)
            ' Link labels reuse the node label layout but sit at the segment's midpoint with no
            ' vertical offset.
            line = GetResourceByIndex(36942) & middleX.ToString(inv) & GetResourceByIndex(23200) & middleY.ToString(inv) & GetResourceByIndex(36966) & System.Security.SecurityElement.Escape(CStr(GetItemText(currentLink))) & GetResourceByIndex(37174)
            text = text & GetResourceByIndex(2424) & line
            line = CStr(GetResourceByIndex(37192))
            text = text & GetResourceByIndex(2424) & line
        Next

        ' The closing resource is appended directly, without the separator that comes before the
        ' other lines.
        text = text & GetResourceByIndex(39030)
        ' The object from CreateTextFile must be a StreamWriter or the CType throws; the Using
        ' block disposes the writer after CloseWriter, and also when the write throws.
        Using writer As StreamWriter = CType(CreateTextFile(path), StreamWriter)
            WriteTextLine(writer, text)
            CloseWriter(writer)
        End Using
    End Sub

End Class
End Namespace
