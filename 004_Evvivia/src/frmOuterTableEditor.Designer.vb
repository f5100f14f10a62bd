<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOuterTableEditor
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbSourceTable As System.Windows.Forms.ComboBox
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents C1NumericEdit1 As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents pageDataSource As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PageFilter As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbDataSource As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAllFields As System.Windows.Forms.RadioButton
    Friend WithEvents btnSelectColumns As System.Windows.Forms.Button
    Friend WithEvents rdoInclude As System.Windows.Forms.RadioButton
    Friend WithEvents txtFields As System.Windows.Forms.TextBox
    Friend WithEvents txtTop As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoRowsPercent As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRows As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
    Friend WithEvents rdoAllRows As System.Windows.Forms.RadioButton
    Friend WithEvents txtSEQUENCE As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim P = Function(x As Integer, y As Integer) New System.Drawing.Point(x, y)
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab With {.Name = "C1DockingTab1", .Location = P(8, 8), .Size = New System.Drawing.Size(424, 250), .TabIndex = 0}
        Me.pageDataSource = New C1.Win.C1Command.C1DockingTabPage With {.Name = "pageDataSource", .Text = "数据源"}
        Me.PageFilter = New C1.Win.C1Command.C1DockingTabPage With {.Name = "PageFilter", .Text = "筛选"}
        Me.Label2 = New System.Windows.Forms.Label With {.Text = "数据源:", .Location = P(10, 16), .AutoSize = True}
        Me.cmbDataSource = New System.Windows.Forms.ComboBox With {.Name = "cmbDataSource", .Location = P(80, 12), .Width = 320, .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.Label10 = New System.Windows.Forms.Label With {.Text = "表:", .Location = P(10, 48), .AutoSize = True}
        Me.cmbSourceTable = New System.Windows.Forms.ComboBox With {.Name = "cmbSourceTable", .Location = P(80, 44), .Width = 320, .TabIndex = 1}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox With {.Name = "GroupBox1", .Text = "字段", .Location = P(10, 78), .Size = New System.Drawing.Size(390, 80), .TabIndex = 2}
        Me.rdoAllFields = New System.Windows.Forms.RadioButton With {.Name = "rdoAllFields", .Text = "全部字段", .Location = P(10, 20), .AutoSize = True, .Checked = True, .TabIndex = 0}
        Me.rdoInclude = New System.Windows.Forms.RadioButton With {.Name = "rdoInclude", .Text = "包括:", .Location = P(10, 48), .AutoSize = True, .TabIndex = 1}
        Me.txtFields = New System.Windows.Forms.TextBox With {.Name = "txtFields", .Location = P(80, 46), .Width = 250, .TabIndex = 2}
        Me.btnSelectColumns = New System.Windows.Forms.Button With {.Name = "btnSelectColumns", .Text = "...", .Location = P(336, 45), .Width = 40, .TabIndex = 3}
        Me.GroupBox1.Controls.AddRange({Me.rdoAllFields, Me.rdoInclude, Me.txtFields, Me.btnSelectColumns})
        Me.Label1 = New System.Windows.Forms.Label With {.Text = "序列:", .Location = P(10, 172), .AutoSize = True}
        Me.txtSEQUENCE = New System.Windows.Forms.TextBox With {.Name = "txtSEQUENCE", .Location = P(80, 168), .Width = 320, .TabIndex = 3}
        Me.pageDataSource.Controls.AddRange({Me.Label2, Me.cmbDataSource, Me.Label10, Me.cmbSourceTable, Me.GroupBox1, Me.Label1, Me.txtSEQUENCE})
        Me.Panel1 = New System.Windows.Forms.Panel With {.Name = "Panel1", .Location = P(10, 10), .Size = New System.Drawing.Size(390, 90), .TabIndex = 0}
        Me.rdoAllRows = New System.Windows.Forms.RadioButton With {.Name = "rdoAllRows", .Text = "全部行", .Location = P(0, 2), .AutoSize = True, .Checked = True, .TabIndex = 0}
        Me.rdoRows = New System.Windows.Forms.RadioButton With {.Name = "rdoRows", .Text = "前", .Location = P(0, 32), .AutoSize = True, .TabIndex = 1}
        Me.txtTop = New C1.Win.C1Input.C1NumericEdit With {.Name = "txtTop", .Location = P(70, 30), .Width = 90, .TabIndex = 2}
        Me.Label12 = New System.Windows.Forms.Label With {.Text = "行", .Location = P(166, 34), .AutoSize = True}
        Me.rdoRowsPercent = New System.Windows.Forms.RadioButton With {.Name = "rdoRowsPercent", .Text = "前", .Location = P(0, 62), .AutoSize = True, .TabIndex = 3}
        Me.C1NumericEdit1 = New C1.Win.C1Input.C1NumericEdit With {.Name = "C1NumericEdit1", .Location = P(70, 60), .Width = 90, .TabIndex = 4}
        Me.Label11 = New System.Windows.Forms.Label With {.Text = "% 的行", .Location = P(166, 64), .AutoSize = True}
        Me.Panel1.Controls.AddRange({Me.rdoAllRows, Me.rdoRows, Me.txtTop, Me.Label12, Me.rdoRowsPercent, Me.C1NumericEdit1, Me.Label11})
        Me.Label5 = New System.Windows.Forms.Label With {.Text = "排序:", .Location = P(10, 114), .AutoSize = True}
        Me.txtOrder = New System.Windows.Forms.TextBox With {.Name = "txtOrder", .Location = P(80, 110), .Width = 320, .TabIndex = 1}
        Me.Label3 = New System.Windows.Forms.Label With {.Text = "条件:", .Location = P(10, 146), .AutoSize = True}
        Me.txtFilter = New System.Windows.Forms.TextBox With {.Name = "txtFilter", .Location = P(80, 142), .Size = New System.Drawing.Size(320, 60), .Multiline = True, .TabIndex = 2}
        Me.PageFilter.Controls.AddRange({Me.Panel1, Me.Label5, Me.txtOrder, Me.Label3, Me.txtFilter})
        Me.C1DockingTab1.TabPages.Add(Me.pageDataSource)
        Me.C1DockingTab1.TabPages.Add(Me.PageFilter)
        Me.btnPreview = New System.Windows.Forms.Button With {.Name = "btnPreview", .Text = "预览", .Location = P(8, 268), .TabIndex = 1}
        Me.btnAccept = New System.Windows.Forms.Button With {.Name = "btnAccept", .Text = "确定", .Location = P(272, 268), .TabIndex = 2}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = P(357, 268), .TabIndex = 3, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.Controls.AddRange({Me.C1DockingTab1, Me.btnPreview, Me.btnAccept, Me.btnCancel})
        Me.AcceptButton = Me.btnAccept
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 302)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmOuterTableEditor"
        Me.Text = "外部表"
        Me.ResumeLayout(False)
    End Sub
End Class
