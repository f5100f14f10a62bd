' Stand-in for Neodynamic Barcode Professional for Windows Forms (not served by any registry): the
' BarcodeProfessional control encodes Code in its Symbology with ZXing.Net and paints the bars, the
' human-readable code (Font, ForeColor) and the Text caption (TextFont, TextForeColor). Sizes are millimetres,
' as the host's property page gives them.
Imports ZXing
Imports ZXing.Common

Namespace Neodynamic.WinControls.BarcodeProfessional

    ' The linear symbologies first, then the two-dimensional ones (from Pdf417 on).
    Public Enum Symbology
        ''' <summary>
        ''' Only these fifteen symbologies can be chosen in this stub, whereas the library offers
        ''' many more, such as MaxiCode, Postnet, Code 16K and Telepen.
        ''' </summary>
        Code128
        Code39
        Code93
        Codabar
        Ean13
        Ean8
        UpcA
        UpcE
        Interleaved25
        Itf14
        Msi
        Pdf417
        DataMatrix
        QRCode
        AztecCode
    End Enum

    Public Enum Alignment
        AboveCenter
        AboveLeft
        AboveRight
        BelowCenter
        BelowLeft
        BelowRight
    End Enum

    Public Enum Rotate
        Rotate0
        Rotate90
        Rotate180
        Rotate270
    End Enum

    Public Enum BearerBarStyle
        None
        Frame
        HorizontalRules
    End Enum

    Public Enum CodabarStartStopChar
        NONE
        A
        B
        C
        D
    End Enum

    Public Enum Code128
        AutoDetect
        A
        B
        C
    End Enum

    Public Enum QRCodeErrorCorrectionLevel
        L
        M
        Q
        H
    End Enum

    Public Enum QRCodeEncoding
        Byte_UTF8
        [Byte]
    End Enum

    Public Enum Pdf417CompactionType
        Auto
        Text
        Binary
        Numeric
    End Enum

    ' Enums of which the host names one member only.
    Public Enum AztecCodeFormat : Range_Auto : End Enum
    Public Enum Code16k : Auto : End Enum
    Public Enum DataMatrixEncoding : ueBase256 : End Enum
    Public Enum DataMatrixFormat : Range_Auto : End Enum
    Public Enum FIM : A : End Enum
    Public Enum Isbt128DataStructure : AutoDetect : End Enum
    Public Enum MaxiCodeModes : Maxi_Mode4 : End Enum
    Public Enum MicroPdf417Version : Auto : End Enum
    Public Enum MicroQRCodeVersion : Auto : End Enum
    Public Enum MsiChecksum : Null : End Enum
    Public Enum Pdf417ErrorCorrection : Level_2 : End Enum
    Public Enum QRCodeVersion : Auto : End Enum
    Public Enum Supplement : None : End Enum
    Public Enum TelepenEncoding : Alphanumeric : End Enum
    Public Enum UpcE : Auto : End Enum

    Public Class BarcodeProfessional
        Inherits Control

        Private Const Dpi As Single = 96

        ' Kept as given; no licence is checked.
        Public Shared Property LicenseOwner As String
        Public Shared Property LicenseKey As String

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            ForeColor = Color.Black
        End Sub

