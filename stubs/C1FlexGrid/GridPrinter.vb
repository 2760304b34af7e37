Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>
    ''' Printing of a grid (C1FlexGrid.PrintParameters): the PrintDocument with its page settings,
    ''' header/footer texts and fonts. Header and footer are split at tabs into a left, centre and
    ''' right part; {0} is replaced by the page number and {1} by the page count.
    ''' </summary>
    Public Class GridPrinter
        Private ReadOnly _grid As C1FlexGridBase
        Private ReadOnly _doc As PrintDocument
        Private _pages As List(Of PageInfo)
        Private _pageIndex As Integer

        Private Class PageInfo
            Public Rows As List(Of Integer)
            Public Cols As List(Of Integer)
        End Class

        Friend Sub New(grid As C1FlexGridBase)
            _grid = grid
            _doc = New PrintDocument()
            HeaderFont = New Font("Arial", 10, FontStyle.Bold)
            FooterFont = New Font("Arial", 8)
            AddHandler _doc.BeginPrint, AddressOf OnBeginPrint
            AddHandler _doc.PrintPage, AddressOf OnPrintPage
        End Sub

        Public ReadOnly Property PrintDocument As PrintDocument
            Get
                Return _doc
            End Get
        End Property

        Public Property HeaderFont As Font
        Public Property FooterFont As Font
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property Flags As PrintGridFlags = PrintGridFlags.FitToPageWidth

        ''' <summary>Number of pages of the last print run.</summary>
        Public ReadOnly Property PageCount As Integer
            Get
                Return If(_pages Is Nothing, 0, _pages.Count)
            End Get
        End Property

        Private Function HeaderHeight(g As Graphics, text As String, font As Font) As Single
            If String.IsNullOrEmpty(text) OrElse font Is Nothing Then Return 0
            Return font.GetHeight(g) + 8
        End Function

        Private _scale As Single

        Private Sub OnBeginPrint(sender As Object, e As PrintEventArgs)
            _pages = Nothing
            _pageIndex = 0
        End Sub

        Private Sub Paginate(g As Graphics, body As RectangleF)
            _grid.EnsureLayout()
            Dim rows As New List(Of Integer), cols As New List(Of Integer)
            For r = 0 To _grid.Rows.Count - 1
                If _grid.Rows(r).HeightDisplay > 0 Then rows.Add(r)
            Next
            For c = 0 To _grid.Cols.Count - 1
                If _grid.GetColWidthDisplay(c) > 0 Then cols.Add(c)
            Next
            Dim fixedRows = rows.Where(Function(r) r < _grid.Rows.Fixed).ToList()
            Dim fixedCols = cols.Where(Function(c) c < _grid.Cols.Fixed).ToList()
            Dim bodyRows = rows.Where(Function(r) r >= _grid.Rows.Fixed).ToList()
            Dim bodyCols = cols.Where(Function(c) c >= _grid.Cols.Fixed).ToList()
            Dim totalW = cols.Sum(Function(c) _grid.GetColWidthDisplay(c))
            Dim totalH = rows.Sum(Function(r) _grid.Rows(r).HeightDisplay)
            _scale = 1
            If (Flags And PrintGridFlags.FitToPage) <> 0 AndAlso totalW > 0 AndAlso totalH > 0 Then
                _scale = CSng(Math.Min(1.0, Math.Min(body.Width / totalW, body.Height / totalH)))
            ElseIf (Flags And PrintGridFlags.FitToPageWidth) <> 0 AndAlso totalW > 0 Then
                _scale = CSng(Math.Min(1.0, body.Width / totalW))
            End If
            Dim pageW = body.Width / _scale, pageH = body.Height / _scale
            Dim colGroups = Split(bodyCols, fixedCols.Sum(Function(c) _grid.GetColWidthDisplay(c)), pageW, Function(c) _grid.GetColWidthDisplay(c))
            Dim rowGroups = Split(bodyRows, fixedRows.Sum(Function(r) _grid.Rows(r).HeightDisplay), pageH, Function(r) _grid.Rows(r).HeightDisplay)
            _pages = New List(Of PageInfo)
            For Each rg In rowGroups
                For Each cg In colGroups
                    _pages.Add(New PageInfo With {.Rows = fixedRows.Concat(rg).ToList(), .Cols = fixedCols.Concat(cg).ToList()})
                Next
            Next
        End Sub

        ''' <summary>Splits items into groups that fit into space after the repeated fixed part.</summary>
        Private Shared Function Split(items As List(Of Integer), fixedSize As Integer, space As Single, sizeOf As Func(Of Integer, Integer)) As List(Of List(Of Integer))
            Dim groups As New List(Of List(Of Integer))
            Dim current As New List(Of Integer)
            Dim used As Single = fixedSize
            For Each it In items
                Dim s = sizeOf(it)
                If current.Count > 0 AndAlso used + s > space Then
                    groups.Add(current)
                    current = New List(Of Integer)
                    used = fixedSize
                End If
                current.Add(it)
                used += s
            Next
            If current.Count > 0 OrElse groups.Count = 0 Then groups.Add(current)
            Return groups
        End Function

        Private Sub OnPrintPage(sender As Object, e As PrintPageEventArgs)
            Dim g = e.Graphics
            Dim m = e.MarginBounds
            Dim hh = HeaderHeight(g, Header, HeaderFont), fh = HeaderHeight(g, Footer, FooterFont)
            Dim body = New RectangleF(m.Left, m.Top + hh, m.Width, m.Height - hh - fh)
            If _pages Is Nothing Then Paginate(g, body)
            If _pageIndex >= _pages.Count Then
                e.HasMorePages = False
                Return
            End If
            Dim page = _pages(_pageIndex)
            Dim state = g.Save()
            g.TranslateTransform(body.Left, body.Top)
            g.ScaleTransform(_scale, _scale)
            Dim y = 0
            For Each r In page.Rows
                Dim h = _grid.Rows(r).HeightDisplay
                Dim x = 0
                For Each c In page.Cols
                    Dim w = _grid.GetColWidthDisplay(c)
                    Dim rect = New Rectangle(x, y, w, h)
                    Dim look = _grid.ComputeLook(r, c, False)
                    C1FlexGridBase.DrawBackground(g, rect, look)
                    If look.BorderStyle = BorderStyleEnum.None Then look.BorderStyle = BorderStyleEnum.Flat
                    C1FlexGridBase.DrawCellBorder(g, rect, look)
                    C1FlexGridBase.DrawContent(g, rect, look)
                    x += w
                Next
                y += h
            Next
            g.Restore(state)
            Dim pageNo = _pageIndex + 1
            DrawBand(g, Header, HeaderFont, New RectangleF(m.Left, m.Top, m.Width, hh), pageNo)
            DrawBand(g, Footer, FooterFont, New RectangleF(m.Left, m.Bottom - fh, m.Width, fh), pageNo)
            _pageIndex += 1
            e.HasMorePages = _pageIndex < _pages.Count
            If Not e.HasMorePages Then _pages = Nothing
        End Sub

        Private Sub DrawBand(g As Graphics, text As String, font As Font, rect As RectangleF, pageNo As Integer)
            If String.IsNullOrEmpty(text) OrElse font Is Nothing OrElse rect.Height <= 0 Then Return
            Dim parts = text.Split(ControlChars.Tab)
            Dim aligns = If(parts.Length = 1, {StringAlignment.Near}, If(parts.Length = 2, {StringAlignment.Near, StringAlignment.Far}, {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}))
            For i = 0 To Math.Min(parts.Length, 3) - 1
                Dim s As String
                Try
                    s = String.Format(parts(i), pageNo, _pages.Count)
                Catch ex As FormatException
                    s = parts(i)
                End Try
                Using sf As New StringFormat(StringFormatFlags.NoClip) With {.Alignment = aligns(i), .LineAlignment = StringAlignment.Center}
                    g.DrawString(s, font, Brushes.Black, rect, sf)
                End Using
            Next
        End Sub
    End Class

    Partial Public Class C1FlexGridBase
        Private _printer As GridPrinter

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _printer IsNot Nothing Then
                _printer.PrintDocument.Dispose()
                _printer = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Print settings (PrintDocument, HeaderFont, FooterFont …).</summary>
        <Browsable(False)>
        Public ReadOnly Property PrintParameters As GridPrinter
            Get
                If _printer Is Nothing Then _printer = New GridPrinter(Me)
                Return _printer
            End Get
        End Property

        ''' <summary>Prints the grid after showing the print dialog.</summary>
        Public Function PrintGrid(docName As String) As Boolean
            Return PrintGrid(docName, PrintGridFlags.FitToPageWidth Or PrintGridFlags.ShowPrintDialog, "", "")
        End Function

        Public Function PrintGrid(docName As String, flags As PrintGridFlags) As Boolean
            Return PrintGrid(docName, flags, "", "")
        End Function

        ''' <summary>
        ''' Prints the grid: FitToPage/FitToPageWidth scale it down, ShowPageSetupDialog,
        ''' ShowPrintDialog and ShowPreviewDialog show those dialogs first. Returns False when a
        ''' dialog was cancelled or printing failed (the error is shown).
        ''' </summary>
        Public Function PrintGrid(docName As String, flags As PrintGridFlags, header As String, footer As String) As Boolean
            FinishEditing()
            Dim p = PrintParameters
            p.Flags = flags
            p.Header = If(header, "")
            p.Footer = If(footer, "")
            Dim doc = p.PrintDocument
            doc.DocumentName = If(docName, "")
            Try
                If (flags And PrintGridFlags.ShowPageSetupDialog) <> 0 Then
                    Using d As New PageSetupDialog() With {.Document = doc}
                        If d.ShowDialog(FindForm()) <> DialogResult.OK Then Return False
                    End Using
                End If
                If (flags And PrintGridFlags.ShowPreviewDialog) <> 0 Then
                    Using d As New PrintPreviewDialog() With {.Document = doc}
                        d.ShowDialog(FindForm())
                    End Using
                    Return True
                End If
                If (flags And PrintGridFlags.ShowPrintDialog) <> 0 Then
                    Using d As New PrintDialog() With {.Document = doc, .UseEXDialog = True, .AllowSomePages = False}
                        If d.ShowDialog(FindForm()) <> DialogResult.OK Then Return False
                    End Using
                End If
                doc.Print()
                Return True
            Catch ex As Exception
                MessageBox.Show(FindForm(), ex.Message, If(String.IsNullOrEmpty(docName), "Print", docName), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function
    End Class

End Namespace
