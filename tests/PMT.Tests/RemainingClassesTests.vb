' The remaining classes (encryption helpers, footprint, the licensing library's INI reader
' and ordered dictionary, MessageBoxForm, PMTMain's options page getter, Inst1's sum).
Public Class RemainingClassesTests

#Region "CRC-32 and encryption"
    ' The CRC-32 check value: "123456789" gives &HCBF43926, as an Integer -873187034.
    <Fact>
    Public Sub CipherUtilitiesAndGanttEncryptionGiveTheStandardCrc32()
        Assert.Equal(-873187034, EncryptionHelpers.CipherUtilities.Crc32OfString("123456789"))
        Assert.Equal(-873187034, PMT.GanttEncryption.GetCrc32("123456789"))
        ' "abc" gives &H352441C2; no bytes give 0 (all ones, inverted).
        Assert.Equal(&H352441C2, PMT.GanttEncryption.GetCrc32("abc"))
        Assert.Equal(0, PMT.GanttEncryption.GetCrc32(""))
    End Sub

    ' ProtectString: the TripleDES text in hex, then the plain text's CRC in 8 hex digits, cut into
    ' blocks of 8 joined by the separator. The last block of "abc" is 352441C2.
    <Fact>
    Public Sub GanttEncryptionProtectsInBlocksEndingInTheChecksum()
        Dim seed = PMT.GanttEncryption.CreateSeed("PMT")
        Assert.Equal(16, seed.Length)
        Assert.Equal(seed, PMT.GanttEncryption.CreateSeed("PMT"))
        Dim text = PMT.GanttEncryption.ProtectString("abc", "-", seed)
        Dim blocks = text.Split("-"c)
        Assert.True(blocks.Length >= 2)
        Assert.All(blocks, Sub(b) Assert.Equal(8, b.Length))
        Assert.Equal("352441C2", blocks(blocks.Length - 1))
        ' The same text and key give the same blocks.
        Assert.Equal(text, PMT.GanttEncryption.ProtectString("abc", "-", seed))
    End Sub

    <Fact>
    Public Sub GanttEncryptionWithoutAKeyStops()
        Assert.Throws(Of ArgumentNullException)(Function() PMT.GanttEncryption.EncryptString("abc", Nothing))
        ' An empty text comes back as it is, key or not.
        Assert.Equal("", PMT.GanttEncryption.EncryptString("", Nothing))
    End Sub

    ' GenerateRandomKey seeds VB's generator from the text's CRC: the same text, the same 16 bytes.
    <Fact>
    Public Sub CipherUtilitiesDerivesTheSameKeyFromTheSameText()
        Dim a = EncryptionHelpers.CipherUtilities.GenerateRandomKey("NameMailCompany")
        Assert.Equal(16, a.Length)
        Assert.Equal(a, EncryptionHelpers.CipherUtilities.GenerateRandomKey("NameMailCompany"))
        Assert.NotEqual(a, EncryptionHelpers.CipherUtilities.GenerateRandomKey("NameMailCompanx"))
    End Sub

    ' A footprint of no adapters: an empty summary, checksum 0, shown as 00000000; its seed is
    ' the same each time.
    <Fact>
    Public Sub FootPrintOfNoAdaptersHasAnEmptySummary()
        Dim f As New PMT.FootPrint(0)
        f.Refresh()
        Assert.Empty(f.Toes)
        Assert.Equal("", CStr(f.Summary.Value))
        Assert.Equal(0, f.Summary.CheckSum)
        Assert.Equal("00000000", f.Summary.SCheckSum)
        Assert.Equal(CType(f.Seed, Byte()), CType(f.Seed, Byte()))
    End Sub
#End Region

