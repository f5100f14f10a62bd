''' <summary>
''' Holds one EventString script in Code and shows it in the property grid under 属性 at order 3,
''' where the CodeEditor type editor edits it.
''' </summary>
Friend Class CodeHolder

    Private FCode As EventString

    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Category("属性"), _
    PropertyOrder(3), _
    System.ComponentModel.DisplayName("代码")> _
    Public Property Code() As EventString
        Get
            Return FCode
        End Get
        Set(ByVal value As EventString)
            FCode = value
        End Set
    End Property

End Class
