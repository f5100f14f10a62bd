Option Compare Text
Public Class GroupOn
    Private _Name As String
    Private _NewName As String
    Private _SourceName As String
    Private _NewCaption As String
    Private _DateGroup As DateGroupEnum
    Private _IsValid As Boolean
    Private _IsDate As Boolean
    Private _pattern As String
    Private _vertical As Boolean

    ''' <summary>
    ''' A group on the column; a date column grouped by a part of its dates (year, month ...).
    ''' </summary>
    Public Sub New(ByVal name As String, Optional ByVal dateGroup As DateGroupEnum = DateGroupEnum.None, Optional ByVal caption As String = "")
        _Name = name
        _DateGroup = dateGroup
        _NewCaption = caption
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    Public ReadOnly Property DateGroup() As DateGroupEnum
        Get
            Return _DateGroup
        End Get
    End Property

    Public ReadOnly Property Caption() As String
        Get
            Return _NewCaption
        End Get
    End Property

    ''' <summary>
    ''' Write-only; stored as given with no check for empty or duplicate names.
    ''' </summary>
    Public WriteOnly Property NewName() As String
        Set(ByVal value As String)
            _NewName = value
        End Set
    End Property

    ''' <summary>
    ''' Friend, so only code in this assembly can set the vertical flag.
    ''' </summary>
    Friend WriteOnly Property Vertical() As Boolean
        Set(ByVal value As Boolean)
            _vertical = value
        End Set
    End Property

    Private Shared ReadOnly DateParts As String() = {"", "年", "季", "月", "周", "日"}

    ''' <summary>
    ''' The result's column: the new name, else the column's name with the date part ("建单时间_年").
    ''' </summary>
    Friend ReadOnly Property ColumnName() As String
        Get
            If _NewName <> "" Then Return _NewName
            Return If(_DateGroup = DateGroupEnum.None, _Name, _Name & "_" & DateParts(_DateGroup))
        End Get
    End Property

    Friend Function ColumnType(ByVal source As System.Data.DataTable) As Type
        Return If(_DateGroup = DateGroupEnum.None, source.Columns(_Name).DataType, GetType(Integer))
    End Function

    ''' <summary>
    ''' The row's value to group on: the column's value, or the part of its date.
    ''' </summary>
    Friend Function Value(ByVal row As System.Data.DataRow) As Object
        Return DateValue(row(_Name), _DateGroup)
    End Function

    Friend Shared Function DateValue(ByVal v As Object, ByVal dateGroup As DateGroupEnum) As Object
        If dateGroup = DateGroupEnum.None OrElse Not IsDate(v) Then Return v
        Dim d As Date = CDate(v)
        Select Case dateGroup
            Case DateGroupEnum.Year : Return d.Year
            Case DateGroupEnum.Quarter : Return (d.Month + 2) \ 3
            Case DateGroupEnum.Month : Return d.Month
            Case DateGroupEnum.Week : Return Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(d, Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Monday)
            Case Else : Return d.Day
        End Select
    End Function

End Class
