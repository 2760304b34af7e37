Namespace PMT
''' <summary>
''' Accessors of NIPPA (multi-level lot sizing). The designer piece (PMT/NIPPA.Designer.vb)
''' names the controls in English; the field list (PMT/NIPPA.LayoutHelpers.vb) and the code use the German
''' names: each designer name is a property over the field of the same control, so the designer's
''' assignment fills the field and its WithEvents wiring.
''' </summary>
Partial Public Class NIPPA

    ' The source and target period of the lot being moved (step by step); the pieces use them as
    ' numbers held in Object.
    Private _cachedSourceObject As Object
    Private _cachedTargetObject As Object

#Region "Designer names"
    Friend Property FileMenuItem As ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DateiToolStripMenuItem = value
        End Set
    End Property

    Friend Property OpenMenuItem As ToolStripMenuItem
        Get
            Return ÖffnenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ÖffnenToolStripMenuItem = value
        End Set
    End Property

    Friend Property SaveMenuItem As ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            SpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property GozintographMenuItem As ToolStripMenuItem
        Get
            Return GozintographToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            GozintographToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExitMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property SecondGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return flexlist2
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            flexlist2 = value
        End Set
    End Property

    Friend Property ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return ergeb
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            ergeb = value
        End Set
    End Property

    Friend Property ListGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            list1 = value
        End Set
    End Property

    Friend Property SystemGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return glsys
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            glsys = value
        End Set
    End Property

    Friend Property AddFlowControl As Lassalle.Flow.AddFlow
        Get
            Return AddFlow1
        End Get
        Set(value As Lassalle.Flow.AddFlow)
            AddFlow1 = value
        End Set
    End Property

    Friend Property _Flow As Lassalle.Flow.AddFlow
        Get
            Return AddFlow1
        End Get
        Set(value As Lassalle.Flow.AddFlow)
            AddFlow1 = value
        End Set
    End Property

    Friend Property PeriodCountLabel As Label
        Get
            Return lblAnzahlPerioden
        End Get
        Set(value As Label)
            lblAnzahlPerioden = value
        End Set
    End Property

    Friend Property ValueBox As TextBox
        Get
            Return NPbox
        End Get
        Set(value As TextBox)
            NPbox = value
        End Set
    End Property

    Friend Property CopyMenuItem As ToolStripMenuItem
        Get
            Return KopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            KopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property TeXFormatClipboardMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
        End Set
    End Property

    Friend Property ExcelSaveMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property

    Friend Property ContextMenuStrip2 As ContextMenuStrip
        Get
            Return ContextMenuStrip3
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip3 = value
        End Set
    End Property

    Friend Property AddFlowSvgMenuItem As ToolStripMenuItem
        Get
            Return AddFlowSVGToolstripmenuitem
        End Get
        Set(value As ToolStripMenuItem)
            AddFlowSVGToolstripmenuitem = value
        End Set
    End Property

    Friend Property SaveImageMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernImWMFFormatToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernImWMFFormatToolStripMenuItem = value
        End Set
    End Property

    Friend Property CopyImageMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Friend Property PrintImageMenuItem As ToolStripMenuItem
        Get
            Return BildDruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildDruckenToolStripMenuItem = value
        End Set
    End Property

#End Region


