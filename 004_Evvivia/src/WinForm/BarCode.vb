' Wraps a barcode engine as a form control. Each barcode setting is read from and written to the
' engine directly, so the wrapper stores only the three binding column names itself. The
' constructors attach an engine to the base Control, either a new one under a given name or one
' already laid out in a dialog. Image asks the engine for the barcode as it stands. BarCodeBuilder
' relies on this: per table row it sets Code, Text and HumanReadableText, reads Image, and
' restores the three values afterwards.
Namespace WinForm
    ''' <summary>
    ''' 显示在报表、表单（PDA应用）或在线表单中的条码控件。
    ''' </summary>
    Public Class BarCode
        Inherits Control
        Implements DynaBnd

        ''' <summary>
        ''' The engine behind every setting; only the constructors assign it, so the wrapper and its
        ''' BaseControl stay the same object for its lifetime.
        ''' </summary>
        Private control1 As BarcodeEngine
        ''' <summary>
        ''' The binding names live here and not on the engine, so changing them leaves the drawn
        ''' barcode as it is until a builder copies row values into the engine.
        ''' </summary>
        Private _bindingField As String
        Private _bindingText As String
        Private _bindingHumanReadableText As String

        Friend Sub New(ByVal name As String)
            ' The engine is created before Attach, so BaseControl is the engine from the start and
            ' the base properties (Left, Visible, Font and the rest) act on it.
            control1 = New BarcodeEngine()
            Attach(name, control1)
        End Sub

        Public Sub New()
            ' The parameterless form uses BarCode as the control's name.
            Me.New("BarCode")
        End Sub

        ''' <summary>
        ''' Over a barcode control already laid out (a dialog's preview).
        ''' </summary>
        Friend Sub New(ByVal engine As BarcodeEngine)
            ' Attach is given the engine's current Name, so a dialog's engine keeps the name it
            ' was laid out with.
            control1 = engine
            Attach(engine.Name, engine)
        End Sub

        ''' <summary>
        ''' The barcode as drawn: symbol, code and caption text.
        ''' </summary>
        Public ReadOnly Property Image() As Image
            Get
                ' Asks the engine on every read, so the image reflects whatever Code, Text and
                ' other settings hold at that moment.
                Return control1.GetBarcodeImage()
            End Get
        End Property

        Public Property QuietZoneWidth() As Double
            Get
                ' Like every setting below, a pass-through with no check or copy in the wrapper;
                ' any range rule belongs to the engine.
                Return control1.QuietZoneWidth
            End Get
            Set(ByVal Value As Double)
                control1.QuietZoneWidth = Value
            End Set
        End Property

        ''' <summary>
        ''' The column whose value is the code of each row's barcode.
        ''' </summary>
        Public Overrides Property BindingField() As String
            Get
                ' Overrides the base field with _bindingField, so the base Control's BindTable,
                ' BindRow and BindCol read this value through the override.
                Return _bindingField
            End Get
            Set(ByVal Value As String)
                ' The builder reads this column on every row without checking it, so it has to
                ' name a column of the table being built.
                _bindingField = Value
            End Set
        End Property

        ''' <summary>
        ''' The column whose value is the caption (Text) of each row's barcode.
        ''' </summary>
        Public Property BindingText() As String
            Get
                Return _bindingText
            End Get
            Set(ByVal Value As String)
                ' Nothing or empty means the builder leaves each barcode's Text as it was set.
                _bindingText = Value
            End Set
        End Property

        ''' <summary>
        ''' The column whose value is shown under the bars in place of the code.
        ''' </summary>
        Public Property BindingHumanReadableText() As String
            Get
                Return _bindingHumanReadableText
            End Get
            Set(ByVal Value As String)
                ' Nothing or empty means the builder leaves HumanReadableText as it was set.
                _bindingHumanReadableText = Value
            End Set
        End Property

        ''' <summary>
        ''' Overridable, like Text and HumanReadableText: these are the three values a builder
        ''' changes for each row.
        ''' </summary>
        Public Overridable Property Code() As String
            Get
                Return control1.Code
            End Get
            Set(ByVal Value As String)
                ' A new Code shows in the next Image read; the builder saves the old Code first
                ' and puts it back in a Finally, even if a row fails.
                control1.Code = Value
            End Set
        End Property

        Public Property Symbology() As Neodynamic.WinControls.BarcodeProfessional.Symbology
            Get
                ' The symbology-specific settings below (Aztec, Data Matrix, PDF417, QR and
                ' others) all reach the engine whatever symbology is chosen here.
                Return control1.Symbology
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Symbology)
                control1.Symbology = Value
            End Set
        End Property

        Public Property BarWidth() As Double
            Get
                Return control1.BarWidth
            End Get
            Set(ByVal Value As Double)
                control1.BarWidth = Value
            End Set
        End Property

        Public Property BarHeight() As Double
            Get
                Return control1.BarHeight
            End Get
            Set(ByVal Value As Double)
                control1.BarHeight = Value
            End Set
        End Property

        Public Property BarRatio() As Double
            Get
                Return control1.BarRatio
            End Get
            Set(ByVal Value As Double)
                control1.BarRatio = Value
            End Set
        End Property

        Public Property Rotate() As Neodynamic.WinControls.BarcodeProfessional.Rotate
            Get
                Return control1.Rotate
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Rotate)
                control1.Rotate = Value
            End Set
        End Property

        Public Property AddCheckSum() As Boolean
            Get
                Return control1.AddChecksum
            End Get
            Set(ByVal Value As Boolean)
                control1.AddChecksum = Value
            End Set
        End Property

        ''' <summary>
        ''' Named BearBarStyle on the wrapper and BearerBarStyle on the engine; property grids and
        ''' code see the wrapper's name.
        ''' </summary>
        Public Property BearBarStyle() As Neodynamic.WinControls.BarcodeProfessional.BearerBarStyle
            Get
                Return control1.BearerBarStyle
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.BearerBarStyle)
                control1.BearerBarStyle = Value
            End Set
        End Property

        Public Property BearerBarWidth() As Double
            Get
                Return control1.BearerBarWidth
            End Get
            Set(ByVal Value As Double)
                control1.BearerBarWidth = Value
            End Set
        End Property

        ''' <summary>
        ''' DisplayCode and DisplayChecksum are separate engine flags; setting one leaves the other
        ''' as it is.
        ''' </summary>
        Public Property DisplayCode() As Boolean
            Get
                Return control1.DisplayCode
            End Get
            Set(ByVal Value As Boolean)
                control1.DisplayCode = Value
            End Set
        End Property

        Public Property DisplayChecksum() As Boolean
            Get
                Return control1.DisplayChecksum
            End Get
            Set(ByVal Value As Boolean)
                control1.DisplayChecksum = Value
            End Set
        End Property

        Public Overridable Property HumanReadableText() As String
            Get
                ' This is what the builder replaces with the BindingHumanReadableText column's
                ' value, one row at a time.
                Return control1.HumanReadableText
            End Get
            Set(ByVal Value As String)
                control1.HumanReadableText = Value
            End Set
        End Property

        Public Property DisplayStartStopChar() As Boolean
            Get
                Return control1.DisplayStartStopChar
            End Get
            Set(ByVal Value As Boolean)
                control1.DisplayStartStopChar = Value
            End Set
        End Property

        ''' <summary>
        ''' CodeAlignment and TextAlignment are independent engine settings; neither is derived from
        ''' the other.
        ''' </summary>
        Public Property CodeAlignment() As Neodynamic.WinControls.BarcodeProfessional.Alignment
            Get
                Return control1.CodeAlignment
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Alignment)
                control1.CodeAlignment = Value
            End Set
        End Property

        Public Overridable Property Text() As String
            Get
                ' The base Control has no Text, so this caption exists only on the barcode
                ' wrapper, read from the engine.
                Return Me.control1.Text
            End Get
            Set(ByVal Value As String)
                Me.control1.Text = Value
            End Set
        End Property

        Public Property TextAlignment() As Neodynamic.WinControls.BarcodeProfessional.Alignment
            Get
                Return control1.TextAlignment
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Alignment)
                control1.TextAlignment = Value
            End Set
        End Property

        ''' <summary>
        ''' TopMargin and BottomMargin are Double values handed to the engine unchanged.
        ''' </summary>
        Public Property TopMargin() As Double
            Get
                Return control1.TopMargin
            End Get
            Set(ByVal Value As Double)
                control1.TopMargin = Value
            End Set
        End Property

        Public Property BottomMargin() As Double
            Get
                Return control1.BottomMargin
            End Get
            Set(ByVal Value As Double)
                control1.BottomMargin = Value
            End Set
        End Property

        Public Property TextFont() As Font
            Get
                Return control1.TextFont
            End Get
            Set(ByVal Value As Font)
                control1.TextFont = Value
            End Set
        End Property

        Public Property TextForeColor() As Color
            Get
                Return control1.TextForeColor
            End Get
            Set(ByVal Value As Color)
                control1.TextForeColor = Value
            End Set
        End Property

        ''' <summary>
        ''' The four Aztec settings go to the engine whatever Symbology holds; the wrapper does not
        ''' tie them to it.
        ''' </summary>
        Public Property AztecCodeFormat() As Neodynamic.WinControls.BarcodeProfessional.AztecCodeFormat
            Get
                Return control1.AztecCodeFormat
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.AztecCodeFormat)
                control1.AztecCodeFormat = Value
            End Set
        End Property

        Public Property AztecCodeModuleSize() As Double
            Get
                Return control1.AztecCodeModuleSize
            End Get
            Set(ByVal Value As Double)
                control1.AztecCodeModuleSize = Value
            End Set
        End Property

        Public Property AztecCodeErrorCorrection() As Integer
            Get
                Return control1.AztecCodeErrorCorrection
            End Get
            Set(ByVal Value As Integer)
                control1.AztecCodeErrorCorrection = Value
            End Set
        End Property

        Public Property AztecCodeRune() As Integer
            Get
                Return control1.AztecCodeRune
            End Get
            Set(ByVal Value As Integer)
                control1.AztecCodeRune = Value
            End Set
        End Property

        ''' <summary>
        ''' Start and stop characters share one enum type but are separate settings, each set on its
        ''' own.
        ''' </summary>
        Public Property CodabarStartChar() As Neodynamic.WinControls.BarcodeProfessional.CodabarStartStopChar
            Get
                Return control1.CodabarStartChar
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.CodabarStartStopChar)
                control1.CodabarStartChar = Value
            End Set
        End Property

        Public Property CodabarStopChar() As Neodynamic.WinControls.BarcodeProfessional.CodabarStartStopChar
            Get
                Return control1.CodabarStopChar
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.CodabarStartStopChar)
                control1.CodabarStopChar = Value
            End Set
        End Property

        Public Property Code128CharSet() As Neodynamic.WinControls.BarcodeProfessional.Code128
            Get
                Return control1.Code128CharSet
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Code128)
                control1.Code128CharSet = Value
            End Set
        End Property

        Public Property Code16kMode() As Neodynamic.WinControls.BarcodeProfessional.Code16k
            Get
                Return control1.Code16kMode
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Code16k)
                control1.Code16kMode = Value
            End Set
        End Property

        Public Property DataMatrixEncoding() As Neodynamic.WinControls.BarcodeProfessional.DataMatrixEncoding
            Get
                Return control1.DataMatrixEncoding
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.DataMatrixEncoding)
                control1.DataMatrixEncoding = Value
            End Set
        End Property

        Public Property DataMatrixFormat() As Neodynamic.WinControls.BarcodeProfessional.DataMatrixFormat
            Get
                Return control1.DataMatrixFormat
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.DataMatrixFormat)
                control1.DataMatrixFormat = Value
            End Set
        End Property

        Public Property DataMatrixModuleSize() As Double
            Get
                Return control1.DataMatrixModuleSize
            End Get
            Set(ByVal Value As Double)
                control1.DataMatrixModuleSize = Value
            End Set
        End Property

        Public Property DataMatrixProcessTilde() As Boolean
            Get
                Return control1.DataMatrixProcessTilde
            End Get
            Set(ByVal Value As Boolean)
                control1.DataMatrixProcessTilde = Value
            End Set
        End Property

        Public Property EanUpcSupplement() As Neodynamic.WinControls.BarcodeProfessional.Supplement
            Get
                Return control1.EanUpcSupplement
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Supplement)
                control1.EanUpcSupplement = Value
            End Set
        End Property

        ''' <summary>
        ''' A string, unlike the other supplement settings, which are Double values.
        ''' </summary>
        Public Property EanUpcSupplementCode() As String
            Get
                Return control1.EanUpcSupplementCode
            End Get
            Set(ByVal Value As String)
                control1.EanUpcSupplementCode = Value
            End Set
        End Property

        Public Property EanUpcSupplementSeparation() As Double
            Get
                Return control1.EanUpcSupplementSeparation
            End Get
            Set(ByVal Value As Double)
                control1.EanUpcSupplementSeparation = Value
            End Set
        End Property

        Public Property EanUpcSupplementTopMargin() As Double
            Get
                Return control1.EanUpcSupplementTopMargin
            End Get
            Set(ByVal Value As Double)
                control1.EanUpcSupplementTopMargin = Value
            End Set
        End Property

        Public Property GuardBar() As Boolean
            Get
                Return control1.GuardBar
            End Get
            Set(ByVal Value As Boolean)
                control1.GuardBar = Value
            End Set
        End Property

        Public Property GuardBarHeight() As Double
            Get
                Return control1.GuardBarHeight
            End Get
            Set(ByVal Value As Double)
                control1.GuardBarHeight = Value
            End Set
        End Property

        Public Property UpcESystem() As Neodynamic.WinControls.BarcodeProfessional.UpcE
            Get
                Return control1.UpcESystem
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.UpcE)
                control1.UpcESystem = Value
            End Set
        End Property

        Public Property SegmentsPerRow() As Integer
            Get
                Return control1.SegmentsPerRow
            End Get
            Set(ByVal Value As Integer)
                control1.SegmentsPerRow = Value
            End Set
        End Property

        Public Property HibcFormatHumanReadableText() As Boolean
            Get
                Return control1.HibcFormatHumanReadableText
            End Get
            Set(ByVal Value As Boolean)
                control1.HibcFormatHumanReadableText = Value
            End Set
        End Property

        Public Property Isbt128DataStructure() As Neodynamic.WinControls.BarcodeProfessional.Isbt128DataStructure
            Get
                Return control1.Isbt128DataStructure
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Isbt128DataStructure)
                control1.Isbt128DataStructure = Value
            End Set
        End Property

        Public Property MaxiCodeMode() As Neodynamic.WinControls.BarcodeProfessional.MaxiCodeModes
            Get
                Return control1.MaxiCodeMode
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.MaxiCodeModes)
                control1.MaxiCodeMode = Value
            End Set
        End Property

        Public Property MaxiCodeProcessTilde() As Boolean
            Get
                Return control1.MaxiCodeProcessTilde
            End Get
            Set(ByVal Value As Boolean)
                control1.MaxiCodeProcessTilde = Value
            End Set
        End Property

        ''' <summary>
        ''' MaxiCodeSymbolCount and MaxiCodeSymbolIndex are passed on separately; the wrapper does
        ''' not check one against the other.
        ''' </summary>
        Public Property MaxiCodeSymbolCount() As Integer
            Get
                Return control1.MaxiCodeSymbolCount
            End Get
            Set(ByVal Value As Integer)
                control1.MaxiCodeSymbolCount = Value
            End Set
        End Property

        Public Property MaxiCodeSymbolIndex() As Integer
            Get
                Return control1.MaxiCodeSymbolIndex
            End Get
            Set(ByVal Value As Integer)
                control1.MaxiCodeSymbolIndex = Value
            End Set
        End Property

        Public Property MsiChecksumOption() As Neodynamic.WinControls.BarcodeProfessional.MsiChecksum
            Get
                ' Named MsiChecksumOption on the wrapper and MsiChecksum on the engine.
                Return Me.control1.MsiChecksum
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.MsiChecksum)
                Me.control1.MsiChecksum = Value
            End Set
        End Property

        Public Property MicroPdf417Version() As Neodynamic.WinControls.BarcodeProfessional.MicroPdf417Version
            Get
                Return control1.MicroPdf417Version
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.MicroPdf417Version)
                control1.MicroPdf417Version = Value
            End Set
        End Property

        Public Property Pdf417AspectRatio() As Double
            Get
                Return control1.Pdf417AspectRatio
            End Get
            Set(ByVal Value As Double)
                control1.Pdf417AspectRatio = Value
            End Set
        End Property

        Public Property Pdf417Columns() As Integer
            Get
                Return Me.control1.Pdf417Columns
            End Get
            Set(ByVal Value As Integer)
                Me.control1.Pdf417Columns = Value
            End Set
        End Property

        Public Property Pdf417CompactionType() As Neodynamic.WinControls.BarcodeProfessional.Pdf417CompactionType
            Get
                Return Me.control1.Pdf417CompactionType
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.Pdf417CompactionType)
                Me.control1.Pdf417CompactionType = Value
            End Set
        End Property

        Public Property Pdf417FileId() As String
            Get
                Return Me.control1.Pdf417FileId
            End Get
            Set(ByVal Value As String)
                Me.control1.Pdf417FileId = Value
            End Set
        End Property

        Public Property Pdf417Rows() As Integer
            Get
                Return Me.control1.Pdf417Rows
            End Get
            Set(ByVal Value As Integer)
                Me.control1.Pdf417Rows = Value
            End Set
        End Property

        ''' <summary>
        ''' Pdf417SegmentCount and Pdf417SegmentIndex are passed on separately, with no check
        ''' between them here.
        ''' </summary>
        Public Property Pdf417SegmentCount() As Integer
            Get
                Return Me.control1.Pdf417SegmentCount
            End Get
            Set(ByVal Value As Integer)
                Me.control1.Pdf417SegmentCount = Value
            End Set
        End Property

        Public Property Pdf417SegmentIndex() As Integer
            Get
                Return Me.control1.Pdf417SegmentIndex
            End Get
            Set(ByVal Value As Integer)
                Me.control1.Pdf417SegmentIndex = Value
            End Set
        End Property

        Public Property Pdf417Truncated() As Boolean
            Get
                Return Me.control1.Pdf417Truncated
            End Get
            Set(ByVal Value As Boolean)
                Me.control1.Pdf417Truncated = Value
            End Set
        End Property

        Public Property PharmacodeBarsSpacing() As Double
            Get
                Return Me.control1.PharmacodeBarsSpacing
            End Get
            Set(ByVal Value As Double)
                Me.control1.PharmacodeBarsSpacing = Value
            End Set
        End Property

        Public Property PharmacodeThickBarWidth() As Double
            Get
                Return Me.control1.PharmacodeThickBarWidth
            End Get
            Set(ByVal Value As Double)
                Me.control1.PharmacodeThickBarWidth = Value
            End Set
        End Property

        Public Property PharmacodeThinBarWidth() As Double
            Get
                Return Me.control1.PharmacodeThinBarWidth
            End Get
            Set(ByVal Value As Double)
                Me.control1.PharmacodeThinBarWidth = Value
            End Set
        End Property

        Public Property PlanetHeightShortBar() As Double
            Get
                Return Me.control1.PlanetHeightShortBar
            End Get
            Set(ByVal Value As Double)
                Me.control1.PlanetHeightShortBar = Value
            End Set
        End Property

        Public Property PlanetHeightTallBar() As Double
            Get
                Return Me.control1.PlanetHeightTallBar
            End Get
            Set(ByVal Value As Double)
                Me.control1.PlanetHeightTallBar = Value
            End Set
        End Property

        Public Property Postal4StateAddStartStopChar() As Boolean
            Get
                Return Me.control1.Postal4StateAddStartStopChar
            End Get
            Set(ByVal Value As Boolean)
                Me.control1.Postal4StateAddStartStopChar = Value
            End Set
        End Property

        Public Property Postal4StateBarsSpacing() As Double
            Get
                Return Me.control1.Postal4StateBarsSpacing
            End Get
            Set(ByVal Value As Double)
                Me.control1.Postal4StateBarsSpacing = Value
            End Set
        End Property

        Public Property Postal4StateTrackerBarHeight() As Double
            Get
                Return Me.control1.Postal4StateTrackerBarHeight
            End Get
            Set(ByVal Value As Double)
                Me.control1.Postal4StateTrackerBarHeight = Value
            End Set
        End Property

        Public Property Postal4StateTrackerBarWidth() As Double
            Get
                Return Me.control1.Postal4StateTrackerBarWidth
            End Get
            Set(ByVal Value As Double)
                Me.control1.Postal4StateTrackerBarWidth = Value
            End Set
        End Property

        Public Property PostnetHeightShortBar() As Double
            Get
                Return Me.control1.PostnetHeightShortBar
            End Get
            Set(ByVal Value As Double)
                Me.control1.PostnetHeightShortBar = Value
            End Set
        End Property

        Public Property PostnetHeightTallBar() As Double
            Get
                Return Me.control1.PostnetHeightTallBar
            End Get
            Set(ByVal Value As Double)
                Me.control1.PostnetHeightTallBar = Value
            End Set
        End Property

        Public Property MicroQRCodeVersion() As Neodynamic.WinControls.BarcodeProfessional.MicroQRCodeVersion
            Get
                Return Me.control1.MicroQRCodeVersion
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.MicroQRCodeVersion)
                Me.control1.MicroQRCodeVersion = Value
            End Set
        End Property

        Public Property QRCodeEncoding() As Neodynamic.WinControls.BarcodeProfessional.QRCodeEncoding
            Get
                Return Me.control1.QRCodeEncoding
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.QRCodeEncoding)
                Me.control1.QRCodeEncoding = Value
            End Set
        End Property

        Public Property QRCodeVersion() As Neodynamic.WinControls.BarcodeProfessional.QRCodeVersion
            Get
                Return Me.control1.QRCodeVersion
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.QRCodeVersion)
                Me.control1.QRCodeVersion = Value
            End Set
        End Property

        Public Property QRCodeErrorCorrectionLevel() As Neodynamic.WinControls.BarcodeProfessional.QRCodeErrorCorrectionLevel
            Get
                Return Me.control1.QRCodeErrorCorrectionLevel
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.QRCodeErrorCorrectionLevel)
                Me.control1.QRCodeErrorCorrectionLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' The encoding name is passed to the engine as text; no lookup or check happens in the
        ''' wrapper.
        ''' </summary>
        Public Property QRCodeByteEncodingName() As String
            Get
                Return Me.control1.QRCodeByteEncodingName
            End Get
            Set(ByVal Value As String)
                Me.control1.QRCodeByteEncodingName = Value
            End Set
        End Property

        Public Property QRCodeModuleSize() As Double
            Get
                Return Me.control1.QRCodeModuleSize
            End Get
            Set(ByVal Value As Double)
                Me.control1.QRCodeModuleSize = Value
            End Set
        End Property

        Public Property TelepenEncoding() As Neodynamic.WinControls.BarcodeProfessional.TelepenEncoding
            Get
                Return Me.control1.TelepenEncoding
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.TelepenEncoding)
                Me.control1.TelepenEncoding = Value
            End Set
        End Property

        Public Property UspsFimPattern() As Neodynamic.WinControls.BarcodeProfessional.FIM
            Get
                Return Me.control1.UspsFimPattern
            End Get
            Set(ByVal Value As Neodynamic.WinControls.BarcodeProfessional.FIM)
                Me.control1.UspsFimPattern = Value
            End Set
        End Property

        Public Property UspsHorizontalBarsCount() As Integer
            Get
                Return Me.control1.UspsHorizontalBarsCount
            End Get
            Set(ByVal Value As Integer)
                Me.control1.UspsHorizontalBarsCount = Value
            End Set
        End Property

        ''' <summary>
        ''' 设置绑定的字段
        ''' </summary>
        Public Sub SetindField(ByVal FieldName As String) Implements DynaBnd.SetindField
            ' Assigns through BindingField, so the most derived override of
            ' BindingField receives the field name.
            Me.BindingField = FieldName
        End Sub
    End Class
End Namespace
