Imports C1.Win.C1Sizer

Namespace PMT

Partial Public Class ChartForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only labels exactly three levels down are passed to LabelAutosizer: a C1Sizer on the form,
    ''' then a TableLayoutPanel inside it, then a Label inside that panel; labels nested any other
    ''' way are not visited.
    ''' </summary>
    Private Sub FormatLabelsInSizers(ByVal sender As Object, ByVal e As EventArgs)
        ' An exception anywhere ends the whole walk without any message, so labels after that
        ' point keep their size.
        Try
            ' So bekommt man heraus was sich im Formular befindet
            For Each ctrl As System.Windows.Forms.Control In Me.Controls 'alle Kontrollen im Formular auflisten
                If TypeOf (ctrl) Is C1Sizer Then
                    For Each ctr As System.Windows.Forms.Control In ctrl.Controls
                        If TypeOf (ctr) Is TableLayoutPanel Then
                            For Each ct As System.Windows.Forms.Control In ctr.Controls
                                If TypeOf (ct) Is Label Then
                                    LabelAutosizer(ct)
                                End If
                            Next
                        End If

                    Next
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Both arguments are ignored.
        HilfeAufrufen()
    End Sub

End Class

End Namespace
