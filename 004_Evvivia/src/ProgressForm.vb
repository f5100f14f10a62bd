Option Compare Text

Partial Public Class ProgressForm

End Class
