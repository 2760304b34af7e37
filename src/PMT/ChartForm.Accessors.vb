Namespace PMT
''' <summary>
''' Accessors of ChartForm. The designer piece reaches every control through a pair
''' SetX(Me, control) / GetX(Me); each pair reads and writes the form's field of that control.
''' </summary>
Partial Public Class ChartForm

    ''' <summary>
    ''' The period being entered (1 at start). The pieces name it three ways: MaxFirstArraysDim (the
    ''' field), _currentIndex (load handler) and _entryCount (calculation).
    ''' </summary>
    Private Property _currentIndex As Integer
        Get
            Return MaxFirstArraysDim
        End Get
        Set(value As Integer)
            MaxFirstArraysDim = value
        End Set
    End Property

    Private Property _entryCount As Integer
        Get
            Return MaxFirstArraysDim
        End Get
        Set(value As Integer)
            MaxFirstArraysDim = value
        End Set
    End Property

    Friend Shared Sub SetSizerPanel(form As ChartForm, value As C1.Win.C1Sizer.C1Sizer)
        form.C1Sizer1 = value
    End Sub

    Friend Shared Sub SetChartView(form As ChartForm, value As C1.Win.Chart.FlexChart)
        form.FlexChart1 = value
    End Sub

    Friend Shared Sub SetSecondaryGrid(form As ChartForm, value As C1.Win.C1FlexGrid.C1FlexGrid)
        form.list2 = value
    End Sub

    Friend Shared Sub SetPrimaryGrid(form As ChartForm, value As C1.Win.C1FlexGrid.C1FlexGrid)
        form.list1 = value
    End Sub

    Friend Shared Sub SetLayoutPanel(form As ChartForm, value As System.Windows.Forms.TableLayoutPanel)
        form.TableLayoutPanel1 = value
    End Sub

    Friend Shared Sub SetSourceTextBox(form As ChartForm, value As System.Windows.Forms.TextBox)
        form.DjTextBox = value
    End Sub

    Friend Shared Sub SetPathTextBox(form As ChartForm, value As System.Windows.Forms.TextBox)
        form.CpTextBox = value
    End Sub

    Friend Shared Sub SetClientTextBox(form As ChartForm, value As System.Windows.Forms.TextBox)
        form.ClTextBox = value
    End Sub

    Friend Shared Sub SetReferenceTextBox(form As ChartForm, value As System.Windows.Forms.TextBox)
        form.CrTextBox = value
    End Sub

    Friend Shared Sub SetLabelTop(form As ChartForm, value As System.Windows.Forms.Label)
        form.Label1 = value
    End Sub

    Friend Shared Sub SetLabelMiddle(form As ChartForm, value As System.Windows.Forms.Label)
        form.Label2 = value
    End Sub

    Friend Shared Sub SetLabelBottom(form As ChartForm, value As System.Windows.Forms.Label)
        form.Label3 = value
    End Sub

    Friend Shared Sub SetLabelFooter(form As ChartForm, value As System.Windows.Forms.Label)
        form.Label4 = value
    End Sub

    Friend Shared Sub SetActionButton(form As ChartForm, value As System.Windows.Forms.Button)
        form.Button1 = value
    End Sub

    Friend Shared Sub SetMainMenuStrip(form As ChartForm, value As System.Windows.Forms.MenuStrip)
        form.MenuStrip1 = value
    End Sub

    Friend Shared Sub SetExitMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.EndeToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetGridContextMenu(form As ChartForm, value As System.Windows.Forms.ContextMenuStrip)
        form.ContextMenuStrip1 = value
    End Sub

    Friend Shared Sub SetCopyMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.KopierenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetCopyTeXMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.TeXFormatInsClipboardToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetSaveExcelMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.ExcelDateiSpeichernToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetPrintMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.DruckenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetChartContextMenu(form As ChartForm, value As System.Windows.Forms.ContextMenuStrip)
        form.ContextMenuStrip2 = value
    End Sub

    Friend Shared Sub SetSaveImageMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.BildSpeichernToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetCopyImageMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.BildKopierenToolStripMenuItem = value
    End Sub

    Friend Shared Sub SetPrintImageMenuItem(form As ChartForm, value As System.Windows.Forms.ToolStripMenuItem)
        form.BildDruckenToolStripMenuItem = value
    End Sub

    Friend Shared Sub ApplyErrorProvider(form As ChartForm, value As System.Windows.Forms.ErrorProvider)
        form.ErrorProvider1 = value
    End Sub

    Friend Shared Function GetChartView(form As ChartForm) As C1.Win.Chart.FlexChart
        Return form.FlexChart1
    End Function

    Friend Shared Function GetLayoutPanel(form As ChartForm) As System.Windows.Forms.TableLayoutPanel
        Return form.TableLayoutPanel1
    End Function

    Friend Shared Function GetSizerPanel(form As ChartForm) As C1.Win.C1Sizer.C1Sizer
        Return form.C1Sizer1
    End Function

    Friend Shared Function GetMainMenuStrip(form As ChartForm) As System.Windows.Forms.MenuStrip
        Return form.MenuStrip1
    End Function

    Friend Shared Function GetSecondaryGrid(form As ChartForm) As C1.Win.C1FlexGrid.C1FlexGrid
        Return form.list2
    End Function

    Friend Shared Function GetPrimaryGrid(form As ChartForm) As C1.Win.C1FlexGrid.C1FlexGrid
        Return form.list1
    End Function

    Friend Shared Function GetFirstLabel(form As ChartForm) As System.Windows.Forms.Label
        Return form.Label1
    End Function

    Friend Shared Function GetSecondLabel(form As ChartForm) As System.Windows.Forms.Label
        Return form.Label2
    End Function

    Friend Shared Function GetThirdLabel(form As ChartForm) As System.Windows.Forms.Label
        Return form.Label3
    End Function

    Friend Shared Function GetFourthLabel(form As ChartForm) As System.Windows.Forms.Label
        Return form.Label4
    End Function

    Friend Shared Function GetFirstButton(form As ChartForm) As System.Windows.Forms.Button
        Return form.Button1
    End Function

    Friend Shared Function GetGridContextMenu(form As ChartForm) As System.Windows.Forms.ContextMenuStrip
        Return form.ContextMenuStrip1
    End Function

    Friend Shared Function GetDjControl(form As ChartForm) As System.Windows.Forms.TextBox
        Return form.DjTextBox
    End Function

    Friend Shared Function GetCrControl(form As ChartForm) As System.Windows.Forms.TextBox
        Return form.CrTextBox
    End Function

    Friend Shared Function GetCpControl(form As ChartForm) As System.Windows.Forms.TextBox
        Return form.CpTextBox
    End Function

    Friend Shared Function GetClControl(form As ChartForm) As System.Windows.Forms.TextBox
        Return form.ClTextBox
    End Function

    Friend Shared Function GetPrintImageMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.BildDruckenToolStripMenuItem
    End Function

    Friend Shared Function GetChartContextMenu(form As ChartForm) As System.Windows.Forms.ContextMenuStrip
        Return form.ContextMenuStrip2
    End Function

    Friend Shared Function GetTeXClipboardMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.TeXFormatInsClipboardToolStripMenuItem
    End Function

    Friend Shared Function GetSaveImageMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.BildSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetPrintMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.DruckenToolStripMenuItem
    End Function

    Friend Shared Function GetExcelSaveMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.ExcelDateiSpeichernToolStripMenuItem
    End Function

    Friend Shared Function GetEndeMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.EndeToolStripMenuItem
    End Function

    Friend Shared Function GetCopyMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.KopierenToolStripMenuItem
    End Function

    Friend Shared Function GetCopyImageMenuItem(form As ChartForm) As System.Windows.Forms.ToolStripMenuItem
        Return form.BildKopierenToolStripMenuItem
    End Function

    Friend Shared Function GetErrorProvider(form As ChartForm) As System.Windows.Forms.ErrorProvider
        Return form.ErrorProvider1
    End Function

    Friend ReadOnly Property SourceTextBox As TextBox
        Get
            Return DjTextBox
        End Get
    End Property

    Friend ReadOnly Property PathTextBox As TextBox
        Get
            Return CpTextBox
        End Get
    End Property

    Friend ReadOnly Property ClientTextBox As TextBox
        Get
            Return ClTextBox
        End Get
    End Property

    Friend ReadOnly Property ReferenceTextBox As TextBox
        Get
            Return CrTextBox
        End Get
    End Property

    ''' <summary>Fixes the first columns of a column collection (the callers pass Cols).</summary>
    Friend Shared Sub SetFixedColumns(cols As Object, value As Integer)
        DirectCast(cols, C1.Win.C1FlexGrid.ColumnCollection).Fixed = value
    End Sub
End Class
End Namespace
