Namespace My
    ''' <summary>
    ''' The start: the splash shows while the main form is made, and the licence gate
    ''' (PMTMain.Fragen) decides before the launcher opens; without a licence it ends the program.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.My.Forms.SplashScreen1
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Dim ergebnis As Boolean
            ' The licence dialog reads the UI culture from this slot when it is made.
            Localization.SharedState.SharedSlot001 = System.Globalization.CultureInfo.CurrentUICulture
            Global.My.Forms.PMTMain.Fragen(ergebnis)
            Me.MainForm = Global.My.Forms.PMTMain
        End Sub
    End Class
End Namespace
