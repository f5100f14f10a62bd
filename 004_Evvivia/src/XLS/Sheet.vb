' Wraps one C1Excel XLSheet. The sheet settings (default column width and row height, grid colour
' and lines, headers, visibility, protection, name, print settings) read and write the XLSheet
' directly. Rows and Cols each hand out a wrapper collection that is built on first use and then
' reused for this sheet. The two-index indexer reaches a cell through Rows(rowIndex)(colIndex), so
' rows, columns and cells all lead back to the same XLSheet.
Option Compare Text

Namespace XLS
''' <summary>
''' 表示EXCEL表格文件的工作表
''' </summary>
''' <remarks></remarks>
Public Class Sheet

    ''' <summary>
    ''' Friend, so code in this assembly can work on the underlying C1Excel sheet directly.
    ''' </summary>
    Friend XlSheet As C1.C1Excel.XLSheet

    Friend Sub New(ByVal sheet As C1.C1Excel.XLSheet)
        ' The sheet is kept as passed; every property below reads or writes it live.
        XlSheet = sheet
    End Sub

    Private _printSetting As PrintSetting
    ''' <summary>
    ''' 获取工作表的打印设置
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property PrintSetting() As PrintSetting
        Get
            Return Me._printSetting

        End Get
    End Property

    ''' <summary>
    ''' 获取或设置工作表列宽
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DefaultColumnWidth() As Integer
        Get
            ' The value goes to and from the XLSheet unchanged, in C1Excel's own units.
            Return Me.XlSheet.DefaultColumnWidth

        End Get
        Set(ByVal value As Integer)
            Me.XlSheet.DefaultColumnWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置工作表行高
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DefaultRowHeight() As Integer
        Get
            ' Like the column width, this is passed through to the XLSheet unchanged.
            Return Me.XlSheet.DefaultRowHeight

        End Get
        Set(ByVal value As Integer)
            Me.XlSheet.DefaultRowHeight = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置工作表网格线颜色
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property GridColor() As Drawing.Color
        Get
            ' Read from and written to the XLSheet on every access; nothing is cached here.
            Return XlSheet.GridColor

        End Get
        Set(ByVal value As Drawing.Color)
            XlSheet.GridColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否显示网格线
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ShowGridLines() As Boolean
        Get
            ' Whether Excel shows grid lines is the XLSheet's setting, passed through unchanged.
            Return XlSheet.ShowGridLines

        End Get
        Set(ByVal value As Boolean)
            XlSheet.ShowGridLines = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否显示工作表的单元格号
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ShowHeaders() As Boolean
        Get
            ' Row and column headings are shown or hidden by the XLSheet's own flag.
            Return XlSheet.ShowHeaders
        End Get
        Set(ByVal value As Boolean)
            XlSheet.ShowHeaders = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示工作表是否可见
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Visible() As Boolean
        Get
            ' Visibility lives on the XLSheet; this wrapper keeps no copy of it.
            Return XlSheet.Visible
        End Get
        Set(ByVal value As Boolean)
            XlSheet.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示工作表是否处于保护状态
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Locked() As Boolean
        Get
            ' Protection is the XLSheet's Locked flag, passed through unchanged.
            Return XlSheet.Locked
        End Get
        Set(ByVal value As Boolean)
            XlSheet.Locked = value
        End Set
    End Property

    ''' <summary>
    ''' 获取工作表的行集合
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Rows() As RowCollection
        Get
            ' A Static local in an instance property lives per Sheet object, so each sheet builds
            ' its RowCollection once, passing itself so that the collection can reach XlSheet.
            Static rowList As RowCollection
            If rowList Is Nothing Then
                rowList = New RowCollection(Me)
            End If
            Return rowList
        End Get

    End Property

    ''' <summary>
    ''' 获取工作表的列集合
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Cols() As ColColection
        Get
            ' The same once-per-sheet caching as Rows, for the column collection.
            Static colList As ColColection
            If colList Is Nothing Then
                colList = New ColColection(Me)
            End If
            Return colList
        End Get

    End Property

    ''' <summary>
    ''' 获取指定行列的单元格
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <param name="colIndex"></param>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Item(ByVal rowIndex As Integer, ByVal colIndex As Integer) As Cell
        Get
            ' Two steps: the row wrapper from Rows, then its cell at colIndex; both indexes go to
            ' those collections as given.
            Return Me.Rows(rowIndex)(colIndex)
        End Get

    End Property

    ''' <summary>
    ''' 获取工作表的设置
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property PrintSettings() As C1.C1Excel.XLPrintSettings
        Get
            ' Returns C1Excel's own settings object, which is separate from the PrintSetting
            ' wrapper property above.
            Return XlSheet.PrintSettings

        End Get
    End Property

    ''' <summary>
    ''' 获取或设置工作表的名称
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return XlSheet.Name

        End Get
        Set(ByVal value As String)
            ' The name is written straight to the XLSheet.
            XlSheet.Name = value
        End Set
    End Property

End Class
End Namespace
