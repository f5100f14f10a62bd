Partial Friend Class CodeHelpPanel
    Inherits System.Windows.Forms.UserControl
    Public Property SourceCode() As String
    Private _isBusy As Boolean
    Public Property HelpID() As String
    Friend Property Modified() As Boolean
    Private _isLoaded As Boolean
    ''' <summary>
    ''' Hints start enabled for each new panel.
    ''' </summary>
    Private _showHints As Boolean = True
    Private Partial Class UndoEntry
        Friend SelectionStart As Integer
        Friend SelectionLength As Integer
        Friend OldText As String
        ''' <summary>
        ''' Redo delegates to Undo, so one entry is applied the same way in either direction, and
        ''' any change to Undo changes both.
        ''' </summary>
        ''' <summary>
        ''' Puts OldText back over the recorded range and keeps the text it replaced, so the entry
        ''' can be applied again the other way.
        ''' </summary>
        Friend Sub Undo(ByVal textBox As System.Windows.Forms.RichTextBox)
            textBox.Select(SelectionStart, SelectionLength)
            Dim replaced As String = textBox.SelectedText
            textBox.SelectedText = OldText
            SelectionLength = If(OldText, "").Length
            OldText = replaced
        End Sub

        Friend Sub Redo(ByVal textBox As System.Windows.Forms.RichTextBox)
            Undo(textBox)
        End Sub
    End Class

    Private _undoList As List(Of UndoEntry)
    Private _redoList As List(Of UndoEntry)
    Private _separatorChars As List(Of Char)
    Private _keywords As List(Of String)
    Private _functionNames As List(Of String)
    Private _variableNames As List(Of String)
    Private _currentWord As String
    Private _lastWord As String
    Private _prefixText As String
    Private _helpText As String
    ''' <summary>
    ''' Shared, so every panel instance reads and writes the same application path.
    ''' </summary>
    Friend Shared _appPath As String

    Private _indentSize As Integer
    Private _lastLine As Integer

    Private _keywordColor As Color
    Private _stringColor As Color
    Private _commentColor As Color
    Private _numberColor As Color
    Private _functionColor As Color
    Private _operatorColor As Color
    Private _defaultColor As Color
    Private _highlightEnabled As Boolean
    Private _helpData As DataSet

    Private Class DataRowItem
        Private dr As System.Data.DataRow
        Public ReadOnly Property Name() As String
            Get
                ' The column value is converted to String implicitly, so a DBNull Name throws
                ' InvalidCastException rather than giving an empty name.
                Return dr("Name")
            End Get
        End Property
        Public ReadOnly Property Row() As System.Data.DataRow
            Get
                Return dr
            End Get
        End Property
    End Class

    Public Class FunctionItem
        Private _Row As System.Data.DataRow
        Public ReadOnly Property Name() As String
        Public ReadOnly Property DataRow() As System.Data.DataRow
    End Class

    Private _dataLoaded As Boolean
    Private Const AtMarker As String = "_@@@"
    Private Const DollarMarker As String = "_$$$"
    Friend _tableName As String
    Friend _formName As String
    Friend _controlName As String
    Private _configName As String
    Friend _rowsByName As Dictionary(Of String, DataRow)

End Class
