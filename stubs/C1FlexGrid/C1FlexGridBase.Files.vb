Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports NPOI.SS.UserModel
Imports XlAlign = NPOI.SS.UserModel.HorizontalAlignment

Namespace Global.C1.Win.C1FlexGrid

    ' Text and Excel files (SaveGrid, LoadGrid, SaveExcel, LoadExcel). Excel files are written
    ' and read with NPOI: .xlsx (or FileFlags.OpenXml) as Office Open XML, other names as .xls.
    Partial Public Class C1FlexGridBase

        Private Function RowsToSave(flags As FileFlags) As List(Of Integer)
            Dim list As New List(Of Integer)
            Dim sel = Selection
            For r = 0 To _rows.Count - 1
                Dim isFixed = r < _rows.Fixed
                If isFixed AndAlso (flags And FileFlags.IncludeFixedCells) = 0 Then Continue For
                If (flags And FileFlags.VisibleOnly) <> 0 AndAlso Not _rows(r).Visible Then Continue For
                If Not isFixed AndAlso (flags And FileFlags.SelectedRowsOnly) <> 0 AndAlso (_row < 0 OrElse Not sel.ContainsRow(r)) Then Continue For
                list.Add(r)
            Next
            Return list
        End Function

        Private Function ColsToSave(flags As FileFlags) As List(Of Integer)
            Dim list As New List(Of Integer)
            For c = 0 To _cols.Count - 1
                If c < _cols.Fixed AndAlso (flags And FileFlags.IncludeFixedCells) = 0 Then Continue For
                If (flags And FileFlags.VisibleOnly) <> 0 AndAlso Not _cols(c).Visible Then Continue For
                list.Add(c)
            Next
            Return list
        End Function

#Region "Text files"
        Public Sub SaveGrid(fileName As String, format As FileFormatEnum)
            SaveGrid(fileName, format, FileFlags.None, New UTF8Encoding(True))
        End Sub

        Public Sub SaveGrid(fileName As String, format As FileFormatEnum, flags As FileFlags)
            SaveGrid(fileName, format, flags, New UTF8Encoding(True))
        End Sub

        ''' <summary>Writes the grid as comma/tab/ClipSeparators separated text, or as an Excel file.</summary>
        Public Sub SaveGrid(fileName As String, format As FileFormatEnum, flags As FileFlags, encoding As Encoding)
            If format = FileFormatEnum.Excel Then
                SaveExcel(fileName, "", flags)
                Return
            End If
            Dim colSep As String, rowSep As String = vbCrLf
            Select Case format
                Case FileFormatEnum.TextComma : colSep = ","
                Case FileFormatEnum.TextTab : colSep = vbTab
                Case Else
                    colSep = _clipSeparators(0).ToString()
                    If _clipSeparators(1) <> ControlChars.Lf Then rowSep = _clipSeparators(1).ToString()
            End Select
            WriteText(fileName, colSep, rowSep, flags, encoding)
        End Sub

        Private Sub WriteText(fileName As String, colSep As String, rowSep As String, flags As FileFlags, encoding As Encoding)
            Dim sb As New StringBuilder()
            Dim cols = ColsToSave(flags)
            For Each r In RowsToSave(flags)
                Dim first = True
                For Each c In cols
                    If Not first Then sb.Append(colSep)
                    first = False
                    Dim text = If((flags And FileFlags.AsDisplayed) <> 0, GetDataDisplay(r, c), FormatValue(GetData(r, c), ""))
                    sb.Append(QuoteField(text, colSep))
                Next
                sb.Append(rowSep)
            Next
            File.WriteAllText(fileName, sb.ToString(), encoding)
        End Sub

        Private Shared Function QuoteField(text As String, sep As String) As String
            If text.Contains(sep) OrElse text.Contains("""") OrElse text.Contains(vbCr) OrElse text.Contains(vbLf) Then
                Return """" & text.Replace("""", """""") & """"
            End If
            Return text
        End Function

        Public Sub LoadGrid(fileName As String, format As FileFormatEnum)
            LoadGrid(fileName, format, FileFlags.None, Encoding.UTF8)
        End Sub

        Public Sub LoadGrid(fileName As String, format As FileFormatEnum, flags As FileFlags)
            LoadGrid(fileName, format, flags, Encoding.UTF8)
        End Sub

        ''' <summary>Reads a text or Excel file into the grid; counts grow or shrink to fit it.</summary>
        Public Sub LoadGrid(fileName As String, format As FileFormatEnum, flags As FileFlags, encoding As Encoding)
            If format = FileFormatEnum.Excel Then
                LoadExcel(fileName, "", flags)
                Return
            End If
            Dim sep As Char
            Select Case format
                Case FileFormatEnum.TextComma : sep = ","c
                Case FileFormatEnum.TextTab : sep = ControlChars.Tab
                Case Else : sep = _clipSeparators(0)
            End Select
            Dim table = ParseDelimited(File.ReadAllText(fileName, encoding), sep)
            FillFromTable(table, flags)
        End Sub

        Friend Shared Function ParseDelimited(text As String, sep As Char) As List(Of List(Of String))
            Dim rows As New List(Of List(Of String))
            Dim row As New List(Of String)
            Dim field As New StringBuilder()
            Dim inQuotes = False
            Dim i = 0
            While i < text.Length
                Dim ch = text(i)
                If inQuotes Then
                    If ch = """"c Then
                        If i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                            field.Append(""""c)
                            i += 1
                        Else
                            inQuotes = False
                        End If
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c AndAlso field.Length = 0 Then
                    inQuotes = True
                ElseIf ch = sep Then
                    row.Add(field.ToString()) : field.Clear()
                ElseIf ch = ControlChars.Cr OrElse ch = ControlChars.Lf Then
                    If ch = ControlChars.Cr AndAlso i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                    row.Add(field.ToString()) : field.Clear()
                    rows.Add(row)
                    row = New List(Of String)
                Else
                    field.Append(ch)
                End If
                i += 1
            End While
            If field.Length > 0 OrElse row.Count > 0 Then
                row.Add(field.ToString())
                rows.Add(row)
            End If
            Return rows
        End Function

        Private Sub FillFromTable(table As List(Of List(Of Object)), flags As FileFlags)
            Dim includeFixed = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim r0 = If(includeFixed, 0, _rows.Fixed), c0 = If(includeFixed, 0, _cols.Fixed)
            Dim width = If(table.Count = 0, 0, table.Max(Function(t) t.Count))
            BeginUpdate()
            Try
                Clear(ClearFlags.Content)
                _rows.Count = Math.Max(r0 + table.Count, _rows.Fixed)
                _cols.Count = Math.Max(c0 + width, _cols.Fixed)
                For i = 0 To table.Count - 1
                    For j = 0 To table(i).Count - 1
                        SetData(r0 + i, c0 + j, table(i)(j))
                    Next
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Private Sub FillFromTable(table As List(Of List(Of String)), flags As FileFlags)
            FillFromTable(table.Select(Function(r) r.Cast(Of Object)().ToList()).ToList(), flags)
        End Sub
