' Builds a form that adds an extra menu entry and takes every caption it sets from
' Localization.SharedState. It also recalculates its table when a grid reports a click. The grid
' handler reads the value under the mouse and the step size, trims ItemList to one row, and calls
' CalculateTable for step sizes up to 1.
Namespace PMT
Partial Public Class Service
    Inherits System.Windows.Forms.Form

    Dim _pointCount As Integer = 1000
    ''' <summary>
    ''' The bounds come from _pointCount, which is already 1000 here because field initializers run
    ''' in declaration order. Each array therefore holds 1001 elements, indices 0 to 1000.
    ''' </summary>
    Dim _meanBuffer(_pointCount), _deviationBuffer(_pointCount) As Single

    Public Sub New()
        InitializeComponent()
        ' If adding the menu item fails, the exception is swallowed so the captions below are
        ' still set.
        Try
            Dim HilfeMenuItem As New ToolStripMenuItem
            With HilfeMenuItem
                .Text = ""
                ' Keeps the font's name, style and unit but makes it two units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler HilfeMenuItem.Click, AddressOf HilfeAufrufen
            End With
            Dim anzahl As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last menu entry. An empty
            ' strip gives index -1, and that error lands in the Catch.
            MenuStrip1.Items.Insert(anzahl - 1, HilfeMenuItem)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.ServiceTitel
        OptionenToolStripMenuItem.Text = Localization.SharedState.OptionenText
        BerechnenToolStripMenuItem.Text = Localization.SharedState.BerechnenText
        EndeToolStripMenuItem.Text = Localization.SharedState.EndeText
        VFErwartungswertToolStripMenuItem.Text = Localization.SharedState.VFErwartungswertText
        VFFehlmengenToolStripMenuItem.Text = Localization.SharedState.VFFehlmengenText
        FehlmengenwahrscheinlichkeitToolStripMenuItem.Text = Localization.SharedState.FehlmengenwahrscheinlichkeitText
        ErwartungswertToolStripMenuItem.Text = Localization.SharedState.ErwartungswertText
        lblStartwert.Text = Localization.SharedState.StartwertText & ""
        lblSchrittweite.Text = Localization.SharedState.SchrittweiteText & ""
        lblSuchen.Text = Localization.SharedState.SuchenText & ""
        lblMean.Text = Localization.SharedState.MittelwertText & ""
        lblStdDev.Text = Localization.SharedState.StandardabweichungText & ""
        CopyToolStripMenuItem.Text = Localization.SharedState.KopierenText
        TeXClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardText
        ExcelSaveToolStripMenuItem.Text = Localization.SharedState.ExcelSpeichernText
        PrintToolStripMenuItem.Text = Localization.SharedState.DruckenText
        PrintImageToolStripMenuItem.Text = Localization.SharedState.BildDruckenText
        SaveImageToolStripMenuItem.Text = Localization.SharedState.BildSpeichernText
        CopyImageToolStripMenuItem.Text = Localization.SharedState.BildKopierenText
    End Sub

    Private Sub HandleGridCalculation(ByVal sender As Object, ByVal e As EventArgs)
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim zeile As Object = grid.MouseRow
        Dim spalte As Object = grid.MouseCol
        Dim wert As Double = CDbl(CallByName(grid, "", CallType.Get, zeile, spalte))
        Dim wertText As String = CStr(CallByName(grid, "", CallType.Get, zeile, spalte))
        ' Val reads empty or non-numeric text as 0. Rounding to four places sends 0.00004 to 0,
        ' which falls into the first branch.
        Dim schrittweite As Single = Math.Round(CSng(Val(txtStep.Text)), 4)
        ' Keeps only the first row, so CalculateTable starts from an emptied list.
        ItemList.Rows.Count = 1
        ' A step of 0.05 fails the first three tests and runs the 0.1 branch. A step of 2 matches
        ' no branch, so the rows stay trimmed and no recalculation happens.
        If schrittweite <= 0.0001F Then
            txtStep.Text = ""
            CalculateTable()
        ElseIf schrittweite <= 0.001F Then
            txtStep.Text = ""
            CalculateTable()
        ElseIf schrittweite <= 0.01F Then
            txtStep.Text = ""
            CalculateTable()
        ElseIf schrittweite <= 0.1F Then
            txtStep.Text = ""
            CalculateTable()
        ElseIf schrittweite <= 1.0F Then
            txtStep.Text = ""
            CalculateTable()
        End If
    End Sub

    ''' <summary>
    ''' The body is empty, so a mouse-down routed here has no effect.
    ''' </summary>
    Private Sub HandleMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

End Class
End Namespace
