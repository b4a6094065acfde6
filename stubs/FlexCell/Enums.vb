' Stands in for the FlexCell grid control: the enumerations that the program names.
Namespace FlexCell

    ''' <summary>Horizontal part then vertical part; 0 lets the grid choose (text left, numbers right).</summary>
    Public Enum AlignmentEnum
        General = 0
        GeneralTop = 1
        GeneralCenter = 2
        GeneralBottom = 3
        LeftTop = 4
        LeftCenter = 5
        LeftBottom = 6
        CenterTop = 7
        CenterCenter = 8
        CenterBottom = 9
        RightTop = 10
        RightCenter = 11
        RightBottom = 12
        CenterGeneral = 13
        CenterLeft = LeftCenter
        MiddleCenter = CenterCenter
        flexAlignCenterCenter = CenterCenter
    End Enum

    ''' <summary>Edges of a cell or range; flags that can be combined.</summary>
    <Flags()>
    Public Enum EdgeEnum
        Left = 1
        Top = 2
        Right = 4
        Bottom = 8
        DiagonalDown = 16
        DiagonalUp = 32
        InsideVertical = 64
        InsideHorizontal = 128
        CellLeft = 256
        CellRight = 512
        Outside = Left Or Top Or Right Or Bottom
        Inside = InsideVertical Or InsideHorizontal
        LeftMostEdge = Left
        TopMostEdge = Top
        RightmostEdge = Right
        BottommostEdge = Bottom
        flexEdgeLeft = Left
        flexEdgeTop = Top
        flexEdgeRight = Right
        flexEdgeBottom = Bottom
        flexEdgeVertical = InsideVertical
        flexEdgeHorizontal = InsideHorizontal
        edgeLeft = Left
        edgeTop = Top
        edgeRight = Right
        edgeBottom = Bottom
        edgeDiagonal = DiagonalDown
        edgeDiagonal2 = DiagonalUp
        edgeVertical = InsideVertical
        edgeHorizontal = InsideHorizontal
    End Enum

    Public Enum LineStyleEnum
        None = 0
        Thin = 1
        Thick = 2
        flcThin = Thin
        Solid = Thin
        flexLineIn = Thin
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        [Single] = FixedSingle
    End Enum

    ''' <summary>TextBox edits text, ComboBox picks from the column's list, CheckBox ticks, Button and
    ''' TimeEditor raise ButtonClick (TimeEditor also edits as text).</summary>
    Public Enum CellTypeEnum
        TextBox = 0
        ComboBox = 1
        CheckBox = 2
        Numeric = 3
        Button = 4
        TimeEditor = 5
        flexCellTypeTextBox = TextBox
    End Enum

    ''' <summary>Where Enter moves the active cell after an edit.</summary>
    Public Enum MoveToEnum
        Down = 0
        Right = 1
    End Enum

    Public Enum ResizeEnum
        None = 0
        Columns = 1
        flexResizeColumns = Columns
    End Enum

    Public Enum SelectionModeEnum
        Free = 0
        ByRow = 1
    End Enum

    Public Enum SortEnum
        flexAscending = 0
        flexDescending = 1
    End Enum

    ''' <summary>Generic compares numbers as numbers and other text as text.</summary>
    Public Enum SortTypeEnum
        flexSortGeneric = 0
    End Enum

    Public Enum TextOrientationEnum
        Normal = 0
        Rotate90 = 1
        Rotate = Rotate90
    End Enum

    Public Enum FixedRowColStyleEnum
        Raised = 0
        Flat = 1
    End Enum

    ''' <summary>What Ctrl+V may paste into the grid.</summary>
    Public Enum ClipboardDataEnum
        None = 0
        Text = 1
        All = 2
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        Fast = 1
    End Enum

    Public Enum FocusRectEnum
        None = 0
        Solid = 1
    End Enum

End Namespace