#End Region

#Region "Excel"
        Public Sub SaveExcel(fileName As String)
            SaveExcel(fileName, "", FileFlags.None)
        End Sub

        Public Sub SaveExcel(fileName As String, flags As FileFlags)
            SaveExcel(fileName, "", flags)
        End Sub

        Public Sub SaveExcel(fileName As String, sheetName As String)
            SaveExcel(fileName, sheetName, FileFlags.None)
        End Sub

        ''' <summary>
        ''' Writes the grid to a spreadsheet file: .xlsx (or FileFlags.OpenXml) as Office Open XML,
        ''' .csv/.txt as text separated by the culture's list separator, any other name as Excel 97-2003 (.xls).
        ''' An existing file is replaced.
        ''' </summary>
        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException("No file name given.", "fileName")
            Dim ext = Path.GetExtension(fileName).ToLowerInvariant()
            If ext = ".csv" OrElse ext = ".txt" Then
                WriteText(fileName, CultureInfo.CurrentCulture.TextInfo.ListSeparator, vbCrLf, flags Or FileFlags.AsDisplayed, New UTF8Encoding(True))
                Return
            End If
            Dim xlsx = ext = ".xlsx" OrElse ext = ".xlsm" OrElse (flags And FileFlags.OpenXml) <> 0
            Dim writer As New ExcelWriter(Me, xlsx)
            Dim wb = writer.Build(If(String.IsNullOrEmpty(sheetName), "Sheet1", sheetName), RowsToSave(flags), ColsToSave(flags), (flags And FileFlags.AsDisplayed) <> 0)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
            wb.Close()
        End Sub

        Public Sub LoadExcel(fileName As String)
            LoadExcel(fileName, "", FileFlags.None)
        End Sub

        Public Sub LoadExcel(fileName As String, sheetName As String)
            LoadExcel(fileName, sheetName, FileFlags.None)
        End Sub

        ''' <summary>Reads a sheet (the first one when no name is given) of an .xls/.xlsx file into the grid.</summary>
        Public Sub LoadExcel(fileName As String, sheetName As String, flags As FileFlags)
            Dim table As New List(Of List(Of Object))
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Dim wb = WorkbookFactory.Create(fs)
                Dim sheet = If(String.IsNullOrEmpty(sheetName), wb.GetSheetAt(0), wb.GetSheet(sheetName))
                If sheet Is Nothing Then Throw New ArgumentException("The workbook has no sheet named '" & sheetName & "'.", "sheetName")
                For r = 0 To sheet.LastRowNum
                    Dim line As New List(Of Object)
                    Dim xr = sheet.GetRow(r)
                    If xr IsNot Nothing Then
                        For c = 0 To Math.Max(-1, xr.LastCellNum - 1)
                            line.Add(ExcelWriter.CellValue(xr.GetCell(c)))
                        Next
                    End If
                    table.Add(line)
                Next
                wb.Close()
            End Using
            FillFromTable(table, flags)
        End Sub
