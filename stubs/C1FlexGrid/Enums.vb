' Stand-in for the C1FlexGrid grid control (not the vendor's code): the enumerations the parts name.
' Only the members the code uses are here. Where the code passes a number instead of a name, the value
' is taken from that call: AllowMerging = 1 is commented "flexMergeFree", FocusRect = 0 "flexFocusNone",
' Cols(n).Sort = 1 sorts ascending, Sort(16, c1, c2) is commented as sorting by each column's own Sort,
' and SaveExcel(..., 1 + 2) / CType(51, FileFlags) stand where other calls pass IncludeFixedCells Or
' VisibleOnly (Or IncludeMergedRanges Or NoFreezing).
Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
    End Enum

    Public Enum AllowSortingEnum
        None = 0
        Free = 1
        SingleColumn = 2
    End Enum

    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        RestrictCols = 2
        FixedOnly = 3
        Spill = 4
        Nodes = 5
        Custom = 6
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
    End Enum

    Public Enum SelectionModeEnum
        [Default] = 0
        Cell = 1
        CellRange = 2
        Row = 3
        RowRange = 4
        ' One caller (015 frmKankiHelp) names this; it selects whole rows like Row.
        ByRow = 3
    End Enum

    Public Enum FocusRectEnum
        None = 0
        Light = 1
        Heavy = 2
    End Enum

    Public Enum HighLightEnum
        Never = 0
        Always = 1
        WithFocus = 2
        ' One caller (008) names this; it means the same as WithFocus.
        WhenFocus = 2
    End Enum

    Public Enum TextAlignEnum
        LeftCenter = 0
        CenterCenter = 1
        RightCenter = 2
        ' Text to the left, numbers to the right.
        GeneralCenter = 3
    End Enum

    Public Enum ImageAlignEnum
        LeftCenter = 0
        CenterCenter = 1
    End Enum

    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
    End Enum

    Public Enum FileFormatEnum
        TextComma = 0
        Excel = 1
    End Enum

    <Flags>
    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        VisibleOnly = 2
        IncludeMergedRanges = 16
        SaveMergedRanges = 16
        LoadMergedRanges = 16
        NoFreezing = 32
    End Enum

    <Flags>
    Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
        IgnoreCase = 4
        UseColSort = 16
    End Enum

    <Flags>
    Public Enum ScrollFlags
        None = 0
        ScrollByRowColumn = 1
        AlwaysVisible = 2
        ShowScrollTips = 4
    End Enum

    ' 021 sets None; 021 frmFloorName sets False, which is None too.
    Public Enum ShowSortPositionEnum
        None = 0
        Both = 1
    End Enum

    Public Enum ShowButtonsEnum
        WhenEditing = 0
    End Enum

    Public Enum BorderDirEnum
        Both = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    Public Enum BorderStyleEnum
        Flat = 0
        None = 1
    End Enum

    Public Enum VisualStyle
        Custom = 0
        Office2010Silver = 1
    End Enum

End Namespace
