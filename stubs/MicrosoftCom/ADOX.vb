' Stand-in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security, not served by any registry):
' a Catalog that creates the database as a SQLite file through ODBC, lists its tables and columns from
' sqlite_master and pragma table_info, and creates tables and columns with CREATE/ALTER TABLE.
Namespace ADOX

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adCurrency = 6
        adDate = 7
        adBoolean = 11
        adUnsignedTinyInt = 17
        adVarWChar = 202
        adLongVarWChar = 203
        adLongVarBinary = 205
    End Enum

    <ComVisible(True), ProgId("ADOX.Catalog")>
    Public Class Catalog

        Private _connection As ADODB.Connection

        ' Creates the database file (it must not exist yet) and makes it the active connection.
        Public Function Create(ConnectString As String) As Object
            Dim odbcString = ADODB.Connection.ToOdbc(ConnectString)
            Dim file = odbcString.Substring(odbcString.IndexOf("Database=", StringComparison.OrdinalIgnoreCase) + 9)
            If IO.File.Exists(file) Then Throw New IO.IOException("Database already exists: " & file)
            ActiveConnection = ConnectString
            Return _connection
        End Function

        ' Set with a connection string or an ADODB.Connection; read back as the Connection.
        Public Property ActiveConnection As Object
            Get
                Return _connection
            End Get
            Set(value As Object)
                If TypeOf value Is ADODB.Connection Then
                    _connection = DirectCast(value, ADODB.Connection)
                Else
                    _connection = New ADODB.Connection()
                    _connection.Open(CStr(value))
                End If
            End Set
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Dim list As New Tables(Me)
                Using cmd As New OdbcCommand("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name", _connection.Odbc),
                      r = cmd.ExecuteReader()
                    While r.Read()
                        list.Items.Add(New Table() With {.Name = r.GetString(0), .Catalog = Me})
                    End While
                End Using
                Return list
            End Get
        End Property

        Friend Sub Execute(sql As String)
            _connection.Execute(sql)
        End Sub

        Friend Function Odbc() As OdbcConnection
            Return _connection.Odbc
        End Function

    End Class

    Public Class Tables
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of Table)
        Private ReadOnly _catalog As Catalog

        Friend Sub New(catalog As Catalog)
            _catalog = catalog
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Table
            Get
                If TypeOf Index Is String Then Return Items.First(Function(t) String.Equals(t.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Items(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ' Creates the new table with the columns appended to it so far.
        Public Sub Append(Item As Object)
            Dim t = DirectCast(Item, Table)
            _catalog.Execute("CREATE TABLE [" & t.Name & "] (" & String.Join(", ", t.Columns.Items.Select(Function(c) c.Definition())) & ")")
            t.Catalog = _catalog
            Items.Add(t)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

    End Class

    <ComVisible(True), ProgId("ADOX.Table")>
    Public Class Table

        Public Property Name As String = ""
        Friend Catalog As Catalog
        Private _columns As Columns

        ' A new table keeps its columns until it is appended; a catalog's table reads them from the file.
        Public ReadOnly Property Columns As Columns
            Get
                If Catalog Is Nothing Then
                    If _columns Is Nothing Then _columns = New Columns(Me)
                    Return _columns
                End If
                Dim list As New Columns(Me)
                Using cmd As New OdbcCommand("PRAGMA table_info([" & Name & "])", Catalog.Odbc()), r = cmd.ExecuteReader()
                    While r.Read()
                        list.Items.Add(Column.FromDeclaration(r.GetString(1), If(r.IsDBNull(2), "", r.GetString(2))))
                    End While
                End Using
                Return list
            End Get
        End Property

    End Class

    Public Class Columns
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of Column)
        Private ReadOnly _table As Table

        Friend Sub New(table As Table)
            _table = table
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Column
            Get
                If TypeOf Index Is String Then Return Items.First(Function(c) String.Equals(c.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return Items(CInt(Index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ' Item is a Column or a column name; a table already in the file gets it by ALTER TABLE.
        Public Sub Append(Item As Object, Optional Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional DefinedSize As Integer = 0)
            Dim c = TryCast(Item, Column)
            If c Is Nothing Then c = New Column() With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize}
            If _table.Catalog IsNot Nothing Then _table.Catalog.Execute("ALTER TABLE [" & _table.Name & "] ADD COLUMN " & c.Definition())
            Items.Add(c)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

    End Class

    <ComVisible(True), ProgId("ADOX.Column")>
    Public Class Column

        ' SQLite declared type of each ADO type; VARCHAR carries DefinedSize.
        Private Shared ReadOnly SqlTypes As New Dictionary(Of DataTypeEnum, String) From {
            {DataTypeEnum.adSmallInt, "SMALLINT"}, {DataTypeEnum.adInteger, "INTEGER"}, {DataTypeEnum.adSingle, "REAL"},
            {DataTypeEnum.adDouble, "DOUBLE"}, {DataTypeEnum.adCurrency, "NUMERIC"}, {DataTypeEnum.adDate, "DATETIME"},
            {DataTypeEnum.adBoolean, "BIT"}, {DataTypeEnum.adUnsignedTinyInt, "TINYINT"}, {DataTypeEnum.adVarWChar, "VARCHAR"},
            {DataTypeEnum.adLongVarWChar, "TEXT"}, {DataTypeEnum.adLongVarBinary, "BLOB"}}

        Public Property Name As String = ""
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer

        Friend Function Definition() As String
            Dim decl = SqlTypes(Type)
            If Type = DataTypeEnum.adVarWChar Then decl &= "(" & If(DefinedSize > 0, DefinedSize, 255) & ")"
            Return "[" & Name & "] " & decl
        End Function

        Friend Shared Function FromDeclaration(name As String, decl As String) As Column
            Dim c As New Column() With {.Name = name}
            Dim p = decl.IndexOf("("c)
            Dim baseType = If(p < 0, decl, decl.Substring(0, p)).Trim().ToUpperInvariant()
            For Each kv In SqlTypes
                If kv.Value = baseType Then c.Type = kv.Key
            Next
            If p >= 0 Then c.DefinedSize = CInt(Val(decl.Substring(p + 1)))
            Return c
        End Function

    End Class

End Namespace
