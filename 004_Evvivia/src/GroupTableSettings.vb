Option Compare Text

''' <summary>
''' 分组统计表设置
''' </summary>
''' <remarks></remarks>
Friend Class GroupTableSettings
    ''' <summary>
    ''' Settings holder; the shown properties are write-only and store raw strings.
    ''' </summary>
    Private _Builder As GroupTableBuilder
    Private _Groups As String
    Private _Totals As String
    Private _GroupTableName As String
    Private _GroupTableCaption As String
    Private _GroupTableFilter As String
    Private _GrandProportion As Boolean
    Private _GroupProportion As Boolean
    Private _SamePeriodGrowth As Boolean
    Private _CircleGrowth As Boolean
    Private _VerticalTotal As Boolean
    Private _Decimals As Integer
    Private _Subtotal As Boolean
    Private _FromServer As Boolean

    ''' <summary>
    ''' 设置分组列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property GroupTableGroups() As String
        Set(ByVal value As String)
            ' Stored as given with no splitting, so Nothing or an empty string is kept too.
            _Groups = value
        End Set
    End Property

    ''' <summary>
    ''' 设置统计列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property GroupTableTotals() As String
        Set(ByVal value As String)
            _Totals = value
        End Set
    End Property

    ''' <summary>
    ''' The settings of the builder's group table, kept under its name and caption.
    ''' </summary>
    Friend Sub New(ByVal builder As GroupTableBuilder, ByVal name As String, ByVal caption As String)
        _Builder = builder
        _GroupTableName = name
        _GroupTableCaption = caption
    End Sub

    Friend ReadOnly Property Builder() As GroupTableBuilder
        Get
            Return _Builder
        End Get
    End Property

    Friend ReadOnly Property Caption() As String
        Get
            Return _GroupTableCaption
        End Get
    End Property

    ''' <summary>
    ''' The settings as text, a "name TAB value" line each; a group is "column,date part,caption", a
    ''' total "column,aggregate,caption", several separated by ";".
    ''' </summary>
    Friend Function ToText() As String
        Dim b As GroupTableBuilder = _Builder
        GroupTableGroups = String.Join(";", b.Groups.Select(Function(g) g.Name & "," & CInt(g.DateGroup) & "," & g.Caption))
        GroupTableTotals = String.Join(";", b.Totals.Select(Function(t) t.Name & "," & CInt(t.Aggregate) & "," & t.Caption))
        _GroupTableFilter = b.Filter
        Return String.Join(vbLf, {"Groups" & vbTab & _Groups, "Totals" & vbTab & _Totals, "Caption" & vbTab & _GroupTableCaption, "Filter" & vbTab & _GroupTableFilter,
                                  "GrandProportion" & vbTab & b.GrandProportion, "GroupProportion" & vbTab & b.GroupProportion, "SamePeriodGrowth" & vbTab & b.SamePeriodGrowth,
                                  "CircleGrowth" & vbTab & b.CircleGrowth, "VerticalTotal" & vbTab & b.VerticalTotal, "Subtotal" & vbTab & b.Subtotal, "Decimals" & vbTab & b.Decimals, "FromServer" & vbTab & b.IsFromServer})
    End Function

    ''' <summary>
    ''' The settings kept as text (ToText) for a group table of the data table.
    ''' </summary>
    Friend Shared Function FromText(ByVal tableName As String, ByVal name As String, ByVal text As String) As GroupTableSettings
        Dim d As New Dictionary(Of String, String)
        For Each line As String In If(text, "").Split(vbLf(0))
            Dim i As Integer = line.IndexOf(vbTab)
            If i > 0 Then d(line.Substring(0, i)) = line.Substring(i + 1)
        Next
        Dim value = Function(key As String) If(d.ContainsKey(key), d(key), "")
        Dim b As New GroupTableBuilder(tableName) With {.Filter = value("Filter"), .GrandProportion = value("GrandProportion") = "True", .GroupProportion = value("GroupProportion") = "True",
            .SamePeriodGrowth = value("SamePeriodGrowth") = "True", .CircleGrowth = value("CircleGrowth") = "True", .VerticalTotal = value("VerticalTotal") = "True",
            .Subtotal = value("Subtotal") = "True", .Decimals = CInt(Val(value("Decimals"))), .FromServer = value("FromServer") = "True"}
        For Each g As String In value("Groups").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim f() As String = g.Split(","c)
            b.Groups.Add(New GroupOn(f(0), CType(CInt(f(1)), DateGroupEnum), f(2)))
        Next
        For Each t As String In value("Totals").Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim f() As String = t.Split(","c)
            b.Totals.Add(New TotalOn(f(0), CType(CInt(f(1)), AggregateEnum), f(2)))
        Next
        Return New GroupTableSettings(b, name, value("Caption"))
    End Function

    ''' <summary>
    ''' Builds the group table kept with the project under the name for the table and shows it as a
    ''' page of the main window; Nothing when none is kept under the name.
    ''' </summary>
    Friend Shared Function Open(ByVal form As frmMain, ByVal table As Table, ByVal name As String) As Table
        Dim text As String = TableViewSettings.Load(table, ExtendTablePropertyTypeEnum.GroupTable, name)
        If text Is Nothing Then Return Nothing
        Dim s As GroupTableSettings = FromText(table.DataTable.Name, name, text)
        Return s.Builder.Build().Show(form, name, s.Caption)
    End Function
End Class
