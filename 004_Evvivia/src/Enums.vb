''' <summary>
''' Declares named integer sets used as option values; none of the code here runs. Some sets mirror
''' others: ADOXType and ColumnDataTypeEnum share member names but not numbers, while
''' ImageMapTypeEnum and DataMapTypeEnum match name for name and value for value, as do
''' ExtendColumnTypeEnum and ExtendTypeEnum. A variable of any of these types that is never assigned
''' holds 0, so the member whose value is 0 acts as the default. ColumnDataTypeEnum and DataRowState
''' have no member for 0, so an unset value of those types names nothing.
''' </summary>
Public Enum ADOXType
    [String] = 0
    DateTime = 1
    [Boolean] = 2
    Text = 3
    [Integer] = 4
    [Long] = 5
    [Short] = 6
    [Byte] = 7
    [Double] = 8
    [Single] = 9
    [Decimal] = 10
End Enum

Public Enum DockAreaEnum
    Left = 0
    Right = 1
    Top = 2
    Bottom = 3
End Enum

''' <summary>
''' Waiting is 0, so a state that was never set reads as Waiting.
''' </summary>
Public Enum AsyncStateEnum
    Waiting = 0
    Running = 1
    Cancel = 2
End Enum

''' <summary>
''' None is 0, so an unset barcode type means no barcode; the real types take 1 to 9 but are listed
''' out of numeric order.
''' </summary>
Public Enum BarCodeEnum
    Codabar = 5
    Code128 = 3
    Code39 = 1
    Code93 = 2
    CodeI2of5 = 4
    Ean13 = 7
    Ean8 = 8
    PostNet = 6
    UpcA = 9
    None = 0
End Enum

Public Enum BarDirectionEnum
    Normal = 0
    Up = 1
    Down = 2
End Enum

''' <summary>
''' XYPlot is 0 and so is the type an unset value gives; the members are listed alphabetically,
''' while the values run 0 to 12 with no gaps.
''' </summary>
Public Enum ChartTypeEnum
    Area = 3
    Bar = 2
    Bubble = 6
    Candle = 9
    Gantt = 10
    Hilo = 7
    HiloOpenClose = 8
    Histogram = 12
    Pie = 1
    Polar = 4
    Radar = 5
    [Step] = 11
    XYPlot = 0
End Enum

''' <summary>
''' The numbers are widely spaced, so a value can't be cast to or from ADOXType; String is 0 there
''' but 202 here, and Decimal is 10 there but 131 here.
''' </summary>
Public Enum ColumnDataTypeEnum
    [String] = 202
    DateTime = 7
    [Boolean] = 11
    Text = 203
    [Integer] = 3
    [Long] = 20
    [Short] = 2
    [Byte] = 17
    [Double] = 5
    [Single] = 4
    [Decimal] = 131
End Enum

''' <summary>
''' Compare LabelCompassEnum: North 0 and East 2 agree, but South is 1 here and 4 there, so the two
''' sets can't be cast to each other.
''' </summary>
Public Enum CompassEnum
    West = 3
    East = 2
    South = 1
    North = 0
End Enum

''' <summary>
''' Codes run 0 to 35 without gaps, jump to 228 to 233, and end at Identify 250, the same number as
''' RibbonItemTypeEnum.Identify.
''' </summary>
Public Enum ControlTypeEnum
    Label = 0
    TextBox = 1
    Button = 2
    CheckBox = 3
    RadioButton = 4
    ComboBox = 5
    NumericComboBox = 6
    TopicBar = 7
    DateTimePicker = 8
    ListBox = 9
    CheckedListBox = 10
    GroupBox = 11
    Panel = 12
    SplitContainer = 13
    PictureBox = 14
    TabControl = 15
    TreeView = 16
    ProgressBar = 17
    Chart = 18
    PictureViewer = 19
    FileManager = 20
    ColorLabel = 21
    CheckedComboBox = 22
    NavBar = 23
    DataList = 24
    WebBrowser = 25
    Painter = 26
    Line = 27
    BarCode = 28
    QRCode1 = 29
    DropDownBox = 30
    Calendar = 31
    TrackBar = 32
    RecordGrid = 33
    TimeSpanBox = 34
    FullPath = 35
    MainForm = 228
    Form = 229
    MainTable1 = 230
    Table = 231
    MemoEditBox = 232
    DropDownForm = 233
    Identify = 250
End Enum

''' <summary>
''' The values follow the alphabetical order of the names, from AppStarting 0 to WaitCursor 27.
''' </summary>
Public Enum CursorEnum
    AppStarting = 0
    Arrow = 1
    Cross = 2
    [Default] = 3
    Hand = 4
    Help = 5
    HSplit = 6
    IBeam = 7
    No = 8
    NoMove2D = 9
    NoMoveHoriz = 10
    NoMoveVert = 11
    PanEast = 12
    PanNE = 13
    PanNorth = 14
    PanNW = 15
    PanSE = 16
    PanSouth = 17
    PanSW = 18
    PanWest = 19
    SizeAll = 20
    SizeNESW = 21
    SizeNS = 22
    SizeNWSE = 23
    SizeWE = 24
    UpArrow = 25
    VSplit = 26
    WaitCursor = 27
