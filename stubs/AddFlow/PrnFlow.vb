Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Lassalle.Flow

Namespace Global.Lassalle.PrnFlow

    ''' <summary>
    ''' Prints an AddFlow diagram on one page through System.Drawing.Printing. FitToPage, BestFit
    ''' and AdjustToPageSize scale the diagram to the page's margins (never enlarging it past
    ''' PrintSize when that is set); otherwise it prints at 1 diagram unit = 1/100 inch.
    ''' PageSetup shows the page setup dialog, Preview a print preview, Print/PrintFlow print to
    ''' the default printer. Errors (e.g. no printer, as on a machine without CUPS) are shown in a
    ''' message box instead of being thrown.
    ''' </summary>
    Public Class PrnFlow
        Inherits Component

        Private ReadOnly _document As New Global.System.Drawing.Printing.PrintDocument()
        Private _flow As AddFlow
        Private _fitToPage As Boolean
        Private _printSize As Size

        Public Sub New()
            _document.DocumentName = "AddFlow"
            AddHandler _document.PrintPage, AddressOf OnPrintPage
        End Sub

        ''' <summary>Scale the diagram to fit the page (the same value as BestFit and AdjustToPageSize).</summary>
        Public Property FitToPage As Boolean
            Get
                Return _fitToPage
            End Get
            Set(value As Boolean)
                _fitToPage = value
            End Set
        End Property

        Public Property BestFit As Boolean
            Get
                Return _fitToPage
            End Get
            Set(value As Boolean)
                _fitToPage = value
            End Set
        End Property

        Public Property AdjustToPageSize As Boolean
            Get
                Return _fitToPage
            End Get
            Set(value As Boolean)
                _fitToPage = value
            End Set
        End Property

        ''' <summary>Largest printed size in 1/100 inch (Size.Empty: no limit).</summary>
        Public Property PrintSize As Size
            Get
                Return _printSize
            End Get
            Set(value As Size)
                _printSize = value
            End Set
        End Property

        ''' <summary>The document used for printing (print settings, page settings, events).</summary>
        Public Function PrintDocument() As Global.System.Drawing.Printing.PrintDocument
            Return _document
        End Function

        ''' <summary>Shows the page setup dialog; returns True when the user confirmed it.</summary>
        Public Function PageSetup() As Boolean
            Try
                Using dlg As New PageSetupDialog()
                    dlg.Document = _document
                    Return dlg.ShowDialog() = DialogResult.OK
                End Using
            Catch ex As Exception
                Report(ex)
                Return False
            End Try
        End Function

        ''' <summary>The same as PageSetup.</summary>
        Public Function ShowPageSetup() As Boolean
            Return PageSetup()
        End Function

        ''' <summary>Prints the diagram on the default printer.</summary>
        Public Sub Print(flow As AddFlow)
            If flow Is Nothing Then Return
            _flow = flow
            Try
                _document.Print()
            Catch ex As Exception
                Report(ex)
            End Try
        End Sub

        ''' <summary>The same as Print.</summary>
        Public Sub PrintFlow(flow As AddFlow)
            Print(flow)
        End Sub

        ''' <summary>Shows a print preview of the diagram.</summary>
        Public Sub Preview(flow As AddFlow)
            If flow Is Nothing Then Return
            _flow = flow
            Try
                Using dlg As New PrintPreviewDialog()
                    dlg.Document = _document
                    dlg.ShowDialog()
                End Using
            Catch ex As Exception
                Report(ex)
            End Try
        End Sub

        Private Sub OnPrintPage(sender As Object, e As PrintPageEventArgs)
            e.HasMorePages = False
            If _flow Is Nothing Then Return
            Dim area As RectangleF = _flow.ItemsBounds(False)
            If area.Width <= 0 OrElse area.Height <= 0 Then Return
            Dim page As RectangleF = e.MarginBounds
            Dim scale As Single = 1.0F
            If _fitToPage Then
                scale = Math.Min(page.Width / area.Width, page.Height / area.Height)
            End If
            If _printSize.Width > 0 AndAlso _printSize.Height > 0 Then
                scale = Math.Min(scale, Math.Min(_printSize.Width / area.Width, _printSize.Height / area.Height))
            End If
            Dim g As Graphics = e.Graphics
            Dim state As Drawing2D.GraphicsState = g.Save()
            Try
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.TranslateTransform(page.X, page.Y)
                g.ScaleTransform(scale, scale)
                g.TranslateTransform(-area.X, -area.Y)
                _flow.RenderDiagram(g, False)
            Finally
                g.Restore(state)
            End Try
        End Sub

        Private Shared Sub Report(ex As Exception)
            Trace.WriteLine("PrnFlow: " & ex.ToString())
            If Environment.UserInteractive Then
                MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _document.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
