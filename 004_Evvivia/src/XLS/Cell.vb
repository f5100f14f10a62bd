' Wrap C1Excel's cells, columns, rows, styles and print settings in the XLS namespace's own types,
' each forwarding its properties to the C1Excel object it holds. RowCollection and ColColection
' build a new Row or Col wrapper on every indexer call or enumeration step, so a wrapper keeps no
' state beyond the C1Excel object it points to. A Row from RowCollection's indexer reaches its
' cells through Cell, which keeps the sheet and position. Report reads its settings into a
' ReportProperty from tab-separated text and builds by loading the template into a Book, filling
' it and saving the result.
Option Compare Text
Imports System.Drawing
Namespace XLS
#Region "Cell"
Public Class Cell
    Private Sheet As C1.C1Excel.XLSheet
    ''' <summary>
    ''' Fetched from the sheet once, in the constructor; every property then reads and writes
    ''' through this C1Excel cell.
    ''' </summary>
    Private xlcell As C1.C1Excel.XLCell
    Private R As Integer
    Private C As Integer

    ''' <summary>
    ''' Only code in this assembly creates a Cell, as Row's indexer does with its sheet and index.
    ''' </summary>
    Friend Sub New(ByVal sheet As C1.C1Excel.XLSheet, ByVal row As Integer, ByVal col As Integer)
        Me.Sheet = sheet
        Me.R = row
        Me.C = col
        Me.xlcell = sheet(row, col)
    End Sub

    Public Property Value() As Object
        Get
            Return Me.xlcell.Value
        End Get
        Set(ByVal Value As Object)
            ' Object.Equals compares type and value, so strings that differ only in letter case,
            ' a blank cell against zero, or text against a number all count as different and
            ' are written.
            If Not Object.Equals(Me.xlcell.Value, Value) Then
                ' Any value whose ToString is empty, such as "", clears the cell to Nothing
                ' instead of storing empty text.
                If Value IsNot Nothing AndAlso Value.ToString = "" Then
                    Me.xlcell.Value = Nothing
                Else
                    Me.xlcell.Value = Value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The cell's text as C1Excel gives it; it is read-only here, so writes go through Value.
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get
            Return Me.xlcell.Text
        End Get
    End Property


    Public Property Hyperlink() As String
        Get
            Return Me.xlcell.Hyperlink

        End Get
        Set(ByVal Value As String)
            Me.xlcell.Hyperlink = Value
        End Set
    End Property

    ''' <summary>
    ''' Each read wraps the cell's current XLStyle in a new Style object. Setting hands the wrapped
    ''' XLStyle to the cell, so Value must not be Nothing.
    ''' </summary>
    Public Property Style() As Style
        Get
            Return New Style(xlcell.Style)
        End Get
        Set(ByVal Value As Style)
            Me.xlcell.Style = Value.XLStyle
        End Set
    End Property

    Public Property Formula() As String
        Get
            Return Me.xlcell.Formula
        End Get
        Set(ByVal Value As String)
            Me.xlcell.Formula = Value
        End Set
    End Property


End Class
#End Region

#Region "Col"
Public Class Col
    ''' <summary>
    ''' Set through an object initializer by ColColection's indexer and by ColEnumerator.Current.
    ''' </summary>
    Friend XLCol As C1.C1Excel.XLColumn


    Public Property Width() As Integer
        Get
            Return Me.XLCol.Width
        End Get
        Set(ByVal Value As Integer)
            ' The value is assigned only on a change, so setting the current width leaves the
            ' column untouched.
            If Me.XLCol.Width <> Value Then
                Me.XLCol.Width = Value
            End If
        End Set
    End Property

    Public Property PageBreak() As Boolean
        Get
            Return Me.XLCol.PageBreak
        End Get
        Set(ByVal Value As Boolean)
            If Me.XLCol.PageBreak <> Value Then
                Me.XLCol.PageBreak = Value
            End If
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return Me.XLCol.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.XLCol.Visible = Value
        End Set
    End Property

    Public Property Style() As Style
        Get
            Return New Style(XLCol.Style)
        End Get
        Set(ByVal Value As Style)
            ' IsNot compares references, so a different XLStyle object is assigned even when its
            ' settings match the current one.
            If Me.XLCol.Style IsNot Value.XLStyle Then
                Me.XLCol.Style = Value.XLStyle
            End If
        End Set
    End Property
