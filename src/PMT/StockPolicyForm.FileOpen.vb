' Sets up the form's menu and captions from shared text and resource strings, and moves parameter
' values between XML files and the form's text boxes. The open and save handlers share
' _currentFileName, which becomes the default name each dialog proposes next time. OpenXMLFile
' reads optional child nodes under a specific root element. It parses each node's text into a
' field and shows it formatted in a text box. The last two nodes also set ParseMode and swap the
' service-level captions, so their order decides which mode wins.
Imports System.Xml
Imports Geometry
Imports Localization

Namespace PMT
Partial Public Class StockPolicyForm
    Inherits Form

    ''' <summary>
    ''' The bound 500 gives indices 0 through 500, so each buffer has 501 elements.
    ''' </summary>
    Dim PrimaryBuffer(500)
    Dim SecondaryBuffer(500)

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

#Region "Menü"
        ' Any exception while building or inserting the extra menu item is swallowed, so the rest
        ' of the constructor still sets the captions.
        Try
            'MENÜPUNKT FORMATIEREN
            Dim su As New ToolStripMenuItem
            With su
                .Text = LookupResource(2650)
                ' Enlarges the item's font by two in the font's own unit and keeps its name and
                ' style.
                .Font = New Font(.Font.Name, .Font.Size + 2, .Font.Style, .Font.Unit)
                AddHandler su.Click, AddressOf OnHelpRequested
            End With
            Dim anzahl As Integer = MenuStrip1.Items.Count
            ' Inserting at Count - 1 puts the item just before the current last entry. With 4
            ' items it goes to index 3 and the old last item moves to index 4. On an empty strip
            ' the index is -1, which throws and is caught above.
            MenuStrip1.Items.Insert(anzahl - 1, su)
        Catch ex As Exception
        End Try
#End Region

        Me.Text = SharedState.FormTitle
        OptionsMenuItem.Text = SharedState.OptionsText
        EndMenuItem.Text = SharedState.ExitText
        TablesMenuItem.Text = SharedState.TablesText
        MissingMenuItem.Text = SharedState.MissingText
        DemandLabel.Text = SharedState.DemandText & LookupResource(2656)
        SigmaLabel.Text = SharedState.SigmaText & LookupResource(2656)
        DemandLabel.Text = SharedState.DemandText & LookupResource(2656)
        LeadtimeLabel.Text = SharedState.LeadtimeText & LookupResource(2656)
        HoldingCostLabel.Text = SharedState.HoldingCostText & LookupResource(2656)
        SetupCostLabel.Text = SharedState.SetupCostText & LookupResource(2656)
        ' The prefix and text chosen here are the ones OpenXMLFile restores when it reads the
        ' ParseMode 0 node.
        ServiceLevelLabel.Text = LookupResource(279630) & SharedState.ServiceLevelText & LookupResource(2656)
        OrderQuantityCheckBox.Text = SharedState.OrderQuantityText & LookupResource(2656)
        ReorderPointCheckBox.Text = SharedState.ReorderPointText & LookupResource(2656)
        DeficitCheckBox.Text = LookupResource(5418) & SharedState.DeficitText
        CopyMenuItem.Text = SharedState.CopyText
        PasteTeXMenuItem.Text = SharedState.TeXFormatText
        ExcelSaveMenuItem.Text = SharedState.ExcelSaveText
        PrintMenuItem.Text = SharedState.PrintText
        PrintBuildMenuItem.Text = SharedState.ClipboardText
        SaveBuildMenuItem.Text = SharedState.SaveImageText
        CopyBuildMenuItem.Text = SharedState.CopyImageText
    End Sub

    Private Sub SelectDemandLabel(sender As System.Object, e As System.EventArgs)
        DemandLabel.Select()
    End Sub

    Private Sub OnOpenFileClick(sender As System.Object, e As System.EventArgs) Handles OpenMenuItem.Click

        Dim OpenFileDialog1 As OpenFileDialog = Me.OpenFileDialog1

        OpenFileDialog1.DefaultExt = LookupResource(281248)
        OpenFileDialog1.Filter = LookupResource(281266)
        OpenFileDialog1.Title = SharedState.FileFilter
        ' With no remembered path, a resource-supplied default name is proposed; otherwise the
        ' last opened or saved path is.
        If _currentFileName = "" Then
            OpenFileDialog1.FileName = LookupResource(281332)
        Else
            OpenFileDialog1.FileName = _currentFileName
        End If

        ' The remembered name changes and the file loads only when the user confirms with OK.
        If OpenFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim dateiname As String = OpenFileDialog1.FileName
            _currentFileName = dateiname
            OpenXMLFile(dateiname)
        End If

        ' Runs after a cancel too, so the title always reflects the current remembered name.
        UiDefaults.NullValue = _currentFileName
        Me.Text = UiDefaults.EmptyValue & LookupResource(2414) & UiDefaults.NullValue
    End Sub

    Private Sub OnSaveFileClick(sender As System.Object, e As System.EventArgs) Handles SaveMenuItem.Click

        Dim SaveFileDialog1 As SaveFileDialog = Me.SaveFileDialog1

        SaveFileDialog1.DefaultExt = LookupResource(281248)
        SaveFileDialog1.Filter = LookupResource(281266)
        SaveFileDialog1.Title = SharedState.XmlFilter
        If _currentFileName = "" Then
            SaveFileDialog1.FileName = LookupResource(281354)
        Else
            SaveFileDialog1.FileName = _currentFileName
        End If

        If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim dateiname As String = SaveFileDialog1.FileName
            SaveXMLFile(dateiname)
            ' The name is remembered only after SaveXMLFile returns, so an exception while saving
            ' leaves the previous name in place.
            _currentFileName = SaveFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Public, so it can also be called with a path directly. A file that cannot be loaded or
    ''' parsed ends the call with no fields or controls changed. Each node is optional: a missing
    ''' node leaves its field and text box as they were.
    ''' </summary>
    Public Sub OpenXMLFile(Pfaddateiname As String)
        Dim doc As XmlDocument
        Dim inhalt As String

        doc = New XmlDocument
        Try
            doc.Load(Pfaddateiname)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Expects the root element, whether or not an XML declaration comes before it; other files
        ' are ignored.
        If doc.DocumentElement.Name = LookupResource(26306) Then

            If doc.DocumentElement.SelectSingleNode(LookupResource(281380)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(281380)).InnerText
                ' The node text goes through ForwardToHelper before ParseSingle. The stored field
                ' is then re-formatted, so the box shows the value as parsed rather than the raw
                ' file text.
                ValueSeven = ParseSingle(ForwardToHelper(inhalt))
                EvaluationRight.Text = ValueSeven.ToString(CStr(LookupResource(5492)))
            End If

            If doc.DocumentElement.SelectSingleNode(LookupResource(281472)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(281472)).InnerText
                ValueEight = ParseSingle(ForwardToHelper(inhalt))
                ServiceRight.Text = ValueEight.ToString(CStr(LookupResource(5492)))
            End If

            If doc.DocumentElement.SelectSingleNode(LookupResource(281572)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(281572)).InnerText
                ValueSix = ParseSingle(ForwardToHelper(inhalt))
                EvaluationLeft.Text = ValueSix.ToString(CStr(LookupResource(2440)))
            End If

            If doc.DocumentElement.SelectSingleNode(LookupResource(281664)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(281664)).InnerText
                ValueThree = ParseSingle(ForwardToHelper(inhalt))
                HoldTextBox.Text = ValueThree.ToString(CStr(LookupResource(281774)))
            End If

            If doc.DocumentElement.SelectSingleNode(LookupResource(281788)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(281788)).InnerText
                ValueFour = ParseSingle(ForwardToHelper(inhalt))
                SetupTextBox.Text = ValueFour.ToString(CStr(LookupResource(281774)))
            End If

            ' This node and the next both write ServTextBox. When a file has both, the next block
            ' runs last, so its value and ParseMode 0 are what remain.
            If doc.DocumentElement.SelectSingleNode(LookupResource(281894)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(281894)).InnerText
                ValueFive = ParseSingle(ForwardToHelper(inhalt))
                ServTextBox.Text = ValueFive.ToString(CStr(LookupResource(281192)))
                ' ParseMode 1 pairs with the alternate service-level label. The block below sets
                ' mode 0 and the primary label text.
                ParseMode = 1
                MissingMenuItem.Text = LookupResource(279630) & SharedState.ServiceLevelText
                ServiceLevelLabel.Text = LookupResource(5418) & SharedState.ServiceLevelAltText
            End If

            If doc.DocumentElement.SelectSingleNode(LookupResource(282014)) IsNot Nothing Then
                inhalt = doc.DocumentElement.SelectSingleNode(LookupResource(282014)).InnerText
                ValueTwo = ParseSingle(ForwardToHelper(inhalt))
                ' Uses a different format string from the ParseMode 1 block, so the same box shows
                ' the value with different formatting depending on which node was read.
                ServTextBox.Text = ValueTwo.ToString(CStr(LookupResource(281150)))
                ParseMode = 0
                MissingMenuItem.Text = LookupResource(5418) & SharedState.ServiceLevelAltText
                ServiceLevelLabel.Text = LookupResource(279630) & SharedState.ServiceLevelText
            End If

        End If
    End Sub
End Class
End Namespace
