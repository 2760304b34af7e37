' Sets up the main form: the constructor builds the designer controls, adds an extra menu entry
' wired to OnHelpClick, and sets the form caption and optimisation menu texts from
' Localization.SharedState. The private Single and Integer arrays are sized here and hold state
' shared with the rest of the partial class. Help is opened with Help.ShowHelp, using a path made
' from Helpers.FlexGridHelpers.HelpFilePath plus the ColorNames(13200) entry. It opens either from
' the HilfeAufrufen method or when the form raises HelpRequested.
Namespace PMT
Partial Public Class MainForm3
    Inherits System.Windows.Forms.Form

    Friend WithEvents SpringereinsatzzeitenZeichnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents OptimierungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VAMHeuristikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonModellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MIPSeparator As System.Windows.Forms.ToolStripSeparator

    Private _hasPendingChanges As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper indices, so (10, 20) holds 11 by 21 elements; every array field
    ''' below follows the same rule.
    ''' </summary>
    Private _cellValues(10, 20) As Single
    Private _matrixB(20, 10) As Single
    Private _assignmentGrid(20, 20) As Integer
    Private ValueList(10) As Single
    Private _columnIndices(20) As Integer
    Private _weights(20) As Single
    Private _order(20) As Integer
    Private _costs(20) As Single
    Private _slotIndices(20) As Integer
    Private _rankOrder(20) As Integer
    Private _lengths(20) As Integer
    Private _efficiencyTable(20, 10) As Single
    Private _costMatrix(20, 10) As Single
    Private _isDirty As Boolean = True
    Private _resultMatrix(20, 20) As Single
    Private _bestMatrix(20, 20) As Single

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Any exception while creating or inserting the extra menu item is swallowed, so the form
        ' still opens, just without that item.
        Try
            Dim helpItem As New System.Windows.Forms.ToolStripMenuItem()
            With helpItem
                .Text = ""
                ' Copies the item's current font with its size raised by two units, keeping the
                ' name, style and unit unchanged.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf OnHelpClick
            End With
            Dim itemCount As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last existing menu entry;
            ' with three entries it lands at index 2.
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormCaption
        OptimierungToolStripMenuItem.Visible = True
        VAMHeuristikToolStripMenuItem.Checked = True
        ' The flag is cleared first so the Checked value assigned from it below overrides the True
        ' set above, leaving the item unchecked.
        _hasPendingChanges = False
        VAMHeuristikToolStripMenuItem.Text = ""
        VAMHeuristikToolStripMenuItem.Checked = _hasPendingChanges
        AMPLDateilokalErzeugenToolStripMenuItem.Text = Localization.SharedState.AmplLocalFileCreateText
        PythonModellToolStripMenuItem.Text = Localization.SharedState.PythonModelText
        GAMSDateiErzeugenToolStripMenuItem.Text = Localization.SharedState.GamsFileCreateText
        GAMSResultEinlesenToolStripMenuItem2.Text = Localization.SharedState.GamsResultImportText
    End Sub

    Private Sub DisposeAndClose(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Components are released before the form is closed.
        DisposeComponent(_components)
        CloseForm(Me)

    End Sub

    Public Sub HilfeAufrufen()

        ' The wait cursor covers the ShowHelp call and is set back to the arrow afterwards; this
        ' path does not check IsReady the way the HelpRequested handler does.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim gutno As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(13200)

        Help.ShowHelp(Me, gutno)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow

    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Dim gutno As String

        ' When the helpers are not ready, the help key falls back to the default content topic.
        If Helpers.FlexGridHelpers.IsReady = True Then
            gutno = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(13200)
            Help.ShowHelp(Me, gutno)
        Else
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub
End Class
End Namespace
