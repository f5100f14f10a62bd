Option Compare Text

Imports System.Data.Odbc

Partial Public Class frmJoinTableBuilder
    Inherits System.Windows.Forms.Form

    Private connection As OdbcConnection
    Private row As DataRow
    ''' <summary>
    ''' Held as a field, so the same drop-down form reference lasts across event handlers of one
    ''' builder.
    ''' </summary>
    Private dropDownForm As TreeDropDownForm2

End Class
