' Adds a larger-font help entry to the menu bar when the form is built and keeps the two
' distribution menu entries mutually exclusive. Choosing either entry sets both check marks and
' _lastIndex, then calls Button1_Click directly with no sender or event arguments.
Imports System.Math

Namespace PMT
Partial Public Class QualKon : Inherits System.Windows.Forms.Form

    Dim _sampleBuffer(200) As Double

    Public Sub New()
        Dim Anzahl As Integer
        InitializeComponent()
        Try
            Dim HilfeItem As New ToolStripMenuItem()
            With HilfeItem
                .Text = ""
                ' Keeps the inherited font's name, style and unit, enlarging only its size by 2.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf OnHelpClick
            End With
            Anzahl = MenuStrip1.Items.Count
            ' Count - 1 puts the help entry just before the last existing item; an empty strip
            ' gives -1, Insert throws, and the Catch ends construction quietly.
            MenuStrip1.Items.Insert(Anzahl - 1, HilfeItem)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub OnPoissonDistributionClick(ByVal sender As Object, ByVal e As EventArgs) Handles PoissonverteilungToolStripMenuItem.Click
        PoissonverteilungToolStripMenuItem.Checked = True
        BinomialverteilungToolStripMenuItem.Checked = False
        ' _lastIndex is set before Button1_Click, so that call sees the new value.
        _lastIndex = -1
        Button1_Click(Nothing, Nothing)
    End Sub

    Private Sub OnBinomialDistributionClick(ByVal sender As Object, ByVal e As EventArgs) Handles BinomialverteilungToolStripMenuItem.Click
        PoissonverteilungToolStripMenuItem.Checked = False
        BinomialverteilungToolStripMenuItem.Checked = True
        _lastIndex = 0
        Button1_Click(Nothing, Nothing)
    End Sub

#Region "Risikodiagramm Formatieren"

    Public Sub Chart1FormatFestlegen()

    End Sub

    Public Sub HilfeAufrufen()
        ' Joins HelpFilePath and the ColorNames entry at 31100 by plain concatenation, adding no
        ' separator.
        Dim Hilfe As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(31100)
        Help.ShowHelp(Me, Hilfe)
    End Sub
#End Region
End Class
End Namespace
