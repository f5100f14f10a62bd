' Stand-in for ComponentOne C1.C1Report.C1PrintDocument (not served by any registry): the names of the installed
' printers and of the default one, from System.Drawing.Printing (empty when the machine has none).

Namespace C1.C1Report

    Public Class C1PrintDocument
        Public Shared ReadOnly Property InstalledPrinters As List(Of String)
            Get
                Dim list As New List(Of String)
                Try
                    For Each name As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                        list.Add(name)
                    Next
                Catch ex As Exception
                End Try
                Return list
            End Get
        End Property

        Public Shared ReadOnly Property DefaultPrinter As String
            Get
                Try
                    Return If(New System.Drawing.Printing.PrinterSettings().PrinterName, "")
                Catch ex As Exception
                    Return ""
                End Try
            End Get
        End Property
    End Class

End Namespace
