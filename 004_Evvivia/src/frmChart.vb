Partial Class frmChart

End Class
