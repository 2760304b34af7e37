' Saves the layout data to a file through the Visual Basic file-number API, writing a header with
' the column count, then one block per column and one block per child link. Link numbering is
' rebuilt during the save, so Geometry.UiDefaults.LinkCount changes as a side effect.
Namespace PMT
Partial Public Class shortrt
    Inherits Form


    Public Sub SaveXMLFile(ByVal PfadDateiName As String)

        Dim i, j As Integer
        Dim Zeile As String
        Dim Puffer As String = Space(1024)
        Dim Z As Integer = 0

        Dim x As Integer

        x = FreeFile()

        ' OpenMode.Output replaces any existing file; an open failure skips Finally, so no close
        ' is attempted.
        FileOpen(x, PfadDateiName, OpenMode.Output)
        Try

        Zeile = LTrim("")
        Print(x, Zeile)
        Print(x, "")
        Print(x, "")
        Print(x, "")

        Zeile = LTrim("" & Format(_columnCount, "") & "")
        Print(x, Zeile)
        Print(x, "")

        For i = 1 To _columnCount
            Print(x, "")
            Print(x, "" & Format(i, "") & "")
            Print(x, "" & CStr(Geometry.UiDefaults.LabelTexts(i)) & "")
            Print(x, "" & Format(Geometry.UiDefaults.Sizes(i, 1), "") & "")
            Print(x, "" & Format(Geometry.UiDefaults.Sizes(i, 2), "") & "")
            Print(x, "")
        Next i

        Print(x, "")
        Print(x, "")

        ' Reset, then incremented once per written link, so child counts 2, 0, 3 number links 1 to
        ' 5.
        Geometry.UiDefaults.LinkCount = 0

        For i = 1 To _columnCount
            If Geometry.UiDefaults.ChildCounts(i) > 0 Then
                For j = 1 To Geometry.UiDefaults.ChildCounts(i)
                    Geometry.UiDefaults.LinkCount += 1
                    Print(x, "")
                    Print(x, "" & Format(Geometry.UiDefaults.LinkCount, "") & "")
                    Print(x, "" & Format(i, "") & "")
                    Print(x, "" & Format(Geometry.UiDefaults.Ranks(i, j), "") & "")
                    ' Slots is indexed by the rank value, not by j.
                    Print(x, "" & Format(Geometry.UiDefaults.Slots(i, Geometry.UiDefaults.Ranks(i, j)), "") & "")
                    Print(x, "")
                Next j
            End If
        Next i

        Print(x, "")
        Print(x, "")

        Zeile = LTrim("")
        Print(x, Zeile)

        Finally
        FileClose(x)
        End Try

        ' Reached only when every write succeeded.
        Geometry.UiDefaults.ShowWarnings2 = False

    End Sub

End Class

End Namespace
