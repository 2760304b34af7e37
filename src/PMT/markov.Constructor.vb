' Builds the Markov form: the constructor adds a larger-font menu entry wired to HilfeAufrufen and
' fills captions from ResourceKeys.CellText. The context-menu handlers find which of the two grids
' (list2 or glsys) opened the menu by comparing its name to LookupItem values. They then pass that
' grid's row and column counts to SetHelperPosition or SetHelperSize.
Imports C1.Win.C1Sizer
Imports System
Imports Lassalle.PrnFlow
Imports System.ComponentModel

Namespace PMT
Partial Public Class markov
    Inherits System.Windows.Forms.Form

    Private WithEvents SaveFileDialog1 As SaveFileDialog

    ''' <summary>
    ''' Upper bound 14 gives 15 rows and 15 columns; the other arrays below likewise hold 15 rows,
    ''' with 2, 3 or 1 columns.
    ''' </summary>
    Private _transitionMatrix(14, 14) As Single
    Private EmissionMatrix(14, 1) As Single
    Private _stateLabels(14) As String
    Private _resultMatrix(14, 2) As Single

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim m As New ToolStripMenuItem
            With m
                .Text = LookupItem(2650)
                ' Keeps the menu's font family, style and unit but adds two to the size.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler m.Click, AddressOf HilfeAufrufen
            End With

            Dim w As Integer = MenuStrip1.Items.Count()
            ' With 4 items, w - 1 = 3, so the new entry lands before the former last item. On an
            ' empty strip the index is -1, Insert throws, and the empty Catch skips the entry.
            MenuStrip1.Items.Insert(w - 1, m)

        Catch ex As Exception
        End Try

        Text = ResourceKeys.CellText.MarkovTitle
        EndeToolStripMenuItem.Text = ResourceKeys.CellText.EndeText
        lblPuffergroesse.Text = ResourceKeys.CellText.PuffergroesseText
        lblProc1.Text = ResourceKeys.CellText.ProcText & LookupItem(2656)
        lblProc2.Text = ResourceKeys.CellText.ProcText & LookupItem(2656)
        GroupBox2.Text = ResourceKeys.CellText.GroupBox2Text
        GroupBox4.Text = ResourceKeys.CellText.GroupBox4Text
        chkUnendlich.Text = ResourceKeys.CellText.UnendlichText
        KopierenToolStripMenuItem.Text = ResourceKeys.CellText.KopierenText
        TeXFormatInsClipboardToolStripMenuItem.Text = ResourceKeys.CellText.TeXFormatText
        ExcelDateiSpeichernToolStripMenuItem.Text = ResourceKeys.CellText.ExcelSpeichernText
        DruckenToolStripMenuItem.Text = ResourceKeys.CellText.DruckenText

    End Sub

    Private Sub OnTexCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeXFormatInsClipboardToolStripMenuItem.Click
        Dim rowCount, colCount As Integer
        ' If neither name matches, both counts keep their default of 0.
        If ContextMenuStrip1.SourceControl.Name = LookupItem(32454) Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = LookupItem(1318) Then
            rowCount = glsys.Rows.Count
            colCount = glsys.Cols.Count
        End If
        ' CType throws if the menu's source control is not a C1FlexGrid.
        SetHelperPosition(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnCopyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount, colCount As Integer
        ' The same name matching as OnTexCopyClick, but the counts go to SetHelperSize.
        If ContextMenuStrip1.SourceControl.Name = LookupItem(32454) Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = LookupItem(1318) Then
            rowCount = glsys.Rows.Count
            colCount = glsys.Cols.Count
        End If
        SetHelperSize(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnFormShown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Any exception from moving focus is discarded.
        Try
            lblProc1.Select()
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
