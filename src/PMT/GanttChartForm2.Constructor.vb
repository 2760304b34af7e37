' Holds the form's numeric working arrays and builds the form. The constructor runs the designer
' setup, adds a help menu entry, and sets the captions of the optimization, export and tab
' controls. AllesInit resets the grids and copies from _resultValues, so _resultValues must be
' filled before AllesInit is called. Array bounds in VB are inclusive, so (10, 40) gives rows 0 to
' 10 and columns 0 to 40.
Imports Lassalle.Flow
Namespace PMT
Partial Public Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

    Dim Column3Values(10) As Single
    Dim Column4Values(10) As Single
    Dim _minLevels(10) As Single
    Dim _maxLevels(10) As Single
    Dim _periodCost(10) As Single
    Dim _nodalValues(10, 40) As Single
    Dim ResultCosts(400) As Single
    Dim SubtotalCosts(400) As Single

    Dim ItemIndices(400) As Integer
    Dim _fixedFlags(400) As Integer
    Dim Labels(400) As String

    Dim _resultValues(40) As Single
    Dim _periodLabels(10) As String

    Dim _isChanged As Boolean = False
    Dim _isDirty2 As Boolean = False
    Dim _isDirty As Boolean = False
    Dim _capacityMatrix(10, 40) As Integer
    Dim ValueGrid(10, 42) As Single
    Dim ParentIndex(40) As Integer
    Dim _assignmentMatrix(10, 40) As Integer
    Dim _costMatrix(10, 40) As Single
    Dim _columnScales(40) As Single
    Dim _inventoryMatrix(10, 40) As Single
    Dim _marginalCosts(10, 40) As Single
    Dim CostGrid(10, 40) As Single
    Dim _holdingCosts(10) As Single
    Dim CellValues(10, 40) As Single
    Dim _lowerBounds(10, 40) As Single
    Dim Column0Values(40) As Single
    Dim Column1Values(10) As Single
    Dim Column2Values(10) As Single
    Dim _leadTimes(10) As Single


    Sub AllesInit()
        Dim QRAI As Integer
        Dim AL As Integer

        ' ParentIndex, Column0Values and _resultValues all run from 0 to 40, so every index is
        ' copied one to one.
        For AL = 0 To 40
            ParentIndex(AL) = 0
            Column0Values(AL) = _resultValues(AL)
        Next AL

        ' Only rows 1 to 10 are reset, so row 0 keeps its old values. Columns 41 and 42 of
        ' ValueGrid are not cleared either.
        For QRAI = 1 To 10
            Column3Values(QRAI) = 1.0
            For AL = 0 To 40
                ValueGrid(QRAI, AL) = 0.0
                CostGrid(QRAI, AL) = 0.0
            Next AL
        Next QRAI

        GetStatusLabel(Me).Text = ""

    End Sub

    Sub New()

        ' Aufruf ist für den Windows Form - Designer erforderlich.
        InitializeComponent()
        JoinDesignerNames()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Try

            Dim RowAnz As Integer
            Dim newitem As New ToolStripMenuItem

            With newitem
                .Text = ResolveLookupValue(2650)
                ' The font keeps its name, style and unit but is made two units larger, so the
                ' entry stands out.
                .Font = New Font(.Font.Name, .Font.Size + 2.0F, .Font.Style, .Font.Unit)
                AddHandler newitem.Click, AddressOf HelpMenuClick
            End With

            RowAnz = GetMenuStrip(Me).Items.Count
            ' The entry goes just before the last existing item. With five items it lands at index
            ' 4, ahead of the final one.
            GetMenuStrip(Me).Items.Insert(RowAnz - 1, newitem)

        Catch ex As Exception
        End Try

        GetOnlineOptimizeMenuItem(Me).Text = ResourceKeys.CellText.r1pBuGA1IPN
        GetAmplLocalFileMenuItem(Me).Text = ResourceKeys.CellText.zvFBjaSJJh2
        GetAmplNeosFileMenuItem(Me).Text = ResourceKeys.CellText.ixSBjzHF3O6
        GetGamsFileMenuItem(Me).Text = ResourceKeys.CellText.GXuBuVqFQFV
        GetGamsResultImportMenuItem(Me).Text = ResourceKeys.CellText.acxBurvQCLg
        GetOptimizationMenuItem(Me).Text = ResourceKeys.CellText.BBGBuu5pOpk
        ' Both save captions share this prefix and differ only in the looked-up suffix.
        GetSaveGanttMenuItem(Me).Text = ResourceKeys.CellText.N7IBVvthj7w & ResolveLookupValue(39158)
        GetSaveGanttSvgMenuItem(Me).Text = ResourceKeys.CellText.N7IBVvthj7w & ResolveLookupValue(26748)
        GetCopyGanttMenuItem(Me).Text = ResourceKeys.CellText.LgIBV8PF0cw
        GetPythonModelMenuItem(Me).Text = ResourceKeys.CellText.DYjBuIWF4Dd
        GetFirstTabPage(Me).Text = ResourceKeys.CellText.NQhBuTJegsL

    End Sub

End Class
End Namespace
