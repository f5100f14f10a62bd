Option Compare Text

Namespace XLS

    ''' <summary>
    ''' This is a lazily filled cache of reports keyed by name, so enumeration yields only reports
    ''' already requested through Item.
    ''' </summary>
    Public Class ReportCollection
        Implements IEnumerable(Of Report)

        Private _foxAssembly As Reflection.Assembly 'FoxDLL程序集  
        Private _reportAssembly As Reflection.Assembly 'Report程序集
        Friend _loaded As Boolean
        Private _reports As Dictionary(Of String, Report)

        Default Public ReadOnly Property Item(ByVal name As String) As Report
            Get
                Dim R As Report
                ' Item never returns Nothing: an unknown name creates, stores and returns a new
                ' Report. Option Compare Text does not reach the dictionary, so name matching
                ' follows its comparer.
                If Not _reports.TryGetValue(name, R) Then
                    R = New Report(name, Me)
                    _reports.Add(name, R)
                End If
                Return R
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Report) Implements System.Collections.Generic.IEnumerable(Of Report).GetEnumerator
            Return _reports.Values.GetEnumerator
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

End Namespace


''' <summary>
''' The same lazy-create rule as the XLS collection applies here, for this namespace's Report
''' type.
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
