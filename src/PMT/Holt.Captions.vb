' Sets up the Holt form's menu and control captions once the designer has created its controls. A
' help item with an enlarged font is inserted into MenuStrip1 just before its last entry, and its
' clicks go through ShowHelp to HilfeAufrufen. All other menu, label and button texts are read
' from SharedState, so InitializeComponent must run first for those controls to exist.
Imports Localization

Namespace PMT
    Partial Public Class Holt
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' VB sizes each array by its upper bound, so each holds 501 elements, indices 0 through
        ''' 500.
        ''' </summary>
        Private _levelValues(500) As Single
        Private _forecastValues(500) As Single
        Private _residuals(500) As Single
        Private _forecastValues2(500) As Single
        Private _errorValues(500) As Single
        Private _residualValues(500) As Single
        Private _errorValues2(500) As Single
        Private _period As Double = 5

        Public Sub New()

            'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
            InitializeComponent()

            ' Any failure while building the help item is swallowed, so the form still opens
            ' without it; for example, an empty MenuStrip1 gives Anzahl 0, Insert(-1) throws, and
            ' no help item appears.
            Try
                Dim HilfeToolStripMenuItem As New ToolStripMenuItem
                With HilfeToolStripMenuItem
                    .Text = ""
                    ' Keeps the current font's name, style and unit, only adding two points to its
                    ' size.
                    .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                    AddHandler HilfeToolStripMenuItem.Click, AddressOf ShowHelp
                End With
                Dim Anzahl As Integer = Me.MenuStrip1.Items.Count
                ' Inserting at Count - 1 puts the item ahead of the current last entry; with three
                ' items it lands at index 2.
                Me.MenuStrip1.Items.Insert(Anzahl - 1, HilfeToolStripMenuItem)
            Catch ex As Exception
            End Try

            Me.Text = SharedState.HoltHoltModeltitle

            Me.EndeToolStripMenuItem.Text = SharedState.EndeText
            Me.DateiToolStripMenuItem.Text = SharedState.DateiText
            Me.OeffnenToolStripMenuItem.Text = SharedState.FileFilter
            Me.SpeichernToolStripMenuItem.Text = SharedState.XmlFilter
            Me.OptionenToolStripMenuItem.Text = SharedState.OptionenText
            Me.MinusToolStripMenuItem.Text = SharedState.MinusText
            Me.PlusToolStripMenuItem.Text = SharedState.PlusText

            Me.lblAlpha.Text = ""
            Me.lblBeta.Text = ""
            Me.lblAchsenabschnitt.Text = SharedState.AchsenabschnittText & ""
            Me.lblSteigung.Text = SharedState.SteigungText & ""
            Me.lblBeobachtungswert.Text = SharedState.BeobachtungswertText & ""
            Me.Button1.Text = "" & SharedState.BerechnenText

            Me.KopierenToolStripMenuItem.Text = SharedState.KopierenText
            Me.TeXFormatInsClipboardToolStripMenuItem.Text = SharedState.TeXClipboardText
            Me.ExcelDateiSpeichernToolStripMenuItem.Text = SharedState.ExcelSpeichernText
            Me.DruckenToolStripMenuItem.Text = SharedState.DruckenText
            Me.BildDruckenToolStripMenuItem.Text = SharedState.BildDruckenText
            Me.BildSpeichernToolStripMenuItem.Text = SharedState.BildSpeichernText
            Me.BildKopierenToolStripMenuItem.Text = SharedState.BildKopierenText

        End Sub

        Private Sub FocusAlphaLabel(ByVal sender As System.Object, ByVal e As System.EventArgs)

            ' Any error while selecting the label is ignored, so the calling event never fails
            ' because of it.
            Try

                Me.lblAlpha.Select()

            Catch ex As Exception
            End Try

        End Sub

        Private Sub ShowHelp(ByVal sender As System.Object, ByVal e As System.EventArgs)
            HilfeAufrufen()
        End Sub

    End Class
End Namespace
