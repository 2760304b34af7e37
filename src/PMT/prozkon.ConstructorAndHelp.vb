' Sets up the form's menu with an extra item ahead of the last entry and handles exit and help
' requests. Help opens a path joined from HelpFilePath and ColorNames(31200), or a fixed topic
' when IsReady is False.
Namespace PMT
    Partial Public Class prozkon
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' VB array bounds are inclusive, so this holds 21 by 21 values, indices 0 to 20.
        ''' </summary>
        Private _valueMatrix(20, 20) As Double
        Private ColumnTotals(20) As Double
        Private _resultValues(20) As Double

        Private ItemsA(10) As Object
        Private ItemsB(10) As Object
        Private ItemsC(10) As Object

        'Das Formular wird geladen.
        Public Sub New()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
            Try
                Dim item As System.Windows.Forms.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
                With item
                    .Text = ""
                    ' The new font keeps the inherited name, style and unit and is two units
                    ' larger.
                    .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                    AddHandler item.Click, AddressOf HandleHelpClick
                End With
                Dim anzahl As Integer = Me.MainMenuStrip.Items.Count
                ' Inserting at Count - 1 puts the item before the last entry. With no menu strip,
                ' or an empty one (index -1), the empty Catch leaves the form without the item.
                Me.MainMenuStrip.Items.Insert(anzahl - 1, item)
            Catch ex As Exception
            End Try

        End Sub

        Private Sub OnExitClick(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
            Me.Close()
        End Sub

        'Die Hilfe wird aufgerufen.
        Public Sub HilfeAufrufen()
            Dim hilfepfad As String
            ' Unlike HandleHelpRequested, this does not check IsReady before building the path.
            hilfepfad = Global.Helpers.FlexGridHelpers.HelpFilePath & Global.Helpers.FlexGridHelpers.ColorNames(31200)
            Help.ShowHelp(Me, hilfepfad)

        End Sub


        Private Sub HandleHelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
            Dim hilfepfad As String

            ' Only when IsReady is True is the built path used; otherwise the fixed help file is
            ' shown.
            If (Global.Helpers.FlexGridHelpers.IsReady = True) Then
                hilfepfad = Global.Helpers.FlexGridHelpers.HelpFilePath & Global.Helpers.FlexGridHelpers.ColorNames(31200)
                Help.ShowHelp(Me, hilfepfad)
            Else
                Help.ShowHelp(Me, Global.Geometry.UiDefaults.ContentTopic)
            End If
        End Sub

    End Class
End Namespace
