' Carries the owning DropDownEditor, plus the table, column and close mode.
Option Compare Text
Partial Public Class FormPanel
    Friend OwerControl As DropDownEditor
    Friend Table As Table
    Friend Col As Col
    Friend CloseMode As Integer
End Class
