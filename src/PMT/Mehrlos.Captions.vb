' Partial form class that builds its controls, adds a help entry to the main menu, and captions
' its menus, tabs and label from the shared localization state. The constructor first calls
' BuildControls, then inserts the help item, then assigns every caption. The help item's Click is
' wired to ShowHelp, which hands off to HilfeAufrufen. The class also holds fixed-size numeric
' buffers.
Imports Lassalle.Flow
Imports Lassalle.PrnFlow
Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid


Namespace PMT
Partial Public Class Mehrlos
    Inherits System.Windows.Forms.Form

    Friend WithEvents Ein As TextBox
    Friend WithEvents EP1 As ErrorProvider
    Friend WithEvents SaveFileDialog2 As SaveFileDialog

    Dim _exportRequested As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper indices, so each of these Single arrays has 21 slots, indexed 0 to
    ''' 20.
    ''' </summary>
    Private _columnWidths As Single() = New Single(20) {}
    Private _baseValues As Single() = New Single(20) {}
    Private _meanValues As Single() = New Single(20) {}
    Private _medianValues As Single() = New Single(20) {}
    Private _rangeValues As Single() = New Single(20) {}
    Private _margins As Single() = New Single(20) {}
    Private _gains As Single() = New Single(20) {}
    ''' <summary>
    ''' Holds 601 rows by 5 columns, indices 0..600 and 0..4.
    ''' </summary>
    Private _grid As Double(,) = New Double(600, 4) {}
    Private _deltaMatrix As Double(,) = New Double(600, 4) {}
    ''' <summary>
    ''' Holds 2 rows by 501 columns.
    ''' </summary>
    Private _chartValues As Double(,) = New Double(1, 500) {}
    ''' <summary>
    ''' Holds 501 elements, indices 0..500, as do the following one-dimensional arrays.
    ''' </summary>
    Private _sampleValues As Double() = New Double(500) {}
    Private _timeStamps As Double() = New Double(500) {}
    Private _indexList As Integer() = New Integer(500) {}
    Private _columnOrder As Integer() = New Integer(500) {}

    Public Sub New()
        Dim count As Integer
        ' Runs before any control is touched, because the steps below dereference the menu strip,
        ' tabs and label.
        BuildControls()

        Try
            Dim item As New ToolStripMenuItem
            With item
                .Text = ""
                ' Keeps the font's name, style and unit and adds 2 to its size in that unit.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler item.Click, AddressOf ShowHelp
            End With
            count = MenuStrip1.Items.Count
            ' Inserting at Count-1 places the item just before the last entry: with 4 items it
            ' goes to index 3, and the old last item moves to index 4. With an empty strip the
            ' index is -1 and Insert throws, and the empty Catch lets construction continue to the
            ' captions.
            MenuStrip1.Items.Insert(count - 1, item)
        Catch ex As Exception
        End Try

        Me.Text = Localization.SharedState.FormTitleText
        EndeToolStripMenuItem.Text = Localization.SharedState.ExitText
        BeispieleToolStripMenuItem.Text = Localization.SharedState.ExamplesText
        Beispiel1ToolStripMenuItem.Text = Localization.SharedState.Example1Text
        Beispiel2ToolStripMenuItem.Text = Localization.SharedState.Example2Text
        Beispiel3ToolStripMenuItem.Text = Localization.SharedState.Example3Text
        ' Concatenating with "" turns a Nothing caption into an empty string.
        lblAnzahlProdukte.Text = Localization.SharedState.ProductCountText & ""
        TabPage1.Text = Localization.SharedState.TabPage1Text
        TabPage2.Text = Localization.SharedState.TabPage2Text
        TabPage3.Text = Localization.SharedState.TabPage3Text
        KopierenToolStripMenuItem.Text = Localization.SharedState.CopyText
        TeXFormatInsClipboardToolStripMenuItem.Text = Localization.SharedState.TeXCopyText
        ExcelDateiSpeichernToolStripMenuItem.Text = Localization.SharedState.ExcelSaveText
        DruckenToolStripMenuItem.Text = Localization.SharedState.PrintText
        BildDruckenToolStripMenuItem.Text = Localization.SharedState.PrintImageText
        BildSpeichernToolStripMenuItem.Text = Localization.SharedState.SaveImageText
        BildKopierenToolStripMenuItem.Text = Localization.SharedState.CopyImageText
        GanttChartdruckenToolStripMenuItem.Text = Localization.SharedState.GanttPrintText
        GanttChartkopierenToolStripMenuItem.Text = Localization.SharedState.GanttCopyText
        GanttChartSpeichernToolStripMenuItem.Text = Localization.SharedState.GanttSaveText & ""
        ' Both Gantt save entries get the same caption.
        GanttChartSpeichernToolStripMenuItemSVG.Text = Localization.SharedState.GanttSaveText & ""
        ZeichenVerkleinernToolStripMenuItem.Text = Localization.SharedState.ZoomOutText
        ZeichenVergrößernToolStripMenuItem.Text = Localization.SharedState.ZoomInText
    End Sub

    Private Sub RunSafely(sender As Object, e As EventArgs)


        Try


            ' Focus moves to the label, and any exception is swallowed.
            lblAnzahlProdukte.Select()


        Catch ex As Exception
        End Try
    End Sub

    Private Sub ApplyOperation(ByRef value As [Double], operation As Operation, text As String, ByRef handled As Boolean)
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs)
        HilfeAufrufen()
    End Sub

End Class
End Namespace
