Option Compare Text
''' <summary>
''' Holds an ADOX catalog and an ADODB connection for an Access database file.
''' </summary>
Public Class ADOXBuilder

    Private _catalog As ADOX.Catalog
    Private _connection As ADODB.Connection
    Private _created As Boolean
    Private _fileName As String
    Private _hasvType As Boolean
    Private _connectionString As String

    ''' <summary>
    ''' A builder of the database file (made with the first table; here a SQLite file, see stubs/MicrosoftCom).
    ''' </summary>
    Friend Sub New(ByVal fileName As String)
        _fileName = fileName
        _connectionString = service.ConnectionString(fileName)
    End Sub

    ''' <summary>
    ''' Adds the table with its columns and rows to the file.
    ''' </summary>
    Friend Sub AddTable(ByVal table As System.Data.DataTable)
        If Not _created Then
            _catalog = CreateObject("ADOX.Catalog")
            _connection = _catalog.Create(_connectionString)
            _created = True
        End If
        Dim t As Object = CreateObject("ADOX.Table")
        t.Name = table.TableName
        For Each c As DataColumn In table.Columns
            t.Columns.Append(c.ColumnName, AdoType(c.DataType))
        Next
        _catalog.Tables.Append(t)
        Dim command As Object = CreateObject("ADODB.Command")
        command.ActiveConnection = _connection
        command.CommandText = "INSERT INTO [" & table.TableName & "] VALUES (" & String.Join(", ", table.Columns.Cast(Of DataColumn)().Select(Function(c) "?")) & ")"
        For Each r As System.Data.DataRow In table.Rows
            command.Execute(Nothing, r.ItemArray)
        Next
    End Sub

    Friend Sub Close()
        If _created Then _connection.Close()
    End Sub

    ''' <summary>
    ''' The ADOX type (DataTypeEnum) of a column of this .NET type.
    ''' </summary>
    Private Shared Function AdoType(ByVal type As Type) As ADOX.DataTypeEnum
        Select Case System.Type.GetTypeCode(type)
            Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte : Return ADOX.DataTypeEnum.adInteger
            Case TypeCode.Int64 : Return ADOX.DataTypeEnum.adBigInt
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal : Return ADOX.DataTypeEnum.adDouble
            Case TypeCode.DateTime : Return ADOX.DataTypeEnum.adDate
            Case TypeCode.Boolean : Return ADOX.DataTypeEnum.adBoolean
        End Select
        Return If(type Is GetType(Byte()), ADOX.DataTypeEnum.adLongVarBinary, ADOX.DataTypeEnum.adVarWChar)
    End Function

    ''' <summary>
    ''' The COM object of the ProgId: Mono has no COM activation (Microsoft.VisualBasic's CreateObject
    ''' fails), so it is the class of the program's references that carries that ProgId.
    ''' </summary>
    Private Shared Function CreateObject(ByVal progId As String) As Object
        Dim types = GetType(ADOXBuilder).Assembly.GetReferencedAssemblies().Select(Function(n) Reflection.Assembly.Load(n)).SelectMany(Function(a) a.GetExportedTypes())
        Return Activator.CreateInstance(types.First(Function(t) t.FullName = progId OrElse t.GetCustomAttributes(GetType(Runtime.InteropServices.ProgIdAttribute), False).Cast(Of Runtime.InteropServices.ProgIdAttribute)().Any(Function(p) p.Value = progId)))
    End Function

End Class
