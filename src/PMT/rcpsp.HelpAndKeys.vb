' Cleans up when the form closes, opens a help topic on request, forwards key presses to a shared
' handler, and lets only accepted keys into the settings grid editor.
Namespace PMT
Partial Public Class rcpsp
    Inherits System.Windows.Forms.Form
#Region "Windows-Form-Routinen"
    Private Sub rcpsp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            ' Both cleanup calls share one Try, so if deleting the sheet fails, the lists are not
            ' cleared.
            BlattLoeschen(EinstellungenTabelleBlatt(Me))
            ListenLoeschen(listFGDelAll(Me))
        Catch ex As Exception
            fehlerprotokoll.fehlerUndMeldung(ex)
            globalFehlerbehandlung()
        End Try
    End Sub

    Private Sub rcpsp_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs)
        Help.ShowHelp(Me, HilfeDatei, HelpNavigator.TopicId, "210068")
    End Sub


#End Region

#Region "Flex-Grid-Routinen"
    Private Sub rcpsp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Globalrcpsp_KeyPress(e)
    End Sub

    'ermitteln der Tasteneingabe für numerische Werte
    Public Sub NumeinFG(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs)
        With Me
            ' The call with empty text runs before every key check.
            WertefehlerMeldung(.tbtEinstellungen, tbtEinstellungen.Editor.EditText, "")

            ' Keys typed in row 0 pass without checking.
            If e.Row > 0 Then
                ' And binds tighter than Or, so the InStr test limits only the AscSondertasten
                ' case, which passes only while the edit text has no strPunkt.
                If IstNummerischenWert(e.KeyChar) Or IstEntf(e.KeyChar) Or AscSondertasten(Asc(e.KeyChar), strPunkt, False) = 0 And InStr(tbtEinstellungen.Editor.EditText, strPunkt) = 0 Then
                    'nur numersiche Werte und Dezimalpunkt, BACKSPACE und ESC,...
                Else
                    WertefehlerMeldung(.tbtEinstellungen, tbtEinstellungen.Editor.EditText, Local.strEingabefehlerNumerischenWerteingeben)
                    ' Marking the event handled keeps the rejected character out of the editor.
                    e.Handled = True
                End If
            End If
        End With
    End Sub
#End Region
End Class
End Namespace
