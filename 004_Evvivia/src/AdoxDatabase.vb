Option Compare Text
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.Odbc

Class AdoxDatabase

    Private _Tables As ADOXTableCollection
    Private GCatalog As ADOX.Catalog
    Private GConnection As ADODB.Connection

    Friend TableDt As System.Data.DataTable
    Friend ColDt As System.Data.DataTable
    Private GDs As DataSet
    Private strConnection As String

    Private OleDbConnect As OdbcConnection

    Private DataBeCreated As Boolean
    Private HasvType As Boolean

    ''' <summary>
    ''' Returns the stored catalog reference itself, so callers share one object. It is Nothing if
    ''' never assigned.
    ''' </summary>
    Friend ReadOnly Property Catalog() As ADOX.Catalog
        Get
            Return GCatalog
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored connection reference, the same object this instance uses.
    ''' </summary>
    Friend ReadOnly Property Connection() As ADODB.Connection
        Get
            Return GConnection
        End Get
    End Property

End Class
