Partial Class ImagePanel
    Inherits System.Windows.Forms.Panel

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
