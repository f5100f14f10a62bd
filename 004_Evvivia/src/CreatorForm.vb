Partial Class CreatorForm

End Class