End Class

''' <summary>
''' The columns of a Sheet, taken from its XlSheet when the collection is made. Count and Frozen go
''' straight to C1Excel's collection.
''' </summary>
Public Class ColColection
    Implements IEnumerable(Of Col)
    Private XLCols As C1.C1Excel.XLColumnCollection

    Friend Sub New(ByVal sheet As Sheet)
        XLCols = sheet.XlSheet.Columns
    End Sub

    ''' <summary>
    ''' Enumeration goes through ColEnumerator, which makes a fresh Col for each index.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Col) Implements System.Collections.Generic.IEnumerable(Of Col).GetEnumerator
        Return New ColEnumerator(Me.XLCols)
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return Me.XLCols.Count
        End Get
    End Property

    Public Property Frozen() As Integer
        Get
            Return Me.XLCols.Frozen
        End Get
        Set(ByVal Value As Integer)
            Me.XLCols.Frozen = Value
        End Set
    End Property

    ''' <summary>
    ''' Each call returns a new Col, so two reads of the same index give two different Col objects
    ''' over the same column.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Col
        Get
            Return New Col() With {.XLCol = Me.XLCols(Index)}

        End Get
    End Property


    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New ColEnumerator(Me.XLCols)
    End Function
End Class

''' <summary>
''' Walks column indexes 0 to Count - 1. Index starts at -1, so the first MoveNext lands on column
''' 0.
''' </summary>
Public Class ColEnumerator
    Implements IEnumerator(Of Col)
    Dim XLCols As C1.C1Excel.XLColumnCollection
    Dim Index As Integer

    Public Sub New(ByVal list As C1.C1Excel.XLColumnCollection)
        MyBase.New()

        Me.XLCols = list
        Index = -1
    End Sub

#Region "IEnumerator (Of T) 实现"
    ''' <summary>
    ''' Each read builds a new Col. Read it only after MoveNext has returned True; before that,
    ''' Index is -1.
    ''' </summary>
    Public ReadOnly Property Current() As Col Implements System.Collections.Generic.IEnumerator(Of Col).Current
        Get
            Dim o As Col = New Col()
            o.XLCol = Me.XLCols(Me.Index)

            Return o
        End Get
    End Property
#End Region

#Region "IEnumerator 实现"
    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    ''' <summary>
    ''' Count is read on every step, so the walk follows columns added or removed during it.
    ''' </summary>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        Index += 1
        Return (Index < Me.XLCols.Count)
    End Function

    ''' <summary>
    ''' Returns to the position before the first column.
    ''' </summary>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        Index = -1
    End Sub
#End Region

#Region "IDisposable 实现"
    Private m_isDisposed As Boolean
    ''' <summary>
    ''' Nothing is released here. The call is only recorded in m_isDisposed, and Dispose() also
    ''' suppresses finalization.
    ''' </summary>
    Private Overloads Sub Dispose(ByVal isDisposing As Boolean)
        If Not Me.m_isDisposed Then
            If isDisposing Then
                ' release other disposable objects
            End If
            ' release your own disposable objects
        End If
        Me.m_isDisposed = True
    End Sub

    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overrides Sub Finalize()
        Me.Dispose(False)
        MyBase.Finalize()
    End Sub
#End Region

End Class
#End Region

#Region "Report,ReportProperty"
''' <summary>
''' Report settings as a property grid shows them; the attributes give each one its category,
''' display name, order and editor. Report's constructor sets these properties by name from its
''' text.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(PropertySorter))> _
<CodeCategory("ExcelReport")> _
Class ReportProperty

    ''' <summary>
    ''' The template path as picked in an open-file dialog; Report combines it with the project
    ''' folder.
    ''' </summary>
    <System.ComponentModel.Category("属性")> _
    <System.ComponentModel.DisplayName("模板文件")> _
    <FileFilter("Excel文件(*.xls;.xlsx)|*.xls;*.xlsx")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.Editor(GetType(OpenFileSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Template() As String

    ''' <summary>
    ''' The target path as picked in a save-file dialog; when it is empty, Report.FileName stays
    ''' empty.
    ''' </summary>
    <System.ComponentModel.Category("属性")> _
    <System.ComponentModel.DisplayName("目标文件")> _
    <FileFilter("Excel文件(*.xls;.xlsx)|*.xls;*.xlsx")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.Editor(GetType(SaveFileSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property FileName() As String

    <System.ComponentModel.Category("属性")> _
    <System.ComponentModel.DisplayName("自由合并")> _
    <System.ComponentModel.DefaultValue(False)> _
    <PropertyOrder(4)> _
    <System.ComponentModel.Description("如果报表模板中设置了合并列，可以用此属性指定合并类型。")> _
    Public Property MergeFree() As Boolean

End Class

Public Class Report
    Private DR As System.Data.DataRow
    Private RP As ReportProperty

    ''' <summary>
    ''' Only the name is set here; the four-argument constructor fills the rest.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal reports As ReportCollection)
        _Name = name
    End Sub

    ''' <summary>
    ''' A report kept with the project for the table: its text holds a "name(Tab)value" line for
    ''' each ReportProperty set (Template, FileName, MergeFree), the files relative to the project's
    ''' folder.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal reports As ReportCollection, ByVal table As String, ByVal text As String)
        Me.New(name, reports)
        RP = New ReportProperty
        ' Lines are split on line feed. A line is skipped when it has no tab, when the tab is its
        ' first character (i > 0 fails), or when its name is not a ReportProperty property.
        For Each line As String In text.Split(vbLf(0))
            Dim i As Integer = line.IndexOf(vbTab)
            Dim p As Reflection.PropertyInfo = If(i > 0, GetType(ReportProperty).GetProperty(line.Substring(0, i)), Nothing)
            ' For example, "Template" & vbTab & "rpt.xlsx" sets Template to "rpt.xlsx", and
            ' "MergeFree" & vbTab & "True" becomes the Boolean True through Convert.ChangeType. A
            ' value that cannot be converted throws.
            If p IsNot Nothing Then p.SetValue(RP, Convert.ChangeType(line.Substring(i + 1), p.PropertyType))
        Next
        _TableName = table
        ' With no Template line, Nothing becomes "" and the result is the project folder itself. A
        ' rooted Template path replaces the folder, as Path.Combine does.
        _TempLate = IO.Path.Combine(ProjectPath, If(RP.Template, ""))
        ' In VB, Nothing = "" is True, so a missing FileName line also leaves the path empty
        ' rather than combining it with the folder.
        _FileName = If(RP.FileName = "", "", IO.Path.Combine(ProjectPath, RP.FileName))
    End Sub

    Public ReadOnly Property Name() As String
    Public ReadOnly Property TempLate() As String
    Public ReadOnly Property FileName() As String
    Public ReadOnly Property TableName() As String

    ''' <summary>
    ''' The report built from its template (Book.Build) and saved as the file.
    ''' </summary>
    Friend Sub Build(ByVal target As String)
        ' The template is only read into the Book; the filled result goes to target.
        Dim book As New Book(TempLate)
        book.Build()
        book.Save(target)
    End Sub
