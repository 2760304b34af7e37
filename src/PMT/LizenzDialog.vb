' Shows the license activation dialog. On load it displays the program version and the hardware ID
' as a serial number, copies that line to the clipboard, and picks English or German texts from
' the parent of the current UI culture. The constructor sets the window title from shared
' localization state before Load runs. The e-mail button builds a mailto request carrying the same
' hardware ID. OK, Cancel and disposal of the mail button each end the whole application.
Namespace PMT
Public Class LizenzDialog
    Private Sub LizenzDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim versionText As String = String.Format("V{0}", My.Application.Info.Version.ToString)
        TextBox1.Text = versionText & " SN: " & Licensing2.LicenseManager.GetHardwareId()
        Clipboard.SetText(versionText & " SN: " & Licensing2.LicenseManager.GetHardwareId())

        ' The constructor has already run by now, so it read whatever culture was stored in this
        ' slot earlier, not this one.
        Localization.SharedState.SharedSlot001 = System.Globalization.CultureInfo.CurrentUICulture
        ' Parent turns a specific culture into its neutral one, e.g. "en-US" gives "en"; every
        ' culture whose parent is not "en", such as "fr-FR", falls to the German texts.
        Dim cultureName As String = Localization.SharedState.SharedSlot001.Parent.Name

        If cultureName = "en" Then
            ' English was chosen
            Me.Text = "Activate license"
            Dim infoText As String = "To activate the license, copy the following serial number (SN) and send it to " _
                 & "Example Vendor AG" & vbNewLine _
                 & "(license@vendor.example) stating your company name / contact person." _
                 & vbNewLine _
                 & "You will then receive the license file from us and can activate the software with it." _
                 & vbNewLine _
                 & "Aktuelle Version der neuen PMT nur auf dem Dokumentenserver unter PMT/PROGRAMM" & vbNewLine _
                 & vbNewLine
            TextBox2.Text = infoText _
                 & "We control the serial number to our license database. Each serial number is unique and this program is licensed to one customer only." & vbNewLine
            Label1.Text = "Serial number:"
            Button1.Text = "Request license by e-mail"
        Else
            ' German was chosen
            TextBox2.Text = "Zur Aktivierung der Lizenz kopieren Sie bitte die folgende Seriennummer (SN) und senden sie an " _
                & "Example Vendor AG" & vbNewLine _
                & "(license@vendor.example) unte Angabe ihres Firmennamens / Ansprechpartner." _
                & vbNewLine _
                 & "Sie erhalten daraufhin von uns eine Lizenzdatei und können die Software damit aktivieren." _
                & vbNewLine _
                 & "Aktuelle Version der neuen PMT nur auf dem Dokumentenserver unter PMT/PROGRAMM" & vbNewLine _
                & vbNewLine _
                & "Die Seriennumer überprüfen wir auf unsere Lizenzdatenbank. Jede Seriennumer ist einzig artig und dieses Program ist stätz nur auf einen Kunden lizenziert." & vbNewLine
            ' Only the English branch sets the title, so here the title stays as the constructor
            ' set it.
            Label1.Text = "Seriennummer:"
            Button1.Text = "Lizenz per E-Mail anfordern"
        End If

    End Sub
    Sub New()
        InitializeComponent()
        Dim cultureName As String = Localization.SharedState.SharedSlot001.Parent.Name
        ' For "de" the title becomes "1MB"; otherwise the slot's previously stored value is used.
        If cultureName = "de" Then
            Localization.SharedState.SharedSlot002 = "1MB"
        End If
        Me.Text = Localization.SharedState.SharedSlot002
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' End then terminates the whole application, so no caller ever receives this result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any failure, such as no handler registered for mailto, is swallowed and nothing is
        ' shown.
        Try
            Dim aktive3 As String = ""
            aktive3 = String.Format("{0}", My.Application.Info.Version.ToString)

            ' The subject combines the program name and version, and the body is the hardware ID.
            Process.Start("mailto:license@vendor.example?subject=PMT " & Localization.SharedState.ProgramName & " " & aktive3 & " Lizenzanfrage&body=" & Licensing2.LicenseManager.GetHardwareId())

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Button1 is disposed along with the form, so this handler also ends the application at that
    ''' point.
    ''' </summary>
    Private Sub Button1_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Disposed
        End
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

End Class
End Namespace
