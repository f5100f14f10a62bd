Partial Class PageOperator

End Class
