' Holds Excel reports by name. The XLS version loads the names saved with each table when it is
' built. The root-namespace version starts from whatever its dictionary holds. In both, reading
' Item with a name that is missing creates a Report for it and stores it, so a lookup returns a
' Report even for a new name. Dictionary keys use the default ordinal comparer, so names are
' case-sensitive despite Option Compare Text.
Option Compare Text

Namespace XLS

    ''' <summary>
    ''' The Excel reports kept with the project (SysProject rows "ExcelReport|table|name"), keyed by
    ''' name; an unknown name asked through Item is added.
    ''' </summary>
    Public Class ReportCollection
        Implements IEnumerable(Of Report)

        Private _foxAssembly As Reflection.Assembly 'FoxDLL程序集  
        Private _reportAssembly As Reflection.Assembly 'Report程序集
        Friend _loaded As Boolean
        Private _reports As Dictionary(Of String, Report)

        ''' <summary>
        ''' Goes through the tables in GlobalProperties.Tables order; if two tables keep a report of
        ''' the same name, the first table's report is kept and the later one skipped.
        ''' </summary>
        Friend Sub New()
            _reports = New Dictionary(Of String, Report)
            For Each t As Table In GlobalProperties.Tables
                For Each name As String In TableViewSettings.Names(t, ExtendTablePropertyTypeEnum.ExcelReport)
                    If Not _reports.ContainsKey(name) Then _reports.Add(name, New Report(name, Me, t._name, TableViewSettings.Load(t, ExtendTablePropertyTypeEnum.ExcelReport, name)))
                Next
            Next
        End Sub

        ''' <summary>
        ''' A new name gets a Report with no table or settings, and the name stays in the
        ''' collection, so later enumeration includes it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Report
            Get
                Dim R As Report
                If Not _reports.TryGetValue(name, R) Then
                    R = New Report(name, Me)
                    _reports.Add(name, R)
                End If
                Return R
            End Get
        End Property

        ''' <summary>
        ''' Returns the dictionary's value enumerator; adding a name through Item during enumeration
        ''' makes the next MoveNext throw InvalidOperationException.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Report) Implements System.Collections.Generic.IEnumerable(Of Report).GetEnumerator
            Return _reports.Values.GetEnumerator
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

End Namespace


''' <summary>
''' Same lookup-or-add Item as XLS.ReportCollection; it only holds reports added through Item.
''' </summary>
Public Class ReportCollection
    Implements IEnumerable(Of Report)

    Private _reports As Dictionary(Of String, Report)

    Default Public ReadOnly Property Item(ByVal name As String) As Report
        Get
            Dim XR As Report
            If Not _reports.TryGetValue(name, XR) Then
                XR = New Report(name, Me)
                _reports.Add(name, XR)
            End If
            Return XR
        End Get
    End Property


    Public Function GetEnumerator() As IEnumerator(Of Report) Implements IEnumerable(Of Report).GetEnumerator
        Return _reports.Values.GetEnumerator
    End Function


    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
