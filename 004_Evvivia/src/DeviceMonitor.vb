' Holds private state for one device check: a stored date and count, a maximum count and three
' strings, behind a read-only Ready flag.
Imports Microsoft.Win32

Friend Class DeviceMonitor


    Private Property LastDate() As Date
    Private Property Count() As Integer
    Private storedDate As Date
    Private storedCount As Integer
    Private maxCount As Integer
    Private firstText As String
    Private secondText As String
    Private thirdText As String
  
    Friend ReadOnly Property Ready() As Boolean
        Get


        End Get
    End Property

End Class
