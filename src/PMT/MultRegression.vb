' A multiple-regression form that holds fixed-size arrays for the data, design, covariance,
' inverse and hat matrices, plus residuals and plotted values. The constructor adds an extra help
' menu item just before the last menu entry. It then sets the menu and button captions from shared
' localization texts and starts in mode 0 with the line chart entry checked. When the form closes,
' it removes a hidden tab page only if the cache setting is on. The help method opens a help file
' whose path is built from two helper values.
Imports C1.Win.Chart
Imports Lassalle.Flow
Imports Lassalle.PrnFlow

Namespace PMT
Partial Public Class MultRegression
    Inherits System.Windows.Forms.Form

    Dim _scratchInt1 As Integer = 0
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 2001 rows by 51 columns. Any row index past
    ''' 2000 or column index past 50 throws IndexOutOfRangeException.
    ''' </summary>
    Dim _dataMatrix(2000, 50) As Double
    Dim _coefficientMatrix(2000, 50) As Double
    Dim _scratchVector1(2000) As Double
    Dim _columnIndexes(50) As Integer
    Dim _scratchMatrix3(50, 2000) As Double
    Dim _covarianceMatrix(50, 50) As Double
    Dim _scratchVector2(50) As Double
    ''' <summary>
    ''' 2001 by 2001 doubles take about 32 MB (2001 × 2001 × 8 = 32,032,008 bytes), allocated with
    ''' each form instance.
    ''' </summary>
    Dim _hatMatrix(2000, 2000) As Double
    Dim _designMatrix(2000, 50) As Double
    Dim _residuals(2000) As Double
    Dim Residuals(2000) As Double
    Dim XValues(2000) As Double
    Dim _productMatrix(50, 50) As Double
    Dim _inverseMatrix(50, 50) As Double
    Dim _bounds(50, 1) As Double
    Dim _coefficients(50) As Double
    Dim _pivotIndices(50) As Integer
    Dim _scratchVector3(2000) As Double
    Dim _includedFlags(50) As Boolean
    Dim SecondaryValues(2000) As Double
    Dim TertiaryValues(2000) As Double
    Dim _isCalculated As Boolean = False
    Dim _currentRow As Integer = 0
    Dim _scratchInt2 As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Any exception while building or inserting the menu item is swallowed, so the captions
        ' below are still set.
        Try
            Dim hilfeMenu As New System.Windows.Forms.ToolStripMenuItem
            With hilfeMenu
                .Text = ""
                ' Copies the item's current font with its size raised by 2 in the font's own unit.
                .Font = New System.Drawing.Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler hilfeMenu.Click, AddressOf OnHelpClicked
            End With
            Dim anzahl As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 places the item just before the last existing entry, so with
            ' 3 items it lands at index 2. An empty strip gives index -1, which throws and is
            ' caught above.
            MenuStrip1.Items.Insert(anzahl - 1, hilfeMenu)
        Catch ex As Exception
        End Try
        Me.Text = Localization.SharedState.MultRegressionTitle
        Button1.Text = "" & Localization.SharedState.CalculateButtonText
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitMenuText
        DateiToolStripMenuItem.Text = Localization.SharedState.FileMenuText
        OeffnenToolStripMenuItem.Text = Localization.SharedState.FileFilter
        SpeichernToolStripMenuItem.Text = Localization.SharedState.XmlFilter
        MnuBeispiel.Text = Localization.SharedState.ExamplesMenuText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1MenuText
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2MenuText
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3MenuText
        AnsichtToolStripMenuItem.Text = Localization.SharedState.ViewMenuText
        PrognosewerteToolStripMenuItem.Text = Localization.SharedState.ForecastValuesMenuText
        PrognosefehlerToolStripMenuItem.Text = Localization.SharedState.ForecastErrorsMenuText
        XvariablenVerbergenToolStripMenuItem1.Text = Localization.SharedState.HideXVariablesMenuText
        ResiduenToolStripMenuItem.Text = Localization.SharedState.ResidualsMenuText
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyMenuText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXClipboardMenuText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveMenuText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintMenuText
        BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageMenuText
        BildSpeichernToolStripMenuItem.Text = Localization.SharedState.SaveImageMenuText
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageMenuText
        ModeIndex = 0
        LineGraphikToolStripMenuItem.Checked = True
    End Sub

    Private Sub OnExitClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Overloads Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' When the cache setting is off, the tab page is left in the control.
        If Geometry.UiDefaults.UseCache Then
            TabControl1.TabPages.Remove(_hiddenTabPage)
        End If
    End Sub

    Public Sub HilfeAufrufen()
        ' The two strings are joined without a separator, so any path separator must already be
        ' part of one of them.
        Dim hilfedatei As String = Helpers.FlexGridHelpers.HelpFilePath & Helpers.FlexGridHelpers.ColorNames(23260)
        Help.ShowHelp(Me, hilfedatei)
    End Sub
End Class
End Namespace
