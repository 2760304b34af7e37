' Builds the form's menus and captions and exports the flow chart to an image file. The
' constructor sizes the working arrays, runs InitializeComponent, adds a help item to the menu
' strip and sets captions from ResourceKeys and GetResourceObject. afsaveImageAs asks for a file
' path, renders AddFlow1 through ExportFlowMetafile and picks the encoder from the dialog's filter
' index via ResolveImageFormat. The shared Assign helpers cast both Object arguments and store the
' control in the matching field, so a wrong type fails with InvalidCastException.
Namespace PMT
Partial Public Class Uniloc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps a flag to one of two formats: True gives Bmp and False gives Wmf.
    ''' </summary>
    Public Function getFormat(ByVal Flag As Boolean) As Imaging.ImageFormat

        Dim ImageFormat As Imaging.ImageFormat

        If Flag Then
            ImageFormat = Imaging.ImageFormat.Bmp
        Else
            ImageFormat = Imaging.ImageFormat.Wmf
        End If

        Return ImageFormat

    End Function
    ''' <summary>
    ''' FilterIndex is 1-based, so the dialog's filter entries map in order to Png, Gif, Jpeg and
    ''' Bmp. Any other index, such as 0 or 5, falls back to Png rather than throwing.
    ''' </summary>
    Private Function ResolveImageFormat(ByVal index As Integer) As Imaging.ImageFormat

        Dim ImageFormat As Imaging.ImageFormat

        Select Case index
            Case 1
                ImageFormat = Imaging.ImageFormat.Png
            Case 2
                ImageFormat = Imaging.ImageFormat.Gif
            Case 3
                ImageFormat = Imaging.ImageFormat.Jpeg
            Case 4
                ImageFormat = Imaging.ImageFormat.Bmp
            Case Else
                ImageFormat = Imaging.ImageFormat.Png
        End Select
        Return ImageFormat

    End Function
    ''' <summary>
    ''' Writes nothing if the user cancels or AddFlow1 is hidden. Both the dialog and the rendered
    ''' image sit in Using blocks, so each is disposed even when Save throws.
    ''' </summary>
    Public Sub afsaveImageAs()

        Using SaveFileDialog1 As New SaveFileDialog

        SaveFileDialog1.Filter = GetResourceObject(35416)
        SaveFileDialog1.DefaultExt = GetResourceObject(2622)
        SaveFileDialog1.FileName = GetResourceObject(2632)
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.CheckPathExists = True
        ' With RestoreDirectory False, the process's current directory stays wherever the user
        ' browsed to.
        SaveFileDialog1.RestoreDirectory = False
        SaveFileDialog1.ValidateNames = True

        If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            If AddFlow1.Visible Then
                Using img As Image = ExportFlowMetafile(AddFlow1, False, True, True)
                ' The format comes from the filter the user picked, not from the file's extension,
                ' so a name ending in ".jpg" saved under filter 1 still holds PNG data.
                Dim format As Imaging.ImageFormat = ResolveImageFormat(SaveFileDialog1.FilterIndex)
                img.Save(SaveFileDialog1.FileName, format)
                End Using
            End If
        End If
        End Using

    End Sub

    ''' <summary>
    ''' The three chart menu handlers only forward the click to the matching chart routine.
    ''' </summary>
    Private Sub OnSaveChartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildSpeichernImWMFFormatToolStripMenuItem.Click
        afChartSpeichern()
    End Sub
    Private Sub OnChartClipboardClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildKopierenToolStripMenuItem.Click
        afChartClipboard()
    End Sub

    Private Sub OnChartPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BildDruckenToolStripMenuItem.Click

        afChartDrucken()
    End Sub

    Sub New()
        MyBase.New()

        ' VB upper bounds are inclusive, so (10, 2) holds 11 × 3 values and _resultGrid(2, 1000)
        ' holds 3 × 1001. All five arrays exist before InitializeComponent creates any control.
        ReDim _gridValues(10, 2)
        ReDim _weights(10)
        ReDim _baseline(2)
        ReDim _demands(2)
        ReDim _resultGrid(2, 1000)

        InitializeComponent()

        Dim itemCount As Integer

        Try
            Dim mnuHilfe As New ToolStripMenuItem
            With mnuHilfe
                .Text = GetResourceObject(2650)
                ' The new font is two units larger in the existing font's own Unit, keeping its
                ' name and style.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler mnuHilfe.Click, AddressOf OnHelpRequested
            End With

            itemCount = MenuStrip1.Items.Count
            ' Inserting at Count - 1 puts the help item just before the last entry: with 4 items
            ' it lands at index 3 and the old last item moves to index 4. An empty strip gives
            ' index -1, which throws and is swallowed by the surrounding Try.
            MenuStrip1.Items.Insert(itemCount - 1, mnuHilfe)

        Catch ex As Exception

        End Try

        ' Captions come from ResourceKeys.CellText. Each label appends the same
        ' GetResourceObject(2656) suffix, while the button puts its resource text in front.
        Me.Text = ResourceKeys.CellText.FormTitle
        EndeToolStripMenuItem.Text = ResourceKeys.CellText.ExitMenu
        BeispieleToolStripMenuItem.Text = ResourceKeys.CellText.ExamplesMenu
        Beispiel1ToolStripMenuItem.Text = ResourceKeys.CellText.Example1Menu
        Beispiel2ToolStripMenuItem.Text = ResourceKeys.CellText.Example2Menu
        Beispiel3ToolStripMenuItem.Text = ResourceKeys.CellText.Example3Menu & GetResourceObject(304738)

        GetDemandLocationCountLabel(Me).Text = ResourceKeys.CellText.DemandLocationCount & GetResourceObject(2656)
        GetSupplierCoordinatesLabel(Me).Text = ResourceKeys.CellText.SupplierCoordinates & GetResourceObject(2656)
        GetProcurementTransportRateLabel(Me).Text = ResourceKeys.CellText.ProcurementTransportRate & GetResourceObject(2656)
        GetSalesTransportRateLabel(Me).Text = ResourceKeys.CellText.SalesTransportRate & GetResourceObject(2656)
        GetYCoordinatesLabel(Me).Text = ResourceKeys.CellText.YCoordinates & GetResourceObject(2656)
        GetXCoordinatesLabel(Me).Text = ResourceKeys.CellText.XCoordinates & GetResourceObject(2656)
        GetDemandQuantityLabel(Me).Text = ResourceKeys.CellText.DemandQuantity & GetResourceObject(2656)

        GetButton1(Me).Text = GetResourceObject(5418) & ResourceKeys.CellText.CalculateButton

        GetCopyMenuItem(Me).Text = ResourceKeys.CellText.CopyMenu
        GetTexFormatInsClipboardMenuItem(Me).Text = ResourceKeys.CellText.TextFormatClipboardMenu
        GetExcelSaveMenuItem(Me).Text = ResourceKeys.CellText.ExcelSaveMenu
        GetPrintMenuItem(Me).Text = ResourceKeys.CellText.PrintMenu
        ' The SVG export entry stays in the menu but is hidden.
        GetSvgMenuItem(Me).Visible = False

    End Sub
    ''' <summary>
    ''' Shown fires once, when the form is first displayed, so focus goes to the demand-location
    ''' control after layout is complete. Any failure there is ignored.
    ''' </summary>
    Private Sub OnFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            SelectControl(GetDemandLocationCountLabel(Me))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub OnHelpRequested(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

    ''' <summary>
    ''' Throws InvalidCastException if the object does not implement IDisposable.
    ''' </summary>
    Friend Shared Sub DisposeObject(ByVal a As Object)
        CType(a, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Constant helpers that return fixed results regardless of state.
    ''' </summary>
    Friend Shared Function AlwaysTrue() As Boolean
        Return True
    End Function

    Friend Shared Function AlwaysFalse() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Wraps Type.GetTypeFromHandle so callers can turn a runtime type handle into a Type.
    ''' </summary>
    Friend Shared Function TypeFromHandle(ByVal a As RuntimeTypeHandle) As Type
        Return Type.GetTypeFromHandle(a)
    End Function

    ''' <summary>
    ''' Casts a to Uniloc and b to the field's control type, then stores it. A mismatch in either
    ''' cast throws InvalidCastException, and the same pattern repeats for each setter below.
    ''' </summary>
    Friend Shared Sub AssignMenuStrip1(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).MenuStrip1 = CType(b, MenuStrip)
    End Sub

    Friend Shared Sub AssignBeispieleMenuItem(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).BeispieleToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel1MenuItem(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).Beispiel1ToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel2MenuItem(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).Beispiel2ToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignBeispiel3MenuItem(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).Beispiel3ToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignEndeMenuItem(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).EndeToolStripMenuItem = CType(b, ToolStripMenuItem)
    End Sub

    Friend Shared Sub AssignC1Sizer1(ByVal a As Object, ByVal b As Object)
        ' The sizer fields take C1Sizer instances, so only that control type passes the cast.
        CType(a, Uniloc).C1Sizer1 = CType(b, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub AssignAddFlow1(ByVal a As Object, ByVal b As Object)
        ' Replacing AddFlow1 changes which chart afsaveImageAs exports and which chart its Visible
        ' check reads.
        CType(a, Uniloc).AddFlow1 = CType(b, Lassalle.Flow.AddFlow)
    End Sub

    Friend Shared Sub AssignC1Sizer2(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).C1Sizer2 = CType(b, C1.Win.C1Sizer.C1Sizer)
    End Sub

    Friend Shared Sub AssignPanel1(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).Panel1 = CType(b, Panel)
    End Sub

    Friend Shared Sub AssignPictureBox2(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).PictureBox2 = CType(b, PictureBox)
    End Sub

    Friend Shared Sub AssignPictureBox4(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).PictureBox4 = CType(b, PictureBox)
    End Sub

    Friend Shared Sub AssignPictureBox3(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).PictureBox3 = CType(b, PictureBox)
    End Sub

    Friend Shared Sub AssignPictureBox1(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).PictureBox1 = CType(b, PictureBox)
    End Sub

    Friend Shared Sub AssignTableLayoutPanel1(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TableLayoutPanel1 = CType(b, TableLayoutPanel)
    End Sub

    Friend Shared Sub AssignTextBox30(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox30 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox29(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox29 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox28(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox28 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox27(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox27 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox26(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox26 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox25(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox25 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox24(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox24 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox23(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox23 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox22(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox22 = CType(b, TextBox)
    End Sub

    Friend Shared Sub AssignTextBox21(ByVal a As Object, ByVal b As Object)
        CType(a, Uniloc).TextBox21 = CType(b, TextBox)
    End Sub
End Class

End Namespace
