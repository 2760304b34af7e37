' Shows the text in Helpers.FlexGridHelpers.Payload in an enlarged font, placed relative to the
' DISPOSTF form; the OK handler sets DialogResult, which closes the dialog when it is shown
' modally.
Namespace PMT
Public Class diaMessage


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' This handler closes the dialog with Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub diaMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Label1.Text = Helpers.FlexGridHelpers.Payload
        Dim lb As Label = Me.Label1
        lb.Font = New System.Drawing.Font(lb.Font.Name, Geometry.UiDefaults.Scale10 + 2, lb.Font.Style, lb.Font.Unit)

        ' Centres the dialog vertically in a band LargeSize high that starts at DISPOSTF's top,
        ' e.g. a height of 600 and a dialog of 200 give an offset of 200.
        Dim y As Integer = My.Forms.DISPOSTF.Top + (Geometry.UiDefaults.LargeSize.Height - Me.Height) / 2
        ' Dividing by 5 rather than 2 places the dialog left of centre.
        Dim x As Integer = My.Forms.DISPOSTF.Left + (Geometry.UiDefaults.LargeSize.Width - Me.Width) / 5
        Me.Location = New Point(x, y)

    End Sub
End Class
End Namespace
