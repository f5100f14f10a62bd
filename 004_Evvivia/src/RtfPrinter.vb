''' <summary>
''' RTF打印类。
''' </summary>
''' <remarks>该类可以处理RTF格式数据。</remarks>
Public Class RtfPrinter
    Inherits C1.C1Preview.C1PrintDocument

    Private m_table As String
    Private m_fields As Dictionary(Of String, String)
    Private m_rtf As System.Windows.Forms.RichTextBox

    Private m_datatable As DataTable

    Private m_datarow As DataRow
    ''' <summary>
    ''' 获取或设置关联的数据行。
    ''' </summary>
    Public Property [DataRow]() As DataRow
        Get
            Return Me.m_datarow
        End Get
        Set(ByVal value As DataRow)
            Me.m_datarow = value
        End Set
    End Property

End Class
