Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class Markov3

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property Ein1 As TextBox
        Get
            Return InputBox1
        End Get
        Set(value As TextBox)
            InputBox1 = value
        End Set
    End Property

    Friend Property Ein2 As TextBox
        Get
            Return InputBox2
        End Get
        Set(value As TextBox)
            InputBox2 = value
        End Set
    End Property

    Friend Property Ein3 As TextBox
        Get
            Return InputBox3
        End Get
        Set(value As TextBox)
            InputBox3 = value
        End Set
    End Property

    Friend Property TeXClipboardMenuItem As ToolStripMenuItem
        Get
            Return TeXFormatInsClipboardToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            TeXFormatInsClipboardToolStripMenuItem = value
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

    Friend Property PrintMenuItem As ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            DruckenToolStripMenuItem = value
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

    Friend Property ExcelSaveMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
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

    Friend Property CopyImageMenuItem As ToolStripMenuItem
        Get
            Return BildKopierenToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            BildKopierenToolStripMenuItem = value
        End Set
    End Property

    Private ColumnDivider As Integer

    Friend Shared Function GetGlsys(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).glsys
    End Function

    Friend Shared Function GetList2(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).list2
    End Function

    Friend Shared Function GetButton1(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).Button1
    End Function

    Friend Shared Function GetNPbox2(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).NPbox2
    End Function

    Friend Shared Function GetNPBox3(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).NPBox3
    End Function

    Friend Shared Function GetEin1(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).InputBox1
    End Function

    Friend Shared Function GetEin2(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).InputBox2
    End Function

    Friend Shared Function GetEin3(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).InputBox3
    End Function

    Friend Shared Function GetErrorProvider(ByVal target As Object) As Object
        Return DirectCast(target, Markov3).ErrorProvider1
    End Function

    Friend Shared Sub CenterForm(ByVal target As Object)
        pomall.Zentrier(target)
    End Sub

    Friend Shared Sub ApplyChartStyle(ByVal target As Object)
        pomall.FlexchartStil(target)
    End Sub

    ' Grid jobs of the grids' context menu (pomall).
    Friend Shared Sub CopyGrid(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopieren(grid, rows, cols)
    End Sub

    Friend Shared Sub CopyGridAsTex(ByVal grid As Object, ByVal rows As Integer, ByVal cols As Integer)
        pomall.fgKopierenTex(grid, rows, cols)
    End Sub

    Friend Shared Sub PrintGrid(ByVal grid As Object, ByVal value As Object)
        pomall.fgDrucken(grid, value)
    End Sub

    Friend Shared Sub SaveGridAsExcel(ByVal grid As Object, ByVal value As Object)
        pomall.fgAlsExcelSpeichern(grid, value)
    End Sub

End Class
End Namespace