#Region "Licensing library: INI reader and ordered dictionary"
    <Fact>
    Public Sub CsvReaderReadsSectionsAndEntries()
        Dim text = "; a comment" & vbCrLf & "[Main]" & vbCrLf & "  key = some value " & vbCrLf & "second=2" & vbLf
        Dim r As New SystemInventory.BigNumberMath.CsvReader(New StringReader(text))
        ' The comment is skipped; the section header ends the first scan.
        Assert.False(r.ReadCell())
        Assert.Equal("Main", r.Section)
        Assert.True(r.ReadCell())
        Assert.Equal("key", r.Name)
        Assert.Equal("some value", r.Value)
        Assert.True(r.ReadCell())
        Assert.Equal("second", r.Name)
        Assert.Equal("2", r.Value)
        ' The end of the input.
        Assert.False(r.ReadCell())
        r.CloseReader()
    End Sub

    <Fact>
    Public Sub CsvReaderRejectsALineWithoutTheDelimiter()
        Dim r As New SystemInventory.BigNumberMath.CsvReader(New StringReader("novalue" & vbLf))
        Assert.Throws(Of SystemInventory.BigNumberMath.CsvFormatException)(Function() r.ReadCell())
        ' Another delimiter: ":".
        Dim r2 As New SystemInventory.BigNumberMath.CsvReader(New StringReader("a:b" & vbLf))
        r2.SetDelimiters({":"c})
        Assert.True(r2.ReadCell())
        Assert.Equal("a", r2.Name)
        Assert.Equal("b", r2.Value)
    End Sub

    <Fact>
    Public Sub ListBackedDictionaryKeepsInsertionOrder()
        Dim d As New SystemInventory.BigNumberMath.ListBackedDictionary()
        d.Add("z", 1)
        d.Add("a", 2)
        d("m") = 3
        d("z") = 4
        Assert.Equal(3, d.Count)
        Assert.Equal(New Object() {"z", "a", "m"}, d.Keys.Cast(Of Object)().ToArray())
        Assert.Equal(New Object() {4, 2, 3}, d.Values.Cast(Of Object)().ToArray())
        Assert.Equal(1, d.IndexOfKey("a"))
        Assert.Equal(-1, d.IndexOfKey("q"))
        d.Remove("a")
        Dim seen As New List(Of String)
        For Each e As DictionaryEntry In d
            seen.Add(CStr(e.Key) & "=" & CStr(e.Value))
        Next
        Assert.Equal(New String() {"z=4", "m=3"}, seen.ToArray())
    End Sub
#End Region

#Region "Forms"
    <Fact>
    Public Sub MessageBoxFormShowsItsTextsAndClosesOnOk()
        TestApp.StartWithoutArguments()
        Dim f As New MessageBoxDialog.MessageBoxForm()
        f.MessageBoxCaption = "Caption"
        f.MessageBoxText = "Text"
        f.Show()
        System.Windows.Forms.Application.DoEvents()
        Assert.Equal("Caption", f.Snag_Caption)
        Assert.Equal("Text", f.Snag_Text)
        Dim ok = FindAll(Of Button)(f).Single()
        ok.PerformClick()
        System.Windows.Forms.Application.DoEvents()
        Assert.False(f.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PMTMainReachesTheOptionsPages()
        TestApp.StartWithoutArguments()
        Using o As New PMT.Optionen()
            Assert.Same(o.TabControl1, PMT.PMTMain.GetTabControl(o))
        End Using
    End Sub

    ' Inst1: the count box raised from 1 to 3 adds two empty probability rows; typing 0.2 into
    ' the first shows the sum 0.2, the empty rows adding nothing.
    <Fact>
    Public Sub Inst1SumsAroundEmptyProbabilityCells()
        Dim f = Open(Of PMT.Inst1)(AddressOf Helpers.FlexGridHelpers.GetInst1)
        Dim leave = GetType(PMT.Inst1).GetMethod("OnMlTextBoxLeave", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            f.MlTextBox.Text = "1"
            leave.Invoke(f, {f, EventArgs.Empty})
            f.MlTextBox.Text = "3"
            leave.Invoke(f, {f, EventArgs.Empty})
            f.fgProb.StartEditing(1, 1)
            f.fgProb.Editor.Text = "0.2"
            f.fgProb.FinishEditing()
            Assert.Equal(0.2F, CSng(f.txtSumD.Text))
        Finally
            f.Close()
        End Try
    End Sub

    ' Inst1: the count box left empty gets its message and the count 1; raised to 2 it adds a
    ' blank row, and Calculate then gives its message (both answered) and computes nothing.
    <Fact>
    Public Sub Inst1GivesItsMessagesForBlankInput()
        Dim f = Open(Of PMT.Inst1)(AddressOf Helpers.FlexGridHelpers.GetInst1)
        Dim leave = GetType(PMT.Inst1).GetMethod("OnMlTextBoxLeave", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            f.MlTextBox.Text = ""
            leave.Invoke(f, {f, EventArgs.Empty})
            Assert.Equal("1", f.MlTextBox.Text)
            leave.Invoke(f, {f, EventArgs.Empty})
            f.MlTextBox.Text = "2"
            leave.Invoke(f, {f, EventArgs.Empty})
            f.Button1.PerformClick()
            Assert.Equal(1, f.List2.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    Private Shared Function FindAll(Of T As Control)(root As Control) As IEnumerable(Of T)
        Dim found As New List(Of T)
        For Each c As Control In root.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(FindAll(Of T)(c))
        Next
        Return found
    End Function
#End Region

    <Fact>
    Public Sub PomallExpectedShortageIsTheStandardNormalLossFunction()
        ' L(z) = phi(z) - z * P(Z > z): L(0) = 0.3989, L(1) = 0.2420 - 0.1587 = 0.0833.
        Assert.Equal(0.3989, PMT.pomall.N01ErwFehl(0), 3)
        Assert.Equal(0.0833, PMT.pomall.N01ErwFehl(1), 3)
    End Sub

End Class
