Imports System.Globalization

Namespace PMT
Public NotInheritable Class SplashScreen1

    ''' <summary>
    ''' Title shown on Load. It starts as the designer's label text and is replaced when an argument
    ''' matches.
    ''' </summary>
    Dim stAppNamePlain As String

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        stAppNamePlain = ApplicationTitle1.Text

        'set language text
        For Each strCMD As String In My.Application.CommandLineArgs

            ' Every argument is checked and a later match overwrites an earlier one. Only this
            ' first check requires the leading slash.
            If strCMD.Contains("/LCID:1040") Then

                Dim culture As New CultureInfo("it-IT")
                stAppNamePlain = "Label1"

            ElseIf strCMD.Contains("LCID:1031") Then

                Dim culture As New CultureInfo("de-DE")
                stAppNamePlain = "ApplicationName2"

            ElseIf strCMD.Contains("LCID:1036") Then

                Dim culture As New CultureInfo("fr-FR")
                stAppNamePlain = "ApplicationName3"

            End If

        Next

    End Sub

    Private Sub SplashScreen1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ApplicationTitle1.Text = stAppNamePlain

        ' Version and copyright info
        Version.Text = String.Format("Version {0}", My.Application.Info.Version.ToString) & " " & My.Application.Info.Copyright

        ' Any exception from this call is discarded, so loading continues.
        Try
            Licensing2.LicenseManager.GetRegistered()
        Catch ex As Exception
        End Try

    End Sub

End Class
End Namespace
