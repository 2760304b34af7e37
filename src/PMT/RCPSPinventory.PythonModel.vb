' Builds a text model file from the form's scheduling data and then hands off to the solver.
' PythonModellerzeugen writes fixed resource strings between generated data blocks: activity and
' resource counts, a row of ActivityStarts values, the _precedenceMatrix rows, per-activity
' predecessor lists, the factor list with its sum, and the batch size. All the arrays are read
' from index 1 upward. The file is fully written and closed before RunSolverAndLoadResults runs,
' so the solver sees the whole file.
Imports C1.Win.C1FlexGrid
Imports Lassalle.Flow
Imports C1.Win.C1FlexGrid.ImportExport
Imports C1.Win.FlexChart


Namespace PMT

Partial Public Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Sub PythonModellerzeugen()
        Dim activity As Integer
        Dim LatexPath As String
        Dim str2 As String
        Dim ofdSave As SaveFileDialog
        Dim position As Integer
        Dim factorSum As Integer
        Dim maxFactor As Single
        Dim resource As Integer

        ' The dialog only holds settings here; ShowDialog is not called in this method. The
        ' FileName set next replaces the one before it.
        ofdSave = SaveFileDialog1
        ofdSave.DefaultExt = GetResourceByIndex(19402)
        ofdSave.Filter = GetResourceByIndex(19410)
        ofdSave.Title = GetResourceByIndex(19470)
        ofdSave.FileName = GetResourceByIndex(184286)
        ofdSave.FileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & GetResourceByIndex(184306)
        ofdSave.CheckFileExists = False
        ' The output path is the cache-folder name from the previous line with a further resource
        ' suffix appended, so the file is written to the user's cache folder without asking.
        LatexPath = ofdSave.FileName & GetResourceByIndex(19558)

        Using sw As New System.IO.StreamWriter(LatexPath)
            Dim str As String = GetResourceByIndex(184322)
            sw.WriteLine(str)
            str = GetResourceByIndex(16410)
            sw.WriteLine(str)
            str = GetResourceByIndex(16472)
            sw.WriteLine(str)
            ' The first count written is one less than _activityCount. The two later count lines
            ' use the full value.
            str = GetResourceByIndex(184450) & (_activityCount - 1).ToString(CStr(GetResourceByIndex(2254)))
            sw.WriteLine(str)
            sw.WriteLine(GetResourceByIndex(184462))
            str = GetResourceByIndex(184490) & _resourceCount.ToString(CStr(GetResourceByIndex(2254))) & GetResourceByIndex(5740)
            sw.WriteLine(str)
            sw.WriteLine(GetResourceByIndex(184518))
            str = GetResourceByIndex(184542) & _activityCount.ToString(CStr(GetResourceByIndex(2254))) & GetResourceByIndex(5740)
            sw.WriteLine(str)
            sw.WriteLine(GetResourceByIndex(184566))
            str = GetResourceByIndex(184624) & _activityCount.ToString(CStr(GetResourceByIndex(2254))) & GetResourceByIndex(5740)
            sw.WriteLine(str)
            sw.WriteLine(GetResourceByIndex(184656))

            str2 = Space(18)
            ' LSet pads or cuts the label to exactly 6 characters, so the values appended after it
            ' start at a fixed column.
            str2 = LSet(GetResourceByIndex(184716), 6)
            str = str2
            ' This row takes _resourceCount entries of ActivityStarts, starting at index 1.
            For activity = 1 To _resourceCount
                str2 = Space(6)
                str2 = Format(ActivityStarts(activity), GetResourceByIndex(2254)) & GetResourceByIndex(5734)
                ' RSet right-aligns each value-plus-separator token in 4 characters. For example,
                ' a 2-character token gets two leading spaces, and anything longer than 4
                ' characters is cut to its first 4.
                str = str & RSet(str2, 4)
            Next
            str = str & GetResourceByIndex(14346)
            ' Replace changes every occurrence of the resource-16768 text in the assembled row,
            ' not only the trailing one.
            str = Replace(str, GetResourceByIndex(16768), GetResourceByIndex(14346))
            sw.WriteLine(str)
            sw.WriteLine("")
            sw.WriteLine(GetResourceByIndex(184730))

            str2 = Space(18)
            str2 = LSet(GetResourceByIndex(184774), 18)
            sw.WriteLine(str2)
            ' Each activity gives one matrix row. Every row except the last gets a continuation
            ' token in place of the 16768 text, and the last row gets the closing text instead.
            For activity = 1 To _activityCount
                str2 = Space(1)
                str2 = GetResourceByIndex(14340)
                str = str2
                For resource = 1 To _resourceCount
                    str2 = _precedenceMatrix(activity, resource).ToString() & GetResourceByIndex(5734)
                    str = str & RSet(str2, 4)
                Next
                str = str & GetResourceByIndex(14346)
                If activity < _activityCount Then
                    str = Replace(str, GetResourceByIndex(16768), GetResourceByIndex(16906))
                Else
                    str = Replace(str, GetResourceByIndex(16768), GetResourceByIndex(14346))
                End If
                sw.WriteLine(str)
            Next
            sw.WriteLine(GetResourceByIndex(14346))
            sw.WriteLine(GetResourceByIndex(184800))

            str2 = Space(18)
            str2 = LSet(GetResourceByIndex(184830), 18)
            sw.WriteLine(str2)
            For activity = 1 To _activityCount
                str = GetResourceByIndex(14340)
                ' Durations(activity) sets how many predecessor entries are read. If it is zero,
                ' the loop is skipped and the row holds only its opening and trailing tokens.
                For position = 1 To Geometry.UiDefaults.Durations(activity)
                    ' Each PredecessorTable entry is written one lower than the stored value.
                    str = str & (Geometry.UiDefaults.PredecessorTable(activity, position) - 1).ToString() & GetResourceByIndex(5734)
                Next
                str = str & GetResourceByIndex(16906)
                str = Replace(str, GetResourceByIndex(16768), GetResourceByIndex(14346))
                ' After a For loop, position holds one past its final value. For the last activity
                ' this test is therefore met, and its trailing continuation token becomes the
                ' closing text.
                If activity = _activityCount AndAlso position > Geometry.UiDefaults.Durations(activity) Then
                    str = Replace(str, GetResourceByIndex(16906), GetResourceByIndex(14346))
                End If
                sw.WriteLine(str)
            Next
            sw.WriteLine(GetResourceByIndex(14346))
            sw.WriteLine(GetResourceByIndex(184848))

            str2 = Space(18)
            str2 = LSet(GetResourceByIndex(14326), 5)
            str = str2
            For activity = 1 To _activityCount
                str = str & GetResourceByIndex(7648) & Geometry.UiDefaults.Factors(activity).ToString()
            Next
            str = str & GetResourceByIndex(14346)
            ' The substitution runs across the whole factor line built above.
            str = Replace(str, GetResourceByIndex(184888), GetResourceByIndex(14340))
            sw.WriteLine(str)

            factorSum = 0
            For activity = 1 To _activityCount
                ' CInt rounds the running total on every pass, so fractional factors, if present,
                ' are rounded step by step. For example, 1.5 and 1.5 give 2, then 4, rather than
                ' 3.
                factorSum = CInt(factorSum + Geometry.UiDefaults.Factors(activity))
            Next
            sw.WriteLine(GetResourceByIndex(16664))
            ' The factor sum is written plus two here and plus one further down. For factors 2, 3
            ' and 1, the sum 6 produces 8 and 7.
            str = GetResourceByIndex(16688) & (factorSum + 2).ToString(CStr(GetResourceByIndex(2254))) & GetResourceByIndex(5740)
            sw.WriteLine(str)
            str = GetResourceByIndex(184896)
            sw.WriteLine(str)
            str = GetResourceByIndex(184980)
            str = str & GetResourceByIndex(185038)
            str = str & GetResourceByIndex(185062)
            sw.WriteLine(str)
            str = GetResourceByIndex(185176)
            sw.WriteLine(str)
            str = GetResourceByIndex(185282)
            sw.WriteLine(str)
            str = GetResourceByIndex(185312)
            sw.WriteLine(str)
            str = GetResourceByIndex(185400)
            sw.WriteLine(str)
            str = GetResourceByIndex(185434)
            sw.WriteLine(str)
            str = GetResourceByIndex(185478)
            sw.WriteLine(str)
            str = GetResourceByIndex(185654)
            sw.WriteLine(str)

            ' The search starts from zero, so maxFactor stays 0 when no factor is positive.
            maxFactor = 0
            For activity = 1 To _activityCount
                If Geometry.UiDefaults.Factors(activity) > maxFactor Then
                    maxFactor = Geometry.UiDefaults.Factors(activity)
                End If
            Next
            str = GetResourceByIndex(17754)
            sw.WriteLine(str)
            str = GetResourceByIndex(185688) & (factorSum + 1).ToString(CStr(GetResourceByIndex(2254))) & GetResourceByIndex(185848)
            sw.WriteLine(str)
            str = GetResourceByIndex(185898)
            sw.WriteLine(str)
            str = GetResourceByIndex(186004)
            sw.WriteLine(str)
            ' The batch size comes from the shared FlexGridHelpers.BatchSize value at the moment
            ' the file is written.
            str = GetResourceByIndex(68182) & Helpers.FlexGridHelpers.BatchSize.ToString() & GetResourceByIndex(5740)
            sw.WriteLine(str)
            str = GetResourceByIndex(18474)
            sw.WriteLine(str)
            str = GetResourceByIndex(18540)
            sw.WriteLine(str)
            str = GetResourceByIndex(18590)
            sw.WriteLine(str)
            str = GetResourceByIndex(18702)
            sw.WriteLine(str)
            str = GetResourceByIndex(262946)
            sw.WriteLine(str)
            str = GetResourceByIndex(186062)
            sw.WriteLine(str)
            str = GetResourceByIndex(186118)
            sw.WriteLine(str)
            str = GetResourceByIndex(17754)
            sw.WriteLine(str)
            str = GetResourceByIndex(186144)
            sw.WriteLine(str)
            str = GetResourceByIndex(186206)
            sw.WriteLine(str)
            str = GetResourceByIndex(186320)
            sw.WriteLine(str)
            str = GetResourceByIndex(263070)
            sw.WriteLine(str)
            sw.Close()
        End Using

        ' The solver is started only after the Using block has flushed and released the file.
        ' Calling it inside the block could leave the model incomplete or locked.
        RunSolverAndLoadResults()
    End Sub

End Class

End Namespace
