' Writes the form's project data as one XML document through VB's file-number I/O: settings,
' resources with capacities, activities with durations, per-resource requirements and diagram
' positions, then precedence links. SaveXMLFile emits each section in a fixed order from 1-based
' form arrays. Activity names pass through XmlText, so markup and non-ASCII characters become
' references. Link IDs are counted in a form field. Speichernabfragen is set to False only once
' the whole document has been written.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Namespace PMT
Partial Public Class rcpsp
	Inherits System.Windows.Forms.Form

    Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim i As Integer
        Dim fileLfd As Integer
        Dim s As String
        Dim j, k As Integer

        ' FreeFile supplies an unused file number. Print adds no line break of its own, so every
        ' string written here carries its own vbCrLf.
        fileLfd = FreeFile()
        FileOpen(fileLfd, PfadDateiName, OpenMode.Output)
        ' The Finally block closes the file even when a write throws. The exception still
        ' propagates, so the assignment after End Try is skipped and Speichernabfragen keeps its
        ' value.
        Try
        s = AddQuotes("<?xml version='1.0' encoding='utf-8'?>" & vbCrLf)
        Print(fileLfd, s)
        Print(fileLfd, "<project xmlns=""http://schemas.microsoft.com/project/2007"">" & vbCrLf)
        Print(fileLfd, "<RCPSP>" & vbCrLf)
        Print(fileLfd, "<Settings>" & vbCrLf)
        s = AddQuotes("<StartSequence value='" & IsAnfangsfolge.ToString() & "'/>" & vbCrLf)
        Print(fileLfd, s)
        s = AddQuotes("<NodesNumber value='" & Format(AnzKnoten, "0") & "'/>" & vbCrLf)
        Print(fileLfd, s)
        s = AddQuotes("<ResourcesNumber value='" & Format(NumRes, "0") & "'/>" & vbCrLf)
        Print(fileLfd, s)
        Print(fileLfd, "</Settings>" & vbCrLf & "<Resources>" & vbCrLf)
        ' The loops run from 1 to NumRes. With NumRes 0, the Resources element and every
        ' activity's Requirements element are written empty.
        For j = 1 To NumRes
            Print(fileLfd, "<Resource>" & vbCrLf)
            Print(fileLfd, "<ID>" & Format(j, "0") & "</ID>" & vbCrLf)
            Print(fileLfd, "<MaxCapacity>" & Format(ResKap(j), "0") & "</MaxCapacity>" & vbCrLf)
            Print(fileLfd, "</Resource>" & vbCrLf)
        Next j
        Print(fileLfd, "</Resources>" & vbCrLf)

        Print(fileLfd, "<Activities>" & vbCrLf)
        ' Runs before the activity loop below reads kjr.
        fgkjrlesen()
        For j = 1 To AnzKnoten
            Print(fileLfd, "<Activity>" & vbCrLf)
            Print(fileLfd, "<ID>" & Format(j, "0") & "</ID>" & vbCrLf)
            Print(fileLfd, "<Name>" & XmlText(CStr(KnotBez(j))) & "</Name>" & vbCrLf)
            Print(fileLfd, "<Duration>" & Format(d(j), "#0") & "</Duration>" & vbCrLf)
            Print(fileLfd, "<Requirements>" & vbCrLf)
            For i = 1 To NumRes
                Print(fileLfd, "<Requirement>" & vbCrLf)
                Print(fileLfd, vbTab & "<ID>" & Format(i, "#0") & "</ID>" & vbCrLf)
                ' kjr is indexed by activity first and resource second.
                Print(fileLfd, "<Units>" & Format(kjr(j, i), "#0") & "</Units>" & vbCrLf)
                Print(fileLfd, "</Requirement>" & vbCrLf)
            Next i
            Print(fileLfd, "</Requirements>" & vbCrLf)
            Print(fileLfd, "<PositionX>" & Format(Knotenposition(j, 1), "#0") & "</PositionX>" & vbCrLf)
            Print(fileLfd, "<PositionY>" & Format(Knotenposition(j, 2), "#0") & "</PositionY>" & vbCrLf)
            Print(fileLfd, "</Activity>" & vbCrLf)
        Next j
        Print(fileLfd, "</Activities>" & vbCrLf)

        Print(fileLfd, "<ActivityLinks>" & vbCrLf)
        ' Anzlinien restarts at 0 and counts across all activities, so link IDs run from 1 to the
        ' total. If activity 1 has two successors and activity 2 has one, their links get IDs 1, 2
        ' and 3. The field keeps the total after the save.
        Anzlinien = 0
        For j = 1 To AnzKnoten
            If numn(j) > 0 Then
                For k = 1 To numn(j)
                    Anzlinien = Anzlinien + 1
                    Print(fileLfd, "<ActivityLink>" & vbCrLf)
                    ' No line break is written here; the next Print starts with vbCrLf instead.
                    Print(fileLfd, "<ID>" & Format(Anzlinien, "0") & "</ID>")
                    Print(fileLfd, vbCrLf & "<predecessor>" & Format(j, "0") & "</predecessor>" & vbCrLf)
                    Print(fileLfd, "<successor>" & Format(nachf(j, k), "0") & "</successor>" & vbCrLf)
                    ' Dirbed and MaximalAbstand are indexed by the predecessor and successor
                    ' activity numbers, nachf(j, k), not by the position k.
                    Print(fileLfd, "<Type>" & Format(Dirbed(j, nachf(j, k)), "0") & "</Type>" & vbCrLf)
                    Print(fileLfd, "<MaxDistance>" & Format(MaximalAbstand(j, nachf(j, k)), "0") & "</MaxDistance>" & vbCrLf)
                    Print(fileLfd, "</ActivityLink>" & vbCrLf)
                Next k
            End If
        Next j
        Print(fileLfd, "</ActivityLinks>" & vbCrLf)

        Print(fileLfd, "</RCPSP>" & vbCrLf)
        s = AddQuotes("</project>" & vbCrLf)
        Print(fileLfd, s)

        Finally
        FileClose(fileLfd)
        End Try
        Speichernabfragen = False

    End Sub

    ''' <summary>
    ''' Returns the text as XML element content. Markup characters and non-ASCII characters are
    ''' written as references, so the output stays ASCII whatever code page the file is written in.
    ''' </summary>
    Private Function XmlText(ByVal t As String) As String
        If t Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder()
        Dim n As Integer = 0
        Do While n < t.Length
            ' A surrogate pair becomes one reference to its full code point and consumes two
            ' chars. For example, U+1F600 gives "&#128512;".
            If Char.IsSurrogatePair(t, n) Then
                sb.Append("&#" & Char.ConvertToUtf32(t, n).ToString() & ";")
                n += 2
            Else
                Dim c As Char = t(n)
                Select Case c
                    Case "&"c : sb.Append("&amp;")
                    Case "<"c : sb.Append("&lt;")
                    Case ">"c : sb.Append("&gt;")
                    Case Else
                        ' Any other character above 127 becomes a decimal reference, e.g. "ä"
                        ' (228) gives "&#228;". Quotes and apostrophes pass through unchanged,
                        ' which element content allows.
                        If AscW(c) > 127 Then sb.Append("&#" & AscW(c).ToString() & ";") Else sb.Append(c)
                End Select
                n += 1
            End If
        Loop
        Return sb.ToString()
    End Function


End Class
End Namespace
