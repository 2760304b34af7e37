' Thin wrappers that take loosely typed Object arguments, cast them with DirectCast to one
' concrete type and forward to a single member, so callers holding Object values can still reach
' strongly typed APIs. The wrappers keep no state of their own. If an argument has the wrong
' runtime type, DirectCast throws InvalidCastException before anything else happens. Several
' wrappers chain, each one's result feeding the next. For printing: grid, PrintParameters,
' PrintDocument, DefaultPageSettings, Landscape or Margins. For charts: chart, header or area,
' style, border, rounding.
Namespace PMT
Partial Module pomall


    ''' <summary>
    ''' The form getters use late binding on Object, so the member name is resolved at run time and
    ''' a missing member fails only when called, not at compile time.
    ''' </summary>
    Friend Function GetSFLP1Form(a As Object) As Object
        Return a.MainForm4
    End Function

    Friend Function GetCompPoissonForm(a As Object) As Object
        Return a.frmCompPoisson
    End Function

    Friend Function GetMultRegressionForm(a As Object) As Object
        Return a.MultRegression
    End Function

    Friend Function GetPLSPForm(a As Object) As Object
        Return a.GanttChartForm2
    End Function


    Friend Function GetRsqPolNormForm(a As Object) As Object
        Return a.rSpolnorm
    End Function

    Friend Function GetRsqtSmehrstufigForm(a As Object) As Object
        Return a.rsqtSmehrstufig
    End Function

    Friend Function GetStaticUncertaintyForm(a As Object) As Object
        Return a.StaticUncertainty
    End Function

    Friend Function GetStaticDynamicForm(a As Object) As Object
        Return a.StaticDynamic
    End Function
    Friend Function GetStochLosHeuristikenForm(a As Object) As Object
        Return a.StochLosHeuristiken
    End Function

    ''' <summary>
    ''' Casts to ToolStripItem, so menu items, buttons and labels on a strip all work; Nothing
    ''' passes the cast and then fails on the Text access.
    ''' </summary>
    Friend Function GetItemText(a As Object) As Object
        Return DirectCast(a, ToolStripItem).Text
    End Function

    ''' <summary>
    ''' Rnd with no argument returns the next Single of the VB generator, at least 0 and below 1,
    ''' and repeats its sequence unless Randomize was called.
    ''' </summary>
    Friend Function NextRandom() As Single
        Return Rnd()
    End Function

    Friend Function NextUniform() As Single
        Return Unif()
    End Function

    ''' <summary>
    ''' The result is the grid's GridPrinter, which is the object GetPrintDocument, SetHeaderFont
    ''' and SetFooterFont cast to.
    ''' </summary>
    Friend Function GetPrintParameters(a As Object) As Object
        Return DirectCast(a, C1.Win.C1FlexGrid.C1FlexGridBase).PrintParameters
    End Function

    Friend Function GetPrintDocument(a As Object) As Object
        Return DirectCast(a, C1.Win.C1FlexGrid.GridPrinter).PrintDocument
    End Function

    Friend Function GetDefaultPageSettings(a As Object) As Object
        Return DirectCast(a, System.Drawing.Printing.PrintDocument).DefaultPageSettings
    End Function

    ''' <summary>
    ''' Set this on the DefaultPageSettings from GetDefaultPageSettings so that it applies to every
    ''' page the document prints.
    ''' </summary>
    Friend Sub SetLandscape(a As Object, b As Boolean)
        DirectCast(a, System.Drawing.Printing.PageSettings).Landscape = b
    End Sub

    Friend Function GetMargins(a As Object) As Object
        Return DirectCast(a, System.Drawing.Printing.PageSettings).Margins
    End Function

    ''' <summary>
    ''' Margins are in hundredths of an inch, so 50 gives a half-inch left margin.
    ''' </summary>
    Friend Sub SetLeftMargin(a As Object, b As Integer)
        DirectCast(a, System.Drawing.Printing.Margins).Left = b
    End Sub

    Friend Sub SetRightMargin(a As Object, b As Integer)
        DirectCast(a, System.Drawing.Printing.Margins).Right = b
    End Sub

    Friend Sub SetHeaderFont(a As Object, b As Object)
        DirectCast(a, C1.Win.C1FlexGrid.GridPrinter).HeaderFont = DirectCast(b, Font)
    End Sub

    Friend Sub SetFooterFont(a As Object, b As Object)
        DirectCast(a, C1.Win.C1FlexGrid.GridPrinter).FooterFont = DirectCast(b, Font)
    End Sub

    Friend Function GetNow() As DateTime
        Return DateTime.Now
    End Function

    ''' <summary>
    ''' Forwards the file name, flags, header and footer to the grid's own PrintGrid. The string
    ''' arguments are cast, so Nothing goes through as a null string.
    ''' </summary>
    Friend Function PrintGrid(a As Object, b As Object, c As C1.Win.C1FlexGrid.PrintGridFlags, d As Object, e As Object) As Boolean
        Return DirectCast(a, C1.Win.C1FlexGrid.C1FlexGridBase).PrintGrid(DirectCast(b, String), c, DirectCast(d, String), DirectCast(e, String))
    End Function

    ''' <summary>
    ''' The file-dialog setters cast to FileDialog, so they serve both open and save dialogs. Only
    ''' SetOverwritePrompt needs a SaveFileDialog.
    ''' </summary>
    Friend Sub SetDefaultExt(a As Object, b As Object)
        DirectCast(a, FileDialog).DefaultExt = DirectCast(b, String)
    End Sub

    Friend Sub SetFilter(a As Object, b As Object)
        DirectCast(a, FileDialog).Filter = DirectCast(b, String)
    End Sub

    Friend Sub SetTitle(a As Object, b As Object)
        DirectCast(a, FileDialog).Title = DirectCast(b, String)
    End Sub
    Friend Sub SetFileName(a As Object, b As Object)
        DirectCast(a, FileDialog).FileName = DirectCast(b, String)
    End Sub

    Friend Sub SetOverwritePrompt(a As Object, b As Boolean)
        DirectCast(a, SaveFileDialog).OverwritePrompt = b
    End Sub

    ''' <summary>
    ''' Blocks until the user closes the dialog. Read GetFileName only when the result is
    ''' DialogResult.OK, since otherwise FileName still holds whatever was set before.
    ''' </summary>
    Friend Function ShowDialogResult(a As Object) As DialogResult
        Return DirectCast(a, CommonDialog).ShowDialog()
    End Function

    Friend Function GetFileName(a As Object) As Object
        Return DirectCast(a, FileDialog).FileName
    End Function

    ''' <summary>
    ''' Calls the SaveExcel extension method in its static form, so the grid is passed as the first
    ''' argument instead of being the receiver.
    ''' </summary>
    Friend Sub SaveGridExcel(a As Object, b As Object, c As Object, d As C1.Win.C1FlexGrid.FileFlags)
        C1.Win.C1FlexGrid.Extensions.SaveExcel(DirectCast(a, C1.Win.C1FlexGrid.C1FlexGridBase), DirectCast(b, String), DirectCast(c, String), d)
    End Sub

    Friend Function ExceptionToString(a As Object) As Object
        Return DirectCast(a, Exception).ToString()
    End Function

    ''' <summary>
    ''' VB Replace returns text starting at position d, not the whole string. With "abcabc", "b",
    ''' "x", d = 3 and e = -1, the result is "cxbc" rather than "axcaxc".
    ''' </summary>
    Friend Function ReplaceText(a As Object, b As Object, c As Object, d As Integer, e As Integer, f As CompareMethod) As Object
        Return Replace(DirectCast(a, String), DirectCast(b, String), DirectCast(c, String), d, e, f)
    End Function

    ''' <summary>
    ''' InStr is 1-based and returns 0 when the search text is absent. A start of a = 0 raises
    ''' ArgumentException, and a start past the end returns 0.
    ''' </summary>
    Friend Function FindText(a As Integer, b As Object, c As Object, d As CompareMethod) As Integer
        Return InStr(a, DirectCast(b, String), DirectCast(c, String), d)
    End Function

    ''' <summary>
    ''' Right returns the whole string when b exceeds its length, so a length of 10 on "abc" gives
    ''' "abc". A negative length throws.
    ''' </summary>
    Friend Function RightText(a As Object, b As Integer) As Object
        Return Right(DirectCast(a, String), b)
    End Function

    ''' <summary>
    ''' GetTypeFromCLSID returns a COM wrapper type even for a class that is not registered. A bad
    ''' CLSID therefore shows up only when CreateInstanceOf calls Activator.CreateInstance on that
    ''' type.
    ''' </summary>
    Friend Function GetTypeFromClsid(a As Guid) As Type
        Return Type.GetTypeFromCLSID(a)
    End Function

    Friend Function CreateInstanceOf(a As Type) As Object
        Return Activator.CreateInstance(a)
    End Function

    ''' <summary>
    ''' The WIBUKEYLib wrappers cast to IWibukey, IBoxEntry, IAddedEntry or ISubsystem. Each
    ''' interface cast succeeds only when the COM object supports that interface.
    ''' </summary>
    Friend Sub EncryptKey(a As Object)
        DirectCast(a, WIBUKEYLib.IWibukey).Encrypt()
    End Sub

    ''' <summary>
    ''' Reads the error code held on the same IWibukey object, so it must be read right after the
    ''' call being checked, before any other call on that object.
    ''' </summary>
    Friend Function GetLastErrorCode(a As Object) As Integer
        Return DirectCast(a, WIBUKEYLib.IWibukey).LastErrorCode
    End Function

    Friend Sub DecryptKey(a As Object)
        DirectCast(a, WIBUKEYLib.IWibukey).Decrypt()
    End Sub

    Friend Function GetExpirationDateCheckMode(a As Object) As Boolean
        Return DirectCast(a, WIBUKEYLib.IWibukey).ExpirationDateCheckMode
    End Function

    ''' <summary>
    ''' MoveFirstEntry, IsEntryEOF and MoveNextEntry form the usual cursor loop: move first, then
    ''' test EOF before each read and move next after it.
    ''' </summary>
    Friend Sub MoveFirstEntry(a As Object)
        DirectCast(a, WIBUKEYLib.IBoxEntry).MoveFirst()
    End Sub

    Friend Sub MoveNextEntry(a As Object)
        DirectCast(a, WIBUKEYLib.IBoxEntry).MoveNext()
    End Sub

    Friend Function IsEntryEOF(a As Object) As Boolean
        Return DirectCast(a, WIBUKEYLib.IBoxEntry).EOF
    End Function

    ''' <summary>
    ''' The End statement stops execution at once without calling Dispose, Finalize or any further
    ''' Visual Basic code, so form closing handlers and pending cleanup do not run.
    ''' </summary>
    Friend Sub EndApplication()
        End
    End Sub

    Friend Function GetMaximumUserCount(a As Object) As Integer
        Return DirectCast(a, WIBUKEYLib.ISubsystem).MaximumUserCount
    End Function

    Friend Function GetFreeUserCount(a As Object) As Integer
        Return DirectCast(a, WIBUKEYLib.ISubsystem).FreeUserCount
    End Function

    Friend Function GetUserIdentification(a As Object) As Integer
        Return DirectCast(a, WIBUKEYLib.IWibukey).UserIdentification
    End Function

    Friend Function HasEntryExpirationDate(a As Object) As Boolean
        Return DirectCast(a, WIBUKEYLib.IBoxEntry).HasExpirationDate
    End Function

    Friend Function GetEntryType(a As Object) As Integer
        Return DirectCast(a, WIBUKEYLib.IBoxEntry).Type
    End Function

    Friend Function GetExpDateDelta(a As Object) As Integer
        Return DirectCast(a, WIBUKEYLib.IAddedEntry).ExpDateDelta
    End Function

    ''' <summary>
    ''' Opens the help file b for control a. The navigator c together with d, such as a topic or
    ''' keyword, selects what is shown.
    ''' </summary>
    Friend Sub ShowHelpTopic(a As Object, b As Object, c As HelpNavigator, d As Object)
        Help.ShowHelp(DirectCast(a, Control), DirectCast(b, String), c, d)
    End Sub

    ''' <summary>
    ''' Left mirrors RightText: a length past the end returns the whole string, and a negative
    ''' length throws.
    ''' </summary>
    Friend Function LeftText(a As Object, b As Integer) As Object
        Return Left(DirectCast(a, String), b)
    End Function

    ''' <summary>
    ''' C1Chart members: the header is a Title whose Style carries the font, back colors and Border
    ''' used by the setters below.
    ''' </summary>
    Friend Function GetChartHeader(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.C1Chart).Header
    End Function

    Friend Sub SetTitleVisible(a As Object, b As Boolean)
        DirectCast(a, C1.Win.C1Chart.Title).Visible = b
    End Sub

    Friend Function GetTitleStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.Title).Style
    End Function

    Friend Sub SetStyleFont(a As Object, b As Object)
        DirectCast(a, C1.Win.C1Chart.Style).Font = DirectCast(b, Font)
    End Sub

    Friend Sub SetStyleBackColor(a As Object, b As Color)
        DirectCast(a, C1.Win.C1Chart.Style).BackColor = b
    End Sub

    Friend Sub SetStyleBackColor2(a As Object, b As Color)
        DirectCast(a, C1.Win.C1Chart.Style).BackColor2 = b
    End Sub

    Friend Function GetBlack() As Color
        Return Color.Black
    End Function

    Friend Sub SetStyleForeColor(a As Object, b As Color)
        DirectCast(a, C1.Win.C1Chart.Style).ForeColor = b
    End Sub

    Friend Function GetStyleBorder(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.Style).Border
    End Function

    Friend Sub SetBorderStyle(a As Object, b As C1.Win.C1Chart.BorderStyleEnum)
        DirectCast(a, C1.Win.C1Chart.Border).BorderStyle = b
    End Sub

    ''' <summary>
    ''' Casts to UserControl rather than the chart type, so it applies to any user control hosting
    ''' the chart.
    ''' </summary>
    Friend Sub SetControlBorderStyle(a As Object, b As BorderStyle)
        DirectCast(a, UserControl).BorderStyle = b
    End Sub

    Friend Function GetChartArea(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.C1Chart).ChartArea
    End Function

    Friend Function GetPlotArea(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.Area).PlotArea
    End Function

    ''' <summary>
    ''' The gradient style blends BackColor into BackColor2, so SetPlotBackColor and
    ''' SetPlotBackColor2 both affect the plot only when a gradient is chosen.
    ''' </summary>
    Friend Sub SetPlotGradientStyle(a As Object, b As C1.Win.C1Chart.GradientStyleEnum)
        DirectCast(a, C1.Win.C1Chart.PlotArea).GradientStyle = b
    End Sub

    Friend Sub SetChartBackColor(a As Object, b As Color)
        DirectCast(a, C1.Win.C1ChartBase.baseChart).BackColor = b
    End Sub

    Friend Sub SetPlotBackColor(a As Object, b As Color)
        DirectCast(a, C1.Win.C1Chart.PlotArea).BackColor = b
    End Sub

    Friend Sub SetPlotBackColor2(a As Object, b As Color)
        DirectCast(a, C1.Win.C1Chart.PlotArea).BackColor2 = b
    End Sub

    Friend Function GetAreaStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.Area).Style
    End Function

    ''' <summary>
    ''' Rounding comes from a Border, such as the one from GetStyleBorder on an area or chart style.
    ''' SetRoundingAll then gives every corner the same radius.
    ''' </summary>
    Friend Function GetBorderRounding(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.Border).Rounding
    End Function

    Friend Sub SetRoundingAll(a As Object, b As Integer)
        DirectCast(a, C1.Win.C1Chart.Rounding).All = b
    End Sub

    Friend Function GetChartStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.C1Chart.C1Chart).Style
    End Function

    Friend Sub SetBorderColor(a As Object, b As Color)
        DirectCast(a, C1.Win.C1Chart.Border).Color = b
    End Sub

    ''' <summary>
    ''' Goes through ICollection(Of Series), so it accepts a FlexChart series collection and empties
    ''' it in one call, leaving the chart with no series until new ones are added.
    ''' </summary>
    Friend Sub ClearSeries(a As Object)
        DirectCast(a, ICollection(Of C1.Win.Chart.Series)).Clear()
    End Sub

    ''' <summary>
    ''' FlexChart members: Header, Legend and the axes each expose a ChartStyle that the stroke and
    ''' font setters act on.
    ''' </summary>
    Friend Function GetFlexChartHeader(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.FlexChartBase).Header
    End Function

    Friend Function GetChartTitleStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.ChartTitle).Style
    End Function

    Friend Sub SetStrokeColor(a As Object, b As Color)
        DirectCast(a, C1.Win.Chart.ChartStyle).StrokeColor = b
    End Sub

    Friend Sub SetChartStyleFont(a As Object, b As Object)
        DirectCast(a, C1.Win.Chart.ChartStyle).Font = DirectCast(b, Font)
    End Sub

    Friend Function GetLegend(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.FlexChartBase).Legend
    End Function

    Friend Function GetLegendStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.Legend).Style
    End Function

    Friend Function GetAxisX(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.FlexChart).AxisX
    End Function

    Friend Function GetAxisStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.Axis).Style
    End Function

    ''' <summary>
    ''' Turns the axis line itself on or off, separately from the stroke settings on its style.
    ''' </summary>
    Friend Sub SetAxisLine(a As Object, b As Boolean)
        DirectCast(a, C1.Win.Chart.Axis).AxisLine = b
    End Sub

    Friend Sub SetStrokeWidth(a As Object, b As Single)
        DirectCast(a, C1.Win.Chart.ChartStyle).StrokeWidth = b
    End Sub

    ''' <summary>
    ''' MajorGridStyle is a ChartStyle too, so SetStrokeColor with GetLightGray and SetStrokeWidth
    ''' style the grid lines.
    ''' </summary>
    Friend Function GetMajorGridStyle(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.Axis).MajorGridStyle
    End Function

    Friend Function GetLightGray() As Color
        Return Color.LightGray
    End Function

    Friend Function GetAxisY(a As Object) As Object
        Return DirectCast(a, C1.Win.Chart.FlexChart).AxisY
    End Function

    ''' <summary>
    ''' When the legend toggle is on, clicking a legend entry shows or hides that series.
    ''' </summary>
    Friend Sub SetLegendToggle(a As Object, b As Boolean)
        DirectCast(a, C1.Win.Chart.FlexChart).LegendToggle = b
    End Sub

End Module
End Namespace
