' A Windows Forms window that holds FlexGrid tables, a FlexChart and large fixed-size numeric
' arrays as form-level state, and that offers help. The constructor adds an extra menu entry whose
' click goes to HandleHelpRequest, and pressing F1 opens a help path built from FlexGridHelpers.
Namespace PMT
Partial Public Class DiagramForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Daten0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Daten1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Daten2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List20 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List21 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Konstanten0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Konstanten1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Konstanten2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' VB array bounds are inclusive upper indices, so (500, 700) holds 501 by 701 elements, from
    ''' index 0 to 500 and 0 to 700.
    ''' </summary>
    Dim _rawValues(500, 700) As Double
    Dim _sampleValues(500, 700) As Double
    Dim _backupRow(700) As Integer
    Dim _firstCounts(500) As Integer
    Dim _levels(700) As Integer
    Dim _basicIndices(500) As Integer
    Dim _fourthCounts(500) As Integer
    Dim BlockValues(2, 3, 24) As Single
    Dim BandValues(2, 24) As Single
    Dim ChannelValues(2, 24) As Single
    Dim Gains(2, 24) As Single
    Dim CellSamples(2, 3, 24) As Single
    Dim EdgeValues(2, 24) As Single
    Dim MarginValues(2, 3) As Single
    Dim PhaseValues(2, 3) As Single
    Dim Deviations(3, 24) As Single
    Dim Thresholds(2) As Single
    Dim TiltValues(2, 3) As Single
    Dim Coefficients(2, 3) As Single
    Dim GainValues(2, 3) As Single
    Dim Volumes(3, 2, 2) As Single
    Dim _cubeWeights(2, 3, 24) As Single

    Public Sub New()
        InitializeComponent()
        ' Any failure while adding the menu entry is swallowed, so the form still opens, just
        ' without the entry.
        Try
            Dim helpItem As New ToolStripMenuItem
            With helpItem
                .Text = ""
                ' Keeps the default font's name, style and unit but makes it two units larger.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler helpItem.Click, AddressOf HandleHelpRequest
            End With
            Dim itemCount As Integer = MainMenuStrip.Items.Count
            ' Inserting at Count - 1 places the entry before the last existing item; on an empty
            ' strip the index is -1, which throws and is caught below.
            MainMenuStrip.Items.Insert(itemCount - 1, helpItem)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub HilfeAufrufen()
        ' Builds the same path as the ready branch below but skips the IsReady check.
        Dim helpPath As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(21900)
        Help.ShowHelp(Me, helpPath)
    End Sub

    Private Sub ShowHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        Dim helpPath As String
        If Helpers.FlexGridHelpers.IsReady Then
            helpPath = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(21900)
            Help.ShowHelp(Me, helpPath)
        Else
            ' When the helpers are not ready, falls back to a fixed default topic.
            Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic)
        End If
    End Sub
End Class
End Namespace
