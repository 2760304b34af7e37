' Exports the current _Flow diagram to a text file at the path passed to SaveDiagram. The text is
' built in memory from resource fragments fetched by GetResourceByIndex, with the diagram's size
' and each item's geometry, colour and text spliced between them. Every fragment after the first
' header is prefixed with the separator from resource 2424. After a fixed preamble come all nodes,
' then all captions, then all links, then a closing fragment, and the whole string is written in
' one call.
Imports System.IO
Imports Lassalle.Flow
Namespace PMT
Partial Public Class NIPPA
    Inherits Form

    ''' <summary>
    ''' The parameter a is the destination path; File.CreateText creates the file or overwrites an
    ''' existing one.
    ''' </summary>
    Private Sub SaveDiagram(ByVal a As String)
        Dim tnth As String
        Dim tnth_head As String
        Dim tnth_size As String
        Dim yeb As String
        Dim fill_string As String
        ' All fractional numbers below are formatted with this culture, so the output does not
        ' depend on the user's regional settings.
        Dim inv As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        tnth_head = CStr(GetResourceByIndex(35810))
        ' The outer size comes from the whole diagram's Bounds, not from the items, so empty space
        ' inside _Flow is kept.
        tnth_size = CStr(GetResourceByIndex(35856)) & _Flow.Bounds.Width.ToString(inv) & CStr(GetResourceByIndex(22480)) & _Flow.Bounds.Height.ToString(inv) & CStr(GetResourceByIndex(35954))
        tnth = tnth_head
        tnth = tnth & CStr(GetResourceByIndex(2424)) & tnth_size
        yeb = CStr(GetResourceByIndex(22570))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(35964))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36018))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22718))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36106))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(48420))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22856))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22898))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22980))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(48548))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36018))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22718))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36106))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(48600))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22856))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22898))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22980))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36326))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36018))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22718))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(48734))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(36380))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22856))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22898))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(22980))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        yeb = CStr(GetResourceByIndex(23002))
        tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        ' Items are grouped by type, so output order is always nodes, then captions, then links,
        ' whatever their order in _Flow.Items. An item of any other type is not written.
        Dim node_types As List(Of Node) = _Flow.Items.OfType(Of Node)().ToList()
        Dim link_types As List(Of Link) = _Flow.Items.OfType(Of Link)().ToList()
        Dim caption_types As List(Of Caption) = _Flow.Items.OfType(Of Caption)().ToList()
        'node
        For j As Integer = 0 To node_types.Count - 1
            Dim nod As Node = node_types(j)
            ' The counter j is embedded in the opening fragment and restarts at 0 for each
            ' category. A node and a caption can share a number and are told apart only by their
            ' different prefix resources, 36670 and 48872.
            yeb = CStr(GetResourceByIndex(36670)) & j.ToString & CStr(GetResourceByIndex(22538))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            yeb = CStr(GetResourceByIndex(36702))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            ' Numbers are written with the invariant culture, so a fractional bound keeps a point
            ' as the decimal mark on every system.
            yeb = CStr(GetResourceByIndex(36748)) & nod.Bounds.X.ToString(inv) & CStr(GetResourceByIndex(23200)) & nod.Bounds.Y.ToString(inv) & CStr(GetResourceByIndex(23214)) & nod.Bounds.Width.ToString(inv) & CStr(GetResourceByIndex(22480)) & nod.Bounds.Height.ToString(inv) & CStr(GetResourceByIndex(23236))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            yeb = CStr(GetResourceByIndex(36772))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            ' The marker centre is offset from the node's top-left corner by _nodeSize/2, not by
            ' the node's own Width. The radius is also _nodeSize/2, using VB floating division:
            ' with X=100 and _nodeSize=15, the centre x is 107.5 and the radius 7.5.
            yeb = CStr(GetResourceByIndex(48812)) & (nod.Bounds.X + _nodeSize / 2).ToString(inv) & CStr(GetResourceByIndex(48842)) & (nod.Bounds.Y + _nodeSize / 2).ToString(inv) & CStr(GetResourceByIndex(48858)) & (_nodeSize / 2).ToString(inv) & CStr(GetResourceByIndex(36798))
            ' The colour channels are Bytes, so plain ToString gives integers 0 to 255 with no
            ' culture effect. They are joined by the fragment from 7648.
            fill_string = CStr(GetResourceByIndex(36806)) & nod.FillColor.R.ToString & CStr(GetResourceByIndex(7648)) & nod.FillColor.G.ToString & CStr(GetResourceByIndex(7648)) & nod.FillColor.B.ToString & CStr(GetResourceByIndex(36828))
            yeb = yeb & CStr(GetResourceByIndex(36836)) & fill_string & CStr(GetResourceByIndex(36926))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            ' (2X+W)/2 is X+W/2, the horizontal centre of the bounds: X=100 and W=40 give 120. The
            ' label y is nudged down by 2.
            Dim cen_x As Double = (2 * nod.Bounds.X + nod.Bounds.Width) / 2
            Dim cen_y As Double = (2 * nod.Bounds.Y + nod.Bounds.Height) / 2 + 2
            yeb = CStr(GetResourceByIndex(36942)) & cen_x.ToString(inv) & CStr(GetResourceByIndex(23200)) & cen_y.ToString(inv) & CStr(GetResourceByIndex(36966)) & nod.Text & CStr(GetResourceByIndex(37174))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            yeb = CStr(GetResourceByIndex(37192))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        Next
        'caption
        For i As Integer = 0 To caption_types.Count - 1
            Dim cap As Caption = caption_types.Item(i)
            yeb = CStr(GetResourceByIndex(48872)) & i.ToString & CStr(GetResourceByIndex(22538))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            Dim cap_x As Double
            Dim cap_y As Double
            cap_x = (2 * cap.Bounds.X + cap.Bounds.Width) / 2
            ' Captions use the same centring as node labels, but with a downward nudge of 4
            ' instead of 2.
            cap_y = (2 * cap.Bounds.Y + cap.Bounds.Height) / 2 + 4
            yeb = CStr(GetResourceByIndex(36942)) & cap_x.ToString(inv) & CStr(GetResourceByIndex(23200)) & cap_y.ToString(inv) & CStr(GetResourceByIndex(36966)) & cap.Text & CStr(GetResourceByIndex(37174))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            yeb = CStr(GetResourceByIndex(37192))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        Next
        'line
        For k As Integer = 0 To link_types.Count - 1
            Dim lin As Link = link_types(k)
            yeb = CStr(GetResourceByIndex(37204)) & k.ToString & CStr(GetResourceByIndex(22538))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            ' The coordinates are held as Object, so the later arithmetic is late-bound. Only the
            ' first two points of a link are read: a link needs at least two points, and any
            ' further points are not written.
            Dim x1 As Object
            Dim y1 As Object
            Dim x2 As Object
            Dim y2 As Object
            With lin.Points
                x1 = .Item(0).X
                y1 = .Item(0).Y
                x2 = .Item(1).X
                y2 = .Item(1).Y
            End With
            ' This colour string ends with fragment 5740, unlike a node's fill string, which ends
            ' with 36828. It is used both in the line fragment and in the label fragment below.
            Dim color_string As String = CStr(GetResourceByIndex(37236)) & lin.DrawColor.R.ToString & CStr(GetResourceByIndex(7648)) & lin.DrawColor.G.ToString & CStr(GetResourceByIndex(7648)) & lin.DrawColor.B.ToString & CStr(GetResourceByIndex(5740))
            ' System.Drawing.Color equality also compares named-colour identity, so only the named
            ' Red or Blue selects these branches. A colour built from the same ARGB values falls
            ' to Else. Red and Else share the middle fragment 49124 and differ only in the closing
            ' one.
            If lin.DrawColor = Color.Red Then
                yeb = CStr(GetResourceByIndex(38888)) & color_string & CStr(GetResourceByIndex(49124)) & CSng(x1).ToString(inv) & CStr(GetResourceByIndex(23950)) & CSng(y1).ToString(inv) & CStr(GetResourceByIndex(24320)) & CSng(x2).ToString(inv) & CStr(GetResourceByIndex(24336)) & CSng(y2).ToString(inv) & CStr(GetResourceByIndex(49178))
            ElseIf lin.DrawColor = Color.Blue Then
                yeb = CStr(GetResourceByIndex(38888)) & color_string & CStr(GetResourceByIndex(49256)) & CSng(x1).ToString(inv) & CStr(GetResourceByIndex(23950)) & CSng(y1).ToString(inv) & CStr(GetResourceByIndex(24320)) & CSng(x2).ToString(inv) & CStr(GetResourceByIndex(24336)) & CSng(y2).ToString(inv) & CStr(GetResourceByIndex(49310))
            Else
                yeb = CStr(GetResourceByIndex(38888)) & color_string & CStr(GetResourceByIndex(49124)) & CSng(x1).ToString(inv) & CStr(GetResourceByIndex(23950)) & CSng(y1).ToString(inv) & CStr(GetResourceByIndex(24320)) & CSng(x2).ToString(inv) & CStr(GetResourceByIndex(24336)) & CSng(y2).ToString(inv) & CStr(GetResourceByIndex(49390))
            End If
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            ' (x1 + x2) / 2 is the midpoint of the first segment. For endpoints (10,20) and
            ' (30,40), the label goes at (20,30).
            Dim mid_x As Double = CDbl((x1 + x2) / 2)
            Dim mid_y As Double = CDbl((y1 + y2) / 2)
            yeb = CStr(GetResourceByIndex(36942)) & mid_x.ToString(inv) & CStr(GetResourceByIndex(23200)) & mid_y.ToString(inv) & CStr(GetResourceByIndex(49470)) & color_string & CStr(GetResourceByIndex(49542)) & lin.Text & CStr(GetResourceByIndex(37174))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
            yeb = CStr(GetResourceByIndex(37192))
            tnth = tnth & CStr(GetResourceByIndex(2424)) & yeb
        Next
        ' The closing fragment is appended without the 2424 separator, unlike every fragment
        ' before it.
        tnth = tnth & CStr(GetResourceByIndex(39030))
        Using sw As StreamWriter = File.CreateText(a)
            ' The whole document is written as a single line of text through WriteLine, which adds
            ' one trailing line terminator.
            sw.WriteLine(tnth)
            sw.Close()
        End Using
    End Sub
End Class
End Namespace
