' Writes the AddFlow1 chart to a text file as a list of lines. The lines hold the chart size, then
' a fixed block, then a group for each node with its bounds, fill color and a centered label, and
' a group for each link with its first two points, stroke color and a midpoint label. All text is
' built in one string in the order nodes first, then links, and written in a single step at the
' end. The two menu handlers pass their clicks on to ChartSpeichern and ChartClipboard.
Imports System.Data.OleDb
Imports C1.C1Excel
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports System.Math
Imports System.Drawing
Namespace PMT
Partial Public Class shortrt
    Inherits System.Windows.Forms.Form

#Region "PnP XML Export"
    ''' <summary>
    ''' The output line order is fixed: header, size line, 26 fixed lines, then seven lines for each
    ''' node and four for each link, all joined with vbNewLine. FilePath is opened with the default
    ''' StreamWriter constructor, so an existing file is overwritten.
    ''' </summary>
    Private Sub ExportFlowData(ByVal FilePath As String)
        Dim AllText As String
        Dim OneText As String
        Dim Header As String = ""

        'Chartbreite und Höhe
        Dim ChartSize As SizeF = AddFlow1.Extent
        ' CInt rounds to the nearest even integer on a tie, so an extent width of 800.5 gives 800
        ' and 801.5 gives 802.
        Dim ChartWidth As Integer = CInt(ChartSize.Width)
        ChartSize = AddFlow1.Extent
        Dim ChartHeight As Integer = CInt(ChartSize.Height)
        ' Width and height each appear twice on this line.
        Dim SizeText As String = "" & ChartWidth.ToString & "" & ChartHeight.ToString & "" & ChartWidth.ToString & "" & ChartHeight.ToString & ""

        AllText = Header
        AllText = AllText & vbNewLine & SizeText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText
        OneText = ""
        AllText = AllText & vbNewLine & OneText

        Dim ElementList As List(Of Node)
        Dim LinkList As List(Of Link)

        ' Nodes and links are split by type from the same Items collection. Their order here sets
        ' the index i written for each element.
        ElementList = AddFlow1.Items.OfType(Of Node).ToList
        LinkList = AddFlow1.Items.OfType(Of Link).ToList

        Dim OneNode As Node
        Dim FillText As String
        Dim xtext, ytext As Double
        For i As Integer = 0 To ElementList.Count - 1
            OneNode = ElementList(i)
            ' The index counts from 0 separately for nodes and links, so node 0 and link 0 can
            ' both appear in the file.
            OneText = "" & i.ToString & ""
            AllText = AllText & vbNewLine & OneText
            OneText = ""
            AllText = AllText & vbNewLine & OneText
            ' The coordinates are written with the invariant culture, so 12.5 stays "12.5" under
            ' German settings too.
            OneText = "" & OneNode.Bounds.X.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Bounds.Y.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Bounds.Width.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Bounds.Height.ToString(Globalization.CultureInfo.InvariantCulture) & ""
            AllText = AllText & vbNewLine & OneText
            OneText = ""
            AllText = AllText & vbNewLine & OneText
            OneText = "" & OneNode.Bounds.X.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Bounds.Y.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Bounds.Width.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Bounds.Height.ToString(Globalization.CultureInfo.InvariantCulture) & ""
            ' The R, G and B values are bytes and print as plain integers, so culture has no
            ' effect on them.
            FillText = "" & OneNode.FillColor.R & "" & OneNode.FillColor.G & "" & OneNode.FillColor.B & ""
            OneText = OneText & "" & FillText & ""
            AllText = AllText & vbNewLine & OneText
            ' This is the center of the node box. For example, X=10 and Width=40 give (20+40)/2 =
            ' 30, and Y=20 and Height=10 give (40+10)/2+2 = 27, which places the text 2 units
            ' below the middle.
            xtext = (2 * OneNode.Bounds.X + OneNode.Bounds.Width) / 2
            ytext = (2 * OneNode.Bounds.Y + OneNode.Bounds.Height) / 2 + 2
            ' OneNode.Text is inserted into the line exactly as it is.
            OneText = "" & xtext.ToString(Globalization.CultureInfo.InvariantCulture) & "" & ytext.ToString(Globalization.CultureInfo.InvariantCulture) & "" & OneNode.Text & ""
            AllText = AllText & vbNewLine & OneText
            OneText = ""
            AllText = AllText & vbNewLine & OneText
        Next

        Dim OneLink As Link
        Dim x1 As Object
        Dim y1 As Object
        Dim x2 As Object
        Dim y2 As Object
        Dim PointAusgang As PointF
        Dim StrokeText As String
        Dim xmiddle, ymiddle As Double
        For i As Integer = 0 To LinkList.Count - 1
            OneLink = LinkList(i)
            OneText = "" & i.ToString & ""
            AllText = AllText & vbNewLine & OneText
            ' Only Points(0) and Points(1) are read. A link with more points is exported as a
            ' single segment between its first two points, and the code assumes at least two
            ' points exist.
            PointAusgang = OneLink.Points(0)
            x1 = PointAusgang.X
            PointAusgang = OneLink.Points(0)
            y1 = PointAusgang.Y
            PointAusgang = OneLink.Points(1)
            x2 = PointAusgang.X
            PointAusgang = OneLink.Points(1)
            y2 = PointAusgang.Y
            StrokeText = "" & OneLink.DrawColor.R & "" & OneLink.DrawColor.G & "" & OneLink.DrawColor.B & ""
            ' Color equality also compares the color's name and kind. A link color built with
            ' FromArgb(255,0,0) therefore does not match Color.Red and goes to the Else branch.
            ' Every branch builds the line from StrokeText and the four endpoint values.
            If OneLink.DrawColor = Color.Red Then
                OneText = "" & StrokeText & "" & CSng(x1).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(y1).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(x2).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(y2).ToString(Globalization.CultureInfo.InvariantCulture) & ""
            ElseIf OneLink.DrawColor = Color.Blue Then
                OneText = "" & StrokeText & "" & CSng(x1).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(y1).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(x2).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(y2).ToString(Globalization.CultureInfo.InvariantCulture) & ""
            Else
                OneText = "" & StrokeText & "" & CSng(x1).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(y1).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(x2).ToString(Globalization.CultureInfo.InvariantCulture) & "" & CSng(y2).ToString(Globalization.CultureInfo.InvariantCulture) & ""
            End If
            AllText = AllText & vbNewLine & OneText
            ' x1 and x2 are boxed Singles, so this sum is evaluated late-bound. For example, x1=0
            ' and x2=100 give a midpoint of 50, where the link label is placed.
            xmiddle = CDbl((x1 + x2) / 2)
            ymiddle = CDbl((y1 + y2) / 2)
            ' The label line repeats the stroke color, so the label color follows the link color.
            OneText = "" & xmiddle.ToString(Globalization.CultureInfo.InvariantCulture) & "" & ymiddle.ToString(Globalization.CultureInfo.InvariantCulture) & "" & StrokeText & "" & OneLink.Text & ""
            AllText = AllText & vbNewLine & OneText
            OneText = ""
            AllText = AllText & vbNewLine & OneText
        Next

        AllText = AllText & ""

        ' WriteLine adds one more line break after the last line.
        Using file As StreamWriter = New StreamWriter(FilePath)
            file.WriteLine(AllText)
            file.Close()
        End Using

    End Sub
#End Region
    Private Sub OnSaveChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildSpeichernImWMFFormatToolStripMenuItem.Click
        ChartSpeichern()
    End Sub
    Private Sub OnCopyChartClick(ByVal sender As Object, ByVal e As EventArgs) Handles BildKopierenToolStripMenuItem.Click
        ChartClipboard()
    End Sub
End Class
End Namespace
