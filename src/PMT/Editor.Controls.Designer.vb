Imports C1.Win.C1Sizer
Imports Lassalle.Flow
Imports C1.Win.C1TileControl
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports C1.Util
Imports C1.Util.Localization
Imports C1.Win.C1FlexGrid.Resizing
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports C1.Win.FlexChart

Namespace PMT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Editor
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents HilfeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents AddFlow1 As AddFlow
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ToolStripButton6 As ToolStripButton
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton9 As ToolStripButton
    Friend WithEvents fgstation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents fgPuffer As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ToolStripButton11 As ToolStripButton
    Friend WithEvents ZurückToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents NeuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KnotenEinfügenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KnotenLöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PfeilEinfügenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PfeilLöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnsichtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GrößerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerkleinernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NormalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnpassenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel

    Private _selectedIndex As Integer
    Private _scale As Single
    Private _isModified As Boolean
    Private _itemCount As Integer
    Private _arrowCount As Integer
    Private LastRowIndex As Integer
    Private _dragStartX As Integer
    Private _dragStartY As Integer
    Private _isDragging As Boolean
    Private _undoDepth As Integer
    Private _isLoaded As Boolean
    Private _currentNode As Lassalle.Flow.Node
    Private _currentRow As Integer
    Private _currentColumn As Integer
End Class
End Namespace
