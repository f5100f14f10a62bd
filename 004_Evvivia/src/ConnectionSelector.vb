' Declares a converter that inherits StringConverter and adds nothing to it.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Data.Odbc
Friend Class ConnectionSelector
  Inherits StringConverter
End Class
