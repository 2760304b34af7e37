' Saves the form's data to an XML file by printing text lines through Visual Basic's numbered-file
' functions. The file has a Computers section with one element per activity and its fill ratio,
' and a Parameters section with one element per Geometry.UiDefaults index, carrying its label,
' factor, level, raw value and size bounds. It ends with one Monitor element for each child of
' each parameter. Geometry.UiDefaults.LinkCount is reset and counted up while monitors are
' written, and ShowWarnings2 is cleared only when writing finishes without an exception.
Namespace PMT
    Partial Public Class GanttForm
        Inherits System.Windows.Forms.Form

        Public Sub SaveXMLFile(ByVal PfadDateiName As String)

            Dim fileNumber As Integer, i As Integer, k As Integer
            Dim line As String

            Space(1024)
            ' FreeFile returns an unused file number, which FileOpen, PrintLine and FileClose must
            ' all share.
            fileNumber = FreeFile()

            ' OpenMode.Output creates the file or truncates an existing one.
            FileOpen(fileNumber, PfadDateiName, OpenMode.Output)
            Try

            line = LTrim("<?xml version=" + Chr(34) + "1.0" + Chr(34) + " encoding=" + Chr(34) + "UTF-8" + Chr(34) + "?>")
            PrintLine(fileNumber, line)
            PrintLine(fileNumber, "<PMT-Data>")
            PrintLine(fileNumber, "")
            PrintLine(fileNumber, vbLf + "<!-- List of Computers -->")

            line = LTrim("<Computers Nb=" + Chr(34) & Format(_activityCount, "") & Chr(34) + ">")
            PrintLine(fileNumber, line)
            PrintLine(fileNumber, "")

            ' The loop is one-based, so FillRatios must accept indexes 1 through _activityCount; a
            ' count of zero writes an empty Computers element.
            For i = 1 To _activityCount
                PrintLine(fileNumber, "  <Computer")
                PrintLine(fileNumber, "    Nb=" + Chr(34) & Format(i, "") & Chr(34))
                PrintLine(fileNumber, "    Text=" + Chr(34) & Format(FillRatios(i), "") & Chr(34))
                PrintLine(fileNumber, "  />")
            Next i

            PrintLine(fileNumber, "</Computers>" + vbLf)
            PrintLine(fileNumber, "<!-- Parameters -->")
            line = LTrim("<Parameters Nb=" + Chr(34) & Format(Geometry.UiDefaults.MaxIndex, "") & Chr(34) + ">")
            PrintLine(fileNumber, line)
            PrintLine(fileNumber, "")

            For i = 1 To Geometry.UiDefaults.MaxIndex
                PrintLine(fileNumber, "  <Parameter")
                PrintLine(fileNumber, "    Nb=" + Chr(34) & Format(i, "") & Chr(34))
                ' Only the label text is escaped, so &, <, > and quotes in a label cannot break
                ' the attribute.
                PrintLine(fileNumber, "    Var=" + Chr(34) & System.Security.SecurityElement.Escape(CStr(Geometry.UiDefaults.LabelTexts(i))) & Chr(34))
                PrintLine(fileNumber, "    Color=" + Chr(34) & Format(Geometry.UiDefaults.Factors(i), "") & Chr(34))
                PrintLine(fileNumber, "    Messages=" + Chr(34) & Format(Levels(i), "") & Chr(34))
                PrintLine(fileNumber, "    Logging=" + Chr(34) & Format(RawValues(i), "") & Chr(34))
                ' The second index of Sizes selects the bound: 1 gives Min and 2 gives Max.
                PrintLine(fileNumber, "    Min=" + Chr(34) & Format(Geometry.UiDefaults.Sizes(i, 1), "") & Chr(34))
                PrintLine(fileNumber, "    Max=" + Chr(34) & Format(Geometry.UiDefaults.Sizes(i, 2), "") & Chr(34))
                PrintLine(fileNumber, "  >")
                PrintLine(fileNumber, "  </Parameter>" + vbLf)
            Next i

            PrintLine(fileNumber, "</Parameters>")
            PrintLine(fileNumber, "")

            ' With ChildCounts 2, 0 and 1 for indexes 1 to 3, monitors are numbered 1, 2 and 3
            ' with Var Name 1, 1 and 3.
            Geometry.UiDefaults.LinkCount = 0

            For i = 1 To Geometry.UiDefaults.MaxIndex
                If Geometry.UiDefaults.ChildCounts(i) > 0 Then
                    For k = 1 To Geometry.UiDefaults.ChildCounts(i)
                        Geometry.UiDefaults.LinkCount = Geometry.UiDefaults.LinkCount + 1
                        PrintLine(fileNumber, "    <Monitor")
                        PrintLine(fileNumber, "    Nb=" + Chr(34) & Format(Geometry.UiDefaults.LinkCount, "") & Chr(34) + ">")
                        PrintLine(fileNumber, "      <Var Name=" + Chr(34) & Format(i, "") & Chr(34) + " />")
                        PrintLine(fileNumber, "      <MonitorDisplay Status=" + Chr(34) & Format(Geometry.UiDefaults.Ranks(i, k), "") & Chr(34) + " />")
                        PrintLine(fileNumber, "    </Monitor>")
                    Next k
                End If
            Next i

            PrintLine(fileNumber, "")
            PrintLine(fileNumber, "")

            line = LTrim("</PMT-Data>")
            PrintLine(fileNumber, line)
            Finally
            ' Finally releases the file number even if a write throws.
            FileClose(fileNumber)
            End Try

            Geometry.UiDefaults.ShowWarnings2 = False

        End Sub
    End Class
End Namespace
