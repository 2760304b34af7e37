' Partial part of the COLMINPR form that declares its menu, grid, input and error-display
' controls, and disposes the designer's component container together with the form. Other partial
' parts can handle the controls' events through their WithEvents declarations. The four private
' fields are declared here but not read or set in this part.
Namespace PMT
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class COLMINPR
        Inherits System.Windows.Forms.Form

        'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The Try/Finally makes sure the base form's Dispose still runs even if disposing the
            ' component container throws.
            Try
                ' The container is disposed only on an explicit Dispose (disposing is True), and
                ' only if it was ever created.
                If disposing AndAlso _components IsNot Nothing Then
                    _components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Wird vom Windows Form-Designer benötigt.
        Private _components As System.ComponentModel.IContainer

        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
        Friend WithEvents NTbox As System.Windows.Forms.TextBox
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        ''' <summary>
        ''' The grid is a C1FlexGrid, so grid behaviour comes from that library.
        ''' </summary>
        Friend WithEvents Pmat As C1.Win.C1FlexGrid.C1FlexGrid

        ''' <summary>
        ''' Single keeps only about seven significant digits, so these values carry rounding at that
        ''' precision.
        ''' </summary>
        Private _interestRate As Single
        Private _presentValue As Single

        ''' <summary>
        ''' Both counters start at 0 until other code assigns them.
        ''' </summary>
        Private _columnCount As Integer
        Private _currentPeriod As Integer

    End Class
End Namespace
