Partial Class ExpressionForm

End Class
