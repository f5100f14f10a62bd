Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CodeEditorForm2
  Inherits System.Windows.Forms.Form

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Button4 As System.Windows.Forms.Button
  Friend WithEvents Button5 As System.Windows.Forms.Button
  Friend WithEvents MyCodeEditor1 As Evvivia.CodeHelpPanel
  Friend WithEvents btnCommand As System.Windows.Forms.Button

  Private Sub InitializeComponent()
    Me.MyCodeEditor1 = New Evvivia.CodeHelpPanel()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    Me.MyCodeEditor1.Location = New System.Drawing.Point(8, 8)
    Me.MyCodeEditor1.Size = New System.Drawing.Size(584, 360)
    Me.MyCodeEditor1.TabIndex = 0
    Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Button1.Location = New System.Drawing.Point(416, 378)
    Me.Button1.Size = New System.Drawing.Size(84, 28)
    Me.Button1.TabIndex = 1
    Me.Button1.Text = "确定"
    Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button2.Location = New System.Drawing.Point(508, 378)
    Me.Button2.Size = New System.Drawing.Size(84, 28)
    Me.Button2.TabIndex = 2
    Me.Button2.Text = "取消"
    Me.CancelButton = Me.Button2
    Me.ClientSize = New System.Drawing.Size(600, 416)
    Me.Controls.Add(Me.MyCodeEditor1)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.Button2)
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "事件代码"
    Me.ResumeLayout(False)
  End Sub
End Class
