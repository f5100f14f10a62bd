Partial Class FlexGridForm

End Class
