Option Compare Text

Imports C1.C1Excel
''' <summary>
''' 用于将表导出到新表的类
''' </summary>
''' <remarks></remarks>
Public Class Exporter
    ''' <summary>
    ''' Plain holder: every property stores and returns its value unchanged, with no validation.
    ''' </summary>
    Private _SourceTableName As String
    Private _Filter As String
    ''' <summary>
    ''' Fields is a comma-joined column list, e.g. "Id,Name,Price", as built by ExportColumnsForm.
    ''' </summary>
    Private _Fields As String
    Private _FilePath As String
    ''' <summary>
    ''' ExportColumnsForm sets this from its text box and never passes an empty name.
    ''' </summary>
    Private _NewTableName As String
    Private _Format As String
    Private _PassWord As String
    Private _SheetName As String
    ''' <summary>
    ''' Defaults to False until a caller sets it.
    ''' </summary>
    Private _Header As Boolean

    ''' <summary>
    ''' The table and the workbook of the last Export.
    ''' </summary>
    Private dtSource As DataTable
    Private Book As C1XLBook

    ''' <summary>
    ''' 获取或设置要导出的源表名称
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property SourceTableName() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal value As String)
            _SourceTableName = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置过滤条件
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Filter() As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置要导出的列
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Fields() As String
        Get
            Return _Fields
        End Get
        Set(ByVal value As String)
            _Fields = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置目标文件的路径
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property FilePath() As String
        Get
            Return _FilePath
        End Get
        Set(ByVal value As String)
            _FilePath = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置导出到新表的表名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property NewTableName() As String
        Get
            Return _NewTableName
        End Get
        Set(ByVal value As String)
            _NewTableName = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置导出到新表的数据格式
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置目标文件密码
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property PassWord() As String
        Get
            Return _PassWord
        End Get
        Set(ByVal value As String)
            _PassWord = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否包含标题
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property Header() As Boolean
        Get
            Return _Header
        End Get
        Set(ByVal value As Boolean)
            _Header = value
        End Set
    End Property

    ''' <summary>
    ''' The separator of a delimited text's fields (ExportOptionsForm2: tab, comma or one typed).
    ''' </summary>
    Friend Separator As String = vbTab

    ''' <summary>
    ''' Writes the chosen columns (Fields, all when empty) of the rows of the project's table
    ''' SourceTableName that pass Filter: to the project's new table NewTableName (no Format), to the
    ''' first sheet of an .xls/.xlsx (Excel, named SheetName) or to a delimited text (Text), with a
    ''' header row when Header is on. The number of rows written.
    ''' </summary>
    Friend Function Export() As Integer
        Dim t As DataTable = GlobalProperties.DataTables(_SourceTableName)
        dtSource = t
        Dim cols As String() = If(String.IsNullOrEmpty(_Fields), t.BaseTable.Columns.Cast(Of DataColumn)().Where(Function(c) c.Expression = "" AndAlso c.ColumnName <> "_Identify").Select(Function(c) c.ColumnName).ToArray(), _Fields.Split(","c).Select(Function(f) f.Trim()).ToArray())
        Dim rows As System.Data.DataRow() = t.BaseTable.Select(If(_Filter, ""))
        If String.IsNullOrEmpty(_Format) Then Return Importer.WriteRows(rows, cols, cols, _NewTableName, _NewTableName)
        Dim lines As New List(Of Object())
        If _Header Then lines.Add(cols)
        lines.AddRange(rows.Select(Function(r) cols.Select(Function(c) r(c)).ToArray()))
        If _Format = "Excel" Then
            Book = New C1XLBook
            Dim sheet As XLSheet = Book.Sheets(0)
            If Not String.IsNullOrEmpty(_SheetName) Then sheet.Name = _SheetName
            For r As Integer = 0 To lines.Count - 1
                For c As Integer = 0 To cols.Length - 1
                    sheet(r, c).Value = lines(r)(c)
                Next
            Next
            Book.Save(_FilePath)
        Else
            IO.File.WriteAllLines(_FilePath, lines.Select(Function(l) String.Join(Separator, l.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), v.ToString())))))
        End If
        Return rows.Length
    End Function
End Class
