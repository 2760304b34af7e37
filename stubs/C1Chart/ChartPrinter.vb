' Stand-in for C1.Chart.Printing.ChartPrinter: prints a chart (or any control) with a
' System.Drawing.Printing.PrintDocument, scaled to the page as the PrintScale says.
' The dialogs are the Windows Forms ones; on a machine without printers, printing fails where
' PrintDocument fails.

Imports System.Drawing.Printing
Imports C1.Win.Chart

Namespace C1.Chart.Printing

    Public Class ChartPrinter

        ''' <summary>
        ''' How the chart fills the page. The modules use many names; they fall into: fit the page
        ''' keeping the aspect (Fit …), fit the width (Width, Zoom …), fit the height (Height,
        ''' Stretch …), fill the page (StretchToFill, Stretched) and actual size (None, NoScale …).
        ''' </summary>
        Public Enum PrintScale
            None = 0
            Fit = 1
            Stretch = 2
            Zoom = 3
            Width = 4
            Height = 5
            FitWidth = 6
            FitHeight = 7
            ScaleToWidth = 8
            ScaleToHeight = 9
            ScaleToFit = 10
            FitToPage = 11
            NoScale = 12
            PrintPageScaleFitToPage = 13
            PrintPageScaleActual = 14
            PrintPageScaleFitWidth = 15
            PrintPageScaleFitHeight = 16
            Rectangle = 17
            Original = 18
            NoZoom = 19
            FitToWidth = 20
            FitToHeight = 21
            ShrinkToFit = 22
            ActualSize = 23
            ClipToPage = 24
            StretchToFill = 25
            PageKeepAspect = 26
            PageWidthKeepAspect = 27
            PageHeightKeepAspect = 28
            [Default] = 29
            PrinterFitToPage = 30
            Stretched = 31
            FitPage = 32
            DataDependent = 33
            DefinedType = 34
            LegendFitsInPage = 35
            LegendPlusMaxAxesFitInPage = 36
            FitInPage = 37
            NoScaling = 38
            PageWidth = 39
            PageHeigth = 40
        End Enum

        Friend Enum ScaleMode
            Actual
            Fit
            FitWidth
            FitHeight
            Fill
        End Enum

        Friend Shared Function ModeOf(scale As PrintScale) As ScaleMode
            Select Case scale
                Case PrintScale.None, PrintScale.NoScale, PrintScale.PrintPageScaleActual, PrintScale.Original, PrintScale.NoZoom,
                     PrintScale.ActualSize, PrintScale.ClipToPage, PrintScale.NoScaling
                    Return ScaleMode.Actual
                Case PrintScale.Width, PrintScale.FitWidth, PrintScale.ScaleToWidth, PrintScale.FitToWidth, PrintScale.PrintPageScaleFitWidth,
                     PrintScale.PageWidthKeepAspect, PrintScale.PageWidth, PrintScale.Zoom
                    Return ScaleMode.FitWidth
                Case PrintScale.Height, PrintScale.FitHeight, PrintScale.ScaleToHeight, PrintScale.FitToHeight, PrintScale.PrintPageScaleFitHeight,
                     PrintScale.PageHeightKeepAspect, PrintScale.PageHeigth, PrintScale.Stretch
                    Return ScaleMode.FitHeight
                Case PrintScale.StretchToFill, PrintScale.Stretched
                    Return ScaleMode.Fill
                Case Else
                    Return ScaleMode.Fit
            End Select
        End Function

        Private ReadOnly _control As Control
        Private _scale As PrintScale = PrintScale.Fit
        Private _area As System.Drawing.Rectangle = System.Drawing.Rectangle.Empty

        Public Sub New(chart As Control, useDefaultPrinter As Boolean)
            If chart Is Nothing Then Throw New ArgumentNullException(NameOf(chart))
            _control = chart
            Me.UseDefaultPrinter = useDefaultPrinter
            PrintDocument = New PrintDocument()
            PrintDocument.DocumentName = If(String.IsNullOrEmpty(chart.Name), "Chart", chart.Name)
            AddHandler PrintDocument.PrintPage, AddressOf OnPrintPage
        End Sub

        Public Sub New(chart As Control)
            Me.New(chart, True)
        End Sub

        Public ReadOnly Property UseDefaultPrinter As Boolean
        Public ReadOnly Property PrintDocument As PrintDocument

        Public ReadOnly Property PrintSettings As PrinterSettings
            Get
                Return PrintDocument.PrinterSettings
            End Get
        End Property

        Public ReadOnly Property PageSettings As PageSettings
            Get
                Return PrintDocument.DefaultPageSettings
            End Get
        End Property

        ' ------------------------------------------------------------ dialogs

        ''' <summary>Page setup dialog; True when confirmed.</summary>
        Public Function PageSetup() As Boolean
            Using dlg As New PageSetupDialog()
                dlg.Document = PrintDocument
                Return dlg.ShowDialog(_control.FindForm()) = DialogResult.OK
            End Using
        End Function

        ''' <summary>Printer dialog; True when confirmed.</summary>
        Public Function PrintSetup() As Boolean
            Using dlg As New PrintDialog()
                dlg.Document = PrintDocument
                dlg.UseEXDialog = True
                Return dlg.ShowDialog(_control.FindForm()) = DialogResult.OK
            End Using
        End Function

        Public Function PrinterSetup() As Boolean
            Return PrintSetup()
        End Function

        Public Function ShowPrintSetup() As Boolean
            Return PrintSetup()
        End Function

        Public Function ShowPrintDialog() As Boolean
            Return PrintSetup()
        End Function

        Public Function ShowPageSetup() As Boolean
            Return PageSetup()
        End Function

        Public Function ShowPageSetupDialog() As Boolean
            Return PageSetup()
        End Function

        ' ------------------------------------------------------------ printing

        Public Sub SetPrintScale(scale As PrintScale)
            _scale = scale
        End Sub

        ''' <summary>Prints the chart on one page.</summary>
        Public Sub Print(scale As PrintScale)
            _scale = scale
            _area = System.Drawing.Rectangle.Empty
            PrintDocument.Print()
        End Sub

        Public Sub Print()
            Print(_scale)
        End Sub

        ''' <summary>Prints the chart into a rectangle of the page (empty: the margins).</summary>
        Public Sub Print(scale As PrintScale, area As System.Drawing.Rectangle, pageSettings As PageSettings, showPrintDialog As Boolean, showPageSetup As Boolean)
            _scale = scale
            If pageSettings IsNot Nothing Then PrintDocument.DefaultPageSettings = pageSettings
            If showPageSetup AndAlso Not Me.PageSetup() Then Return
            If showPrintDialog AndAlso Not PrintSetup() Then Return
            _area = area
            PrintDocument.Print()
        End Sub

        Public Sub PrintChart(scale As PrintScale)
            Print(scale)
        End Sub

        Public Sub PrintCtrl(scale As PrintScale)
            Print(scale)
        End Sub

        ''' <summary>Shows the page as it would print, in a preview window.</summary>
        Public Sub PrintPreview(scale As PrintScale)
            _scale = scale
            _area = System.Drawing.Rectangle.Empty
            Using dlg As New System.Windows.Forms.PrintPreviewDialog()
                dlg.Document = PrintDocument
                dlg.ShowDialog(_control.FindForm())
            End Using
        End Sub

        Public Sub PrintPreview()
            PrintPreview(_scale)
        End Sub

        Public Sub PrintPreviewDialog(scale As PrintScale)
            PrintPreview(scale)
        End Sub

        Private Sub OnPrintPage(sender As Object, e As PrintPageEventArgs)
            Dim area = If(_area.IsEmpty, e.MarginBounds, _area)
            PrintControl(e.Graphics, _control, area, ModeOf(_scale))
            e.HasMorePages = False
        End Sub

        ''' <summary>Draws a chart (or a picture of any control) into a page area.</summary>
        Friend Shared Sub PrintControl(g As Graphics, ctl As Control, area As System.Drawing.Rectangle, mode As ScaleMode)
            Dim w = Math.Max(1, ctl.Width), h = Math.Max(1, ctl.Height)
            Dim target As RectangleF
            Select Case mode
                Case ScaleMode.Actual
                    target = New RectangleF(area.X, area.Y, w, h)
                Case ScaleMode.Fill
                    target = area
                Case ScaleMode.FitWidth
                    target = New RectangleF(area.X, area.Y, area.Width, CSng(h * area.Width / w))
                Case ScaleMode.FitHeight
                    target = New RectangleF(area.X, area.Y, CSng(w * area.Height / h), area.Height)
                Case Else
                    Dim f = Math.Min(area.Width / CDbl(w), area.Height / CDbl(h))
                    target = New RectangleF(area.X, area.Y, CSng(w * f), CSng(h * f))
            End Select
            ' drawn at twice the screen resolution for a sharper page
            Using bmp = Snapshot(ctl, w, h, 2)
                g.DrawImage(bmp, target)
            End Using
        End Sub

        Friend Shared Function Snapshot(ctl As Control, w As Integer, h As Integer, scale As Single) As Bitmap
            Dim fc = TryCast(ctl, FlexChartBase)
            If fc IsNot Nothing Then Return fc.RenderBitmap(w, h, scale)
            Dim cc = TryCast(ctl, C1.Win.C1Chart.C1Chart)
            If cc IsNot Nothing Then Return cc.RenderBitmap(w, h, scale)
            Dim bmp As New Bitmap(Math.Max(1, ctl.Width), Math.Max(1, ctl.Height))
            ctl.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height))
            Return bmp
        End Function
    End Class

End Namespace
