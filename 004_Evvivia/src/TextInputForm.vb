' Declares a form class that adds no members or handlers of its own.
Imports System.Drawing.Drawing2D

Friend Class TextInputForm

End Class