#Region "Settings that change the drawing"
        Private _code As String = ""
        Public Property Code As String
            Get
                Return _code
            End Get
            Set(value As String)
                _code = value : Invalidate()
            End Set
        End Property

        Private _symbology As Symbology = Symbology.Code128
        Public Property Symbology As Symbology
            Get
                Return _symbology
            End Get
            Set(value As Symbology)
                _symbology = value : Invalidate()
            End Set
        End Property

        Private _barWidth As Double = 0.2642
        Public Property BarWidth As Double
            Get
                Return _barWidth
            End Get
            Set(value As Double)
                _barWidth = value : Invalidate()
            End Set
        End Property

        Private _barHeight As Double = 5.08
        Public Property BarHeight As Double
            Get
                Return _barHeight
            End Get
            Set(value As Double)
                _barHeight = value : Invalidate()
            End Set
        End Property

        Private _rotate As Rotate = Rotate.Rotate0
        Public Property Rotate As Rotate
            Get
                Return _rotate
            End Get
            Set(value As Rotate)
                _rotate = value : Invalidate()
            End Set
        End Property

        Private _addChecksum As Boolean = True
        Public Property AddChecksum As Boolean
            Get
                Return _addChecksum
            End Get
            Set(value As Boolean)
                _addChecksum = value : Invalidate()
            End Set
        End Property

        Private _bearerBarStyle As BearerBarStyle = BearerBarStyle.None
        Public Property BearerBarStyle As BearerBarStyle
            Get
                Return _bearerBarStyle
            End Get
            Set(value As BearerBarStyle)
                _bearerBarStyle = value : Invalidate()
            End Set
        End Property

        Private _bearerBarWidth As Double = 1.27
        Public Property BearerBarWidth As Double
            Get
                Return _bearerBarWidth
            End Get
            Set(value As Double)
                _bearerBarWidth = value : Invalidate()
            End Set
        End Property

        Private _displayCode As Boolean = True
        Public Property DisplayCode As Boolean
            Get
                Return _displayCode
            End Get
            Set(value As Boolean)
                _displayCode = value : Invalidate()
            End Set
        End Property

        Private _humanReadableText As String = ""
        Public Property HumanReadableText As String
            Get
                Return _humanReadableText
            End Get
            Set(value As String)
                _humanReadableText = value : Invalidate()
            End Set
        End Property

        Private _codeAlignment As Alignment = Alignment.BelowCenter
        Public Property CodeAlignment As Alignment
            Get
                Return _codeAlignment
            End Get
            Set(value As Alignment)
                _codeAlignment = value : Invalidate()
            End Set
        End Property

        Private _textAlignment As Alignment = Alignment.AboveCenter
        Public Property TextAlignment As Alignment
            Get
                Return _textAlignment
            End Get
            Set(value As Alignment)
                _textAlignment = value : Invalidate()
            End Set
        End Property

        Private _topMargin As Double
        Public Property TopMargin As Double
            Get
                Return _topMargin
            End Get
            Set(value As Double)
                _topMargin = value : Invalidate()
            End Set
        End Property

        Private _bottomMargin As Double
        Public Property BottomMargin As Double
            Get
                Return _bottomMargin
            End Get
            Set(value As Double)
                _bottomMargin = value : Invalidate()
            End Set
        End Property

        Private _textFont As Font = New Font(FontFamily.GenericSansSerif, 9)
        Public Property TextFont As Font
            Get
                Return _textFont
            End Get
            Set(value As Font)
                _textFont = value : Invalidate()
            End Set
        End Property

        Private _textForeColor As Color = Color.Black
        Public Property TextForeColor As Color
            Get
                Return _textForeColor
            End Get
            Set(value As Color)
                _textForeColor = value : Invalidate()
            End Set
        End Property

        Private _codabarStartChar As CodabarStartStopChar = CodabarStartStopChar.NONE
        Public Property CodabarStartChar As CodabarStartStopChar
            Get
                Return _codabarStartChar
            End Get
            Set(value As CodabarStartStopChar)
                _codabarStartChar = value : Invalidate()
            End Set
        End Property

        Private _codabarStopChar As CodabarStartStopChar = CodabarStartStopChar.NONE
        Public Property CodabarStopChar As CodabarStartStopChar
            Get
                Return _codabarStopChar
            End Get
            Set(value As CodabarStartStopChar)
                _codabarStopChar = value : Invalidate()
            End Set
        End Property

        Private _code128CharSet As Code128 = Code128.AutoDetect
        Public Property Code128CharSet As Code128
            Get
                Return _code128CharSet
            End Get
            Set(value As Code128)
                _code128CharSet = value : Invalidate()
            End Set
        End Property

        Private _qrCodeModuleSize As Double = 1.0592
        Public Property QRCodeModuleSize As Double
            Get
                Return _qrCodeModuleSize
            End Get
            Set(value As Double)
                _qrCodeModuleSize = value : Invalidate()
            End Set
        End Property

        Private _qrCodeErrorCorrectionLevel As QRCodeErrorCorrectionLevel = QRCodeErrorCorrectionLevel.M
        Public Property QRCodeErrorCorrectionLevel As QRCodeErrorCorrectionLevel
            Get
                Return _qrCodeErrorCorrectionLevel
            End Get
            Set(value As QRCodeErrorCorrectionLevel)
                _qrCodeErrorCorrectionLevel = value : Invalidate()
            End Set
        End Property

        Private _qrCodeEncoding As QRCodeEncoding = QRCodeEncoding.Byte_UTF8
        Public Property QRCodeEncoding As QRCodeEncoding
            Get
                Return _qrCodeEncoding
            End Get
            Set(value As QRCodeEncoding)
                _qrCodeEncoding = value : Invalidate()
            End Set
        End Property

        ' The character set of QRCodeEncoding.Byte.
        Private _qrCodeByteEncodingName As String = "gb2312"
        Public Property QRCodeByteEncodingName As String
            Get
                Return _qrCodeByteEncodingName
            End Get
            Set(value As String)
                _qrCodeByteEncodingName = value : Invalidate()
            End Set
        End Property

        Private _dataMatrixModuleSize As Double = 1.0592
        Public Property DataMatrixModuleSize As Double
            Get
                Return _dataMatrixModuleSize
            End Get
            Set(value As Double)
                _dataMatrixModuleSize = value : Invalidate()
            End Set
        End Property

        Private _aztecCodeModuleSize As Double = 1.0592
        Public Property AztecCodeModuleSize As Double
            Get
                Return _aztecCodeModuleSize
            End Get
            Set(value As Double)
                _aztecCodeModuleSize = value : Invalidate()
            End Set
        End Property

        ' Percent of the symbol given to error correction.
        Private _aztecCodeErrorCorrection As Integer = 23
        Public Property AztecCodeErrorCorrection As Integer
            Get
                Return _aztecCodeErrorCorrection
            End Get
            Set(value As Integer)
                _aztecCodeErrorCorrection = value : Invalidate()
            End Set
        End Property

        ' 0 lets the encoder choose.
        Private _pdf417Columns As Integer
        Public Property Pdf417Columns As Integer
            Get
                Return _pdf417Columns
            End Get
            Set(value As Integer)
                _pdf417Columns = value : Invalidate()
            End Set
        End Property

        Private _pdf417Rows As Integer
        Public Property Pdf417Rows As Integer
            Get
                Return _pdf417Rows
            End Get
            Set(value As Integer)
                _pdf417Rows = value : Invalidate()
            End Set
        End Property

        Private _pdf417Truncated As Boolean
        Public Property Pdf417Truncated As Boolean
            Get
                Return _pdf417Truncated
            End Get
            Set(value As Boolean)
                _pdf417Truncated = value : Invalidate()
            End Set
        End Property

        Private _pdf417CompactionType As Pdf417CompactionType = Pdf417CompactionType.Auto
        Public Property Pdf417CompactionType As Pdf417CompactionType
            Get
                Return _pdf417CompactionType
            End Get
            Set(value As Pdf417CompactionType)
                _pdf417CompactionType = value : Invalidate()
            End Set
        End Property