#End Region

    End Class

    ''' <summary>Builds an NPOI workbook from the grid's cells, colours and column widths.</summary>
    Friend Class ExcelWriter
        Private ReadOnly _grid As C1FlexGridBase
        Private ReadOnly _xlsx As Boolean
        Private _wb As IWorkbook
        Private ReadOnly _styles As New Dictionary(Of String, ICellStyle)
        Private ReadOnly _fonts As New Dictionary(Of String, IFont)

        Public Sub New(grid As C1FlexGridBase, xlsx As Boolean)
            _grid = grid
            _xlsx = xlsx
        End Sub

        Public Function Build(sheetName As String, rows As List(Of Integer), cols As List(Of Integer), asDisplayed As Boolean) As IWorkbook
            If _xlsx Then
                _wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Else
                _wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim sheet = _wb.CreateSheet(NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sheetName))
            Dim maxRows = If(_xlsx, 1048576, 65536), maxCols = If(_xlsx, 16384, 256)
            For j = 0 To Math.Min(cols.Count, maxCols) - 1
                Dim px = _grid.GetColWidthDisplay(cols(j))
                sheet.SetColumnWidth(j, Math.Max(256, Math.Min(255 * 256, CInt(px * 256.0 / 7.0))))
            Next
            For i = 0 To Math.Min(rows.Count, maxRows) - 1
                Dim r = rows(i)
                Dim xr = sheet.CreateRow(i)
                For j = 0 To Math.Min(cols.Count, maxCols) - 1
                    Dim c = cols(j)
                    Dim look = _grid.ComputeLook(r, c, False)
                    Dim v As Object = If(asDisplayed, CObj(look.Text), _grid.GetData(r, c))
                    Dim xc = xr.CreateCell(j)
                    SetValue(xc, v)
                    xc.CellStyle = StyleFor(look, r < _grid.Rows.Fixed OrElse c < _grid.Cols.Fixed, TypeOf v Is DateTime)
                Next
            Next
            If _grid.Rows.Fixed > 0 AndAlso rows.Count > 0 AndAlso rows(0) = 0 Then
                Dim fixedCount = rows.TakeWhile(Function(x) x < _grid.Rows.Fixed).Count()
                Dim fixedColsCount = cols.TakeWhile(Function(x) x < _grid.Cols.Fixed).Count()
                If fixedCount > 0 OrElse fixedColsCount > 0 Then sheet.CreateFreezePane(fixedColsCount, fixedCount)
            End If
            Return _wb
        End Function

        Private Shared Sub SetValue(xc As ICell, v As Object)
            If v Is Nothing Then Return
            If TypeOf v Is Boolean Then
                xc.SetCellValue(CBool(v))
            ElseIf TypeOf v Is DateTime Then
                xc.SetCellValue(CDate(v))
            ElseIf TypeOf v Is String Then
                Dim s = CStr(v)
                Dim d As Double
                If LooksNumeric(s, d) Then xc.SetCellValue(d) Else xc.SetCellValue(s)
            Else
                Dim d As Double
                If C1FlexGridBase.TryGetNumber(v, d) Then
                    If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then xc.SetCellValue(Convert.ToString(v, CultureInfo.CurrentCulture)) Else xc.SetCellValue(d)
                Else
                    xc.SetCellValue(Convert.ToString(v, CultureInfo.CurrentCulture))
                End If
            End If
        End Sub

        ''' <summary>Text that is a plain number in the current culture (no leading zeros such as "007").</summary>
        Private Shared Function LooksNumeric(s As String, ByRef d As Double) As Boolean
            Dim t = s.Trim()
            If t.Length = 0 OrElse t.Length > 20 Then Return False
            Dim dec = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim u = t.TrimStart("-"c, "+"c)
            If u.Length > 1 AndAlso u(0) = "0"c AndAlso Not u.StartsWith("0" & dec) Then Return False
            If Not Double.TryParse(t, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return False
            Return Not Double.IsNaN(d) AndAlso Not Double.IsInfinity(d)
        End Function

        Private Function StyleFor(look As C1FlexGridBase.CellLook, isFixed As Boolean, isDate As Boolean) As ICellStyle
            Dim back = look.BackColor, fore = look.ForeColor
            Dim plainBack = back.ToArgb() = SystemColors.Window.ToArgb() OrElse back.ToArgb() = Color.White.ToArgb()
            Dim bold = isFixed OrElse (look.Font IsNot Nothing AndAlso look.Font.Bold)
            Dim align As XlAlign
            Select Case look.TextAlign
                Case TextAlignEnum.LeftTop, TextAlignEnum.LeftCenter, TextAlignEnum.LeftBottom : align = XlAlign.Left
                Case TextAlignEnum.CenterTop, TextAlignEnum.CenterCenter, TextAlignEnum.CenterBottom : align = XlAlign.Center
                Case TextAlignEnum.RightTop, TextAlignEnum.RightCenter, TextAlignEnum.RightBottom : align = XlAlign.Right
                Case Else : align = XlAlign.General
            End Select
            Dim key = String.Join("|", If(plainBack, "-", back.ToArgb().ToString()), fore.ToArgb(), bold, align, isDate)
            Dim st As ICellStyle = Nothing
            If _styles.TryGetValue(key, st) Then Return st
            st = _wb.CreateCellStyle()
            st.Alignment = align
            st.VerticalAlignment = VerticalAlignment.Center
            If isDate Then st.DataFormat = _wb.CreateDataFormat().GetFormat("dd.mm.yyyy hh:mm")
            If Not plainBack Then
                st.FillPattern = FillPattern.SolidForeground
                If _xlsx Then
                    DirectCast(st, NPOI.XSSF.UserModel.XSSFCellStyle).SetFillForegroundColor(New NPOI.XSSF.UserModel.XSSFColor(New Byte() {back.R, back.G, back.B}))
                Else
                    st.FillForegroundColor = PaletteIndex(back)
                End If
            End If
            st.SetFont(FontFor(fore, bold))
            _styles(key) = st
            Return st
        End Function

        Private Function FontFor(fore As Color, bold As Boolean) As IFont
            Dim key = fore.ToArgb() & "|" & bold
            Dim f As IFont = Nothing
            If _fonts.TryGetValue(key, f) Then Return f
            f = _wb.CreateFont()
            f.IsBold = bold
            Dim black = fore.R = 0 AndAlso fore.G = 0 AndAlso fore.B = 0
            If Not black Then
                If _xlsx Then
                    DirectCast(f, NPOI.XSSF.UserModel.XSSFFont).SetColor(New NPOI.XSSF.UserModel.XSSFColor(New Byte() {fore.R, fore.G, fore.B}))
                Else
                    f.Color = PaletteIndex(fore)
                End If
            End If
            _fonts(key) = f
            Return f
        End Function

        Private Function PaletteIndex(c As Color) As Short
            Dim palette = DirectCast(_wb, NPOI.HSSF.UserModel.HSSFWorkbook).GetCustomPalette()
            Dim found = palette.FindSimilarColor(c.R, c.G, c.B)
            If found Is Nothing Then Return NPOI.HSSF.Util.HSSFColor.Automatic.Index
            Return found.Indexed
        End Function

        Friend Shared Function CellValue(cell As ICell) As Object
            If cell Is Nothing Then Return Nothing
            Dim type = cell.CellType
            If type = CellType.Formula Then type = cell.CachedFormulaResultType
            Select Case type
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String : Return cell.StringCellValue
                Case CellType.Boolean : Return cell.BooleanCellValue
                Case Else : Return Nothing
            End Select
        End Function
    End Class

    ''' <summary>Shared form of SaveExcel, as called by C1.Win.C1FlexGrid.Extensions.SaveExcel(grid, …).</summary>
    Public NotInheritable Class Extensions
        Private Sub New()
        End Sub

        Public Shared Sub SaveExcel(grid As C1FlexGridBase, fileName As String, sheetName As String, flags As FileFlags)
            grid.SaveExcel(fileName, sheetName, flags)
        End Sub

        Public Shared Sub SaveExcel(grid As C1FlexGridBase, fileName As String)
            grid.SaveExcel(fileName)
        End Sub
    End Class

End Namespace
