' Merges rows from an outer data source or a file into one of the project's tables. The caller
' first sets the plain properties and fills FieldMaps. Merge then does the work in order: it
' resolves an optional connection string by source name, reads the source through
' Importer.ReadSource, works out the source-to-target column map, and writes the filtered rows
' with Importer.WriteRows. Last, it reloads the target table so its in-memory copy matches the
' database.
Imports System.Data.Odbc
Public Class Merger
    Private merFile As String
    Private sTableName As String
    Private fmtMerge As String
    Private fldMerge As String
    Private pwdMerge As String
    Private filtMerge As String
    Private dTableName As String
    Private hasHeader As Boolean
    ''' <summary>
    ''' Maps source column to target column; FieldMaps returns this same dictionary, so callers fill
    ''' it in place and it persists across merges.
    ''' </summary>
    Private shareDatas As New Dictionary(Of String, String)
    Private connection As String            '连接串
    Private tempDataTable As DataTable

    Private oleDbDataAdapter As OdbcDataAdapter

    Public Property SourcePath() As String
        Get
            Return Me.merFile
        End Get
        Set(ByVal Value As String)
            Me.merFile = Value
        End Set
    End Property

    Public Property ConnectionName() As String
        Get
            Return Me.connection
        End Get
        Set(ByVal Value As String)
            Me.connection = Value
        End Set
    End Property

    Public Property SourceTableName() As String
        Get
            Return Me.sTableName
        End Get
        Set(ByVal Value As String)
            Me.sTableName = Value
        End Set
    End Property

    Public Property Format() As String
        Get
            Return Me.fmtMerge
        End Get
        Set(ByVal Value As String)
            Me.fmtMerge = Value
        End Set
    End Property

    Public Property Fields() As String
        Get
            Return Me.fldMerge
        End Get
        Set(ByVal Value As String)
            Me.fldMerge = Value
        End Set
    End Property

    Public Property PassWord() As String
        Get
            Return Me.pwdMerge
        End Get
        Set(ByVal Value As String)
            Me.pwdMerge = Value
        End Set
    End Property

    Public Property Filter() As String
        Get
            Return Me.filtMerge
        End Get
        Set(ByVal Value As String)
            Me.filtMerge = Value
        End Set
    End Property

    Public Property DataTableName() As String
        Get
            Return Me.dTableName
        End Get
        Set(ByVal Value As String)
            Me.dTableName = Value
        End Set
    End Property

    Public Property Header() As Boolean
        Get
            Return Me.hasHeader
        End Get
        Set(ByVal Value As Boolean)
            Me.hasHeader = Value
        End Set
    End Property

    Public ReadOnly Property FieldMaps() As Dictionary(Of String, String)
        Get
            Return Me.shareDatas
        End Get
    End Property

    ''' <summary>
    ''' Merges the source's rows (with Filter) into the project's table DataTableName: each source
    ''' column of FieldMaps (all the source's columns of the table's names when empty, or those of
    ''' Fields) goes to its column of the table. The source is an outer source of the project by
    ''' ConnectionName, else a file (Format Database, Excel or Text with tab separator) read as
    ''' Importer reads it. The rows are added in the database and the table loads them; their number.
    ''' </summary>
    Public Function Merge() As Integer
        Dim cs As String = Nothing
        ' With ConnectionName empty, cs stays Nothing and ReadSource reads the file given by
        ' SourcePath.
        If Not String.IsNullOrEmpty(connection) Then
            Dim config As New System.Data.DataTable
            ' The source name is passed as the ? parameter of the query on the project's
            ' outer-source table.
            DataTable.FillTable(Syscmd.Table.Command("SELECT Config FROM [" & OuterDataSourceTableName & "] WHERE Name = ?", connection), config)
            If config.Rows.Count = 0 Then Throw New ImportException("项目中没有外部数据源""" & connection & """！")
            ' The stored config may contain {ProjectPath}; it is replaced by the project's path
            ' before the text goes through OdbcText.
            cs = OdbcText(config.Rows(0)(0).ToString().Replace("{ProjectPath}", ProjectPath))
        End If
        ' With FieldMaps filled, only its source columns are requested, joined by commas (for
        ' example "Name,Age"); otherwise the Fields list, which may be empty.
        Dim source As System.Data.DataTable = Importer.ReadSource(fmtMerge, merFile, sTableName, hasHeader, vbTab,
                                                                   If(shareDatas.Count > 0, String.Join(",", shareDatas.Keys), fldMerge), cs)
        ' Works on a copy, so the map built below for an empty FieldMaps does not stay in
        ' shareDatas for the next merge.
        Dim maps As New Dictionary(Of String, String)(shareDatas)
        If maps.Count = 0 Then
            Dim target As System.Data.DataTable = GlobalProperties.DataTables(dTableName).BaseTable
            For Each c As DataColumn In source.Columns
                ' Example: Fields "Name,Age", source columns Name, Age and Note, target columns
                ' Name and Note: only Name maps to Name. Age is not in the target and Note is not
                ' in Fields. _Identify is never mapped.
                If (String.IsNullOrEmpty(fldMerge) OrElse fldMerge.Split(","c).Contains(c.ColumnName)) AndAlso target.Columns.Contains(c.ColumnName) AndAlso c.ColumnName <> "_Identify" Then maps(c.ColumnName) = c.ColumnName
            Next
        End If
        ' A null Filter becomes "", which selects every row. Keys and Values come from one
        ' dictionary, so the two arrays stay paired by position.
        Dim n As Integer = Importer.WriteRows(source.Select(If(filtMerge, "")), maps.Keys.ToArray(), maps.Values.ToArray(), dTableName, dTableName)
        ' Reloads the target so its in-memory table shows the rows just written; the count from
        ' WriteRows is what Merge returns.
        GlobalProperties.DataTables(dTableName).Load(False)
        Return n
    End Function
End Class