#End Region

        ' Settings of symbologies ZXing.Net does not draw (or draws one way only): kept for the host.
        Public Property DataMatrixProcessTilde As Boolean
        Public Property DisplayChecksum As Boolean = True
        Public Property DisplayStartStopChar As Boolean = True
        Public Property GuardBar As Boolean = True
        Public Property HibcFormatHumanReadableText As Boolean = True
        Public Property MaxiCodeProcessTilde As Boolean
        Public Property Postal4StateAddStartStopChar As Boolean = True
        Public Property BarRatio As Double = 2.0
        Public Property EanUpcSupplementSeparation As Double = 3.81
        Public Property EanUpcSupplementTopMargin As Double = 3.81
        Public Property GuardBarHeight As Double = 6.35
        Public Property Pdf417AspectRatio As Double
        Public Property PharmacodeBarsSpacing As Double = 1.0592
        Public Property PharmacodeThickBarWidth As Double = 1.5875
        Public Property PharmacodeThinBarWidth As Double = 0.5283
        Public Property PlanetHeightShortBar As Double = 5.0
        Public Property PlanetHeightTallBar As Double = 10.0
        Public Property Postal4StateBarsSpacing As Double = 0.795
        Public Property Postal4StateTrackerBarHeight As Double = 2.032
        Public Property Postal4StateTrackerBarWidth As Double = 0.5283
        Public Property PostnetHeightShortBar As Double = 5.0
        Public Property PostnetHeightTallBar As Double = 10.0
        Public Property AztecCodeRune As Integer = -1
        Public Property MaxiCodeSymbolCount As Integer = 1
        Public Property MaxiCodeSymbolIndex As Integer = 1
        Public Property Pdf417SegmentCount As Integer
        Public Property Pdf417SegmentIndex As Integer
        Public Property SegmentsPerRow As Integer = 4
        Public Property UspsHorizontalBarsCount As Integer = 10
        Public Property EanUpcSupplementCode As String = "0"
        Public Property Pdf417FileId As String = "000"
        Public Property AztecCodeFormat As AztecCodeFormat
        Public Property Code16kMode As Code16k
        Public Property DataMatrixEncoding As DataMatrixEncoding
        Public Property DataMatrixFormat As DataMatrixFormat
        Public Property EanUpcSupplement As Supplement
        Public Property Isbt128DataStructure As Isbt128DataStructure
        Public Property MaxiCodeMode As MaxiCodeModes
        Public Property MicroPdf417Version As MicroPdf417Version
        Public Property MicroQRCodeVersion As MicroQRCodeVersion
        Public Property MsiChecksum As MsiChecksum
        Public Property QRCodeVersion As QRCodeVersion
        Public Property TelepenEncoding As TelepenEncoding
        Public Property UpcESystem As UpcE
        Public Property UspsFimPattern As FIM

        ' The quiet zone left and right of the symbol (mm); 0 keeps the symbology's own (10 modules, 2 for 2D).
        Private _quietZoneWidth As Double
        Public Property QuietZoneWidth As Double
            Get
                Return _quietZoneWidth
            End Get
            Set(value As Double)
                _quietZoneWidth = value : Invalidate()
            End Set
        End Property

        ' The image the control paints; it shows the encoder's message when Code does not fit the Symbology.
        Public Function GetBarcodeImage() As Image
            Try
                Return Render()
            Catch ex As Exception
                Dim bmp As New Bitmap(Math.Max(Width, 120), Math.Max(Height, 30))
                Using g = Graphics.FromImage(bmp)
                    g.Clear(BackColor)
                    g.DrawString(ex.Message, Font, Brushes.Red, New RectangleF(0, 0, bmp.Width, bmp.Height))
                End Using
                Return bmp
            End Try
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using img = GetBarcodeImage()
                e.Graphics.DrawImageUnscaled(img, 0, 0)
            End Using
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Private Shared Function Px(mm As Double, Optional least As Integer = 1) As Integer
            Return Math.Max(least, CInt(Math.Round(mm * Dpi / 25.4)))
        End Function

        ' The symbol as modules: one matrix cell per module, no quiet zone.
        Private Function Encode() As BitMatrix
            Dim hints As New Dictionary(Of EncodeHintType, Object) From {{EncodeHintType.MARGIN, 0}}
            Dim data = _code
            Dim format As BarcodeFormat
            Select Case _symbology
                Case Symbology.Code128
                    format = BarcodeFormat.CODE_128
                    If _code128CharSet <> Code128.AutoDetect Then hints(EncodeHintType.FORCE_CODE_SET) = _code128CharSet.ToString()
                Case Symbology.Code39 : format = BarcodeFormat.CODE_39
                Case Symbology.Code93 : format = BarcodeFormat.CODE_93
                Case Symbology.Codabar
                    format = BarcodeFormat.CODABAR
                    If _codabarStartChar <> CodabarStartStopChar.NONE Then data = _codabarStartChar.ToString() & data
                    If _codabarStopChar <> CodabarStartStopChar.NONE Then data &= _codabarStopChar.ToString()
                Case Symbology.Ean13 : format = BarcodeFormat.EAN_13
                Case Symbology.Ean8 : format = BarcodeFormat.EAN_8
                Case Symbology.UpcA : format = BarcodeFormat.UPC_A
                Case Symbology.UpcE : format = BarcodeFormat.UPC_E
                Case Symbology.Interleaved25 : format = BarcodeFormat.ITF
                Case Symbology.Itf14
                    format = BarcodeFormat.ITF
                    If _addChecksum AndAlso data.Length = 13 Then data &= Mod10(data)
                Case Symbology.Msi : format = BarcodeFormat.MSI
                Case Symbology.Pdf417
                    format = BarcodeFormat.PDF_417
                    hints(EncodeHintType.PDF417_COMPACT) = _pdf417Truncated
                    hints(EncodeHintType.PDF417_COMPACTION) = CType(_pdf417CompactionType, ZXing.PDF417.Internal.Compaction)
                    If _pdf417Columns > 0 OrElse _pdf417Rows > 0 Then
                        hints(EncodeHintType.PDF417_DIMENSIONS) = New ZXing.PDF417.Internal.Dimensions(
                            If(_pdf417Columns > 0, _pdf417Columns, 1), If(_pdf417Columns > 0, _pdf417Columns, 30),
                            If(_pdf417Rows > 0, _pdf417Rows, 3), If(_pdf417Rows > 0, _pdf417Rows, 90))
                    End If
                Case Symbology.DataMatrix : format = BarcodeFormat.DATA_MATRIX
                Case Symbology.QRCode
                    format = BarcodeFormat.QR_CODE
                    Dim levels = {ZXing.QrCode.Internal.ErrorCorrectionLevel.L, ZXing.QrCode.Internal.ErrorCorrectionLevel.M,
                                  ZXing.QrCode.Internal.ErrorCorrectionLevel.Q, ZXing.QrCode.Internal.ErrorCorrectionLevel.H}
                    hints(EncodeHintType.ERROR_CORRECTION) = levels(_qrCodeErrorCorrectionLevel)
                    hints(EncodeHintType.CHARACTER_SET) = If(_qrCodeEncoding = QRCodeEncoding.Byte_UTF8, "UTF-8", _qrCodeByteEncodingName)
                Case Symbology.AztecCode
                    format = BarcodeFormat.AZTEC
                    hints(EncodeHintType.ERROR_CORRECTION) = _aztecCodeErrorCorrection
            End Select
            Return New MultiFormatWriter().encode(data, format, 0, 0, hints)
        End Function

        ' GS1 check digit (weights 3,1 from the left), as ITF-14 needs it.
        Private Shared Function Mod10(digits As String) As String
            Dim sum = 0
            For i = 0 To digits.Length - 1
                sum += Val(digits(i)) * If(i Mod 2 = 0, 3, 1)
            Next
            Return CStr((10 - sum Mod 10) Mod 10)
        End Function

        Private Function Render() As Bitmap
            If String.IsNullOrEmpty(_code) Then
                Dim blank As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g = Graphics.FromImage(blank)
                    g.Clear(BackColor)
                End Using
                Return blank
            End If
            Dim m = Encode()
            Dim twoD = _symbology >= Symbology.Pdf417
            Dim mw, mh As Integer
            Select Case _symbology
                Case Symbology.Pdf417 : mw = Px(_barWidth) : mh = mw
                Case Symbology.DataMatrix : mw = Px(_dataMatrixModuleSize) : mh = mw
                Case Symbology.QRCode : mw = Px(_qrCodeModuleSize) : mh = mw
                Case Symbology.AztecCode : mw = Px(_aztecCodeModuleSize) : mh = mw
                Case Else : mw = Px(_barWidth) : mh = Px(_barHeight)
            End Select
            ' Quiet zone: 10 modules left and right of a linear symbol, 2 modules around a 2D one.
            Dim quiet = If(_quietZoneWidth > 0, Px(_quietZoneWidth), If(twoD, 2, 10) * mw)
            Dim quietY = If(twoD, 2 * mh, 0)
            Dim bearer = If(twoD OrElse _bearerBarStyle = BearerBarStyle.None, 0, Px(_bearerBarWidth))
            Dim frame = If(_bearerBarStyle = BearerBarStyle.Frame, bearer, 0)
            Dim symW = m.Width * mw + 2 * (quiet + frame)
            Dim symH = m.Height * mh + 2 * (bearer + quietY)
            Dim codeText = If(_displayCode AndAlso Not twoD, If(String.IsNullOrEmpty(_humanReadableText), _code, _humanReadableText), "")
            Dim codeSize, textSize As SizeF
            Using tmp As New Bitmap(1, 1), mg = Graphics.FromImage(tmp)
                If codeText <> "" Then codeSize = mg.MeasureString(codeText, Font)
                If Text <> "" Then textSize = mg.MeasureString(Text, _textFont)
            End Using
            Dim w = CInt(Math.Ceiling(Math.Max(symW, Math.Max(codeSize.Width, textSize.Width))))
            Dim h = Px(_topMargin, 0) + symH + CInt(Math.Ceiling(codeSize.Height + textSize.Height)) + Px(_bottomMargin, 0)
            Dim bmp As New Bitmap(w, h)
            bmp.SetResolution(Dpi, Dpi)
            Using g = Graphics.FromImage(bmp), bars As New SolidBrush(ForeColor), ink As New SolidBrush(_textForeColor)
                g.Clear(BackColor)
                Dim y As Single = Px(_topMargin, 0)
                If _textAlignment <= Alignment.AboveRight Then y = DrawLine(g, Text, _textFont, ink, textSize, _textAlignment, w, y)
                If _codeAlignment <= Alignment.AboveRight Then y = DrawLine(g, codeText, Font, bars, codeSize, _codeAlignment, w, y)
                Dim left = (w - symW) \ 2
                Dim top = CInt(Math.Ceiling(y))
                For r = 0 To m.Height - 1
                    For c = 0 To m.Width - 1
                        If m(c, r) Then g.FillRectangle(bars, left + quiet + frame + c * mw, top + bearer + quietY + r * mh, mw, mh)
                    Next
                Next
                If bearer > 0 Then
                    g.FillRectangle(bars, left, top, symW, bearer)
                    g.FillRectangle(bars, left, top + symH - bearer, symW, bearer)
                    If frame > 0 Then
                        g.FillRectangle(bars, left, top, frame, symH)
                        g.FillRectangle(bars, left + symW - frame, top, frame, symH)
                    End If
                End If
                y = top + symH
                If _codeAlignment > Alignment.AboveRight Then y = DrawLine(g, codeText, Font, bars, codeSize, _codeAlignment, w, y)
                If _textAlignment > Alignment.AboveRight Then DrawLine(g, Text, _textFont, ink, textSize, _textAlignment, w, y)
            End Using
            Select Case _rotate
                Case Rotate.Rotate90 : bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case Rotate.Rotate180 : bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case Rotate.Rotate270 : bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
            Return bmp
        End Function

        ' Draws one text line at y, placed left, centre or right by the alignment; returns the y below it.
        Private Shared Function DrawLine(g As Graphics, s As String, f As Font, b As Brush, size As SizeF, a As Alignment, w As Integer, y As Single) As Single
            If s = "" Then Return y
            Dim x As Single
            Select Case a
                Case Alignment.AboveLeft, Alignment.BelowLeft : x = 0
                Case Alignment.AboveRight, Alignment.BelowRight : x = w - size.Width
                Case Else : x = (w - size.Width) / 2
            End Select
            g.DrawString(s, f, b, x, y)
            Return y + size.Height
        End Function
    End Class

End Namespace
