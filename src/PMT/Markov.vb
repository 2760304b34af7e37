Imports Lassalle.Flow

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class markov
    Inherits System.Windows.Forms.Form

#Region "Deklaration der Variablen"
    ''' <summary>
    ''' Stays Nothing until something assigns it, which is why Dispose checks it before disposing.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, any Handles clause bound to one of these fields follows the field, so
    ''' assigning a new control moves those handlers to it.
    ''' </summary>
    Friend WithEvents _sizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _mainMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents _endMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents _ein1Box As System.Windows.Forms.TextBox
    Friend WithEvents _processLabel1 As System.Windows.Forms.Label
    Friend WithEvents _groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents _groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents _npBox As System.Windows.Forms.TextBox
    Friend WithEvents _bufferSizeLabel As System.Windows.Forms.Label
    Friend WithEvents _ein2Box As System.Windows.Forms.TextBox
    Friend WithEvents _processLabel2 As System.Windows.Forms.Label
    Friend WithEvents _groupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents _button1 As System.Windows.Forms.Button
    Friend WithEvents _lameinBox As System.Windows.Forms.TextBox
    Friend WithEvents _unendlichCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _tabControl As System.Windows.Forms.TabControl
    Friend WithEvents _tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents _saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _contextMenu2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _saveImageWmfMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printImageMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents _prnFlow As Lassalle.PrnFlow.PrnFlow
    Friend WithEvents _contextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _texClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _saveExcelMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _printMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _glsysGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _labelGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents _layoutPanel As System.Windows.Forms.TableLayoutPanel

    Private _rowCount As Integer
    Private ColumnSplitCount As Integer
    Private _columnCount As Integer
    Private _stateCount As Integer
    Private _pageLength As Integer
    Private _stateOrder As Integer
    Private PrimaryRatio As Single
    Private SecondaryRatio As Single
    Private TertiaryRatio As Single
    Private RetryCount As Integer
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose. On the finalizer path
            ' (disposing False), they are left alone.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