End Enum

Public Enum DisplayTypeEnum
    Show = 0
    Hide = 1
    Exclude = 2
    ExcludeHoles = 3
End Enum

Public Enum FitTypeEnum
    Line = 0
    Spline = 1
    Beziers = 2
End Enum

''' <summary>
''' Members 0 to 5 carry Chinese names; DropDownForm follows as 6.
''' </summary>
Public Enum FormStyleEnum
    并列 = 0
    停靠 = 1
    独立 = 2
    模式 = 3
    共有 = 4
    主窗口 = 5
    DropDownForm = 6
End Enum

Public Enum FtpCompareModeEnum
    Auto = 0
    Local = 1
    Remote = 2
End Enum

''' <summary>
''' Histogram is 0 and so is the type an unset value gives, although it is listed second.
''' </summary>
Public Enum HistogramTypeEnum
    FrequencyGraph = 1
    Histogram = 0
    SteppedFrequencyGraph = 2
End Enum

''' <summary>
''' Normal, not None, is 0, so an unset value means Normal; None is the highest value, 4.
''' </summary>
Public Enum ImageSizeMode
    Normal = 0
    CenterImage = 1
    StretchImage = 2
    Zoom = 3
    None = 4
End Enum

''' <summary>
''' Values 0 to 7 go clockwise from North, so NorthEast is 1, East 2, South 4 and NorthWest 7;
''' Radial 8, Orthogonal 9 and Auto 10 follow.
''' </summary>
Public Enum LabelCompassEnum
    Auto = 10
    East = 2
    North = 0
    NorthEast = 1
    NorthWest = 7
    Orthogonal = 9
    Radial = 8
    South = 4
    SouthEast = 3
    SouthWest = 5
    West = 6
End Enum

''' <summary>
''' Solid is 0, so an unset style is solid; None is the highest value, 5.
''' </summary>
Public Enum DashStyleEnum
    Dash = 1
    DashDot = 3
    DashDotDot = 4
    dot = 2
    Solid = 0
    None = 5
End Enum

Public Enum MarkShapeEnum
    Box = 1
    Circle = 11
    Cross = 9
    DiagCross = 10
    Diamond = 4
    Dot = 2
    HorizontalLine = 8
    InvertedTri = 5
    None = 0
    OpenDiamond = 14
    OpenInvertedTri = 15
    OpenTri = 13
    Square = 12
    Star = 6
    Tri = 3
    VerticalLine = 7
End Enum

