#Region "Imports"

Imports System.IO
Imports System.Reflection

#End Region

Namespace PMT
Partial Public NotInheritable Class AboutBox1

#Region "Controls events"

  Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Set up the dialog text at runtime according to the application's assembly information.  

#Region "Application title"

    '' Format the title of the dialog to include the application title (if it exists)
    Dim ApplicationTitle As String

    ' With an empty assembly Title, the window title falls back to the assembly name minus its
    ' extension.
    If My.Application.Info.Title <> "" Then
      ApplicationTitle = Localization.SharedState.SharedSlot002
    Else
      ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
    End If

    '' Format the text to display (version, title, etc.)

#End Region

    Me.Text = String.Format(("About {0}"), ApplicationTitle)
    LabelProductName.Text = Localization.SharedState.SharedSlot002
    LabelVersion.Text = String.Format(("Version {0}"), My.Application.Info.Version.ToString())
    LabelCopyright.Text = My.Application.Info.Copyright
    LabelCompanyName.Text = My.Application.Info.CompanyName
    Me.TextBoxDescription.Text = My.Application.Info.Description
    Me.TextBoxDescription.Visible = False

  End Sub

  ''' <summary>
  ''' Shown with ShowDialog, the dialog closes without code here: OKButton's DialogResult is Cancel
  ''' and it is the form's CancelButton, so a click or Esc closes it.
  ''' </summary>
  Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

  End Sub

  Private Sub LabelProductName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LabelProductName.Click
  End Sub

#End Region

End Class
End Namespace
