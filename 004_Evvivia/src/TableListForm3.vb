Partial Class TableListForm3

End Class