''' <summary>
''' The Chinese-named members take 0 to 6 and the English ones 7 to 12; each Checked member is its
''' plain counterpart plus 3, so CheckedInt 11 is Int 8 plus 3.
''' </summary>
Public Enum NumericTypeEnum
    整数 = 0
    长整数 = 1
    短整数 = 2
    微整数 = 3
    双精度小数 = 4
    单精度小数 = 5
    高精度小数 = 6
    [String] = 7
    Int = 8
    [Double] = 9
    CheckedString = 10
    CheckedInt = 11
    CheckedDouble = 12
End Enum

''' <summary>
''' Ribbon parts and commands take 0 to 29, context-menu items start at 128, and Identify is 250.
''' </summary>
Public Enum RibbonItemTypeEnum
    Ribbon = 0
    ApplicationMenu = 1
    QAT = 2
    ConfigBar = 3
    PaperList = 4
    Tab = 5
    WindowList = 6
    Group = 7
    ToggleGroup = 8
    ToolBar = 9
    Button = 10
    CheckBox = 11
    ColorPicker = 12
    ComboBox = 13
    TextBox = 14
    FontComboBox = 15
    Label = 16
    MenuButton = 17
    Separator = 18
    SplitButton = 19
    ToggleButton = 20
    TableViewList = 21
    GroupTableList = 22
    CrossTableList = 23
    SubtotalModeList = 24
    ExcelReportList = 25
    CodeReportList = 26
    DatePicker = 27
    NumericBox = 28
    ProgressBar = 29
    ContextMenu = 128
    ContextCommand = 129
    ContextCommandMenu = 130
    Identify = 250
End Enum

Public Enum RibbonPaneEnum
    Left = 0
    Right = 1
    Bottom = 2
End Enum

Public Enum SameSizeTypeEnum
    Size = 0
    Height = 1
    Width = 2
End Enum

Public Enum SameSpaceTypeEnum
    Horizontal = 0
    Vertical = 1
End Enum

''' <summary>
''' The sides take 0 to 3 in the order Left, Top, Right, Bottom, unlike DockAreaEnum's Left, Right,
''' Top, Bottom; the corners take 4 to 7.
''' </summary>
Public Enum SizerDirection
    Left = 0
    Top = 1
    Right = 2
    Bottom = 3
    LeftTop = 4
    RightTop = 5
    LeftBottom = 6
    RightBottom = 7
End Enum

Public Enum TextImageRelationEnum
    Automatic = 0
    ImageAboveText = 1
    ImageBeforeText = 2
End Enum

Public Enum VisualStyleEnum
    Office2007Blue = 0
    Office2007Silver = 1
    Office2007Black = 2
    Windows = 3
End Enum

''' <summary>
''' Three-state flag. Default (also 默认 and Null) is the unset value 0; T and F are other names
''' of True and False, and so is FalseString of False.
''' </summary>
Public Enum BooleanEnum
    ''' <summary>
    ''' Several names share one value, so turning a value back into a name can't tell which alias
    ''' was written.
    ''' </summary>
    [Default] = 0
    默认 = 0
    Null = 0
    [True] = 1
    [False] = 2
    T = 1
    F = 2
    FalseString = 2
End Enum

''' <summary>
''' The C1FlexGrid TextAlignEnum shifted up by one (Col.TextAlignFixed adds 1), so 0 is General.
''' </summary>
Public Enum TextAlignEnum
    General = 0
    LeftTop = 1
    LeftCenter = 2
    LeftBottom = 3
    CenterTop = 4
    CenterCenter = 5
    CenterBottom = 6
    RightTop = 7
    RightCenter = 8
    RightBottom = 9
    GeneralTop = 10
    GeneralCenter = 11
    GeneralBottom = 12
End Enum

''' <summary>
''' One member for each of the shared date/time editors in ProjectGlobals; DD is the plain date.
''' </summary>
Public Enum DateTimeFormatEnum
    DD = 0
    SimpleDate = 1
    ShortTime = 2
    LongTime = 3
    DateTime = 4
    DateLongTime = 5
    SimpleDateTime = 6
    SimpleDateLongTime = 7
End Enum

Public Enum MergeModeEnum
    None = 0
    All = 1
    Selected = 2
End Enum

Public Enum TableTypeEnum
    Normal = 0
    Query = 1
End Enum

Public Enum PeriodEnum
    None = 0
    Day = 1
    Week = 2
    Month = 3
End Enum

''' <summary>
''' Both is 3, which equals Horizontal 1 Or Vertical 2.
''' </summary>
Public Enum GridLineDirectionEnum
    None = 0
    Horizontal = 1
    Vertical = 2
    Both = 3
