Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Design
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Holds the barcode settings as auto-implemented properties that a PropertyGrid can edit.
''' DisplayName and Category set each property's label and group, and PropertyOrder sorts it within
''' its group. MergableProperty(True) keeps a property visible when several controls are selected at
''' once. DefaultValue only tells the grid which value counts as the default for Reset and
''' serialization; it assigns nothing, so each property starts at its type's default. The three
''' Binding properties name data columns for Code, HumanReadableText and Text, chosen through
''' BindingFieldPropertyEditor. Option Compare Text makes string comparisons in this class
''' case-insensitive.
''' </summary>
Friend Class BarCodeProperty
    Inherits ControlPropertyBase

    ' 条码对象
    Private WithEvents Bar As BarcodeEngine
    ''' <summary>
    ''' txt, lng and txtCode are private fields. A PropertyGrid lists only properties, so these
    ''' fields never appear in the grid, whatever attributes the class carries.
    ''' </summary>
    Private txt As String
    Private lng As String
    Private txtCode As String

    ' 绑定的条码内容列
    <MergableProperty(True), PropertyOrder(1)> _
    <Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    <DisplayName("条码内容"), DefaultValue(""), Category("数据绑定")> _
    Public Property BindingField() As String

    ' 绑定的替换文本列
    <MergableProperty(True), PropertyOrder(2)> _
    <Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    <DisplayName("替换文本"), DefaultValue(""), Category("数据绑定")> _
    Public Property BindingHumanReadableText() As String

    ' 绑定的说明文本列
    <MergableProperty(True), PropertyOrder(3)> _
    <Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor))> _
    <DisplayName("说明文本"), DefaultValue(""), Category("数据绑定")> _
    Public Property BindingText() As String


    ' 条码符号，不在属性窗口中显示
    <Browsable(False)> _
    Public Property Symbology As Symbology
    ' 条码类型
    <DisplayName("条码类型"), Category("条码设置"), PropertyOrder(1)> _
    <TypeConverter(GetType(BarCodeTypeSelector))>
    <OnlyForDesigner(True)>
    <MergableProperty(True)>
    Public Property CodeType() As String


    ' 条码内容
    <DisplayName("条码内容"), Category("条码设置"), PropertyOrder(2)> _
    <MergableProperty(True)> _
    Public Overridable Property Code() As String

    ' 条码的单元条（窄条）宽度（毫米）
    <DisplayName("窄条宽度"), Category("条码设置"), PropertyOrder(3)> _
    <DefaultValue(0.2642R)> _
    <MergableProperty(True)> _
    Public Property BarWidth() As Double

    ' 宽条与窄条的宽度比例
    <DisplayName("宽窄比例"), Category("条码设置"), PropertyOrder(4)> _
    <DefaultValue(2.0R)> _
    <MergableProperty(True)> _
    Public Property BarRatio() As Double

    ' 条形码的高度（毫米）（2D条码则是其长宽之一）
    <DisplayName("条码高度"), Category("条码设置"), PropertyOrder(5)> _
    <DefaultValue(5.08R)> _
    <MergableProperty(True)> _
    Public Property BarHeight() As Double


    ' 条码的静区宽度（毫米）
    <DisplayName("静区宽度"), Category("条码设置"), PropertyOrder(5.1)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property QuietZoneWidth() As Double


    ' 条码的旋转角度
    <DisplayName("旋转角度"), Category("条码设置"), PropertyOrder(6)> _
    <DefaultValue(Rotate.Rotate0)> _
    <MergableProperty(True)> _
    Public Property Rotate() As Rotate


    ' 是否添加校验码
    <DisplayName("增加校验"), Category("条码设置"), PropertyOrder(7)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property AddCheckSum() As Boolean

    ' 包装条码的保护框类型
    <DisplayName("保护框"), Category("条码设置"), PropertyOrder(8)> _
    <DefaultValue(BearerBarStyle.None)> _
    <MergableProperty(True)> _
    Public Property BearBarStyle() As BearerBarStyle

    ' 包装条码的保护框宽度（毫米）
    <DisplayName("保护框宽度"), Category("条码设置"), PropertyOrder(9)> _
    <DefaultValue(1.27R)> _
    <MergableProperty(True)> _
    Public Property BearerBarWidth() As Double

    ' 是否显示条码内容
    <DisplayName("显示文本"), Category("条码设置 - 文本"), PropertyOrder(1)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property DisplayCode() As Boolean

    ' 是否显示条码内容的校验码
    <DisplayName("显示校验符"), Category("条码设置 - 文本"), PropertyOrder(2)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property DisplayChecksum() As Boolean

    ' 是否显示被识别的起止符
    <DisplayName("显示起止符"), Category("条码设置 - 文本"), PropertyOrder(3)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property DisplayStartStopChar() As Boolean

    ' 代替显示条码内容的文本
    <DisplayName("替换文本"), Category("条码设置 - 文本"), PropertyOrder(4)> _
    <DefaultValue("")> _
    <MergableProperty(True)> _
    Public Overridable Property HumanReadableText() As String

    ' 条码内容的位置
    <DisplayName("文本位置"), Category("条码设置 - 文本"), PropertyOrder(5)> _
    <DefaultValue(Alignment.BelowCenter)> _
    <MergableProperty(True)> _
    Public Property CodeAlignment() As Alignment


    ' 说明文本
    <DisplayName("说明文本"), Category("条码设置 - 文本"), PropertyOrder(6)> _
    <DefaultValue("")> _
    <MergableProperty(True)> _
    Public Overridable Property Text() As String

    ' 说明位置
    <DisplayName("说明位置"), Category("条码设置 - 文本"), PropertyOrder(7)> _
    <DefaultValue(Alignment.AboveCenter)> _
    <MergableProperty(True)> _
    Public Property TextAlignment() As Alignment

    ' 条码内容在竖直方向上向下的偏移量
    <DisplayName("上文本间距"), Category("条码设置 - 文本"), PropertyOrder(8)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property TopMargin() As Double

    ' 说明文本在竖直方向上向上的偏移量
    <DisplayName("下文本间距"), Category("条码设置 - 文本"), PropertyOrder(9)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property BottomMargin() As Double

    ' 条码内容的字体
    <DisplayName("文本字体"), Category("条码设置 - 文本"), PropertyOrder(10)> _
    <DefaultValue(GetType(System.Drawing.Font), "宋体,9")> _
    <MergableProperty(True)> _
    Public Overrides Property Font() As System.Drawing.Font


    ' 条码内容的字体颜色
    <DisplayName("文本颜色"), Category("条码设置 - 文本"), PropertyOrder(11)> _
    <DefaultValue(GetType(System.Drawing.Color), "Black")> _
    <MergableProperty(True)> _
    Public Overrides Property ForeColor() As System.Drawing.Color


    ' 说明文本的字体
    <DisplayName("说明字体"), Category("条码设置 - 文本"), PropertyOrder(12)> _
    <DefaultValue(GetType(System.Drawing.Font), "宋体,9")> _
    <MergableProperty(True)> _
    Public Property TextFont() As System.Drawing.Font


    ' 说明文本的字体颜色
    <DisplayName("说明颜色"), Category("条码设置 - 文本"), PropertyOrder(13)> _
    <DefaultValue(GetType(System.Drawing.Color), "Black")> _
    <MergableProperty(True)> _
    Public Property TextForeColor() As System.Drawing.Color


    ' AztecCode格式选项
    <DisplayName("编码格式"), Category("条码设置 - AztecCode"), PropertyOrder(1)> _
    <DefaultValue(AztecCodeFormat.Range_Auto)> _
    <MergableProperty(True)> _
    Public Property AztecCodeFormat() As AztecCodeFormat

    ' 模块尺寸
    <DisplayName("模组尺寸"), Category("条码设置 - AztecCode"), PropertyOrder(2)> _
    <DefaultValue(1.0592R)> _
    <MergableProperty(True)> _
    Public Property AztecCodeModuleSize() As Double

    ' 容错比例
    <DisplayName("容错比例"), Category("条码设置 - AztecCode"), PropertyOrder(3)> _
    <DefaultValue(23)> _
    <MergableProperty(True)> _
    Public Property AztecCodeErrorCorrection() As Integer

    ' Aztec 横列
    <Category("条码设置 - AztecCode"), PropertyOrder(4)> _
    <DefaultValue(-1)> _
    <MergableProperty(True)> _
    Public Property AztecCodeRune() As Integer

    ' 开头字符
    <DisplayName("起始字符"), Category("条码设置 - Codabar"), PropertyOrder(1)> _
    <DefaultValue(CodabarStartStopChar.NONE)> _
    <MergableProperty(True)> _
    Public Property CodabarStartChar() As CodabarStartStopChar

    ' 结尾字符
    <DisplayName("结束字符"), Category("条码设置 - Codabar"), PropertyOrder(2)> _
    <DefaultValue(CodabarStartStopChar.NONE)> _
    <MergableProperty(True)> _
    Public Property CodabarStopChar() As CodabarStartStopChar

    ' Code 128 字符集
    <DisplayName("字符集"), Category("条码设置 - Code128"), PropertyOrder(1)> _
    <DefaultValue(Code128.AutoDetect)> _
    <MergableProperty(True)> _
    Public Property Code128CharSet() As Code128

    ' Code16K模式
    <DisplayName("编码模式"), Category("条码设置 - Code16K"), PropertyOrder(2)> _
    <DefaultValue(Code16k.Auto)> _
    <MergableProperty(True)> _
    Public Property Code16kMode() As Code16k


    ' DataMatrix 编码模式
    <DisplayName("编码方式"), Category("条码设置 - DataMatrix"), PropertyOrder(1)> _
    <DefaultValue(DataMatrixEncoding.ueBase256)> _
    <MergableProperty(True)> _
    Public Property DataMatrixEncoding() As DataMatrixEncoding

    ' DataMatrix 编码格式
    <DisplayName("编码格式"), Category("条码设置 - DataMatrix"), PropertyOrder(2)> _
    <DefaultValue(DataMatrixFormat.Range_Auto)> _
    <MergableProperty(True)> _
    Public Property DataMatrixFormat() As DataMatrixFormat

    ' 模块尺寸
    <DisplayName("模组尺寸"), Category("条码设置 - DataMatrix"), PropertyOrder(3)> _
    <DefaultValue(1.0592R)> _
    <MergableProperty(True)> _
    Public Property DataMatrixModuleSize() As Double

    ' 处理波浪符
    <DisplayName("处理波形符"), Category("条码设置 - DataMatrix"), PropertyOrder(4)> _
    <DefaultValue(False)> _
    <MergableProperty(True)> _
    Public Property DataMatrixProcessTilde() As Boolean

    ' UPC的附加码数
    <DisplayName("附加码数"), Category("条码设置 - Ean And Upc"), PropertyOrder(1)> _
    <DefaultValue(Neodynamic.WinControls.BarcodeProfessional.Supplement.None)> _
    <MergableProperty(True)> _
    Public Property EanUpcSupplement() As Supplement


    ' UPC的附加码值
    <DisplayName("附加码值"), Category("条码设置 - Ean And Upc"), PropertyOrder(2)> _
    <DefaultValue("0")> _
    <MergableProperty(True)> _
    Public Property EanUpcSupplementCode() As String


    ' 附加码左距
    <DisplayName("附加码左距"), Category("条码设置 - Ean And Upc"), PropertyOrder(3)> _
    <DefaultValue(3.81R)> _
    <MergableProperty(True)> _
    Public Property EanUpcSupplementSeparation() As Double


    ' 附加码上距
    <DisplayName("附加码上距"), Category("条码设置 - Ean And Upc"), PropertyOrder(4)> _
    <DefaultValue(3.81R)> _
    <MergableProperty(True)> _
    Public Property EanUpcSupplementTopMargin() As Double

    ' 是否显示防护条
    <DisplayName("显示防护条"), Category("条码设置 - Ean And Upc"), PropertyOrder(5)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property GuardBar() As Boolean

    ' 选择防护条高度
    <DisplayName("防护条高度"), Category("条码设置 - Ean And Upc"), PropertyOrder(6)> _
    <DefaultValue(6.35R)> _
    <MergableProperty(True)> _
    Public Property GuardBarHeight() As Double

    ' 设定UPCE编码方式
    <DisplayName("编码方式"), Category("条码设置 - Ean And Upc"), PropertyOrder(7)> _
    <DefaultValue(UpcE.Auto)> _
    <MergableProperty(True)> _
    Public Property UpcESystem() As UpcE

    ' 每行段数
    <DisplayName("每行段数"), Category("条码设置 - ExpandedStacked"), PropertyOrder(1)> _
    <DefaultValue(4)> _
    <MergableProperty(True)> _
    Public Property SegmentsPerRow() As Integer

    ' 是否格式化HIBC替换文本
    <DisplayName("格式化替换文本"), Category("条码设置 - HIBC"), PropertyOrder(1)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property HibcFormatHumanReadableText() As Boolean


    ' ISBT 数据结构
    <DisplayName("数据结构"), Category("条码设置 - ISBT"), PropertyOrder(1)> _
    <DefaultValue(Isbt128DataStructure.AutoDetect)> _
    <MergableProperty(True)> _
    Public Property Isbt128DataStructure() As Isbt128DataStructure

    ' Maxicode 编码模式
    <DisplayName("编码模式"), Category("条码设置 - MaxiCode"), PropertyOrder(1)> _
    <DefaultValue(MaxiCodeModes.Maxi_Mode4)> _
    <MergableProperty(True)> _
    Public Property MaxiCodeMode() As MaxiCodeModes

    ' MaxiCode 所用的符号数量
    <DisplayName("模式字符数量"), Category("条码设置 - MaxiCode"), PropertyOrder(2)> _
    <DefaultValue(1)> _
    <MergableProperty(True)> _
    Public Property MaxiCodeSymbolCount() As Integer

    ' MaxiCode 符号所在位置
    <DisplayName("模式字符位置"), Category("条码设置 - MaxiCode"), PropertyOrder(3)> _
    <DefaultValue(1)> _
    <MergableProperty(True)> _
    Public Property MaxiCodeSymbolIndex() As Integer

    ' 处理波浪符
    <DisplayName("处理波浪符"), Category("条码设置 - MaxiCode"), PropertyOrder(4)> _
    <DefaultValue(False)> _
    <MergableProperty(True)> _
    Public Property MaxiCodeProcessTilde() As Boolean

    ' MSIcode 校验模式
    <DisplayName("校验模式"), Category("条码设置 - MSI"), PropertyOrder(1)> _
    <DefaultValue(MsiChecksum.Null)> _
    <MergableProperty(True)> _
    Public Property MsiChecksum() As MsiChecksum


    ' Pdf417 编码类型
    <DisplayName("编码类型"), Category("条码设置 - PDF417"), PropertyOrder(1)> _
    <DefaultValue(Pdf417CompactionType.Auto)> _
    <MergableProperty(True)> _
    Public Property Pdf417CompactionType() As Pdf417CompactionType

    ' Micro PDF417 编码版号
    <DisplayName("编码版号"), Category("条码设置 - PDF417"), PropertyOrder(2)> _
    <DefaultValue(MicroPdf417Version.Auto)> _
    <MergableProperty(True)> _
    Public Property MicroPdf417Version() As MicroPdf417Version


    ' Pdf417 的容错级别
    <DisplayName("容错级别"), Category("条码设置 - PDF417"), PropertyOrder(2.1)> _
    <DefaultValue(Pdf417ErrorCorrection.Level_2)> _
    <MergableProperty(True)> _
    Public Property Pdf417ErrorCorrectionLevel() As Pdf417ErrorCorrection


    ' Pdf417 高度比例
    <DisplayName("高度比例"), Category("条码设置 - PDF417"), PropertyOrder(3)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property Pdf417AspectRatio() As Double


    ' Pdf417 列数
    <DisplayName("列数"), Category("条码设置 - PDF417"), PropertyOrder(4)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property Pdf417Columns() As Integer


    ' Pdf417 行数
    <DisplayName("行数"), Category("条码设置 - PDF417"), PropertyOrder(5)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property Pdf417Rows() As Integer


    ' Pdf417 右侧截断
    <DisplayName("右侧截断"), Category("条码设置 - PDF417"), PropertyOrder(6)> _
    <DefaultValue(False)> _
    <MergableProperty(True)> _
    Public Property Pdf417Truncated() As Boolean


    ' 文件ID
    <DisplayName("文件ID"), Category("条码设置 - PDF417"), PropertyOrder(7)> _
    <DefaultValue("000")> _
    <MergableProperty(True)> _
    Public Property Pdf417FileId() As String


    ' Pdf417 分段总数
    <DisplayName("分段总数"), Category("条码设置 - PDF417"), PropertyOrder(8)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property Pdf417SegmentCount() As Integer


    ' Pdf417 分段位置
    <DisplayName("分段位置"), Category("条码设置 - PDF417"), PropertyOrder(9)> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    Public Property Pdf417SegmentIndex() As Integer


    ' Pharmacode条间距
    <DisplayName("条间距"), Category("条码设置 - Pharmacode"), PropertyOrder(1)> _
    <DefaultValue(1.0592R)> _
    <MergableProperty(True)> _
    Public Property PharmacodeBarsSpacing() As Double


    ' Pharmacode宽条尺寸
    <DisplayName("宽条尺寸"), Category("条码设置 - Pharmacode"), PropertyOrder(2)> _
    <DefaultValue(1.5875R)> _
    <MergableProperty(True)> _
    Public Property PharmacodeThickBarWidth() As Double


    ' Pharmacode窄条尺寸
    <DisplayName("窄条尺寸"), Category("条码设置 - Pharmacode"), PropertyOrder(3)> _
    <DefaultValue(0.5283R)> _
    <MergableProperty(True)> _
    Public Property PharmacodeThinBarWidth() As Double


    ' Planet短条高度
    <DisplayName("短条高度"), Category("条码设置 - Planet"), PropertyOrder(1)> _
    <DefaultValue(5.0R)> _
    <MergableProperty(True)> _
    Public Property PlanetHeightShortBar() As Double


    ' Planet长条高度
    <DisplayName("长条高度"), Category("条码设置 - Planet"), PropertyOrder(2)> _
    <DefaultValue(10.0R)> _
    <MergableProperty(True)> _
    Public Property PlanetHeightTallBar() As Double


    ' Postal 4-State Start Stop标记
    <DisplayName("起止标记"), Category("条码设置 - Postal 4-State"), PropertyOrder(1)> _
    <DefaultValue(True)> _
    <MergableProperty(True)> _
    Public Property Postal4StateAddStartStopChar() As Boolean


    ' Postal 4-State 条间距
    <DisplayName("条间距"), Category("条码设置 - Postal 4-State"), PropertyOrder(2)> _
    <DefaultValue(0.795R)> _
    <MergableProperty(True)> _
    Public Property Postal4StateBarsSpacing() As Double


    ' Postal 4-State 条高度
    <DisplayName("条高度"), Category("条码设置 - Postal 4-State"), PropertyOrder(3)> _
    <DefaultValue(2.032R)> _
    <MergableProperty(True)> _
    Public Property Postal4StateTrackerBarHeight() As Double


    ' Postal 4-State 条宽度
    <DisplayName("条宽度"), Category("条码设置 - Postal 4-State"), PropertyOrder(4)> _
    <DefaultValue(0.5283R)> _
    <MergableProperty(True)> _
    Public Property Postal4StateTrackerBarWidth() As Double


    ' Postnet短条高度
    <DisplayName("短条高度"), Category("条码设置 - Postnet"), PropertyOrder(1)> _
    <DefaultValue(5.0R)> _
    <MergableProperty(True)> _
    Public Property PostnetHeightShortBar() As Double


    ' Postnet长条高度
    <DisplayName("长条高度"), Category("条码设置 - Postnet"), PropertyOrder(2)> _
    <DefaultValue(10.0R)> _
    <MergableProperty(True)> _
    Public Property PostnetHeightTallBar() As Double


    ' MicroQRCode 编码版号
    <DisplayName("编码版号"), Category("条码设置 - QR Code"), PropertyOrder(1)> _
    <DefaultValue(MicroQRCodeVersion.Auto)> _
    <MergableProperty(True)> _
    Public Property MicroQRCodeVersion() As MicroQRCodeVersion


    ' QRCode 编码模式
    <DisplayName("编码方式"), Category("条码设置 - QR Code"), PropertyOrder(2)> _
    <DefaultValue(QRCodeEncoding.Byte_UTF8)> _
    <MergableProperty(True)> _
    Public Property QRCodeEncoding() As QRCodeEncoding


    ' QRCode 编码版号
    <DisplayName("编码版号"), Category("条码设置 - QR Code"), PropertyOrder(3)> _
    <DefaultValue(QRCodeVersion.Auto)> _
    <MergableProperty(True)> _
    Public Property QRCodeVersion() As QRCodeVersion


    ' QRCode 容错级别
    <DisplayName("容错级别"), Category("条码设置 - QR Code"), PropertyOrder(4)> _
    <DefaultValue(QRCodeErrorCorrectionLevel.M)> _
    <MergableProperty(True)> _
    Public Property QRCodeErrorCorrectionLevel() As QRCodeErrorCorrectionLevel


    ' QRCode 字符编码
    <DisplayName("字符编码"), Category("条码设置 - QR Code"), PropertyOrder(5),
        TypeConverter(GetType(EncodingNameSelector))>
    <DefaultValue("gb2312")>
    <MergableProperty(True)>
    Public Property QRCodeByteEncodingName() As String


    ' 模块尺寸
    <DisplayName("模组尺寸"), Category("条码设置 - QR Code"), PropertyOrder(7)> _
    <DefaultValue(1.0592R)> _
    <MergableProperty(True)> _
    Public Property QRCodeModuleSize() As Double


    '设定 Telepen 编码方式
    <DisplayName("编码方式"), Category("条码设置 - Telepen"), PropertyOrder(1)> _
    <DefaultValue(TelepenEncoding.Alphanumeric)> _
    <MergableProperty(True)> _
    Public Property TelepenEncoding() As TelepenEncoding


    ' USPS FIM模式
    <DisplayName("编码方式"), Category("条码设置 - USPS FIM"), PropertyOrder(1)> _
    <DefaultValue(FIM.A)> _
    <MergableProperty(True)> _
    Public Property UspsFimPattern() As FIM

    ' USPS Horizontal Bars 水平条数
    <Category("条码设置 - USPS Horizontal Bars"), PropertyOrder(1)> _
    <DefaultValue(10)> _
    <MergableProperty(True)> _
    Public Property UspsHorizontalBarsCount() As Integer

End Class
