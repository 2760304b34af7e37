' Sets up a form's localized captions, its help entry points and keyboard font zoom. The
' constructor adds a help item to the menu strip, then copies shared localized texts onto the menu
' items, tabs and title. Both the menu item and the form's help request go to a help target. Key
' presses can scale the fonts of Glsys and Results together.
Namespace PMT
    Partial Public Class ABCLOT
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Each array declared with an upper bound of 50 holds 51 elements, indices 0 through 50.
        ''' </summary>
        Private _cellValues(50, 50) As Single
        Private _costMatrix(50, 50) As Single
        Private VectorB(50) As Single
        Private VectorC(50) As Single
        Private IndexesA(50) As Integer
        Private IndexesB(50) As Integer
        Private IndexesC(50) As Integer
        Private Thresholds(50) As Single
        Private Values(50) As Single
        Private WeightsC(50) As Single
        Private Ratios(50) As Single
        Private WeightsE(50) As Single
        Private WeightsF(50) As Single
        Private WeightsG(50) As Single
        Private CellValues(50, 50) As Object
        Private MatrixC(50, 50) As Single
        Private WeightsH(50) As Single
        Private WeightsI(50) As Single
        Private Inventory(50) As Single
        Private WeightsK(50) As Single
        Private UnitCosts(50) As Single
        Private Quantities(50) As Single
        Private CostMatrix(50, 50) As Single
        Private Labels(50) As String

        Public Sub New()
            InitializeComponent()

            ' Any exception while building or inserting the help item is swallowed, so the form is
            ' still built and the captions below are still set.
            Try
                Dim HelpMenuItem As New ToolStripMenuItem
                Dim Position As Integer

                With HelpMenuItem
                    .Text = LoadResourceString(2650)
                    ' A new Font is built because Font properties are read-only; name, style and
                    ' unit are kept and the size grows by 2, so 9 becomes 11.
                    .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                    AddHandler HelpMenuItem.Click, AddressOf HilfeAufrufen
                End With

                Position = MenuStrip1.Items.Count
                ' Inserts before the current last item: with 4 items it lands at index 3. With an
                ' empty strip the index is -1, which throws and is caught above.
                MenuStrip1.Items.Insert(Position - 1, HelpMenuItem)
            Catch ex As Exception
            End Try

            OptimizationMenuItem.Text = Localization.SharedState.OptimizationText
            AmplLocalFileMenuItem.Text = Localization.SharedState.AmplLocalFileText
            GamsFileMenuItem.Text = Localization.SharedState.GamsFileText
            GamsResultImportMenuItem.Text = Localization.SharedState.GamsResultImportText
            Me.Text = Localization.SharedState.FormTitle
            PythonModelMenuItem.Text = Localization.SharedState.PythonModelText
            TabPage1.Text = Localization.SharedState.TabPage1Text
            TabPage2.Text = Localization.SharedState.TabPage2Text
        End Sub

        Sub HilfeAufrufen()
            Dim Option1 As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23700)
            Help.ShowHelp(Me, Option1)
        End Sub

        Private Sub HandleHelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
            Dim HelpPath As String
            ' When the helper reports ready, it opens the same target as the menu item; otherwise
            ' it opens the content topic by topic ID from a resource string.
            If Helpers.FlexGridHelpers.IsReady Then
                HelpPath = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23700)
                Help.ShowHelp(Me, HelpPath)
            Else
                Help.ShowHelp(Me, Geometry.UiDefaults.ContentTopic, HelpNavigator.TopicId, LoadResourceString(5306))
            End If
        End Sub

        Private Sub HandleKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
            Dim TextFontSize As Single

            ' Escape (code 27) ends the handler at once, so it never changes the font size.
            If e.KeyChar = ChrW(27) Then
                Exit Sub
            End If

            ' Zooming works only while the help hints flag is on; otherwise every key passes
            ' through unhandled.
            If Geometry.UiDefaults.showHelpHints = True Then
                Select Case e.KeyChar
                    Case "+"c, "#"c
                        With Me.Glsys
                            TextFontSize = .Font.Size
                            ' Growth is multiplicative: 10 pt becomes 11 pt, then 12.1 pt on the
                            ' next press.
                            TextFontSize = TextFontSize * 1.1
                            .Font = New Font(.Font.Name, TextFontSize, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                        With Me.Results
                            TextFontSize = .Font.Size
                            TextFontSize = TextFontSize * 1.1
                            .Font = New Font(.Font.Name, TextFontSize, .Font.Style, .Font.Unit)
                            ' Marking the key handled keeps the zoom character from reaching the
                            ' focused control as typed text.
                            e.Handled = True
                        End With
                    Case "-"c, "'"c
                        With Me.Glsys
                            TextFontSize = .Font.Size
                            ' Dividing by the same factor undoes one growth step, taking 11 pt
                            ' back to about 10 pt, though float rounding can leave a small drift.
                            TextFontSize = TextFontSize / 1.1
                            .Font = New Font(.Font.Name, TextFontSize, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                        With Me.Results
                            TextFontSize = .Font.Size
                            TextFontSize = TextFontSize / 1.1
                            .Font = New Font(.Font.Name, TextFontSize, .Font.Style, .Font.Unit)
                            e.Handled = True
                        End With
                End Select
            End If
        End Sub
    End Class
End Namespace
