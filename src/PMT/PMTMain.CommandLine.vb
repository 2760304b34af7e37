' Builds the main form after fixing the thread culture and a set of shared UI flags from the
' command-line arguments. The constructor first sets default flags, then walks every argument in
' order, so a later argument overrides values that an earlier one wrote. It then checks the parent
' of the chosen culture to pick the help file, fills the colour-name tables, and only then creates
' and wires the designer controls.
Namespace PMT
Partial Public Class PMTMain
    Inherits System.Windows.Forms.Form

    Private RetryCount As Integer = 10

    ''' <summary>
    ''' Order matters: defaults, then the argument loop, then the parent-culture check, then the
    ''' lookup tables, then InitializeComponent.
    ''' </summary>
    Sub New()

        ' These defaults hold only when no argument changes them, so each switch branch sets just
        ' the flags it differs in.
        Geometry.UiDefaults.AllowExport = False
        Geometry.UiDefaults.UseCache = False
        Dim ci As Object
        ' With no arguments the thread's existing culture is kept, and the UI culture is aligned
        ' to it.
        ci = System.Threading.Thread.CurrentThread.CurrentCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = ci
        System.Threading.Thread.CurrentThread.CurrentUICulture = ci
        Localization.SharedState.CurrentCulture2 = ci
        Geometry.UiDefaults.ShowWarnings = True
        Helpers.FlexGridHelpers.ShowToolbar = False


        ' Each argument is matched by substring, with the branches tested top to bottom, so an
        ' argument containing several switch texts takes the first branch that matches.
        For Each arg As String In My.Application.CommandLineArgs

            If arg.Contains("<switch-1>") Then

                ci = New System.Globalization.CultureInfo("<culture-1>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Geometry.UiDefaults.ShowWarnings = True
                Localization.SharedState.CurrentCulture2 = ci
                Helpers.FlexGridHelpers.HelpFilePath = "<help-file-1>"

            ElseIf arg.Contains("<switch-2>") Then

                ci = New System.Globalization.CultureInfo("<culture-2>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Geometry.UiDefaults.ShowWarnings = False
                Localization.SharedState.CurrentCulture2 = ci
                Helpers.FlexGridHelpers.HelpFilePath = "<help-file-2>"

            ElseIf arg.Contains("<switch-3>") Then
                ci = New System.Globalization.CultureInfo("<culture-3>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Geometry.UiDefaults.ShowWarnings = False
                Localization.SharedState.CurrentCulture2 = ci
            ElseIf arg.Contains("<switch-4>") Then
                Geometry.UiDefaults.ShowWarnings = False
                ci = New System.Globalization.CultureInfo("<culture-1>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Localization.SharedState.CurrentCulture2 = ci
                ' This stays True even if a later argument falls into the Else branch, because
                ' that branch does not touch it.
                Geometry.UiDefaults.AllowExport = True
            ElseIf arg.Contains("<switch-5>") Then
                Geometry.UiDefaults.ShowWarnings = True
                Geometry.UiDefaults.HideHelp = True
                ci = New System.Globalization.CultureInfo("<culture-1>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Localization.SharedState.CurrentCulture2 = ci
            ElseIf arg.Contains("<switch-6>") Then
                Geometry.UiDefaults.ShowWarnings = True
                ci = New System.Globalization.CultureInfo("<culture-1>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Localization.SharedState.CurrentCulture2 = ci
                Geometry.UiDefaults.AllowExport = True
                Geometry.UiDefaults.VerboseMode = True
                Geometry.UiDefaults.UseCache = True
                Helpers.FlexGridHelpers.ShowToolbar = True
                Geometry.UiDefaults.ConfirmExit = True
            Else
                ci = New System.Globalization.CultureInfo("<culture-1>")
                System.Threading.Thread.CurrentThread.CurrentCulture = ci
                System.Threading.Thread.CurrentThread.CurrentUICulture = ci
                Localization.SharedState.CurrentCulture2 = ci
                Geometry.UiDefaults.ShowWarnings = False
                Helpers.FlexGridHelpers.ShowToolbar = False
            End If
        Next


        ' This check runs after all arguments and replaces any help path set in the loop. A
        ' matching parent culture is also forced back to the first culture.
        If Localization.SharedState.CurrentCulture2.Parent.Name = "<parent-culture>" Then
            ci = New System.Globalization.CultureInfo("<culture-1>")
            System.Threading.Thread.CurrentThread.CurrentCulture = ci
            System.Threading.Thread.CurrentThread.CurrentUICulture = ci
            Localization.SharedState.CurrentCulture2 = ci
            Helpers.FlexGridHelpers.HelpFilePath = "<help-file-1>"
        Else
            ' AutoSave is changed only on this path; the matching path leaves it at whatever value
            ' it already had.
            Helpers.FlexGridHelpers.AutoSave = False
            Helpers.FlexGridHelpers.HelpFilePath = "<help-file-2>"
        End If
        ' The help topics of the modules (HilfeAufrufen: HelpFilePath & ColorNames(topic)).
        Helpers.FlexGridHelpers.FillColorNames()
        ' The tile colours of the options dialog.
        Helpers.FlexGridHelpers.FillTileColorNames()

        ' This call is required by the designer.
        InitializeComponent()
        WireEvents()
        ' These flags are set after the form is built and after every switch, so no argument can
        ' turn them on.
        Geometry.UiDefaults.RememberLayout = False
        Geometry.UiDefaults.EnableLogging = False
        Geometry.UiDefaults.ShowSplash = False
        SetFormIcon()
    End Sub


End Class

End Namespace
