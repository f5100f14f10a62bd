' Gives the dialog a Friend DataCol field shared with its other partial-class code.
Option Compare Text

Partial Public Class ColumnTypeDialog

    Friend dcol As DataCol

End Class
