' Shows a dialog with an OK and a Cancel button that are styled the same way. The user's choice
' goes into the shared flag Helpers.FlexGridHelpers.IsActive, which the constructor sets to True
' and only Cancel sets to False.
Namespace PMT
Public Class LoginForm1

    Public Sub New()
        Call Me.InitializeComponent()
        ' Setting the flag here means it stays True when the form closes, unless Cancel's Click
        ' handler runs.
        Helpers.FlexGridHelpers.IsActive = True
        With Me.OK
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = CType(Geometry.UiDefaults.FrameColor, Color)
            .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
            .Width = 120
            .Height = 30
            ' Keeps the button's current font face, style and unit and changes only the size,
            ' which comes from Scale10 converted to Single.
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
        With Me.Cancel
            .UseVisualStyleBackColor = False
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 1
            .FlatAppearance.BorderColor = CType(Geometry.UiDefaults.FrameColor, Color)
            .BackColor = CType(Geometry.UiDefaults.ButtonBackColor, Color)
            .Width = 120
            .Height = 30
            .Font = New System.Drawing.Font(.Font.Name, CSng(Geometry.UiDefaults.Scale10), .Font.Style, .Font.Unit)
        End With
    End Sub

    Private Sub onbtnok(sender As Object, e As EventArgs) Handles OK.Click
        Helpers.FlexGridHelpers.IsActive = True
        Me.Close()
    End Sub
    Private Sub onbtnCancel(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Cancel is the only handler that clears the flag.
        Helpers.FlexGridHelpers.IsActive = False
        Me.Close()
    End Sub

End Class
End Namespace
