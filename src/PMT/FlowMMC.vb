' A form that, when built, puts a larger-font help item into its menu strip, opens help from that
' item's handler or on F1, closes from its exit item, and grows or shrinks the fonts of two grids
' by a factor of 1.1 on key presses.
Imports C1.Win.C1FlexGrid
Imports C1.Win.Chart

Namespace PMT
Partial Public Class FlowMMC
    Inherits System.Windows.Forms.Form

#Region "Vars"


#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()


		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add initialization code after InitializeComponent is called.
		Try
			' The item goes before the last strip entry: with 3 entries, iHelp is 3 and it lands
			' at index 2. With an empty strip the index is -1, Insert throws, and the empty Catch
			' leaves the form without the item.
			Dim mnuHelp As New System.Windows.Forms.ToolStripMenuItem()
			mnuHelp.Text = Translate.Trans(2650)
			' Keeps the item's font family and style, but two units larger in the font's own unit.
			mnuHelp.Font = New System.Drawing.Font(mnuHelp.Font.Name, mnuHelp.Font.Size + 2, mnuHelp.Font.Style, mnuHelp.Font.Unit)
			AddHandler mnuHelp.Click, AddressOf OnHelpClick
			Dim iHelp As Integer = Me.MenuStrip1.Items.Count
			Me.MenuStrip1.Items.Insert(iHelp - 1, mnuHelp)
		Catch ex2 As System.Exception
		End Try


	End Sub

#End Region

#Region "Help"

	Private Sub OnExitClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click

		Me.Close()

	End Sub

	Public Sub HilfeAufrufen()
		Dim strHelpFile As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12210)
		Help.ShowHelp(Me, strHelpFile)
	End Sub
	''' <summary>
	''' When the helper reports ready, the same file path as HilfeAufrufen is opened; otherwise help
	''' is opened at the topic id "FlowMMC" in the default content file.
	''' </summary>
	Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		If Helpers.FlexGridHelpers.IsReady Then
			Dim strHelpFile As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(12210)
			Help.ShowHelp(Me, strHelpFile)
		Else
			Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, "FlowMMC")
		End If
	End Sub

#End Region

#Region "Font zoom"

	Private Sub HandleZoomKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim fSize As Single
		Dim KeyAsc As Char
		Dim lstGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
		Dim lstGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
		Dim lstGrid3 As C1.Win.C1FlexGrid.C1FlexGrid
		Dim lstGrid4 As C1.Win.C1FlexGrid.C1FlexGrid

		' Escape returns before any zoom check and leaves e.Handled unset.
		If e.KeyChar = CChar(ChrW(Keys.Escape)) Then

			Exit Sub
		End If

		' Zooming works only while this setting is on. Both grids are scaled together, so a
		' 10-point font goes to 11 on "+" and back to 10 on "-".
		If Geometry.UiDefaults.showHelpHints Then
			KeyAsc = e.KeyChar

			Select Case KeyAsc
				Case "+"c, "#"c 'num + oder #
					lstGrid1 = DirectCast(GetGridOne(Me), C1.Win.C1FlexGrid.C1FlexGrid)
					fSize = lstGrid1.Font.Size * 1.1
					lstGrid1.Font = New System.Drawing.Font(lstGrid1.Font.Name, fSize, lstGrid1.Font.Style, lstGrid1.Font.Unit)
					e.Handled = True
					lstGrid1 = Nothing
					lstGrid2 = DirectCast(GetGridTwo(Me), C1.Win.C1FlexGrid.C1FlexGrid)
					fSize = lstGrid2.Font.Size * 1.1
					lstGrid2.Font = New System.Drawing.Font(lstGrid2.Font.Name, fSize, lstGrid2.Font.Style, lstGrid2.Font.Unit)
					e.Handled = True
					lstGrid2 = Nothing
				Case "-"c, "'"c 'num - oder '
					lstGrid3 = DirectCast(GetGridOne(Me), C1.Win.C1FlexGrid.C1FlexGrid)
					fSize = lstGrid3.Font.Size / 1.1
					lstGrid3.Font = New System.Drawing.Font(lstGrid3.Font.Name, fSize, lstGrid3.Font.Style, lstGrid3.Font.Unit)
					e.Handled = True
					lstGrid3 = Nothing
					lstGrid4 = DirectCast(GetGridTwo(Me), C1.Win.C1FlexGrid.C1FlexGrid)
					fSize = lstGrid4.Font.Size / 1.1
					lstGrid4.Font = New System.Drawing.Font(lstGrid4.Font.Name, fSize, lstGrid4.Font.Style, lstGrid4.Font.Unit)
					e.Handled = True
					lstGrid4 = Nothing
			End Select
		End If

	End Sub

#End Region

End Class
End Namespace
