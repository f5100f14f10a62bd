Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 表示打印设置
''' </summary>
''' <remarks></remarks>
Public Class PrintInfo

    Private _table As Table

    ''' <summary>
    ''' The default main title holds the [TableCaption] token and is the value named by DefaultValue
    ''' on Title.
    ''' </summary>
    Private Const DefaultTitle As String = "[TableCaption]"
    ''' <summary>
    ''' DefaultValue attributes in this class only tell the designer which values need not be saved.
    ''' They never assign a field, and every field starts at its type default of False, 0 or
    ''' Nothing.
    ''' </summary>
    Private _title As String
    Private _subTitle As String

    ''' <summary>
    ''' The default footer holds the [PageNo] and [PageCount] tokens and is the value named by
    ''' DefaultValue on PageFooter.
    ''' </summary>
    Private Const DefaultPageFooter As String = "||第[PageNo]页，共[PageCount]页"
    Private _pageHeader As String
    Private _pageFooter As String
    Private _pageHeaderLine As Boolean
    Private _pageFooterLine As Boolean
    Private _pageHeaderFont As System.Drawing.Font
    Private _pageFooterFont As System.Drawing.Font
    Private _titleFont As System.Drawing.Font
    Private _subtitleFont As System.Drawing.Font
    Private _spaceAfterPagerHeader As Integer
    Private _spaceBeforePagerFooter As Integer
    Private _spaceAfterTitle As Integer
    Private _spaceAfterSubtitle As Integer
    Private _repeatFixedRows As Boolean
    Private _pageColumns As Integer
    Private _waterMark As String
    Private _repeatFixedCols As Boolean
    Private _printFixedCols As Boolean
    Private _excuteDrawCell As Boolean
    Private _fitIntoPage As Boolean
    Private _wrapMemo As Boolean
    Private _extendMemoRow As Boolean
    Private _onlyPrintTitleOnFirstPage As Boolean
    Private _adjustFontSize As Boolean
    Private _onlySelectedRows As Boolean
    Private _renumber As Boolean
    Private _enableStyle As Boolean
    Private _printTitle As Boolean
    Private _printHeader As Boolean
    Private _printFooter As Boolean
    Private _extendLastCol As Boolean
    Private _directFitIntoPage As Boolean
    Private _directFitIntoOnePage As Boolean
    Private _directExtendLastCol As Boolean
    Private _directPageHeader As String
    Private _directPageFooter As String
    Private _directHighLight As Boolean
    Private _directPrintFooter As Boolean
    Private _directPrintHeader As Boolean
    Private _directPageHeaderFont As System.Drawing.Font

    ''' <summary>
    ''' 获取所在的表
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend ReadOnly Property Table() As Table
        Get
            Return Me._table
        End Get
    End Property


#Region "页面设置"

#Region "页面和纸张"

    ''' <summary>
    ''' 获取或设置使用的打印机名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PrinterName() As String
        Get
            ' The printer name goes through the object returned by PrinterSettings, not through a
            ' field of this class.
            Return Me.PrinterSettings.PrinterName
        End Get
        Set(ByVal value As String)
            Me.PrinterSettings.PrinterName = value
        End Set
    End Property

    ''' <summary>
    ''' 获取纸张的默认设置
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend ReadOnly Property PrinterSettings() As System.Drawing.Printing.PrinterSettings
        Get
            ' A new PrinterSettings is built on every read. This class keeps no instance of it.
            Return New System.Drawing.Printing.PrinterSettings
        End Get
    End Property

    ''' <summary>
    ''' 获取默认的打印机页面
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend ReadOnly Property PageSettings() As System.Drawing.Printing.PageSettings
        Get
            ' A new PageSettings is built on every read, based on the default printer. This class
            ' keeps no instance of it.
            Return New System.Drawing.Printing.PageSettings
        End Get
    End Property


    ''' <summary>
    ''' 获取或设置纸张的类型
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Property PaperSize() As System.Drawing.Printing.PaperSize
        Get
            ' PaperSize is Friend. Outside callers use PaperRawKind, PaperKind, PaperWidth and
            ' PaperHeight instead.
            Return Me.PageSettings.PaperSize
        End Get
        Set(ByVal value As System.Drawing.Printing.PaperSize)
            Me.PageSettings.PaperSize = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的来源
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PaperSource() As String
        Get
            ' The getter returns the ToString form of the paper source, and the setter matches
            ' against that same form.
            Return Me.PageSettings.PaperSource.ToString
        End Get
        Set(ByVal value As String)
            ' The candidates are the printer's PaperSources, and Option Compare Text makes the
            ' match case-insensitive. If nothing matches, nothing changes and no error is raised.
            For Each PS As System.Drawing.Printing.PaperSource In Me.PrinterSettings.PaperSources
                If value = PS.ToString Then

                    Me.PageSettings.PaperSource = PS
                    ' Return stops at the first match, so a later source with the same text is
                    ' never chosen.
                    Return
                End If
            Next

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的原始种类
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(9)> _
    Public Property PaperRawKind() As Integer
        Get
            ' The raw kind number is the value stored. DefaultValue(9) marks 9 as the designer
            ' default.
            Return Me.PageSettings.PaperSize.RawKind()
        End Get
        Set(ByVal value As Integer)
            ' PaperSize dimensions are in hundredths of an inch. 210 by 297 is only the size used
            ' for construction, and RawKind is then set from the value.
            Dim size As New System.Drawing.Printing.PaperSize("", 210, 297)
            size.RawKind = value
            Me.PageSettings.PaperSize = size
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置纸张的类型
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <OnlyForDesigner(True)> _
    Public Property PaperKind() As Integer
        Get
            Return Me.PageSettings.PaperSize.RawKind

        End Get
        Set(ByVal value As Integer)
            ' Uses the same steps as PaperRawKind, so both properties set the paper in the same
            ' way.
            Dim size As New System.Drawing.Printing.PaperSize("", 210, 297)
            size.RawKind = value
            Me.PageSettings.PaperSize = size
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的宽度
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PaperWidth() As Double
        Get
            ' PaperSize.Width is an Integer in hundredths of an inch, so the read widens it to
            ' Double without change.
            Return Me.PageSettings.PaperSize.Width
        End Get
        Set(ByVal value As Double)
            ' Assigning a Double to the Integer width rounds to the nearest whole number, with
            ' ties going to the even number: 826.5 becomes 826 and 827.5 becomes 828. PaperSize
            ' accepts a new width only when its Kind is Custom.
            Me.PageSettings.PaperSize.Width = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的高度
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PaperHeight() As Double
        Get
            Return Me.PageSettings.PaperSize.Height
        End Get
        Set(ByVal value As Double)

            ' The same rounding and the same Custom-only rule as PaperWidth apply to the height.
            Me.PageSettings.PaperSize.Height = value
        End Set
    End Property

#End Region

#Region "页边距"
    ''' <summary>
    ''' 获取或设置左边页边距
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(25.4)> _
    Public Property LeftMargin() As Double
        Get
            ' Margins are Integers in hundredths of an inch, widened to Double on read.
            Return Me.PageSettings.Margins.Left
        End Get
        Set(ByVal value As Double)
            ' The Double is rounded to an Integer on write, so 25.4 is stored as 25.
            Me.PageSettings.Margins.Left = value

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置顶部页边距
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(25.4)> _
    Public Property TopMargin() As Double

        Get
            Return Me.PageSettings.Margins.Top
        End Get
        Set(ByVal value As Double)

            ' Rounded to a whole number in the same way as the left margin.
            Me.PageSettings.Margins.Top = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置右边页边距
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(25.4)> _
    Public Property RightMargin() As Double
        Get
            Return Me.PageSettings.Margins.Right
        End Get
        Set(ByVal value As Double)

            ' Rounded to a whole number in the same way as the left margin.
            Me.PageSettings.Margins.Right = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置底部页边距
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(25.4)> _
    Public Property BottomMargin() As Double
        Get
            Return Me.PageSettings.Margins.Bottom
        End Get
        Set(ByVal value As Double)

            ' Rounded to a whole number in the same way as the left margin.
            Me.PageSettings.Margins.Bottom = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否使用横向纸张
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property LandScape() As Boolean
        Get
            ' Orientation is read from and written to the object returned by PageSettings, not to
            ' a field of this class.
            Return Me.PageSettings.Landscape
        End Get
        Set(ByVal value As Boolean)

            Me.PageSettings.Landscape = value
        End Set
    End Property


#End Region


#Region "标题"

    ''' <summary>
    ''' 获取或设置主标题
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(DefaultTitle)> _
    Public Property Title() As String
        Get
            ' The title may contain tokens such as [TableCaption]. This class stores the text
            ' without replacing them.
            Return Me._title
        End Get
        Set(ByVal value As String)
            Me._title = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置副标题
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property SubTitle() As String
        Get
            Return Me._subTitle
        End Get
        Set(ByVal value As String)
            Me._subTitle = value
        End Set
    End Property

#End Region

#Region "页眉页脚"

    ''' <summary>
    ''' 获取或设置页眉
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property PageHeader() As String
        Get
            ' The header text is stored as given. Any tokens in it are not expanded in this class.
            Return Me._pageHeader
        End Get
        Set(ByVal value As String)
            Me._pageHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页脚
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(DefaultPageFooter)> _
    Public Property PageFooter() As String
        Get
            ' The footer text is stored as given, so tokens such as [PageNo] stay unexpanded in
            ' this class.
            Return Me._pageFooter
        End Get
        Set(ByVal value As String)
            Me._pageFooter = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示页眉是否带横线
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property PageHeaderLine() As Boolean
        Get
            Return Me._pageHeaderLine
        End Get
        Set(ByVal value As Boolean)
            Me._pageHeaderLine = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示页脚是否带横线
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property PageFooterLine() As Boolean
        Get
            Return Me._pageFooterLine
        End Get
        Set(ByVal value As Boolean)
            Me._pageFooterLine = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页眉与页面表头的间隔
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(3)> _
    Public Property SpaceAfterPagerHeader() As Integer
        Get
            ' The spacings are whole numbers and have no range check, so negative values are
            ' stored as given. DefaultValue(3) marks 3 as the value the designer need not save.
            Return Me._spaceAfterPagerHeader
        End Get
        Set(ByVal value As Integer)
            Me._spaceAfterPagerHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页脚与表尾的间隔
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(3)> _
    Public Property SpaceBeforePagerFooter() As Integer
        Get
            Return Me._spaceBeforePagerFooter
        End Get
        Set(ByVal value As Integer)
            Me._spaceBeforePagerFooter = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置标题与页面表头的间隔
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(3)> _
    Public Property SpaceAfterTitle() As Integer
        Get
            Return Me._spaceAfterTitle
        End Get
        Set(ByVal value As Integer)
            Me._spaceAfterTitle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置副标题与页面表头的间隔
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(3)> _
    Public Property SpaceAfterSubtitle() As Integer
        Get
            Return Me._spaceAfterSubtitle
        End Get
        Set(ByVal value As Integer)
            Me._spaceAfterSubtitle = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置页眉的字体
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("宋体,9")> _
    Public Property PageHeaderFont() As System.Drawing.Font
        Get
            ' Font is a reference type, so the caller's Font object itself is stored here.
            Return Me._pageHeaderFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._pageHeaderFont = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置页脚的字体
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("宋体,9")> _
    Public Property PageFooterFont() As System.Drawing.Font
        Get
            ' The same Font object is stored as given, as with the header font.
            Return Me._pageFooterFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._pageFooterFont = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置主标题的字体
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("宋体,16,Bold")> _
    Public Property TitleFont() As System.Drawing.Font
        Get
            ' The title font is stored as given, with no check for Nothing.
            Return Me._titleFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._titleFont = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置副标题的字体
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("宋体,12")> _
    Public Property SubtitleFont() As System.Drawing.Font
        Get
            Return Me._subtitleFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._subtitleFont = value
        End Set
    End Property

#End Region

#Region "分栏"

    ''' <summary>
    ''' 获取或设置分栏数
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(1)> _
    Public Property PageColumns() As Integer
        Get
            ' DefaultValue(1) means a single column. The setter has no range check, so 0 or a
            ' negative count is stored as given.
            Return Me._pageColumns
        End Get
        Set(ByVal value As Integer)
            Me._pageColumns = value
        End Set
    End Property

#End Region

#Region "水印"

    ''' <summary>
    ''' 获取或设置文字水印
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property WaterMark() As String
        Get
            ' The designer default is an empty string.
            Return Me._waterMark
        End Get
        Set(ByVal value As String)
            Me._waterMark = value
        End Set
    End Property
#End Region


#Region "表格设置"
    ''' <summary>
    ''' 获取或设置一个值，该值指示是否在每页都重复标题行
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property RepeatFixedRows() As Boolean
        Get
            ' These table flags are stored independently. Setting one never changes another in
            ' this class.
            Return Me._repeatFixedRows
        End Get
        Set(ByVal value As Boolean)
            Me._repeatFixedRows = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否在每页的最左侧重复固定列。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property RepeatFixedCols() As Boolean
        Get
            Return Me._repeatFixedCols
        End Get
        Set(ByVal value As Boolean)
            Me._repeatFixedCols = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否打印固定列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property PrintFixedCols() As Boolean
        Get
            Return Me._printFixedCols
        End Get
        Set(ByVal value As Boolean)
            Me._printFixedCols = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否执行DrawCell自定义过程
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property ExcuteDrawCell() As Boolean
        Get
            ' The name keeps the spelling Excute, and renaming it would change the public property
            ' name.
            Return Me._excuteDrawCell
        End Get
        Set(ByVal value As Boolean)
            Me._excuteDrawCell = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动将行宽度适应到打印纸张的大小
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property FitIntoPage() As Boolean
        Get
            ' FitIntoPage and DirectFitIntoPage are separate flags. The Direct ones hold the
            ' choices for quick printing.
            Return Me._fitIntoPage
        End Get
        Set(ByVal value As Boolean)
            Me._fitIntoPage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动换行显示备注列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property WrapMemo() As Boolean
        Get
            Return Me._wrapMemo
        End Get
        Set(ByVal value As Boolean)
            Me._wrapMemo = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动分页时自动拆分行
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property ExtendMemoRow() As Boolean
        Get
            Return Me._extendMemoRow
        End Get
        Set(ByVal value As Boolean)
            Me._extendMemoRow = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示除第一页外其它页不显示标题。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property OnlyPrintTitleOnFirstPage() As Boolean
        Get
            ' DefaultValue is True, so by the designer default the title appears on the first page
            ' only.
            Return Me._onlyPrintTitleOnFirstPage
        End Get
        Set(ByVal value As Boolean)
            Me._onlyPrintTitleOnFirstPage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动缩小字体以适应列宽
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property AdjustFontSize() As Boolean
        Get
            Return Me._adjustFontSize
        End Get
        Set(ByVal value As Boolean)
            Me._adjustFontSize = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否只打印选中的行
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property OnlySelectedRows() As Boolean
        Get
            ' DefaultValue is False, so all rows are the designer default.
            Return Me._onlySelectedRows
        End Get
        Set(ByVal value As Boolean)
            Me._onlySelectedRows = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否重新设置序号
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property Renumber() As Boolean
        Get
            ' Only the flag is stored here. Renumbering is not done in this class.
            Return Me._renumber
        End Get
        Set(ByVal value As Boolean)
            Me._renumber = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动将标记为颜色的数据以彩色打印出来。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property EnableStyle() As Boolean
        Get
            ' Only the flag is stored here. No style is read or applied in this class.
            Return Me._enableStyle
        End Get
        Set(ByVal value As Boolean)
            Me._enableStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否打印包含标题栏。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property PrintTitle() As Boolean
        Get
            Return Me._printTitle
        End Get
        Set(ByVal value As Boolean)
            Me._printTitle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否打印表头。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property PrintHeader() As Boolean
        Get
            Return Me._printHeader
        End Get
        Set(ByVal value As Boolean)
            Me._printHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否打印表尾。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property PrintFooter() As Boolean
        Get
            Return Me._printFooter
        End Get
        Set(ByVal value As Boolean)
            Me._printFooter = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动延伸最后一列并铺满页面
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property ExtendLastCol() As Boolean
        Get
            Return Me._extendLastCol
        End Get
        Set(ByVal value As Boolean)
            Me._extendLastCol = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动将行宽度适应到打印纸张的大小
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property DirectFitIntoPage() As Boolean
        Get
            ' Has the same meaning as FitIntoPage but for quick printing, and each flag is stored
            ' independently.
            Return Me._directFitIntoPage
        End Get
        Set(ByVal value As Boolean)
            Me._directFitIntoPage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动将行宽度适应到打印纸张的大小并打印形成一页
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property DirectFitIntoOnePage() As Boolean
        Get
            ' Independent of DirectFitIntoPage. This class does not keep the two flags consistent.
            Return Me._directFitIntoOnePage
        End Get
        Set(ByVal value As Boolean)
            Me._directFitIntoOnePage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动延伸最后一列并铺满页面
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property DirectExtendLastCol() As Boolean
        Get
            Return Me._directExtendLastCol
        End Get
        Set(ByVal value As Boolean)
            Me._directExtendLastCol = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置快速打印时的页眉
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property DirectPageHeader() As String
        Get
            ' The quick-print header, kept apart from PageHeader.
            Return Me._directPageHeader
        End Get
        Set(ByVal value As String)
            Me._directPageHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置快速打印时的页脚
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property DirectPageFooter() As String
        Get
            Return Me._directPageFooter
        End Get
        Set(ByVal value As String)
            Me._directPageFooter = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自动高亮快速打印时的页脚
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property DirectHighLight() As Boolean
        Get
            ' The quick-print highlight flag, stored independently of the other Direct flags.
            Return Me._directHighLight
        End Get
        Set(ByVal value As Boolean)
            Me._directHighLight = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置快速打印时的页眉字体
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("宋体,9")> _
    Public Property DirectPageHeaderFont() As System.Drawing.Font
        Get
            ' The quick-print header font, kept apart from PageHeaderFont.
            Return Me._directPageHeaderFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me._directPageHeaderFont = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否打印快速打印表头。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public Property DirectPrintHeader() As Boolean
        Get
            Return Me._directPrintHeader
        End Get
        Set(ByVal value As Boolean)
            Me._directPrintHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 设置一个值，该值指示是否打印快速打印表尾。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
    Public WriteOnly Property DirectPrintFooter() As Boolean
        Set(ByVal value As Boolean)
            ' Write-only, so the stored flag cannot be read through this class.
            Me._directPrintFooter = value
        End Set
    End Property

#End Region

End Class
