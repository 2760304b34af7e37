Namespace PMT
Partial Public Class MainForm

    Friend Shared Function GetArrivalProbabilityLabel(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).lblAnkunftswahrscheinlichkeit
    End Function

    Friend Shared Function GetAverageProcessingTimeLabel(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).lblMittlereBearbeitungszeit
    End Function

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).Button1
    End Function

    Friend Shared Function GetC1Sizer1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).C1Sizer1
    End Function

    Friend Shared Function GetContextMenuStrip1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).ContextMenuStrip1
    End Function

    Friend Shared Function GetContextMenuStrip2(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).ContextMenuStrip2
    End Function

    Friend Shared Function GetCopyImageMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).ErrorProvider1
    End Function

    Friend Shared Function GetExample1MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).Beispiel1ToolStripMenuItem
    End Function

    Friend Shared Function GetExample2MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).Beispiel2ToolStripMenuItem
    End Function

    Friend Shared Function GetExample3MenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).Beispiel3ToolStripMenuItem
    End Function

    Friend Shared Function GetExamplesMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).BeispieleToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetExitMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).EndeToolStripMenuItem
    End Function

    Friend Shared Function GetFlexChart(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).FlexChart1
    End Function

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).list1
    End Function

    Friend Shared Function GetList2(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).list2
    End Function

    Friend Shared Function GetList3(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).list3
    End Function

    Friend Shared Function GetMenuStrip1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).MenuStrip1
    End Function

    Friend Shared Function GetNewMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).NeuToolStripMenuItem1
    End Function

    Friend Shared Function GetNpBox(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).NPbox
    End Function

    Friend Shared Function GetPrintImageMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetSaveImageMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetServerCountLabel(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).lblAnzahlServer
    End Function

    Friend Shared Function GetStationCountLabel(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).lblAnzahlStationen
    End Function

    Friend Shared Function GetTabControl1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TabControl1
    End Function

    Friend Shared Function GetTabPage1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TabPage1
    End Function

    Friend Shared Function GetTabPage2(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TabPage2
    End Function

    Friend Shared Function GetTabPage3(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TabPage3
    End Function

    Friend Shared Function GetTableLayoutPanel1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TableLayoutPanel1
    End Function

    Friend Shared Function GetTableLayoutPanel2(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TableLayoutPanel2
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetTextBox1(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox1
    End Function

    Friend Shared Function GetTextBox10(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox10
    End Function

    Friend Shared Function GetTextBox11(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox11
    End Function

    Friend Shared Function GetTextBox12(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox12
    End Function

    Friend Shared Function GetTextBox13(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox13
    End Function

    Friend Shared Function GetTextBox14(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox14
    End Function

    Friend Shared Function GetTextBox15(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox15
    End Function

    Friend Shared Function GetTextBox16(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox16
    End Function

    Friend Shared Function GetTextBox17(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox17
    End Function

    Friend Shared Function GetTextBox18(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox18
    End Function

    Friend Shared Function GetTextBox19(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox19
    End Function

    Friend Shared Function GetTextBox2(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox2
    End Function

    Friend Shared Function GetTextBox20(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox20
    End Function

    Friend Shared Function GetTextBox21(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox21
    End Function

    Friend Shared Function GetTextBox22(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox22
    End Function

    Friend Shared Function GetTextBox23(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox23
    End Function

    Friend Shared Function GetTextBox24(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox24
    End Function

    Friend Shared Function GetTextBox25(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox25
    End Function

    Friend Shared Function GetTextBox26(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox26
    End Function

    Friend Shared Function GetTextBox27(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox27
    End Function

    Friend Shared Function GetTextBox28(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox28
    End Function

    Friend Shared Function GetTextBox29(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox29
    End Function

    Friend Shared Function GetTextBox3(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox3
    End Function

    Friend Shared Function GetTextBox30(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox30
    End Function

    Friend Shared Function GetTextBox4(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox4
    End Function

    Friend Shared Function GetTextBox5(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox5
    End Function

    Friend Shared Function GetTextBox6(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox6
    End Function

    Friend Shared Function GetTextBox7(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox7
    End Function

    Friend Shared Function GetTextBox8(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox8
    End Function

    Friend Shared Function GetTextBox9(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).TextBox9
    End Function

    Friend Shared Sub SetArrivalProbabilityLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).lblAnkunftswahrscheinlichkeit = value
    End Sub

    Friend Shared Sub SetAverageProcessingTimeLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).lblMittlereBearbeitungszeit = value
    End Sub

    Friend Shared Sub SetBottomLayout(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TableLayoutPanel2 = value
    End Sub

    Friend Shared Sub SetButton1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).Button1 = value
    End Sub

    Friend Shared Sub SetChartView(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).FlexChart1 = value
    End Sub

    Friend Shared Sub SetContextMenuStrip1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).ContextMenuStrip1 = value
    End Sub

    Friend Shared Sub SetContextMenuStrip2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).ContextMenuStrip2 = value
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).BildKopierenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetCopyMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).KopierenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetEndMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).EndeToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetErrorProvider(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).ErrorProvider1 = value
    End Sub

    Friend Shared Sub SetExample1MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).Beispiel1ToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetExample2MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).Beispiel2ToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetExample3MenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).Beispiel3ToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetExamplesMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).BeispieleToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetExcelSaveMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).ExcelDateiSpeichernToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetFirstTab(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TabPage1 = value
    End Sub

    Friend Shared Sub SetGridOne(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).list1 = value
    End Sub

    Friend Shared Sub SetGridThree(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).list3 = value
    End Sub

    Friend Shared Sub SetGridTwo(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).list2 = value
    End Sub

    Friend Shared Sub SetInputBox23(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox23 = value
    End Sub

    Friend Shared Sub SetInputBox24(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox24 = value
    End Sub

    Friend Shared Sub SetInputBox25(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox25 = value
    End Sub

    Friend Shared Sub SetInputBox26(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox26 = value
    End Sub

    Friend Shared Sub SetInputBox27(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox27 = value
    End Sub

    Friend Shared Sub SetInputBox28(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox28 = value
    End Sub

    Friend Shared Sub SetInputBox29(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox29 = value
    End Sub

    Friend Shared Sub SetInputBox30(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox30 = value
    End Sub

    Friend Shared Sub SetMainTabs(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TabControl1 = value
    End Sub

    Friend Shared Sub SetMenuStrip1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).MenuStrip1 = value
    End Sub

    Friend Shared Sub SetNPbox(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).NPbox = value
    End Sub

    Friend Shared Sub SetNewMenuItem1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).NeuToolStripMenuItem1 = value
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).BildDruckenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetPrintMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).DruckenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetSaveFileDialog(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).SaveFileDialog1 = value
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).BildSpeichernToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetSecondTab(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TabPage2 = value
    End Sub

    Friend Shared Sub SetServerCountLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).lblAnzahlServer = value
    End Sub

    Friend Shared Sub SetSideSizer(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).C1Sizer1 = value
    End Sub

    Friend Shared Sub SetStationCountLabel(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).lblAnzahlStationen = value
    End Sub

    Friend Shared Sub SetTableLayoutPanel1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TableLayoutPanel1 = value
    End Sub

    Friend Shared Sub SetTeXFormatClipboardMenuItem(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TeXFormatInsClipboardToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetTextBox1(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox1 = value
    End Sub

    Friend Shared Sub SetTextBox10(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox10 = value
    End Sub

    Friend Shared Sub SetTextBox11(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox11 = value
    End Sub

    Friend Shared Sub SetTextBox12(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox12 = value
    End Sub

    Friend Shared Sub SetTextBox13(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox13 = value
    End Sub

    Friend Shared Sub SetTextBox14(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox14 = value
    End Sub

    Friend Shared Sub SetTextBox15(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox15 = value
    End Sub

    Friend Shared Sub SetTextBox16(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox16 = value
    End Sub

    Friend Shared Sub SetTextBox17(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox17 = value
    End Sub

    Friend Shared Sub SetTextBox18(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox18 = value
    End Sub

    Friend Shared Sub SetTextBox19(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox19 = value
    End Sub

    Friend Shared Sub SetTextBox2(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox2 = value
    End Sub

    Friend Shared Sub SetTextBox20(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox20 = value
    End Sub

    Friend Shared Sub SetTextBox21(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox21 = value
    End Sub

    Friend Shared Sub SetTextBox22(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox22 = value
    End Sub

    Friend Shared Sub SetTextBox3(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox3 = value
    End Sub

    Friend Shared Sub SetTextBox4(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox4 = value
    End Sub

    Friend Shared Sub SetTextBox5(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox5 = value
    End Sub

    Friend Shared Sub SetTextBox6(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox6 = value
    End Sub

    Friend Shared Sub SetTextBox7(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox7 = value
    End Sub

    Friend Shared Sub SetTextBox8(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox8 = value
    End Sub

    Friend Shared Sub SetTextBox9(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TextBox9 = value
    End Sub

    Friend Shared Sub SetThirdTab(ByVal target As Object, ByVal value As Object)
        DirectCast(target, MainForm).TabPage3 = value
    End Sub

    Friend Shared Function GetChartView(ByVal target As Object) As Object
        Return DirectCast(target, MainForm).FlexChart1
    End Function

    ''' <summary>
    ''' The base form's Dispose, as Dispose (PMT/MainForm.Declarations.Designer.vb) ends.
    ''' </summary>
    Private Sub DisposeFormCore(ByVal target As Object, ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend Property C1FlexChart1 As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
        Set(value As C1.Win.Chart.FlexChart)
            FlexChart1 = value
        End Set
    End Property

    Friend Property chtMonEZ As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
        Set(value As C1.Win.Chart.FlexChart)
            FlexChart1 = value
        End Set
    End Property

    Friend Property TeXClipboardMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property StationCountLabel As Label
        Get
            Return lblAnzahlStationen
        End Get
        Set(value As Label)
            lblAnzahlStationen = value
        End Set
    End Property

    Friend Property SaveImageMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintImageMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property NewMenuItem As ToolStripMenuItem
        Get
            Return NeuToolStripMenuItem1
        End Get
        Set(value As ToolStripMenuItem)
            NeuToolStripMenuItem1 = value
        End Set
    End Property

    Friend Property ExitMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelSaveMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExamplesMenuItem As ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BeispieleToolStripMenuItem = value
        End Set
    End Property

    Friend Property Example1MenuItem As ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel1ToolStripMenuItem = value
        End Set
    End Property

    Friend Property Example2MenuItem As ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel2ToolStripMenuItem = value
        End Set
    End Property

    Friend Property Example3MenuItem As ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            Beispiel3ToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyImageMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property AverageProcessingTimeLabel As Label
        Get
            Return lblMittlereBearbeitungszeit
        End Get
        Set(value As Label)
            lblMittlereBearbeitungszeit = value
        End Set
    End Property

    Friend Property ArrivalProbabilityLabel As Label
        Get
            Return lblAnkunftswahrscheinlichkeit
        End Get
        Set(value As Label)
            lblAnkunftswahrscheinlichkeit = value
        End Set
    End Property

    Friend Property ParameterLabel As Label
        Get
            Return lblAnzahlServer
        End Get
        Set(value As Label)
            lblAnzahlServer = value
        End Set
    End Property

    ' A box's value left its range: show the message and put the limit in (as ShowIndexError).
    Friend Shared Sub ShowLowerLimitError(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

    Friend Shared Sub ShowUpperLimitError(ByVal target As Object, ByVal value As Integer, ByVal message As Object)
        Global.Helpers.FlexGridHelpers.ShowIndexError(target, value, message)
    End Sub

End Class
End Namespace
