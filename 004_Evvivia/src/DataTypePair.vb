' Maps each column data type offered to users to a display name, a SQLite column declaration and a
' .NET value type. All supplies the eleven pairs, and Declaration turns a type into SQL.
' FromDeclaration reverses Declaration by comparing the first word of a declaration against the
' Declaration of each pair in turn. ValueType picks the .NET type a column holds. Because
' Declaration drives both directions, changing its strings also changes what FromDeclaration
' recognizes.
Option Compare Text

Friend Class DataTypePair

    Public ReadOnly Property DisplayName() As String
        Get
            Return Me.displayNameValue
        End Get
    End Property
    Private displayNameValue As String

    Public ReadOnly Property DataType() As ColumnDataTypeEnum
        Get
            Return Me.dataTypeValue
        End Get
    End Property
    Private dataTypeValue As ColumnDataTypeEnum

    Friend Sub New(ByVal displayName As String, ByVal dataType As ColumnDataTypeEnum)
        displayNameValue = displayName
        dataTypeValue = dataType
    End Sub

    Public Overrides Function ToString() As String
        ' Makes the pair show its display name when it is placed in a list or combo box.
        Return displayNameValue
    End Function

    ''' <summary>
    ''' The column types a user picks from, each with its name.
    ''' </summary>
    Friend Shared ReadOnly Property All() As DataTypePair()
        Get
            ' A new array of new pairs is built on every read, so changing the returned array does
            ' not affect later reads. Its order also decides which pair FromDeclaration matches
            ' first.
            Return {New DataTypePair("字符型", ColumnDataTypeEnum.String), New DataTypePair("备注型", ColumnDataTypeEnum.Text),
                    New DataTypePair("日期时间型", ColumnDataTypeEnum.DateTime), New DataTypePair("逻辑型", ColumnDataTypeEnum.Boolean),
                    New DataTypePair("整数型", ColumnDataTypeEnum.Integer), New DataTypePair("长整数型", ColumnDataTypeEnum.Long),
                    New DataTypePair("短整数型", ColumnDataTypeEnum.Short), New DataTypePair("微整数型", ColumnDataTypeEnum.Byte),
                    New DataTypePair("双精度小数型", ColumnDataTypeEnum.Double), New DataTypePair("单精度小数型", ColumnDataTypeEnum.Single),
                    New DataTypePair("高精度小数型", ColumnDataTypeEnum.Decimal)}
        End Get
    End Property

    ''' <summary>
    ''' The SQLite declaration of a column of the type (a string's with its length).
    ''' </summary>
    Friend Shared Function Declaration(ByVal type As ColumnDataTypeEnum, ByVal length As Integer) As String
        Select Case type
            ' The length is inserted as given: String with 50 gives VARCHAR(50). FromDeclaration
            ' passes 0 and keeps only the part before the parenthesis.
            Case ColumnDataTypeEnum.String : Return "VARCHAR(" & length & ")"
            Case ColumnDataTypeEnum.Text : Return "TEXT"
            Case ColumnDataTypeEnum.DateTime : Return "DATETIME"
            Case ColumnDataTypeEnum.Boolean : Return "BIT"
            ' Integer and Long share INTEGER, so FromDeclaration reads INTEGER back as Integer,
            ' which comes before Long in All.
            Case ColumnDataTypeEnum.Integer, ColumnDataTypeEnum.Long : Return "INTEGER" ' Mono's ODBC reads no BIGINT (SQL type -25)
            Case ColumnDataTypeEnum.Short : Return "SMALLINT"
            Case ColumnDataTypeEnum.Byte : Return "TINYINT"
            Case ColumnDataTypeEnum.Single : Return "FLOAT"
            Case ColumnDataTypeEnum.Decimal : Return "DECIMAL"
        End Select
        ' Double, and any value not listed above, falls through to REAL.
        Return "REAL"
    End Function

    ''' <summary>
    ''' The type of a SQLite declaration, the reverse of Declaration (TEXT for an unknown one).
    ''' </summary>
    Friend Shared Function FromDeclaration(ByVal text As String) As ColumnDataTypeEnum
        ' Takes the first word before a parenthesis or space and upper-cases it. For example,
        ' "varchar(20)" gives VARCHAR and "DECIMAL(10, 2)" gives DECIMAL. A Nothing text throws at
        ' Split.
        Dim t As String = text.Split("("c, " "c)(0).Trim().ToUpperInvariant()
        For Each p As DataTypePair In All
            ' Splitting on "(" turns VARCHAR(0) into VARCHAR so that string declarations match.
            ' The first pair in All order wins, so FLOAT gives Single and REAL gives Double;
            ' Option Compare Text also makes this comparison case-insensitive.
            If Declaration(p.DataType, 0).Split("("c)(0) = t Then Return p.DataType
        Next
        ' Any other word, such as BLOB or an empty declaration, maps to Text.
        Return ColumnDataTypeEnum.Text
    End Function

    ''' <summary>
    ''' The .NET type of the values of a column of the type.
    ''' </summary>
    Friend Shared Function ValueType(ByVal type As ColumnDataTypeEnum) As System.Type
        Select Case type
            Case ColumnDataTypeEnum.DateTime : Return GetType(Date)
            Case ColumnDataTypeEnum.Boolean : Return GetType(Boolean)
            ' Short and Byte values are held as Integer and Single values as Double, a widening of
            ' the narrower types.
            Case ColumnDataTypeEnum.Integer, ColumnDataTypeEnum.Short, ColumnDataTypeEnum.Byte : Return GetType(Integer)
            Case ColumnDataTypeEnum.Long : Return GetType(Long)
            Case ColumnDataTypeEnum.Double, ColumnDataTypeEnum.Single : Return GetType(Double)
            Case ColumnDataTypeEnum.Decimal : Return GetType(Decimal)
        End Select
        ' String, Text and any unlisted type hold strings.
        Return GetType(String)
    End Function
End Class
