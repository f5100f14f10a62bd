Partial Friend Class PainterSurface
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer
End Class
