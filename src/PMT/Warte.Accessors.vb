Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Warte

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations in Warte.vb; these names reach the same fields (see the setters in Warte.ConstructorAndHelpers.vb).
    Friend Property FlexGrid1 As C1FlexGrid
        Get
            Return list1
        End Get
        Set(value As C1FlexGrid)
            list1 = value
        End Set
    End Property

    Friend Property FlexGrid2 As C1FlexGrid
        Get
            Return list2
        End Get
        Set(value As C1FlexGrid)
            list2 = value
        End Set
    End Property

    Friend Property EndToolStripMenuItem As ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property

    Friend Property MaxCustomersLabel As Label
        Get
            Return lblMaximalAnzahlKunden
        End Get
        Set(value As Label)
            lblMaximalAnzahlKunden = value
        End Set
    End Property

    Friend Property CountTextBox As TextBox
        Get
            Return MaximalCustomerCount
        End Get
        Set(value As TextBox)
            MaximalCustomerCount = value
        End Set
    End Property

    Friend Property ParallelServerLabel As Label
        Get
            Return lblAnzahlParallelerServer
        End Get
        Set(value As Label)
            lblAnzahlParallelerServer = value
        End Set
    End Property

    Friend Property SecondaryTextBox As TextBox
        Get
            Return ServerCount
        End Get
        Set(value As TextBox)
            ServerCount = value
        End Set
    End Property

    Friend Property ArrivalRateLabel As Label
        Get
            Return lblAnkunftsrate
        End Get
        Set(value As Label)
            lblAnkunftsrate = value
        End Set
    End Property

    Friend Property ServiceRateLabel As Label
        Get
            Return lblBedienrate
        End Get
        Set(value As Label)
            lblBedienrate = value
        End Set
    End Property

    Friend Property ServiceTimeVarianceLabel As Label
        Get
            Return lblVarianzderBedienzeit
        End Get
        Set(value As Label)
            lblVarianzderBedienzeit = value
        End Set
    End Property

    Friend Property LambdaTextBox As TextBox
        Get
            Return meblambda
        End Get
        Set(value As TextBox)
            meblambda = value
        End Set
    End Property

    Friend Property MeanTextBox As TextBox
        Get
            Return mebmue
        End Get
        Set(value As TextBox)
            mebmue = value
        End Set
    End Property

    Friend Property VarianceTextBox As TextBox
        Get
            Return mebvart
        End Get
        Set(value As TextBox)
            mebvart = value
        End Set
    End Property

    Friend Property SaveImageMenuItem As ToolStripMenuItem
        Get
            Return BildSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildSpeichernToolStripMenuItem = value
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

    Friend Property SaveExcelMenuItem As ToolStripMenuItem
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

    Friend Property StatusLabel As ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
        Set(value As ToolStripStatusLabel)
            ToolStripStatusLabel1 = value
        End Set
    End Property

    ' Caption accessors used by the constructor (Warte.ConstructorAndHelpers.vb), in the order of the designer's
    ' labels, button and menu items.
    Friend Shared Function GetMaxCustomersLabel(ByVal target As Object) As Object
        Return DirectCast(target, Warte).lblMaximalAnzahlKunden
    End Function

    Friend Shared Function GetParallelServerLabel(ByVal target As Object) As Object
        Return DirectCast(target, Warte).lblAnzahlParallelerServer
    End Function

    Friend Shared Function GetArrivalRateLabel(ByVal target As Object) As Object
        Return DirectCast(target, Warte).lblAnkunftsrate
    End Function

    Friend Shared Function GetServiceRateLabel(ByVal target As Object) As Object
        Return DirectCast(target, Warte).lblBedienrate
    End Function

    Friend Shared Function GetServiceTimeVarianceLabel(ByVal target As Object) As Object
        Return DirectCast(target, Warte).lblVarianzderBedienzeit
    End Function

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return DirectCast(target, Warte).Button1
    End Function

    Friend Shared Function GetCopyMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetTeXFormatClipboardMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetPrintImageItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetSaveImageItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetCopyImageItem(ByVal target As Object) As Object
        Return DirectCast(target, Warte).BildKopierenToolStripMenuItem
    End Function

    Friend Shared Sub SetToolStripItemText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, ToolStripItem).Text = CStr(value)
    End Sub

    Friend Shared Sub SetLabelText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Shared Sub SetGroupBoxText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    Friend Shared Sub SetButtonText(ByVal target As Object, ByVal value As Object)
        DirectCast(target, Control).Text = CStr(value)
    End Sub

    ' Form set-up and chart style shared by the module screens (pomall).
    Friend Shared Sub CenterForm(ByVal target As Object)
        pomall.Zentrier(target)
    End Sub

    Friend Shared Sub ApplyChartStyle(ByVal target As Object)
        pomall.FlexchartStil(target)
    End Sub

    ' Grid jobs of the grids' context menu (pomall).
    Friend Shared Sub SaveGridAsExcel(ByVal grid As Object, ByVal value As Object)
        pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

    Friend Shared Sub PrintGrid(ByVal grid As Object, ByVal value As Object)
        pomall.fgDrucken(grid, value)
    End Sub

    Friend Shared Sub CopyGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Shared Sub CopyGridAsTex(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopierenTex(grid, rows, cols)
    End Sub

End Class
End Namespace
