' Builds the form: it adds a larger-font help item to the menu strip, replaces the designer
' captions with localized texts, closes the form from the exit menu, and opens help from a path
' built from shared helper values. The class-level arrays are only declared here.
Namespace PMT
Partial Public Class NIPPA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each bound is 30, so every dimension holds 31 elements (indices 0 to 30).
    ''' </summary>
    Private _valueMatrix(30, 30) As Single
    Private _columnScores(30, 1) As Single
    Private _cellValues(30, 20) As Single
    Private _baseGrid(30, 20) As Single
    Private _countsA(30) As Integer
    Private _matrixD(30, 20) As Single
    Private _inputMatrix(30, 20) As Single
    Private _matrixF(30, 20) As Single
    Private _connectionMatrix(30, 20) As Integer
    Private _countsB(30) As Integer
    Private _columnOrder(30) As Integer
    Private _countGridB(30, 20) As Integer
    Private _matrixG(30, 20) As Single
    Private _labelXValues(30) As Single
    Private _columnOffsets(30) As Single

    Public Sub New()
        Dim b As Integer

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim hilfeItem As New ToolStripMenuItem
            With hilfeItem
                .Text = ""
                ' Keeps the item's font family, style and unit, and only enlarges the size by 2.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf OnHelpClick
            End With
            b = Me.MenuStrip1.Items.Count
            ' Count - 1 puts the new item before the last existing item; on an empty strip the
            ' index is -1, which throws, and the empty Catch skips the item.
            Me.MenuStrip1.Items.Insert(b - 1, hilfeItem)
        Catch ex As Exception
        End Try

        ' These run after the Try block, so captions are set even if the help item failed.
        Me.Text = Localization.SharedState.FormTitle
        Me.PeriodCountLabel.Text = Localization.SharedState.PeriodCountText
        Me.ExitMenuItem.Text = Localization.SharedState.ExitText
        Me.FileMenuItem.Text = Localization.SharedState.FileText
        Me.OpenMenuItem.Text = Localization.SharedState.FileFilter
        Me.SaveMenuItem.Text = Localization.SharedState.XmlFilter
        Me.GozintographMenuItem.Text = Localization.SharedState.GozintographText
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Sub HilfeAufrufen()
        ' Joins the help base path with one ColorNames entry, then hands the result to
        ' Process_Hilfe.
        Dim helppath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23600)
        Me.Process_Hilfe(helppath)

    End Sub

End Class
End Namespace