End Enum

''' <summary>
''' SolidVertical is 0, the DefaultValue of LineControl.Ditection.
''' </summary>
Public Enum LineDirectionEnum
    SolidVertical = 0
    SolidHorizontal = 1
End Enum

Public Enum SplashFormStateEnum
    Unloaded = 0
    Loaded = 1
End Enum

Public Enum ImageMapTypeEnum
    [String] = 0
    Int = 1
    [Double] = 2
End Enum

Public Enum DataMapTypeEnum
    [String] = 0
    Int = 1
    [Double] = 2
End Enum

Public Enum AggregateEnum
    None = 0
    Sum = 1
    Count = 2
    Average = 3
    Max = 4
    Min = 5
End Enum

''' <summary>
''' The part of the grid a context menu was opened on.
''' </summary>
Public Enum HitTypeEnum
    None = 0
    Cell = 1
    ColumnHeader = 2
    RowHeader = 3
End Enum

Public Enum UserTypeEnum
    User = 0
    Administrator = 1
    Developer = 2
End Enum

''' <summary>
''' As in GridLineDirectionEnum, Both is 3, the Or of ParentToChild 1 and ChildToParent 2.
''' </summary>
Public Enum RelationPathEnum
    None = 0
    ParentToChild = 1
    ChildToParent = 2
    Both = 3
End Enum

Public Enum ExtendColumnTypeEnum
    None = 0
    File = 1
    Image = 2
End Enum

Public Enum ExtendTypeEnum
    None = 0
    File = 1
    Image = 2
End Enum

Public Enum TableViewSettingEnum
    [Default] = 0
    Custom = 1
End Enum

Public Enum DateGroupEnum
    None = 0
    Year = 1
    Quarter = 2
    Month = 3
    Week = 4
    Day = 5
End Enum

''' <summary>
''' The kinds of named lists a table keeps (the same kinds as RibbonItemTypeEnum 21-26).
''' </summary>
Public Enum ExtendTablePropertyTypeEnum
    ''' <summary>
    ''' Adding 21 gives the matching RibbonItemTypeEnum member: TableView 0 gives TableViewList 21,
    ''' and CodeReport 5 gives CodeReportList 26.
    ''' </summary>
    TableView = 0
    GroupTable = 1
    CrossTable = 2
    SubtotalMode = 3
    ExcelReport = 4
    CodeReport = 5
End Enum

''' <summary>
''' How the tables docked in one area are arranged.
''' </summary>
Public Enum DockArrageTypeEnum
    Tab = 0
    Horizontal = 1
    Vertical = 2
End Enum

''' <summary>
''' All is 0 and the others count up 1 to 4, unlike DataRowState (Added 4, Modified 16), so
''' converting between the two needs an explicit mapping.
''' </summary>
Public Enum StateFilterEnum
    All = 0
    Added = 1
    Modified = 2
    Deleted = 3
    Unchanged = 4
End Enum

Public Enum TableState
    Normal = 0
    Design = 1
End Enum

''' <summary>
''' WinForm.ComboBox assigns it to the editor's WinForms AutoCompleteMode, which converts by
''' number: ComboBox is 3 there (SuggestAppend).
''' </summary>
Public Enum AutoCompleteMode
    None = 0
    ComboBox = 3
End Enum

''' <summary>
''' The state of a data row, with the values of System.Data.DataRowState.
''' </summary>
Public Enum DataRowState
    Detached = 1
    Unchanged = 2
    Added = 4
    Deleted = 8
    Modified = 16
End Enum
