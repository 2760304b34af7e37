Namespace PMT
Partial Class Trasub1
    Inherits System.Windows.Forms.Form

    Private _gridValues(110, 110) As Single
    Private _augmented(110, 1) As Single
    Private _columnNames(110) As String

    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public Sub New()
        InitializeComponent()
        Dim itemCount As Integer
        Try
            Dim helpItem As New System.Windows.Forms.ToolStripMenuItem
            With helpItem
                .Text = GetResourceText(2650)
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HelpMenuClicked
            End With
            itemCount = MenuStrip1.Items.Count
            MenuStrip1.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try
        Me.Text = ResourceKeys.CellText.FormTitle
        EndeToolStripMenuItem.Text = ResourceKeys.CellText.ExitText
        Button1.Text = GetResourceText(5418) & GetResourceText(169760)
        lblPuffergroesse.Text = ResourceKeys.CellText.BufferSizeText
        lblaus1.Text = ResourceKeys.CellText.OutputText & GetResourceText(2656)
        lblaus2.Text = ResourceKeys.CellText.OutputText & GetResourceText(2656)
        ReportOneLabel.Text = ResourceKeys.CellText.ReportText & GetResourceText(2656)
        ReportTwoLabel.Text = ResourceKeys.CellText.ReportText & GetResourceText(2656)
        radVereinfacht.Text = ResourceKeys.CellText.SimplifiedText
        radVollstaendig.Text = ResourceKeys.CellText.CompleteText
        GroupBox2.Text = ResourceKeys.CellText.InputGroupText
        GroupBox4.Text = ResourceKeys.CellText.OptionsGroupText
    End Sub

    Private Sub OnCopyClick(sender As Object, e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
        Dim rowCount As Integer
        Dim colCount As Integer
        If ContextMenuStrip1.SourceControl.Name = GetResourceText(32454) Then
            rowCount = list2.Rows.Count
            colCount = list2.Cols.Count
        ElseIf ContextMenuStrip1.SourceControl.Name = GetResourceText(1318) Then
            rowCount = glsys.Rows.Count
            colCount = glsys.Cols.Count
        End If
        SetExternalSize(CType(ContextMenuStrip1.SourceControl, C1.Win.C1FlexGrid.C1FlexGrid), rowCount, colCount)
    End Sub

    Private Sub OnExitClick(sender As Object, e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnCompleteCheckedChanged(sender As Object, e As System.EventArgs) Handles radVollstaendig.CheckedChanged
        Button1.Text = GetResourceText(169742)
    End Sub

    Private Sub OnSimplifiedCheckedChanged(sender As Object, e As System.EventArgs) Handles radVereinfacht.CheckedChanged
        Button1.Text = GetResourceText(169742)
    End Sub

    Private Sub OnFormShown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Try
            lblaus1.Select()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HelpMenuClicked(sender As Object, e As System.EventArgs)
        HilfeAufrufen()
    End Sub

    Friend Shared Function GetResourceText(index As Integer) As String
        Return CStr(StringResources.IndexLookup.GetString(index))
    End Function
End Class
End Namespace
