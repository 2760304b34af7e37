Imports C1.Win.C1FlexGrid

Namespace PMT
Partial Public Class CONWIP

    ' The designer and some pieces name the form's controls differently from the field
    ' declarations; these names reach the same fields.
    Friend Property C1Chart2 As C1.Win.Chart.FlexChart
        Get
            Return FlexChart1
        End Get
        Set(value As C1.Win.Chart.FlexChart)
            FlexChart1 = value
        End Set
    End Property

    Friend Property StationCountLabel As Label
        Get
            Return lblAnzahlStationen
        End Get
        Set(value As Label)
            lblAnzahlStationen = value
        End Set
    End Property

    Friend Property CardCountLabel As Label
        Get
            Return lblAnzahlKarten
        End Get
        Set(value As Label)
            lblAnzahlKarten = value
        End Set
    End Property

    Friend Property CardTextBox As TextBox
        Get
            Return KartenTextbox
        End Get
        Set(value As TextBox)
            KartenTextbox = value
        End Set
    End Property

    Friend Property ExcelSaveToolStripMenuItem As ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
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

    Friend Property LayoutHost As ErrorProvider
        Get
            Return ErrorProvider1
        End Get
        Set(value As ErrorProvider)
            ErrorProvider1 = value
        End Set
    End Property

    Friend Shared Function GetGlsys(ByVal target As Object) As Object
        Return DirectCast(target, CONWIP).glsys
    End Function

    Friend Shared Function GetList1(ByVal target As Object) As Object
        Return DirectCast(target, CONWIP).List1
    End Function

End Class
End Namespace
