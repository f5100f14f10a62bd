Option Compare Text
Imports C1.C1Preview

''' <summary>
''' 打印核心类
''' </summary>
''' <remarks></remarks>
Friend Class PrintRenderer

    Private _printInfo As PrintInfo

    Private _grid As FlexGridEx

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses bind to the document's events. Assigning another
    ''' document moves those handlers to it.
    ''' </summary>
    Private WithEvents _doc As C1PrintDocument

    Private _workTable As RenderTable

    Private _offsetX As Single, _offsetY As Single

    Private _stringFormat As Drawing.StringFormat

    Private _titleHeight As Double

    Private _subtitleHeight As Double

    Private _headerHeight As Double

    Private _footerHeight As Double

    Private _availableHeight As Double

    Private _pageNumber As Integer

    Private _graphics As System.Drawing.Graphics

    Private _pageCount As Integer

    Private _lastRow As Integer

    Private _lineDef As C1.C1Preview.LineDef

    Private _columnNames As List(Of String)

    Private _progressForm As frmPrintProcess

    Private _cancelled As Boolean

    ''' <summary>
    ''' Auto-implemented, so it starts at 0.
    ''' </summary>
    Friend Property CurRow() As Integer

    Public ReadOnly Property WorkTable() As C1.C1Preview.RenderTable
        Get
            Return Me._workTable
        End Get
    End Property

End Class
