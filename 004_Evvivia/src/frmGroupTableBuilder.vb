Partial Public Class frmGroupTableBuilder
    ''' <summary>
    ''' Private to this form, so only this partial class can replace it.
    ''' </summary>
    Private _SrcTable As Table
End Class
