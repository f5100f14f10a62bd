''' <summary>
''' Expression builder with column and function lists beside a panel of buttons.
''' </summary>
Friend Class ExpressionBuilderForm2

    Private ttb As Table

End Class
