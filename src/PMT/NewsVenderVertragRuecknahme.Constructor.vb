' Builds the buyback contract form: the constructor adds a help menu entry and sets the price and
' cost label captions from shared localized texts, and a form-level key handler grows or shrinks
' the List1 font while help hints are enabled.
Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    Dim BuybackPrice As Double = 0.0
#Region "Initialisierung"
    Public Sub New()


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Try
            Dim newMenu As New ToolStripMenuItem
            With newMenu
                .Text = ""
                ' The new item's font is two points larger than its default font.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler .Click, AddressOf HandleHelpMenuClick
            End With

            Dim bookMarks As Integer
            bookMarks = MenuStrip1.Items.Count

            ' Inserts before the last existing menu item; on an empty menu the index is -1, the
            ' insert throws, and the empty Catch skips it so the label setup still runs.
            MenuStrip1.Items.Insert(bookMarks - 1, newMenu)
        Catch ex As Exception
        End Try

        lblHandelspreis.Text = Localization.SharedState.TradePriceText
        lblPreis.Text = Localization.SharedState.PriceText
        lblProduktionskosten.Text = Localization.SharedState.ProductionCostText
        lblTransportkosten.Text = Localization.SharedState.TransportCostText

    End Sub

    Private Sub OnGridKeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Dim fontSize As Single

        If e.KeyChar = ChrW(Keys.Escape) Then
            Exit Sub
        End If

        ' Font resizing works only while showHelpHints is set.
        If Not Geometry.UiDefaults.showHelpHints Then
            Exit Sub
        End If

        Select Case e.KeyChar
            Case "+"c, "#"c
                With List1
                    fontSize = .Font.Size
                    ' Each press scales by 1.1, so 10 pt becomes 11 pt, and the division branch
                    ' brings it back to 10 pt.
                    fontSize *= 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
            Case "-"c, "'"c
                With List1
                    fontSize = .Font.Size
                    fontSize /= 1.1
                    .Font = New Font(.Font.Name, fontSize, .Font.Style, .Font.Unit)
                    e.Handled = True
                End With
        End Select
    End Sub

#End Region

End Class
End Namespace
