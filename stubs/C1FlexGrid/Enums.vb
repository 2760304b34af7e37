' Enumerations of the C1FlexGrid stand-in. Member names and values follow the ComponentOne
' library as far as the calling code needs them (see shared/thirdparty/C1FlexGrid.md).

Namespace Global.C1.Win.C1FlexGrid

    ''' <summary>Text alignment of a cell. "General" aligns numbers right and text left.</summary>
    ''' <summary>What Ctrl+C copies besides the cells' text.</summary>
    Public Enum ClipboardCopyModeEnum
        [Default] = 0
    End Enum

    ''' <summary>How the outline tree is drawn.</summary>
    Public Enum TreeStyleFlags
        None = 0
        CompleteLeaf = 15
    End Enum

    Public Enum TextAlignEnum
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
        GeneralTop = 9
        GeneralCenter = 10
        GeneralBottom = 11
    End Enum

    ''' <summary>Border style of a cell (CellStyle.Border.Style).</summary>
    Public Enum BorderStyleEnum
        None = 0
        Flat = 1
        [Double] = 2
        Raised = 3
        Inset = 4
        Groove = 5
        Fillet = 6
        Dotted = 7
    End Enum

    Public Enum AllowSortingEnum
        None = 0
        SingleColumn = 1
        MultiColumn = 2
    End Enum

    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        RestrictRows = 2
        RestrictCols = 3
        RestrictAll = 4
        FixedOnly = 5
        Spill = 6
        Nodes = 7
        Custom = 8
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
        ColumnsUniform = 4
        RowsUniform = 5
        BothUniform = 6
    End Enum

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AutoSearchEnum
        None = 0
        FromTop = 1
        FromCursor = 2
    End Enum

    Public Enum HighLightEnum
        Never = 0
        Always = 1
        WithFocus = 2
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum

    <Flags>
    Public Enum DrawCellFlags
        Background = 1
        Border = 2
        Content = 4
        All = 7
    End Enum

    <Flags>
    Public Enum ClearFlags
        Content = 1
        Style = 2
        UserData = 4
        All = 7
    End Enum

    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
        TSChecked = 3
        TSUnchecked = 4
        TSGrayed = 5
    End Enum

    Public Enum AggregateEnum
        None = 0
        Sum = 1
        Percent = 2
        Count = 3
        Average = 4
        Max = 5
        Min = 6
        Std = 7
        Var = 8
        StdPop = 9
        VarPop = 10
    End Enum

    <Flags>
    Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
        AsDisplayed = 4
        IgnoreCase = 8
        UseColSort = 16
    End Enum

    <Flags>
    Public Enum AutoSizeFlags
        None = 0
        IgnoreHidden = 1
        SameSize = 2
        IgnoreMerged = 4
    End Enum

    ''' <summary>Options of SaveExcel / SaveGrid / LoadGrid.</summary>
    <Flags>
    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        VisibleOnly = 2
        SelectedRowsOnly = 4
        AsDisplayed = 8
        OpenXml = 256
    End Enum

    ''' <summary>File formats of SaveGrid / LoadGrid.</summary>
    Public Enum FileFormatEnum
        TextComma = 0
        TextTab = 1
        TextCustom = 2
        Excel = 3
    End Enum

    ''' <summary>Options of PrintGrid.</summary>
    <Flags>
    Public Enum PrintGridFlags
        ActualSize = 0
        FitToPageWidth = 1
        FitToPage = 2
        ShowPreviewDialog = 4
        ShowPageSetupDialog = 8
        ShowPrintDialog = 16
        ExtendLastCol = 32
    End Enum

    <Flags>
    Public Enum EditFlags
        None = 0
        AutoSearch = 1
        CycleOnDoubleClick = 2
        MultiLine = 4
        ExitOnLeftRightKeys = 8
        UseMnemonic = 16
        DelayedCommit = 32
        All = 63
    End Enum

End Namespace

Namespace Global.C1.Win.C1FlexGrid.Util.BaseControls

    ''' <summary>Border of the whole control (C1FlexGrid.BorderStyle).</summary>
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        Light3D = 3
        XpThemes = 4
    End Enum

End Namespace

' Namespaces that src imports but takes no symbol from: they only have to exist.
Namespace Global.C1.Win.C1FlexGrid.ImportExport
    Friend NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
Namespace Global.C1.Win.C1FlexGrid.Classic
    Friend NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
Namespace Global.C1.Win.C1FlexGrid.Resizing
    Friend NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
Namespace Global.C1.Win.C1FlexGrid.Framework
    Friend NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
Namespace Global.C1.Win.FlexGrid
    Friend NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
Namespace Global.C1.C1FlexGrid
    Friend NotInheritable Class NamespacePlaceholder
    End Class
End Namespace