End Class
#End Region

#Region "页面设置"
''' <summary>
''' Each property reads and writes the setting of the same name on xlps without checks, so ranges
''' and units are those of C1Excel's XLPrintSettings.
''' </summary>
Public Class PrintSetting
    Private xlps As C1.C1Excel.XLPrintSettings
    Public Property BlackAndWhite() As Boolean
        Get
            Return Me.xlps.BlackAndWhite
        End Get
        Set(ByVal Value As Boolean)
            xlps.BlackAndWhite = Value
        End Set
    End Property

    Public Property CenterHorizontal() As Boolean
        Get
            Return Me.xlps.CenterHorizontal
        End Get
        Set(ByVal Value As Boolean)
            xlps.CenterHorizontal = Value
        End Set
    End Property

    Public Property CenterVertical() As Boolean
        Get
            Return Me.xlps.CenterVertical
        End Get
        Set(ByVal Value As Boolean)
            xlps.CenterVertical = Value
        End Set
    End Property

    Public Property PrintGridlines() As Boolean
        Get
            Return Me.xlps.PrintGridlines
        End Get
        Set(ByVal Value As Boolean)
            xlps.PrintGridlines = Value
        End Set
    End Property

    Public Property PrintHeaders() As Boolean
        Get
            Return Me.xlps.PrintHeaders
        End Get
        Set(ByVal Value As Boolean)
            xlps.PrintHeaders = Value
        End Set
    End Property

    Public Property StartPage() As Integer
        Get
            Return Me.xlps.StartPage
        End Get
        Set(ByVal Value As Integer)
            xlps.StartPage = Value
        End Set
    End Property

    Public Property PrintPagesInRows() As Boolean
        Get
            Return Me.xlps.PrintPagesInRows
        End Get
        Set(ByVal Value As Boolean)
            xlps.PrintPagesInRows = Value
        End Set
    End Property

    Public Property Header() As String
        Get
            Return Me.xlps.Header
        End Get
        Set(ByVal Value As String)
            xlps.Header = Value
        End Set
    End Property

    Public Property Footer() As String
        Get
            Return Me.xlps.Footer
        End Get
        Set(ByVal Value As String)
            xlps.Footer = Value
        End Set
    End Property

    Public Property MarginFooter() As Double
        Get
            Return Me.xlps.MarginFooter
        End Get
        Set(ByVal Value As Double)
            xlps.MarginFooter = Value
        End Set
    End Property

    Public Property MarginHeader() As Double
        Get
            Return Me.xlps.MarginHeader
        End Get
        Set(ByVal Value As Double)
            xlps.MarginHeader = Value
        End Set
    End Property

    Public Property Landscape() As Boolean
        Get
            Return Me.xlps.Landscape
        End Get
        Set(ByVal Value As Boolean)
            xlps.Landscape = Value
        End Set
    End Property

    Public Property PaperKind() As Integer
        Get
            Return Me.xlps.PaperKind
        End Get
        Set(ByVal Value As Integer)
            xlps.PaperKind = Value
        End Set
    End Property

    Public Property MarginBottom() As Double
        Get
            Return Me.xlps.MarginBottom
        End Get
        Set(ByVal Value As Double)
            xlps.MarginBottom = Value
        End Set
    End Property

    Public Property MarginLeft() As Double
        Get
            Return Me.xlps.MarginLeft
        End Get
        Set(ByVal Value As Double)
            xlps.MarginLeft = Value
        End Set
    End Property

    Public Property MarginRight() As Double
        Get
            Return Me.xlps.MarginRight
        End Get
        Set(ByVal Value As Double)
            xlps.MarginRight = Value
        End Set
    End Property

    Public Property MarginTop() As Double
        Get
            Return Me.xlps.MarginTop
        End Get
        Set(ByVal Value As Double)
            xlps.MarginTop = Value
        End Set
    End Property

    Public Property AutoScale() As Boolean
        Get
            Return Me.xlps.AutoScale
        End Get
        Set(ByVal Value As Boolean)
            xlps.AutoScale = Value
        End Set
    End Property

    Public Property ScalingFactor() As Integer
        Get
            Return Me.xlps.ScalingFactor
        End Get
        Set(ByVal Value As Integer)
            xlps.ScalingFactor = Value
        End Set
    End Property

    Public Property FitPagesAcross() As Integer
        Get
            Return Me.xlps.FitPagesAcross
        End Get
        Set(ByVal Value As Integer)
            xlps.FitPagesAcross = Value
        End Set
    End Property

    Public Property FitPagesDown() As Integer
        Get
            Return Me.xlps.FitPagesDown
        End Get
        Set(ByVal Value As Integer)
            xlps.FitPagesDown = Value
        End Set
    End Property
