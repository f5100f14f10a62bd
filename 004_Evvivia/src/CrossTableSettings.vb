' Turns the settings of a cross table into text and back, and opens a saved cross table. ToText
' reads the groups, totals and options from the CrossTableBuilder, stores the joined group and
' total lists through the write-only properties, and returns one "key TAB value" line per setting.
' FromText parses those lines into a fresh CrossTableBuilder for the data table. Open fetches the
' saved text through TableViewSettings.Load, passes it to FromText, then builds the table and
' shows it in the main window. Option Compare Text makes the "True" tests in FromText
' case-insensitive, so "true" also counts.
Option Compare Text

''' <summary>
''' 交叉统计表设置
''' </summary>
''' <remarks></remarks>
Friend Class CrossTableSettings
    ''' <summary>
    ''' Set only by the constructor; ToText reads every option from it, and FromText sets every
    ''' option on it.
    ''' </summary>
    Private _Builder As CrossTableBuilder
    ''' <summary>
    ''' Filled by ToText through CrossTableHGroups just before it writes the HGroups line.
    ''' </summary>
    Private _HGroups As String
    Private _VGroups As String
    Private _Totals As String
    ''' <summary>
    ''' Kept from the constructor but not written by ToText; Open passes the name separately to
    ''' Show.
    ''' </summary>
    Private _CrossTableName As String
    ''' <summary>
    ''' Written as the "Caption" line and passed by Open to Show as the page caption.
    ''' </summary>
    Private _CrossTableCaption As String
    Private _OrderByTotal As Boolean
    Private _HorizontalTotal As Boolean
    Private _VerticalTotal As Boolean
    Private _CrossTableFilter As String
    Private _HorizontalProportion As Boolean
    Private _VerticalProportion As Boolean
    Private _HorizontalProportionCaption As String
    Private _VerticalProportionCaption As String
    Private _Decimals As Integer
    Private _Subtotal As Boolean
    Private _FromServer As Boolean

    ''' <summary>
    ''' 设置水平分组列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CrossTableHGroups() As String
        Set(ByVal value As String)
            ' ToText assigns the ";"-joined horizontal groups here before using the field.
            _HGroups = value
        End Set
    End Property

    ''' <summary>
    ''' 设置垂直分组列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CrossTableVGroups() As String
        Set(ByVal value As String)
            ' ToText assigns the ";"-joined vertical groups here; they carry no caption.
            _VGroups = value
        End Set
    End Property

    ''' <summary>
    ''' 设置统计列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CrossTableTotals() As String
        Set(ByVal value As String)
            ' ToText assigns the ";"-joined totals here before writing the Totals line.
            _Totals = value
        End Set
    End Property

    ''' <summary>
    ''' The settings of the builder's cross table, kept under its name and caption.
    ''' </summary>
    Friend Sub New(ByVal builder As CrossTableBuilder, ByVal name As String, ByVal caption As String)
        _Builder = builder
        _CrossTableName = name
        _CrossTableCaption = caption
    End Sub

    Friend ReadOnly Property Builder() As CrossTableBuilder
        Get
            Return _Builder
        End Get
    End Property

    Friend ReadOnly Property Caption() As String
        Get
            Return _CrossTableCaption
        End Get
    End Property

    ''' <summary>
    ''' The settings as text, a "name TAB value" line each; a group is "column,date part[,caption]",
    ''' a total "column,aggregate,caption", several separated by ";".
    ''' </summary>
    Friend Function ToText() As String
        Dim b As CrossTableBuilder = _Builder
        ' Each group becomes "name,date part number,caption". For example, Region with date part 0
        ' and caption Area, followed by Month with date part 2 and caption M, gives
        ' "Region,0,Area;Month,2,M". Names and captions must not contain "," or ";", because
        ' FromText splits on them.
        CrossTableHGroups = String.Join(";", b.HGroups.Select(Function(g) g.Name & "," & CInt(g.DateGroup) & "," & g.Caption))
        ' Vertical groups keep only the name and the date part number, so FromText reads just two
        ' parts for each one.
        CrossTableVGroups = String.Join(";", b.VGroups.Select(Function(g) g.Name & "," & CInt(g.DateGroup)))
        ' The aggregate is written as its integer value, and FromText casts that value back to
        ' AggregateEnum.
        CrossTableTotals = String.Join(";", b.Totals.Select(Function(t) t.Name & "," & CInt(t.Aggregate) & "," & t.Caption))
        ' Booleans are written as "True" or "False", which FromText tests against "True". The
        ' proportion captions come from ProportionCaptions(0) and (1) but are read back into
        ' HorizontalProportionCaption and VerticalProportionCaption. Lines are joined with LF, so
        ' no value may contain a line feed.
        Return String.Join(vbLf, {"HGroups" & vbTab & _HGroups, "VGroups" & vbTab & _VGroups, "Totals" & vbTab & _Totals, "Caption" & vbTab & _CrossTableCaption, "Filter" & vbTab & b.Filter,
                                  "HorizontalTotal" & vbTab & b.HorizontalTotal, "VerticalTotal" & vbTab & b.VerticalTotal, "OrderByTotal" & vbTab & b.OrderByTotal,
                                  "HorizontalProportion" & vbTab & b.HorizontalProportion, "VerticalProportion" & vbTab & b.VerticalProportion,
                                  "HorizontalProportionCaption" & vbTab & b.ProportionCaptions(0), "VerticalProportionCaption" & vbTab & b.ProportionCaptions(1),
                                  "Subtotal" & vbTab & b.Subtotal, "Decimals" & vbTab & b.Decimals, "FromServer" & vbTab & b.FromServer})
    End Function

    ''' <summary>
    ''' The settings kept as text (ToText) for a cross table of the data table.
    ''' </summary>
    Friend Shared Function FromText(ByVal tableName As String, ByVal name As String, ByVal text As String) As CrossTableSettings
        ' Keys are compared case-sensitively here, unlike the "True" tests under Option Compare
        ' Text.
        Dim d As New Dictionary(Of String, String)
        ' Nothing reads as empty text, which leaves every setting at its default. Lines split on
        ' LF only, so a CR before each LF stays at the end of the value.
        For Each line As String In If(text, "").Split(vbLf(0))
            Dim i As Integer = line.IndexOf(vbTab)
            ' The key is everything before the first tab and the value is everything after it, so
            ' "Filter\tA\tB" gives "A\tB". Lines without a tab, or starting with one, are skipped.
            ' A repeated key keeps its last value.
            If i > 0 Then d(line.Substring(0, i)) = line.Substring(i + 1)
        Next
        ' A missing key reads as "", so flags become False, Decimals becomes 0 and the group and
        ' total lists stay empty.
        Dim value = Function(key As String) If(d.ContainsKey(key), d(key), "")
        ' Val reads the leading number of the Decimals text: "2" gives 2 and "" gives 0.
        Dim b As New CrossTableBuilder(tableName) With {.Filter = value("Filter"), .HorizontalTotal = value("HorizontalTotal") = "True", .VerticalTotal = value("VerticalTotal") = "True",
            .OrderByTotal = value("OrderByTotal") = "True", .HorizontalProportion = value("HorizontalProportion") = "True", .VerticalProportion = value("VerticalProportion") = "True",
            .HorizontalProportionCaption = value("HorizontalProportionCaption"), .VerticalProportionCaption = value("VerticalProportionCaption"),
            .Subtotal = value("Subtotal") = "True", .Decimals = CInt(Val(value("Decimals"))), .FromServer = value("FromServer") = "True"}
        ' Empty entries are dropped, so an empty list adds nothing. Each entry is split on ","
        ' into its parts.
        Dim items = Function(key As String) value(key).Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Split(","c))
        For Each f As String() In items("HGroups")
            ' An entry needs at least three parts and a numeric second part; otherwise the
            ' indexing or CInt throws. Extra parts are ignored.
            b.HGroups.Add(New GroupOn(f(0), CType(CInt(f(1)), DateGroupEnum), f(2)))
        Next
        For Each f As String() In items("VGroups")
            ' Only the name and the date part are read, matching what ToText writes for vertical
            ' groups.
            b.VGroups.Add(New CrossGroupOn(f(0), CType(CInt(f(1)), DateGroupEnum)))
        Next
        For Each f As String() In items("Totals")
            b.Totals.Add(New CrossTotalOn(f(0), CType(CInt(f(1)), AggregateEnum), f(2)))
        Next
        ' The caption comes from the text and the name from the caller.
        Return New CrossTableSettings(b, name, value("Caption"))
    End Function

    ''' <summary>
    ''' Builds the cross table kept with the project under the name for the table and shows it as a
    ''' page of the main window; Nothing when none is kept under the name.
    ''' </summary>
    Friend Shared Function Open(ByVal form As frmMain, ByVal table As Table, ByVal name As String) As Table
        Dim text As String = TableViewSettings.Load(table, ExtendTablePropertyTypeEnum.CrossTable, name)
        ' Nothing from Load means no settings are kept under this name, so no table is built.
        If text Is Nothing Then Return Nothing
        Dim s As CrossTableSettings = FromText(table.DataTable.Name, name, text)
        ' Returns the Table that Show gives back for the built cross table.
        Return s.Builder.Build().Show(form, name, s.Caption)
    End Function
End Class
