' Holds the data buffers, the localized menu set-up, the bin-width and second-order-average menu
' handlers, and a semicolon-separated export for this chart form. The constructor adds a help
' entry and sets every caption from Localization.SharedState. The bin-width items double or halve
' _scrollPosition. The save item asks for a path and then writes _colWidths(1) to
' _colWidths(_binCount) to that file.
Option Explicit On

Namespace PMT
Partial Public Class ExpoGl1
    Inherits Form

    ''' <summary>
    ''' Each of these arrays has indexes 0 through 200, so a _binCount above 200 makes the export
    ''' loop run past the end.
    ''' </summary>
    Dim _dataValues(200) As Single
    Dim _sampleValues(200) As Single
    Dim _colWidths(200) As Single
    Dim _colSpacings(200) As Single
    Dim _doubleSmoothed(200) As Single
    Dim _isChartUpdating As Boolean = False
    Dim _hasChanges As Boolean = False
    Dim _scrollPosition As Double = 5

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Try
            Dim NewMenu As New ToolStripMenuItem
            With NewMenu
                .Text = "Hilfe"
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler NewMenu.Click, AddressOf ShowHelp
            End With

            ' Inserting at Count - 1 places Hilfe just before the last existing menu item. On an
            ' empty strip the index is -1, Insert throws, and the empty Catch leaves the menu
            ' without Hilfe.
            Dim i As Integer = MenuStrip1.Items.Count
            Me.MenuStrip1.Items.Insert(i - 1, NewMenu)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormCaption
        Me.EndeMenuItem.Text = Localization.SharedState.ExitText
        Me.DateiMenuItem.Text = Localization.SharedState.FileText
        Me.OeffnenMenuItem.Text = Localization.SharedState.FileFilter
        Me.SpeichernMenuItem.Text = Localization.SharedState.XmlFilter
        Me.SensitivitaetsanalyseMenuItem.Text = Localization.SharedState.SensitivityText
        Me.BinwidthPlusMenuItem.Text = Localization.SharedState.BinWidthPlusText
        Me.BinwidthMinusMenuItem.Text = Localization.SharedState.BinWidthMinusText
        Me.lblStartwert.Text = Localization.SharedState.StartValueText & ""
        Me.lblAlpha.Text = ""
        Me.lblBeobachtungswert.Text = Localization.SharedState.ObservationValueText & ""
        Me.Button1.Text = "" & Localization.SharedState.ButtonCaption
        GetCopyMenuItem(Me).Text = Localization.SharedState.CopyText
        GetTeXClipboardMenuItem(Me).Text = Localization.SharedState.TeXClipboardText
        GetExcelSaveMenuItem(Me).Text = Localization.SharedState.ExcelSaveText
        GetExportMenuItem(Me).Text = Localization.SharedState.ExportText
        Me.BildDruckenMenuItem.Text = Localization.SharedState.PrintImageText
        Me.BildSpeichernMenuItem.Text = Localization.SharedState.SaveImageText
        Me.BildKopierenMenuItem.Text = Localization.SharedState.CopyImageText

    End Sub

    Private Sub DoubleScale(a As Object, b As EventArgs) Handles BinwidthPlusMenuItem.Click
        Dim s As C1.Win.Chart.Series
        Try
            s = Me.FlexChart2.Series(0)
            _scrollPosition = _scrollPosition * 2.0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Halving runs only while the value is above 2. It is then rounded with banker's rounding, so
    ''' starting from 5 it goes 5/2 = 2.5, rounded to 2, and then stops changing.
    ''' </summary>
    Private Sub HalveScale(a As Object, b As EventArgs) Handles BinwidthMinusMenuItem.Click
        Dim s As C1.Win.Chart.Series
        Try
            s = Me.FlexChart2.Series(0)
            Dim i As Integer = 0
            If _scrollPosition > 2.0 Then
                _scrollPosition = _scrollPosition / 2.0
                _scrollPosition = Math.Round(_scrollPosition, 0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnSecondOrderAveragesClick(ByVal a As Object, b As EventArgs) Handles Durchschnitte2OrdnungMenuItem.Click
        ' _hasChanges follows the checked state. Checking this item also unchecks the
        ' sensitivity-analysis item, so this handler never leaves both checked.
        If Me.Durchschnitte2OrdnungMenuItem.Checked Then
            _hasChanges = True
            Me.SensitivitaetsanalyseMenuItem.Checked = False
        Else
            _hasChanges = False
        End If
    End Sub

    Private Sub ExportValues(a As Object, b As EventArgs) Handles SpeichernMenuItem.Click

        Dim I As Integer
        Dim dialog As SaveFileDialog = Me.SaveFileDialog1

        With dialog
            .DefaultExt = ""
            .Filter = ""
            .Title = Localization.SharedState.XmlFilter

            If _defaultFileName = "" Then
                .FileName = ""
            Else
                .FileName = _defaultFileName
            End If

            ' Cancel leaves all state untouched. OK with an empty name clears _dataLoaded and
            ' writes nothing.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Len(.FileName) <> 0 Then
                    _selectedFilePath = .FileName
                Else
                    _dataLoaded = False
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        End With

        ' ---------------------------------------------------------------------------------------
        ' FileOpen -------------------------------------------------------------------------------
        ' ---------------------------------------------------------------------------------------

        _currentPage = FreeFile()
        ' Output mode creates the file or overwrites it. The number from FreeFile is kept in
        ' _currentPage and reused by Print and FileClose.
        FileOpen(_currentPage, _selectedFilePath, OpenMode.Output)
        Try

        For I = 1 To _binCount
            ' Print adds no line break, so every value lands on one line. Str formats with a
            ' period as the decimal separator and puts a leading space before non-negative
            ' numbers, so 1.5 is written as " 1.5;". Index 0 is never written.
            Print(_currentPage, Str(_colWidths(I)) + ";")
        Next

        Finally
        ' Finally closes the file number even if a write throws.
        FileClose(_currentPage)
        End Try

    End Sub

    Private Sub ShowHelp(a0 As Object, a1 As EventArgs)
        Me.HilfeAufrufen()
    End Sub

End Class
End Namespace