End Class
#End Region

#Region "Row"
Public Class Row
    Friend XLRow As C1.C1Excel.XLRow
    ''' <summary>
    ''' The sheet and the row's index in it; RowCollection sets them so cells can be reached.
    ''' </summary>
    Friend XLSheet As C1.C1Excel.XLSheet
    Friend Index As Integer

    ''' <summary>
    ''' The cell of this row in the column.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal colIndex As Integer) As Cell
        Get
            ' Each call makes a new Cell, which fetches the C1Excel cell at (Index, colIndex) once
            ' when it is made.
            Return New Cell(Me.XLSheet, Me.Index, colIndex)
        End Get
    End Property

    Public Property Height() As Integer
        Get
            Return Me.XLRow.Height
        End Get
        Set(ByVal Value As Integer)
            If Me.XLRow.Height <> Value Then
                Me.XLRow.Height = Value
            End If
        End Set
    End Property

    Public Property PageBreak() As Boolean
        Get
            Return Me.XLRow.PageBreak
        End Get
        Set(ByVal Value As Boolean)
            If Me.XLRow.PageBreak <> Value Then
                Me.XLRow.PageBreak = Value
            End If
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return Me.XLRow.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.XLRow.Visible = Value
        End Set
    End Property

    Public Property Style() As Style
        Get
            Return New Style(XLRow.Style)
        End Get
        Set(ByVal Value As Style)
            ' As with Col.Style, only a different XLStyle object is assigned.
            If Me.XLRow.Style IsNot Value.XLStyle Then
                Me.XLRow.Style = Value.XLStyle
            End If
        End Set
    End Property
End Class

''' <summary>
''' The rows of a Sheet. The XLSheet is kept too, so the Rows its indexer makes can reach their
''' cells.
''' </summary>
Public Class RowCollection
    Implements IEnumerable(Of Row)

    Dim XLRows As C1.C1Excel.XLRowCollection
    Dim XLSheet As C1.C1Excel.XLSheet

    Friend Sub New(ByVal sheet As Sheet)
        XLRows = sheet.XlSheet.Rows
        XLSheet = sheet.XlSheet
    End Sub

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Row) Implements System.Collections.Generic.IEnumerable(Of Row).GetEnumerator
        Return New RowEnumerator(Me.XLRows)
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Return Me.XLRows.Count
        End Get
    End Property

    Public Property Frozen() As Integer
        Get
            Return Me.XLRows.Frozen
        End Get
        Set(ByVal Value As Integer)
            Me.XLRows.Frozen = Value
        End Set
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As Row
        Get
            ' Every call builds a new Row carrying the sheet and the index it was asked for.
            Return New Row() With {.XLRow = Me.XLRows(Index), .XLSheet = Me.XLSheet, .Index = Index}
        End Get
    End Property

#Region "System.Collections.IEnumerable 实现"
    Private Function System_Collections_IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New RowEnumerator(Me.XLRows)
    End Function
#End Region

End Class

''' <summary>
''' Walks row indexes 0 to Count - 1 in the same way ColEnumerator walks columns.
''' </summary>
Public Class RowEnumerator
    Implements IEnumerator(Of Row)

    Dim XLRows As C1.C1Excel.XLRowCollection
    Dim Index As Integer

    Public Sub New(ByVal list As C1.C1Excel.XLRowCollection)
        MyBase.New()

        Me.XLRows = list
        Index = -1
    End Sub

