Partial Class CopyOptionsForm

End Class
