Namespace PMT
Partial Public Class NEHnonPertub

    ' The pieces name the form's controls in several ways; each name points at its field in
    ' PMT/NEHnonPertub.Designer.vb.
    Friend Property ArrivalTimesMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return AnkunftszeitenToolstripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            AnkunftszeitenToolstripMenuItem = value
        End Set
    End Property
    Friend Property EndMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return EndeToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            EndeToolStripMenuItem = value
        End Set
    End Property
    Friend Property EnlargeCharacterMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ZeichenVergroessernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ZeichenVergroessernToolStripMenuItem = value
        End Set
    End Property
    Friend Property ShrinkCharacterMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ZeichenVerkleinernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ZeichenVerkleinernToolStripMenuItem = value
        End Set
    End Property
    Friend Property Example1MenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return Beispiel1ToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            Beispiel1ToolStripMenuItem = value
        End Set
    End Property
    Friend Property Example2MenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return Beispiel2ToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            Beispiel2ToolStripMenuItem = value
        End Set
    End Property
    Friend Property Example3MenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return Beispiel3ToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            Beispiel3ToolStripMenuItem = value
        End Set
    End Property
    Friend Property Example4MenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return Beispiel4ToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            Beispiel4ToolStripMenuItem = value
        End Set
    End Property
    Friend Property ExamplesMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return BeispieleToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            BeispieleToolStripMenuItem = value
        End Set
    End Property
    Friend Property ExcelSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ExcelDateiSpeichernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ExcelDateiSpeichernToolStripMenuItem = value
        End Set
    End Property
    Friend Property FileMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return DateiToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            DateiToolStripMenuItem = value
        End Set
    End Property
    Friend Property GanttChartCopyMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return GanttChartkopierenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            GanttChartkopierenToolStripMenuItem = value
        End Set
    End Property
    Friend Property GanttChartPrintMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return GanttChartdruckenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            GanttChartdruckenToolStripMenuItem = value
        End Set
    End Property
    Friend Property GanttChartSaveMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return GanttChartSpeichernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            GanttChartSpeichernToolStripMenuItem = value
        End Set
    End Property
    Friend Property MachineCountLabel As System.Windows.Forms.Label
        Get
            Return LblAnzahlMaschinen
        End Get
        Set(value As System.Windows.Forms.Label)
            LblAnzahlMaschinen = value
        End Set
    End Property
    Friend Property OrderCountLabel As System.Windows.Forms.Label
        Get
            Return LblAnzahlAuftrage
        End Get
        Set(value As System.Windows.Forms.Label)
            LblAnzahlAuftrage = value
        End Set
    End Property
    Friend Property OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return OeffnenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            OeffnenToolStripMenuItem = value
        End Set
    End Property
    Friend Property OptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return OptionenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            OptionenToolStripMenuItem = value
        End Set
    End Property
    Friend Property PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return DruckenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            DruckenToolStripMenuItem = value
        End Set
    End Property
    Friend Property SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return SpeichernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            SpeichernToolStripMenuItem = value
        End Set
    End Property
    Friend Property StatusLabel As System.Windows.Forms.ToolStripStatusLabel
        Get
            Return ToolStripStatusLabel1
        End Get
        Set(value As System.Windows.Forms.ToolStripStatusLabel)
            ToolStripStatusLabel1 = value
        End Set
    End Property
    Friend Property FollowingProduct As System.Windows.Forms.TextBox
        Get
            Return NachProdukt
        End Get
        Set(value As System.Windows.Forms.TextBox)
            NachProdukt = value
        End Set
    End Property
    Friend Property SourceProduct As System.Windows.Forms.TextBox
        Get
            Return VonProdukt
        End Get
        Set(value As System.Windows.Forms.TextBox)
            VonProdukt = value
        End Set
    End Property
    Friend Property SourceMachine As System.Windows.Forms.TextBox
        Get
            Return AbMaschine
        End Get
        Set(value As System.Windows.Forms.TextBox)
            AbMaschine = value
        End Set
    End Property
    Friend Property ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
        Get
            Return ToolStripMenuSeparator1
        End Get
        Set(value As System.Windows.Forms.ToolStripSeparator)
            ToolStripMenuSeparator1 = value
        End Set
    End Property
    Friend Property ZeichenVergrößernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return ZeichenVergroessernToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            ZeichenVergroessernToolStripMenuItem = value
        End Set
    End Property
    Friend Property ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Get
            Return OeffnenToolStripMenuItem
        End Get
        Set(value As System.Windows.Forms.ToolStripMenuItem)
            OeffnenToolStripMenuItem = value
        End Set
    End Property
    Friend Property glsys As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            Return GridSystem
        End Get
        Set(value As C1.Win.C1FlexGrid.C1FlexGrid)
            GridSystem = value
        End Set
    End Property
    Friend Shared Function GetGridSystem(f As NEHnonPertub) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.GridSystem
    End Function
    Friend Shared Function GetNmaschControl(f As NEHnonPertub) As System.Windows.Forms.TextBox
        Return f.NMASCH
    End Function
    Friend Shared Function GetFgSchedule(f As NEHnonPertub) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.FgSchedule
    End Function
    Friend Shared Function GetNaufControl(f As NEHnonPertub) As System.Windows.Forms.TextBox
        Return f.NAUF
    End Function
    Friend Shared Function GetList1(f As NEHnonPertub) As C1.Win.C1FlexGrid.C1FlexGrid
        Return f.List1
    End Function
    Friend Shared Function GetPomGantt1(f As NEHnonPertub) As POMGantt
        Return f.PomGantt1
    End Function
    Friend Shared Function GetButton1Accessor(f As NEHnonPertub) As System.Windows.Forms.Button
        Return f.Button1
    End Function
    Friend Shared Function GetStatusLabel(f As NEHnonPertub) As System.Windows.Forms.ToolStripStatusLabel
        Return f.ToolStripStatusLabel1
    End Function
    Friend Shared Function GetOpenFileDialog(f As NEHnonPertub) As System.Windows.Forms.OpenFileDialog
        Return f.OpenFileDialog1
    End Function

End Class
End Namespace
