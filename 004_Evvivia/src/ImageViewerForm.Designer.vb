<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageViewerForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureViewer1 As Evvivia.FtpImageViewer

    Private Sub InitializeComponent()
        Me.PictureViewer1 = New Evvivia.FtpImageViewer With {.Name = "PictureViewer1", .Dock = DockStyle.Fill, .TabIndex = 0}
        Me.SuspendLayout()
        Me.Controls.Add(Me.PictureViewer1)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "ImageViewerForm"
        Me.Text = "图片"
        Me.ResumeLayout(False)
    End Sub
End Class
