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
    ''' FieldMaps returns this dictionary itself, not a copy, so callers that edit it change
    ''' this merger's mappings.
    ''' </summary>
    Private shareDatas As Dictionary(Of String, String)
    Private connection As String            '连接串
    Private tempDataTable As DataTable

    Private oleDbDataAdapter As OdbcDataAdapter

    ''' <summary>
    ''' Each setter below stores its value as given, with no validation. Empty strings and
    ''' Nothing are accepted.
    ''' </summary>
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
        End Get
        Set(ByVal Value As String)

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

    ''' <summary>
    ''' The format is a free string. Nothing here checks it against SourcePath.
    ''' </summary>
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

    ''' <summary>
    ''' The password is stored and returned as plain text, so anything holding this Merger can
    ''' read it back.
    ''' </summary>
    Public Property PassWord() As String
        Get
            Return Me.pwdMerge
        End Get
        Set(ByVal Value As String)
            Me.pwdMerge = Value
        End Set
    End Property

    ''' <summary>
    ''' The filter text is kept verbatim. Nothing in this class parses or escapes it.
    ''' </summary>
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

    ''' <summary>
    ''' A plain flag, stored and returned unchanged.
    ''' </summary>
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

End Class