#Region "Code names and accessors"
    Friend Property FirstButton As Button
        Get
            Return Button1
        End Get
        Set(value As Button)
            Button1 = value
        End Set
    End Property

    ' The count box (NPbox) is reached under several names.
    Friend ReadOnly Property PictureBox1 As TextBox
        Get
            Return NPbox
        End Get
    End Property

    Friend ReadOnly Property tbNipAnzeigeTeile As TextBox
        Get
            Return NPbox
        End Get
    End Property

    Friend ReadOnly Property StatusLabel As ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
    End Property

    Friend ReadOnly Property ofdImportDialog As OpenFileDialog
        Get
            Return OpenFileDialog1
        End Get
    End Property

    Friend Sub SetSaveFileDialog(ByVal value As SaveFileDialog)
        SaveFileDialog1 = value
    End Sub

    Friend Sub SetErrorProvider(ByVal value As ErrorProvider)
        ErrorProvider1 = value
    End Sub

    Friend Function GetErrorProvider() As ErrorProvider
        Return ErrorProvider1
    End Function

    Friend Sub SetContextMenuStrip3(ByVal value As ContextMenuStrip)
        ContextMenuStrip3 = value
    End Sub

    Friend Function GetContextMenuStrip3() As ContextMenuStrip
        Return ContextMenuStrip3
    End Function

    Friend Sub Process_Hilfe(ByVal path As String)
        Help.ShowHelp(Me, path)
    End Sub

    ''' <summary>Places and sizes the form as the program does (pomall.Zentrier).</summary>
    Friend Shared Sub CenterForm(ByVal form As Object)
        PMT.pomall.Zentrier(form)
    End Sub

    Friend Shared Function GetFirstButton(ByVal form As Object) As Object
        Return DirectCast(form, NIPPA).Button1
    End Function

    Friend Shared Function GetNPbox(ByVal form As Object) As Object
        Return DirectCast(form, NIPPA).NPbox
    End Function

    Friend Shared Function GetPeriodCountLabel(ByVal form As Object) As Object
        Return DirectCast(form, NIPPA).lblAnzahlPerioden
    End Function

    Friend Shared Function GetStatusLabel(ByVal form As Object) As Object
        Return DirectCast(form, NIPPA).ToolStripStatusLabel1
    End Function

    Friend Shared Function GetSaveFileDialog1(ByVal form As Object) As Object
        Return DirectCast(form, NIPPA).SaveFileDialog1
    End Function
#End Region

    ''' <summary>
    ''' Writes the Gozinto structure and the demand in the layout OpenXMLFile reads: the root, a
    ''' marker of the screen's kind as its second child, the item and period counts, the items
    ''' (number, name, two values, position), the links (number, from, to, quantity) and the demand
    ''' cells (item, period, quantity). OpenXMLFile reads the children by position.
    ''' </summary>
    Public Sub SaveXMLFile(ByVal PfadDateiName As String)
        Dim xDok As New System.Xml.XmlDocument
        Dim root, section, entry As System.Xml.XmlElement
        Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        xDok.AppendChild(xDok.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        root = xDok.CreateElement(CStr(GetResourceByIndex(26306)))
        xDok.AppendChild(root)
        AddXmlValue(xDok, root, CStr(GetResourceByIndex(206742)), Geometry.UiDefaults.MaxIndex)
        root.AppendChild(xDok.CreateElement(CStr(GetResourceByIndex(44668))))
        AddXmlValue(xDok, root, CStr(GetResourceByIndex(206852)), _columnLimit)

        section = xDok.CreateElement(CStr(GetResourceByIndex(206962)))
        root.AppendChild(section)
        For i As Integer = 1 To Geometry.UiDefaults.MaxIndex
            entry = xDok.CreateElement("v")
            section.AppendChild(entry)
            AddXmlValue(xDok, entry, "v0", i)
            AddXmlValue(xDok, entry, "v1", Geometry.UiDefaults.LabelTexts(i))
            AddXmlValue(xDok, entry, "v2", _labelXValues(i).ToString(ci))
            AddXmlValue(xDok, entry, "v3", _columnOffsets(i).ToString(ci))
            AddXmlValue(xDok, entry, "v4", Geometry.UiDefaults.Sizes(i, 1))
            AddXmlValue(xDok, entry, "v5", Geometry.UiDefaults.Sizes(i, 2))
        Next

        section = xDok.CreateElement(CStr(GetResourceByIndex(207060)))
        root.AppendChild(section)
        For k As Integer = 1 To Geometry.UiDefaults.LinkCount
            entry = xDok.CreateElement("v")
            section.AppendChild(entry)
            AddXmlValue(xDok, entry, "v0", k)
            AddXmlValue(xDok, entry, "v1", Geometry.UiDefaults.LinkTable(k, 1))
            AddXmlValue(xDok, entry, "v2", Geometry.UiDefaults.LinkTable(k, 2))
            AddXmlValue(xDok, entry, "v3", CSng(Geometry.UiDefaults.Slots(Geometry.UiDefaults.LinkTable(k, 1), Geometry.UiDefaults.LinkTable(k, 2))).ToString(ci))
        Next

        section = xDok.CreateElement(CStr(GetResourceByIndex(207154)))
        root.AppendChild(section)
        For i As Integer = 1 To Geometry.UiDefaults.MaxIndex
            For t As Integer = 1 To _columnLimit
                If _cellValues(i, t) <> 0 Then
                    entry = xDok.CreateElement("v")
                    section.AppendChild(entry)
                    AddXmlValue(xDok, entry, "v0", i)
                    AddXmlValue(xDok, entry, "v1", t)
                    AddXmlValue(xDok, entry, "v2", _cellValues(i, t).ToString(ci))
                End If
            Next
        Next

        xDok.Save(PfadDateiName)
    End Sub

    Private Shared Sub AddXmlValue(ByVal doc As System.Xml.XmlDocument, ByVal parent As System.Xml.XmlElement, ByVal name As String, ByVal value As Object)
        Dim node As System.Xml.XmlElement = doc.CreateElement(name)
        node.InnerText = CStr(value)
        parent.AppendChild(node)
    End Sub
End Class
End Namespace
