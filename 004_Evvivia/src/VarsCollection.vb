Option Compare Text
Imports Evvivia.DataSource
Public Class VarsCollection

    Friend WithEvents VariableTable As DataTable

    ''' <summary>
    ''' Default property: coll(name) reads through ColumnFilter.GetVarValue and writes through
    ''' AddVar on VariableTable, then raises the project's GlobalVariableChanged.
    ''' </summary>
    Default Public Property Var(ByVal name As String) As Object
        Get
            Return ColumnFilter.GetVarValue(Me.VariableTable, name)
        End Get
        Set(ByVal Value As Object)
            Me.VariableTable.AddVar(name, Value)
            ProjectCode.RaiseProjectEvent("GlobalVariableChanged", New GlobalVariableChangedEventArgs(name))
        End Set
    End Property


End Class
