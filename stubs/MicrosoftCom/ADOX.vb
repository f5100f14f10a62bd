' Stand-in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security, not served by any registry). No
' Access engine exists here: the catalog makes the database file it is given as a SQLite file, through the
' ODBC connection string the host passes (Driver=SQLite3;Database=...), and each table appended to it is
' created there. Only the members the host calls.
Namespace ADOX

    ''' <summary>The column types the host gives (ADOX DataTypeEnum values); each has its SQLite type.</summary>
    Public Enum DataTypeEnum
        adInteger = 3
        adDouble = 5
        adDate = 7
        adBoolean = 11
        adBigInt = 20
        adVarWChar = 202
        adLongVarBinary = 205
    End Enum

    <ComVisible(True), ProgId("ADOX.Catalog")>
    Public Class Catalog
        Private _connection As ADODB.Connection
        Private ReadOnly _tables As New Tables(Me)

        ''' <summary>Makes the database file of the connection string (an error when it is there already) and opens it.</summary>
        Public Function Create(ByVal connectString As String) As Object
            Dim builder As New System.Data.Odbc.OdbcConnectionStringBuilder(connectString)
            Dim file As String = builder("Database").ToString()
            If file.StartsWith("file:") Then file = New Uri(file).LocalPath
            If IO.File.Exists(file) Then Throw New COMException("数据库已经存在。")
            _connection = New ADODB.Connection()
            _connection.Open(connectString)
            Return _connection
        End Function

        Public Property ActiveConnection As Object
            Get
                Return _connection
            End Get
            Set(ByVal value As Object)
                _connection = DirectCast(value, ADODB.Connection)
            End Set
        End Property

        Public ReadOnly Property Tables As Tables
            Get
                Return _tables
            End Get
        End Property
    End Class

    Public Class Tables
        Private ReadOnly _catalog As Catalog

        Friend Sub New(ByVal catalog As Catalog)
            _catalog = catalog
        End Sub

        ''' <summary>Creates the table with its columns in the catalog's database.</summary>
        Public Sub Append(ByVal item As Object)
            Dim t As Table = DirectCast(item, Table)
            Dim cols As IEnumerable(Of String) = t.Columns.Items.Select(Function(c) "[" & c.Name & "] " & SqlType(c.Type))
            DirectCast(_catalog.ActiveConnection, ADODB.Connection).Execute("CREATE TABLE [" & t.Name & "] (" & String.Join(", ", cols) & ")")
        End Sub

        Private Shared Function SqlType(ByVal type As DataTypeEnum) As String
            Select Case type
                Case DataTypeEnum.adInteger, DataTypeEnum.adBigInt : Return "INTEGER"
                Case DataTypeEnum.adDouble : Return "REAL"
                Case DataTypeEnum.adDate : Return "DATETIME"
                Case DataTypeEnum.adBoolean : Return "BOOLEAN"
                Case DataTypeEnum.adLongVarBinary : Return "BLOB"
                Case Else : Return "TEXT"
            End Select
        End Function
    End Class

    <ComVisible(True), ProgId("ADOX.Table")>
    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Columns As New Columns
    End Class

    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum
    End Class

    Public Class Columns
        Friend ReadOnly Items As New List(Of Column)

        Public Sub Append(ByVal name As String, Optional ByVal type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal definedSize As Integer = 0)
            Items.Add(New Column With {.Name = name, .Type = type})
        End Sub
    End Class

End Namespace
