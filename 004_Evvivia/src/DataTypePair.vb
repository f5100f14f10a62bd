Option Compare Text

''' <summary>
''' Pairs a display name with a ColumnDataTypeEnum; outside code can read both but not change them.
''' </summary>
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

End Class
