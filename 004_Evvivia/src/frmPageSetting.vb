Option Compare Text

Imports System.Drawing.Printing
Partial Friend Class frmPageSetting
    Private mPrintInfo As PrintInfo
    ''' <summary>
    ''' One font field each for title, subtitle, page header, page footer and watermark.
    ''' </summary>
    Dim mTitleFont As Font
    Dim mSubtitleFont As Font
    Dim mPageHeaderFont As Font
    Dim mPageFooterFont As Font
    Dim mWaterMarkFont As Font


End Class
