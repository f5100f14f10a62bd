' Holds one string, Value, which code in the same assembly can set and read.
Partial Class InputDialog2

    Friend Property Value As String

End Class
