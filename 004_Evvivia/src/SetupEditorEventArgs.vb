''' <summary>
''' Hands a handler the table, row and column of a cell, the editor control being set up for it, and
''' a Cancel flag it may set. Cancel can be read as well as written, so a later handler sees an
''' earlier one's choice.
''' </summary>
Public Class SetupEditorEventArgs
    Private m_Table As Table
    Private m_Row As Row
    Private m_Col As Col
    Private m_Editor As System.Windows.Forms.Control
    Private m_Cancel As Boolean
    Private m_RecordGrid As Evvivia.WinForm.RecordGrid

    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal col As Col, ByVal editor As System.Windows.Forms.Control)
        m_Table = table : m_Row = row : m_Col = col : m_Editor = editor
    End Sub
#Region "对象公开属性"
    Public ReadOnly Property Table() As Table
        Get
            Return m_Table
        End Get
    End Property

    Public ReadOnly Property Row() As Row
        Get
            Return m_Row
        End Get
    End Property

    Public ReadOnly Property Col() As Col
        Get
            Return m_Col
        End Get
    End Property

    ''' <summary>
    ''' This is the control itself, so changes a handler makes to it apply to the live editor.
    ''' </summary>
    Public ReadOnly Property Editor() As System.Windows.Forms.Control
        Get
            Return m_Editor
        End Get
    End Property

    Public Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
        Set(ByVal value As Boolean)
            m_Cancel = value
        End Set
    End Property

    ''' <summary>
    ''' The constructor never sets this, so it stays Nothing.
    ''' </summary>
    Public ReadOnly Property RecordGrid() As Evvivia.WinForm.RecordGrid
        Get
            Return m_RecordGrid
        End Get
    End Property

#End Region
End Class
