Imports lassalle.flow
Imports C1.Win.C1FlexGrid
Imports Lassalle.PrnFlow
Imports System.Drawing.Imaging



Namespace PMT
Partial Public Class flabgl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a target file, then exports the diagram control and writes it in the format
    ''' matching the chosen filter entry; nothing is written if the dialog is cancelled or the
    ''' control is hidden.
    ''' </summary>
    Public Sub afsaveImageAs()
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "PNG (*.png)|*.png|JPEG (*.jpeg)|*.jpeg|Bitmap (*.bmp)|*.bmp|GIF (*.gif)|*.gif"
        sfd.DefaultExt = ""
        sfd.FileName = ""
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        If sfd.ShowDialog(Me) = DialogResult.OK Then
            If AddFlow1.Visible Then
                ' The exported image is disposed by the Using block once it has been saved.
                Using bitmap As Image = AddFlow1.ExportMetafile(False, True, True)
                ' FilterIndex is 1-based, so choosing the JPEG entry passes 2.
                Dim k As ImageFormat = SelectImageFormat(sfd.FilterIndex)
                bitmap.Save(sfd.FileName, k)
                End Using
            End If
        End If
    End Sub
    Private Sub OnSaveSvgClick(sender As System.Object, e As System.EventArgs) Handles AddFlowSVGToolstripmenuitem.Click
        Dim sfd = New SaveFileDialog()
        sfd.Filter = "PNG (*.png)|*.png|JPEG (*.jpeg)|*.jpeg|Bitmap (*.bmp)|*.bmp|GIF (*.gif)|*.gif"
        sfd.DefaultExt = ""
        sfd.FileName = ""
        sfd.OverwritePrompt = True
        sfd.CheckPathExists = True
        sfd.RestoreDirectory = False
        sfd.ValidateNames = True
        If sfd.ShowDialog(Me) = DialogResult.OK Then
            If AddFlow1.Visible Then
                ' This export is disposed at once without being saved.
                AddFlow1.ExportMetafile(False, True, True).Dispose()
            End If
            ' The returned format is not used here.
            SelectImageFormat(sfd.FilterIndex)
            ' Only the chosen path reaches ExportToFile, which does the writing here.
            ExportToFile(CStr(sfd.FileName))
            ' The saved file is then opened with its associated application.
            Process.Start(sfd.FileName)
        End If
    End Sub

End Class
End Namespace
