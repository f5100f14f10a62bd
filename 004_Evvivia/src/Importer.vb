Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' 表示数据导入对象
''' </summary>
''' <remarks></remarks>
Public Class Importer

    ''' <summary>
    ''' Plain holder: every property stores and returns its value unchanged, with no validation.
    ''' </summary>
    Private _SourcePath As String
    ''' <summary>
    ''' The SourceTableName property reads and writes this field; the names differ.
    ''' </summary>
    Private _DataSource As String
    Private _Format As String
    ''' <summary>
    ''' Fields is a comma-joined column list, e.g. "Name,Age", as built by ImportColumnsForm.
    ''' </summary>
    Private _Fields As String
    Private _PassWord As String
    Private _Filter As String
    ''' <summary>
    ''' ImportColumnsForm fills this from its combo text, which may be a typed name rather than a
    ''' listed table.
    ''' </summary>
    Private _NewTableName As String
    Private _NewTableCaption As String
    ''' <summary>
    ''' Defaults to False until a caller sets it.
    ''' </summary>
    Private _Header As Boolean

    ''' <summary>
    ''' 获取或设置源文件路径 
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property SourcePath() As String
        Get
            Return _SourcePath
        End Get
        Set(ByVal value As String)
            _SourcePath = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置源数据来自的工作表或文本文件名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property SourceTableName() As String
        Get
            Return _DataSource
        End Get
        Set(ByVal value As String)
            _DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置导入的数据格式
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置选取的列名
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
    ''' 获取或设置源文件密码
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
    ''' 获取或设置导入到新表的表名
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
    ''' 获取或设置导入到新表的表标题
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property NewTableCaption() As String
        Get
            Return _NewTableCaption
        End Get
        Set(ByVal value As String)
            _NewTableCaption = value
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
    ''' The separator of a delimited text's fields (SeparatorOptionsForm: tab, comma or one typed).
    ''' </summary>
    Friend Separator As String = vbTab

    ''' <summary>
    ''' The source's rows: a table of a SQLite file (Format "Database") or of the outer source whose
    ''' connection string is given, the named or first sheet of an .xls/.xlsx (Excel), or a delimited
    ''' text (Text); a sheet or text with a header names its columns by its first row, else 列1, 列2.
    ''' A text whose first line has no separator, or a source without a column that fields names,
    ''' is an ImportException with the message for the user.
    ''' </summary>
    Friend Shared Function ReadSource(ByVal format As String, ByVal path As String, ByVal table As String, ByVal header As Boolean,
                                      ByVal separator As String, Optional ByVal fields As String = Nothing, Optional ByVal connection As String = Nothing) As System.Data.DataTable
        Dim result As New System.Data.DataTable(If(table, ""))
        Dim lines As New List(Of Object())
        If connection IsNot Nothing OrElse format = "Database" Then
            DataTable.FillTable(New OdbcCommand("SELECT * FROM [" & table & "]", New OdbcConnection(If(connection, service.ConnectionString(path)))), result)
        ElseIf format = "Excel" Then
            Dim book As New C1.C1Excel.C1XLBook
            book.Load(path)
            Dim sheet As C1.C1Excel.XLSheet = If(String.IsNullOrEmpty(table), book.Sheets(0), book.Sheets(table))
            For r As Integer = 0 To sheet.Rows.Count - 1
                Dim row As Integer = r
                lines.Add(Enumerable.Range(0, sheet.Columns.Count).Select(Function(c) sheet(row, c).Value).ToArray())
            Next
        Else
            Dim text As String() = IO.File.ReadAllLines(path).Where(Function(l) l <> "").ToArray()
            If text.Length > 0 AndAlso Not text(0).Contains(separator) Then Throw New ImportException("文件""" & IO.Path.GetFileName(path) & """的第一行中没有所选的分隔符！")
            lines.AddRange(text.Select(Function(l) CType(l.Split({separator}, StringSplitOptions.None), Object())))
        End If
        If result.Columns.Count = 0 AndAlso lines.Count > 0 Then
            Dim width As Integer = lines.Max(Function(l) l.Length)
            Dim body As List(Of Object()) = lines.Skip(If(header, 1, 0)).ToList()
            For c As Integer = 0 To width - 1
                Dim col As Integer = c
                Dim name As String = If(header AndAlso c < lines(0).Length AndAlso lines(0)(c) IsNot Nothing, lines(0)(c).ToString().Trim(), "")
                If name = "" OrElse result.Columns.Contains(name) Then name = "列" & (c + 1)
                Dim values As Object() = body.Select(Function(l) If(col < l.Length, l(col), Nothing)).Where(Function(v) v IsNot Nothing AndAlso v.ToString() <> "").ToArray()
                result.Columns.Add(name, If(values.Length > 0 AndAlso values.All(Function(v) TypeOf v Is Double), GetType(Double),
                                            If(values.Length > 0 AndAlso values.All(Function(v) TypeOf v Is Date), GetType(Date), GetType(String))))
            Next
            For Each l As Object() In body
                result.Rows.Add(Enumerable.Range(0, width).Select(Function(c) If(c < l.Length AndAlso l(c) IsNot Nothing AndAlso l(c).ToString() <> "", l(c), DBNull.Value)).ToArray())
            Next
        End If
        If Not String.IsNullOrEmpty(fields) Then
            Dim missing As String() = fields.Split(","c).Select(Function(f) f.Trim()).Where(Function(f) Not result.Columns.Contains(f)).ToArray()
            If missing.Length > 0 Then Throw New ImportException("数据源中没有列""" & String.Join(""", """, missing) & """！")
        End If
        Return result
    End Function

    ''' <summary>
    ''' The rows of the source (with Filter) into the project's table NewTableName, made with the
    ''' chosen columns when the project has none of that name. The number of rows imported.
    ''' </summary>
    Friend Function Import() As Integer
        Dim source As System.Data.DataTable = ReadSource(_Format, _SourcePath, _DataSource, _Header, Separator, _Fields)
        Dim cols As String() = If(String.IsNullOrEmpty(_Fields), source.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray(), _Fields.Split(","c).Select(Function(f) f.Trim()).ToArray())
        Return WriteRows(source.Select(If(_Filter, "")), cols, cols, _NewTableName, If(_NewTableCaption, _NewTableName))
    End Function

    ''' <summary>
    ''' Writes the values of the source columns of the rows into the target columns of the project's
    ''' table in one transaction. A missing table is made (its key _Identify, its columns typed as the
    ''' source's, a SysTable row); an existing one must have the target columns.
    ''' </summary>
    Friend Shared Function WriteRows(ByVal rows As System.Data.DataRow(), ByVal sourceCols As String(), ByVal targetCols As String(), ByVal table As String, ByVal caption As String) As Integer
        Dim commands As New List(Of OdbcCommand)
        Dim existing As List(Of String()) = Syscmd.Table.DatabaseColumns(table)
        If existing.Count = 0 Then
            If table = "" OrElse Syscmd.Table.ExistingTableNames().Contains(table, StringComparer.OrdinalIgnoreCase) OrElse table.StartsWith("Sys") OrElse table.IndexOfAny({"["c, "]"c, "."c}) >= 0 Then Throw New ImportException("表名""" & table & """已被使用或不能用作表名！")
            Dim types As String() = sourceCols.Select(Function(c) If(rows.Length = 0, "TEXT", SqlType(rows(0).Table.Columns(c).DataType))).ToArray()
            commands.Add(Syscmd.Table.Command("CREATE TABLE [" & table & "] (_Identify INTEGER PRIMARY KEY AUTOINCREMENT" & String.Concat(targetCols.Select(Function(c, i) ", [" & c & "] " & types(i))) & ")"))
            commands.Add(Syscmd.Table.Command("INSERT INTO [" & DataConfigTableName & "] (Name, Caption, Assembly, Sort) SELECT ?, ?, '', IFNULL(MAX(Sort), 0) + 1 FROM [" & DataConfigTableName & "]", table, caption))
        Else
            Dim missing As String() = targetCols.Where(Function(c) Not existing.Any(Function(e) String.Equals(e(0), c, StringComparison.OrdinalIgnoreCase))).ToArray()
            If missing.Length > 0 Then Throw New ImportException("数据表""" & table & """中没有列""" & String.Join(""", """, missing) & """！")
        End If
        Dim insert As String = "INSERT INTO [" & table & "] (" & String.Join(", ", targetCols.Select(Function(c) "[" & c & "]")) & ") VALUES (" & String.Join(", ", targetCols.Select(Function(c) "?")) & ")"
        For Each r As System.Data.DataRow In rows
            commands.Add(Syscmd.Table.Command(insert, sourceCols.Select(Function(c) r(c)).ToArray()))
        Next
        Syscmd.Table.RunCommands(commands.ToArray())
        Return rows.Length
    End Function

    ''' <summary>
    ''' The SQLite declaration for values of the .NET type.
    ''' </summary>
    Friend Shared Function SqlType(ByVal type As System.Type) As String
        Select Case System.Type.GetTypeCode(type)
            Case TypeCode.Double, TypeCode.Single, TypeCode.Decimal : Return "REAL"
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Byte : Return "INTEGER"
            Case TypeCode.DateTime : Return "DATETIME"
            Case TypeCode.Boolean : Return "BIT"
        End Select
        Return "TEXT"
    End Function
End Class

''' <summary>
''' A source that cannot be read or written as asked (no separator, a missing column, a taken
''' name): its message is for the user.
''' </summary>
Public Class ImportException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