#Region "IEnumerator (Of T) 实现"
    Public ReadOnly Property Current() As Row Implements System.Collections.Generic.IEnumerator(Of Row).Current
        Get
            Dim o As Row = New Row()
            o.XLRow = Me.XLRows(Me.Index)

            Return o
        End Get
    End Property
#End Region

#Region "IEnumerator 实现"
    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get
    End Property

    ''' <summary>
    ''' Count is read on every step, so rows inserted during the walk are visited too.
    ''' </summary>
    Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        Index += 1
        Return (Index < Me.XLRows.Count)
    End Function

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        Index = -1
    End Sub
#End Region

#Region "IDisposable 实现"
    Private m_isDisposed As Boolean
    ''' <summary>
    ''' As in ColEnumerator, nothing is released; the call is only recorded.
    ''' </summary>
    Private Overloads Sub Dispose(ByVal isDisposing As Boolean)
        If Not Me.m_isDisposed Then
            If isDisposing Then
                ' release other disposable objects
            End If
            ' release your own disposable objects
        End If
        Me.m_isDisposed = True
    End Sub

    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overrides Sub Finalize()
        Me.Dispose(False)
        MyBase.Finalize()
    End Sub
#End Region
End Class

#End Region

#Region "Style"
''' <summary>
''' The XLStyle field and the constructor are Friend, so only code in this assembly can create a
''' Style or reach its XLStyle.
''' </summary>
Public Class Style
    Friend ReadOnly XLStyle As C1.C1Excel.XLStyle

    Friend Sub New(ByVal style As C1.C1Excel.XLStyle)
        XLStyle = style
    End Sub
End Class
#End Region

End Namespace
