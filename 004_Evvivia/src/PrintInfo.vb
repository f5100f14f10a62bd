' Keeps the print settings of one table as plain fields behind properties: paper and margins,
' title and subtitle, page header and footer texts with their fonts, lines and spacings, page
' columns, watermark, table switches, and a separate group of Direct settings. The constructor
' gives every field its start value. ToText writes each public read-write property as "name=value"
' pieces joined by ChrW(1), and FromText sets them back by reflection, so the whole object can be
' kept as one string. PrintRenderer.CreateDocument reads these properties to build the printed
' document. Paper kind, width and height are kept as numbers, and PaperSize builds a
' System.Drawing PaperSize from them on each read.
Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 表示打印设置
''' </summary>
''' <remarks></remarks>
Public Class PrintInfo

    ''' <summary>
    ''' The table these settings belong to; it is set once by the constructor and exposed through
    ''' the Friend Table property, which PrintRenderer uses to reach the table's caption, columns
    ''' and rows.
    ''' </summary>
    Private _table As Table

    ''' <summary>
    ''' Bracketed words are placeholders for PrintRenderer.Expand: [TableCaption] becomes the
    ''' table's data caption, or its name when that caption is empty, so a title left at this
    ''' default prints the table's caption.
    ''' </summary>
    Private Const DefaultTitle As String = "[TableCaption]"
    ''' <summary>
    ''' DefaultValue attributes in this class only tell the designer which values need not be saved.
    ''' The constructor (New(table)) sets each field to the value its DefaultValue names.
    ''' </summary>
    Private _title As String
    ''' <summary>
    ''' The subtitle starts empty and is printed only when it is non-empty and PrintTitle is True;
    ''' unlike the title, it is split at "|" into three cells.
    ''' </summary>
    Private _subTitle As String

    ''' <summary>
    ''' PrintRenderer.Parts splits the footer at "|" into three cells, so with the two leading bars
    ''' the first two cells are empty and the text after them is the third; Expand does not replace
    ''' [PageNo] and [PageCount].
    ''' </summary>
    Private Const DefaultPageFooter As String = "||第[PageNo]页，共[PageCount]页"
    Private _pageHeader As String
    Private _pageFooter As String
    ''' <summary>
    ''' The header and footer line flags get no value in the constructor and start False, matching
    ''' DefaultValue(False); the same holds for FitIntoPage, OnlySelectedRows, Renumber,
    ''' ExtendLastCol, LandScape and the three Direct fit and extend switches.
    ''' </summary>
    Private _pageHeaderLine As Boolean
    Private _pageFooterLine As Boolean
    ''' <summary>
    ''' The constructor gives every font field its own new Font, so a fresh PrintInfo never starts
    ''' with a font taken from another one.
    ''' </summary>
    Private _pageHeaderFont As System.Drawing.Font
    Private _pageFooterFont As System.Drawing.Font
    Private _titleFont As System.Drawing.Font
    Private _subtitleFont As System.Drawing.Font
    ''' <summary>
    ''' The four spacing values start at 3 and become the gap below the title, below the subtitle
    ''' and below the page header, and the gap above the page footer, in PrintRenderer.
    ''' </summary>
    Private _spaceAfterPagerHeader As Integer
    Private _spaceBeforePagerFooter As Integer
    Private _spaceAfterTitle As Integer
    Private _spaceAfterSubtitle As Integer
    Private _repeatFixedRows As Boolean
    ''' <summary>
    ''' PageColumns starts at 1, and PrintRenderer adds page column definitions only when the value
    ''' is above 1.
    ''' </summary>
    Private _pageColumns As Integer
    ''' <summary>
    ''' An empty watermark text means the printed document gets no watermark.
    ''' </summary>
    Private _waterMark As String
    Private _waterMarkFont As System.Drawing.Font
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
    ''' <summary>
    ''' The Direct settings are a separate group with their own header, footer, header font and fit
    ''' switches; like every public read-write property, they are written by ToText and restored by
    ''' FromText.
    ''' </summary>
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
    ''' The page settings of the table's printing, kept here: a PageSettings built anew on every read
    ''' lost what was set on it, and without a printer it cannot be read at all.
    ''' </summary>
    Private _printerName As String
    ''' <summary>
    ''' The paper starts as A4 in portrait with one-inch margins: raw kind 9, and 827 by 1169
    ''' hundredths of an inch, which would be 210.058 by 296.926 millimetres if CreateDocument fell
    ''' back to these sizes; 25.4 millimetres is one inch.
    ''' </summary>
    Private _paperSource As String = ""
    Private _paperRawKind As Integer = 9
    Private _paperWidth As Double = 827
    Private _paperHeight As Double = 1169
    Private _leftMargin As Double = 25.4
    Private _topMargin As Double = 25.4
    Private _rightMargin As Double = 25.4
    Private _bottomMargin As Double = 25.4
    Private _landScape As Boolean

    ''' <summary>
    ''' The print settings of the table, starting at the values their DefaultValue attributes name.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        ' Only the table comes from outside; every other start value is fixed here, so two new
        ' PrintInfo objects differ only in their table.
        _table = table
        _title = DefaultTitle : _subTitle = "" : _pageHeader = "" : _pageFooter = DefaultPageFooter : _waterMark = ""
        _spaceAfterPagerHeader = 3 : _spaceBeforePagerFooter = 3 : _spaceAfterTitle = 3 : _spaceAfterSubtitle = 3
        _pageHeaderFont = New System.Drawing.Font("宋体", 9) : _pageFooterFont = New System.Drawing.Font("宋体", 9)
        _titleFont = New System.Drawing.Font("宋体", 16, System.Drawing.FontStyle.Bold) : _subtitleFont = New System.Drawing.Font("宋体", 12)
        _directPageHeaderFont = New System.Drawing.Font("宋体", 9) : _waterMarkFont = New System.Drawing.Font("宋体", 48)
        _pageColumns = 1 : _directPageHeader = "" : _directPageFooter = ""
        _repeatFixedRows = True : _repeatFixedCols = True : _printFixedCols = True : _excuteDrawCell = True : _wrapMemo = True
        _extendMemoRow = True : _onlyPrintTitleOnFirstPage = True : _adjustFontSize = True : _enableStyle = True
        _printTitle = True : _printHeader = True : _printFooter = True : _directHighLight = True : _directPrintHeader = True : _directPrintFooter = True
    End Sub

    ''' <summary>
    ''' The settings as one line of text (kept in a table view): "name=value" for each property that
    ''' can be read and set, fonts as their converter writes them.
    ''' </summary>
    Friend Function ToText() As String
        ' Properties are found by reflection, so any public read-write property added later is
        ' written without changes here; Type.GetProperties without binding flags returns only
        ' public ones, so the Friend PaperSize, PrinterSettings, PageSettings and Table are left
        ' out.
        Dim font = TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
        ' Values go through the invariant culture, so LeftMargin 25.4 is always written as
        ' "LeftMargin=25.4"; a PrinterName of Nothing becomes "PrinterName=" and comes back as "".
        ' No value may contain ChrW(1), the piece separator.
        Return String.Join(ChrW(1), GetType(PrintInfo).GetProperties().Where(Function(p) p.CanRead AndAlso p.CanWrite).
            Select(Function(p) p.Name & "=" & If(TypeOf p.GetValue(Me) Is System.Drawing.Font, font.ConvertToInvariantString(p.GetValue(Me)),
                                                   Convert.ToString(p.GetValue(Me), Globalization.CultureInfo.InvariantCulture))))
    End Function

    ''' <summary>
    ''' Takes the settings of a text ToText wrote.
    ''' </summary>
    Friend Sub FromText(ByVal text As String)
        Dim font = TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
        ' Pieces are handled in order and each sets one property, so if a name appears twice the
        ' later value stays; PaperKind and PaperRawKind both arrive but set the same field.
        For Each part As String In text.Split(ChrW(1))
            ' The split is at the first "=", so a value may itself contain "=", as a title text
            ' could.
            Dim i As Integer = part.IndexOf("="c)
            ' A piece with no "=" or with "=" at position 0 gets Nothing here; GetProperty is
            ' case-sensitive and finds public properties only.
            Dim p = If(i > 0, GetType(PrintInfo).GetProperty(part.Substring(0, i)), Nothing)
            ' Unknown or read-only names are passed over rather than treated as errors.
            If p Is Nothing OrElse Not p.CanWrite Then Continue For
            Dim value As String = part.Substring(i + 1)
            ' Fonts come back through the same converter; every other type goes through
            ' Convert.ChangeType, for example "True" to Boolean and "25.4" to Double. A value that
            ' cannot be converted throws, and the pieces after it stay unset.
            p.SetValue(Me, If(p.PropertyType Is GetType(System.Drawing.Font), font.ConvertFromInvariantString(value),
                              Convert.ChangeType(value, p.PropertyType, Globalization.CultureInfo.InvariantCulture)))
        Next
    End Sub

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
            ' When this is Nothing or empty, CreateDocument leaves the document's printer as it
            ' is; otherwise the name is copied into its printer settings.
            Return Me._printerName
        End Get
        Set(ByVal value As String)
            Me._printerName = value
        End Set
    End Property

    ''' <summary>
    ''' 获取纸张的默认设置
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend ReadOnly Property PrinterSettings() As System.Drawing.Printing.PrinterSettings
        Get
            ' Each read returns a new PrinterSettings, which starts at the system's default
            ' printer, not at PrinterName.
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
            ' Each read returns a new PageSettings with default values; the paper and margin
            ' properties of this class are what CreateDocument uses.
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
            ' PaperHeight instead; it reads and writes the same kept values.
            Return New System.Drawing.Printing.PaperSize(CType(Me._paperRawKind, System.Drawing.Printing.PaperKind).ToString(), CInt(Me._paperWidth), CInt(Me._paperHeight)) With {.RawKind = Me._paperRawKind}
        End Get
        Set(ByVal value As System.Drawing.Printing.PaperSize)
            ' PaperSize's Width and Height are whole hundredths of an inch, so a value set here is
            ' stored whole. The getter rounds with CInt, so 827.5 reads back as 828, and names the
            ' size after the PaperKind enum: raw kind 9 gives "A4", and a number with no member
            ' gives its digits.
            Me._paperRawKind = value.RawKind : Me._paperWidth = value.Width : Me._paperHeight = value.Height
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的来源
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PaperSource() As String
        Get
            ' The name of the printer's paper source (tray); empty for the printer's default.
            Return Me._paperSource
        End Get
        Set(ByVal value As String)
            Me._paperSource = value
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
            ' The raw kind number is the value stored. DefaultValue(9) marks 9 (A4) as the designer
            ' default.
            Return Me._paperRawKind
        End Get
        Set(ByVal value As Integer)
            ' CreateDocument looks this number up in PrintRenderer.Papers; 0, or a number that is
            ' not listed there, makes it use PaperWidth and PaperHeight instead.
            Me._paperRawKind = value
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
            ' Reads through PaperRawKind, so the two properties always report the same number.
            Return Me.PaperRawKind
        End Get
        Set(ByVal value As Integer)
            ' The same value as PaperRawKind.
            Me.PaperRawKind = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的宽度
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PaperWidth() As Double
        Get
            ' In hundredths of an inch, as PaperSize.Width; the page's width for a custom paper.
            Return Me._paperWidth
        End Get
        Set(ByVal value As Double)
            ' Used only for a paper that Papers does not list; CreateDocument multiplies it by
            ' 0.254 to get millimetres, so 1000 becomes 254 mm.
            Me._paperWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置纸张的高度
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PaperHeight() As Double
        Get
            Return Me._paperHeight
        End Get
        Set(ByVal value As Double)
            ' Same conversion as PaperWidth: the start value 1169 gives 296.926 mm.
            Me._paperHeight = value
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
            ' Margins are in millimetres.
            Return Me._leftMargin
        End Get
        Set(ByVal value As Double)
            ' CreateDocument copies the four margins into the page settings unchanged; 25.4 mm is
            ' one inch.
            Me._leftMargin = value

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
            Return Me._topMargin
        End Get
        Set(ByVal value As Double)
            Me._topMargin = value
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
            Return Me._rightMargin
        End Get
        Set(ByVal value As Double)
            Me._rightMargin = value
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
            Return Me._bottomMargin
        End Get
        Set(ByVal value As Double)
            Me._bottomMargin = value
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
            Return Me._landScape
        End Get
        Set(ByVal value As Boolean)
            ' Copied to the page settings' Landscape; the sizes in Papers are given in portrait.
            Me._landScape = value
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
            Return Me._title
        End Get
        Set(ByVal value As String)
            ' Printed only when PrintTitle is True and the text is not empty. The title is one
            ' centred text in TitleFont with SpaceAfterTitle as its bottom padding, and Expand
            ' fills [TableCaption] and [Date] in it.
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
            ' Split at "|" into three cells like the page header, unlike Title, which prints as
            ' one centred text.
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
            Return Me._pageHeader
        End Get
        Set(ByVal value As String)
            ' Printed when PrintHeader is True and the text is not empty; "A|B" gives the cells A,
            ' B and an empty third.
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
            Return Me._pageFooter
        End Get
        Set(ByVal value As String)
            ' An empty footer, or PrintFooter False, leaves the document without a page footer.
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
            ' When True, CreateDocument gives the header table a black bottom border.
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
            ' When True, CreateDocument gives the footer table a black top border.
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
            Return Me._spaceAfterPagerHeader
        End Get
        Set(ByVal value As Integer)
            ' Becomes the bottom spacing of the header's cells.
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
            ' Becomes the top spacing of the footer's cells, so the gap is above the footer rather
            ' than below it.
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
            ' Becomes the bottom padding of the title text.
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
            ' Becomes the bottom spacing of the subtitle's cells.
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
            Return Me._pageHeaderFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' Set as the font of the whole header table, so all three header cells share it.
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
            Return Me._pageFooterFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' Set as the font of the whole footer table, so all three footer cells share it.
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
            Return Me._titleFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' Applied to the title text alone; the subtitle takes SubtitleFont.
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
            Return Me._pageColumns
        End Get
        Set(ByVal value As Integer)
            ' Values above 1 add that many page column definitions; 1, 0 or a negative number make
            ' the loop's upper bound 0, so it adds none.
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
            Return Me._waterMark
        End Get
        Set(ByVal value As String)
            ' A non-empty text is expanded like the title and set, centred, as the document's
            ' watermark.
            Me._waterMark = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置水印的字体
    ''' </summary>
    Public Property WaterMarkFont() As System.Drawing.Font
        Get
            Return Me._waterMarkFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' Unlike the other font properties, this one has no DefaultValue attribute; it starts
            ' at 宋体 48 from the constructor.
            Me._waterMarkFont = value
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
            Return Me._repeatFixedRows
        End Get
        Set(ByVal value As Boolean)
            ' When True, CreateDocument marks the work table's first row as a header that repeats
            ' on every page.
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
            ' RepeatFixedCols, PrintFixedCols, ExcuteDrawCell, WrapMemo, ExtendMemoRow,
            ' AdjustFontSize, OnlySelectedRows, Renumber, EnableStyle and ExtendLastCol are plain
            ' stored switches; each is public, readable and writable, so ToText writes it and
            ' FromText restores it.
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
            Return Me._fitIntoPage
        End Get
        Set(ByVal value As Boolean)
            ' When True, CreateDocument sets no column widths, so the columns share the page
            ' width; when False, each column whose PrintWidth is above 0 gets that width.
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
            Return Me._onlyPrintTitleOnFirstPage
        End Get
        Set(ByVal value As Boolean)
            ' When True, the title and subtitle go into the document body ahead of the table and
            ' print once; when False, they go at the front of the page header and repeat on every
            ' page.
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
            ' False leaves out both title and subtitle, whatever their text.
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
            ' In CreateDocument this governs the PageHeader text; when it is False, no header is
            ' built from that text.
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
            ' In CreateDocument this governs the PageFooter text; when it is False, the document
            ' gets no page footer.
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
            Return Me._directFitIntoPage
        End Get
        Set(ByVal value As Boolean)
            ' DirectFitIntoPage and the other Direct switches below are stored separately from
            ' their non-Direct counterparts, so setting one group leaves the other unchanged.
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
            Return Me._directHighLight
        End Get
        Set(ByVal value As Boolean)
            ' Starts True from the constructor, matching DefaultValue(True).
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
    Public Property DirectPrintFooter() As Boolean
        Get
            Return Me._directPrintFooter
        End Get
        Set(ByVal value As Boolean)
            Me._directPrintFooter = value
        End Set
    End Property

#End Region

End Class
