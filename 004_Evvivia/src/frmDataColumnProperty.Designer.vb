<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataColumnProperty
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所必需的
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableDataMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DisplayColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ValueColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DropColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DropTable As System.Windows.Forms.ComboBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents DataMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents DataMapGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnDeleteRows As System.Windows.Forms.Button
    Friend WithEvents ImageMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents btnDeleteRows2 As System.Windows.Forms.Button
    Friend WithEvents ImageMapGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtDropFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents OnlyShowImage As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeSomeColumns As System.Windows.Forms.RadioButton
    Friend WithEvents IncludeAllColumns As System.Windows.Forms.RadioButton
    Friend WithEvents PropertyPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
    Friend WithEvents txtDropSort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MultiDataMapPage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents MultiDataMapGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents MultiDataMapDisplayCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MultiDataMapCols As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAddRows As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents MultiDataMapValueCol As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAddRows2 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab With {.Name = "C1DockingTab1", .Location = New System.Drawing.Point(12, 12), .Size = New System.Drawing.Size(400, 400), .TabIndex = 0}
        Me.PropertyPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "PropertyPage", .Text = "属性"}
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid With {.Name = "PropertyGrid1", .Dock = DockStyle.Fill, .ToolbarVisible = False}
        Me.DataMapPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "DataMapPage", .Text = "数据映射"}
        Me.DataMapGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "DataMapGrid", .Location = New System.Drawing.Point(6, 6), .Size = New System.Drawing.Size(380, 320)}
        Me.btnAddRows = New System.Windows.Forms.Button With {.Name = "btnAddRows", .Text = "增加行", .Location = New System.Drawing.Point(6, 334)}
        Me.btnDeleteRows = New System.Windows.Forms.Button With {.Name = "btnDeleteRows", .Text = "删除行", .Location = New System.Drawing.Point(90, 334)}
        Me.TableDataMapPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "TableDataMapPage", .Text = "表数据映射"}
        Me.Label5 = New System.Windows.Forms.Label With {.Name = "Label5", .Text = "数据表:", .Location = New System.Drawing.Point(6, 9), .AutoSize = True}
        Me.DropTable = New System.Windows.Forms.ComboBox With {.Name = "DropTable", .Location = New System.Drawing.Point(80, 6), .Size = New System.Drawing.Size(300, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.Label6 = New System.Windows.Forms.Label With {.Name = "Label6", .Text = "值列:", .Location = New System.Drawing.Point(6, 36), .AutoSize = True}
        Me.ValueColumn = New System.Windows.Forms.ComboBox With {.Name = "ValueColumn", .Location = New System.Drawing.Point(80, 33), .Size = New System.Drawing.Size(300, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 1}
        Me.Label7 = New System.Windows.Forms.Label With {.Name = "Label7", .Text = "显示列:", .Location = New System.Drawing.Point(6, 63), .AutoSize = True}
        Me.DisplayColumn = New System.Windows.Forms.ComboBox With {.Name = "DisplayColumn", .Location = New System.Drawing.Point(80, 60), .Size = New System.Drawing.Size(300, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .TabIndex = 2}
        Me.IncludeAllColumns = New System.Windows.Forms.RadioButton With {.Name = "IncludeAllColumns", .Text = "下拉显示全部列", .Location = New System.Drawing.Point(6, 88), .Size = New System.Drawing.Size(180, 20), .Checked = True, .TabIndex = 3}
        Me.IncludeSomeColumns = New System.Windows.Forms.RadioButton With {.Name = "IncludeSomeColumns", .Text = "下拉显示以下列", .Location = New System.Drawing.Point(190, 88), .Size = New System.Drawing.Size(180, 20), .TabIndex = 4}
        Me.DropColumns = New System.Windows.Forms.CheckedListBox With {.Name = "DropColumns", .Location = New System.Drawing.Point(6, 112), .Size = New System.Drawing.Size(374, 150), .CheckOnClick = True, .IntegralHeight = False, .TabIndex = 5}
        Me.Label10 = New System.Windows.Forms.Label With {.Name = "Label10", .Text = "过滤条件:", .Location = New System.Drawing.Point(6, 273), .AutoSize = True}
        Me.txtDropFilter = New System.Windows.Forms.TextBox With {.Name = "txtDropFilter", .Location = New System.Drawing.Point(80, 270), .Size = New System.Drawing.Size(300, 21), .TabIndex = 6}
        Me.Label1 = New System.Windows.Forms.Label With {.Name = "Label1", .Text = "排序:", .Location = New System.Drawing.Point(6, 300), .AutoSize = True}
        Me.txtDropSort = New System.Windows.Forms.TextBox With {.Name = "txtDropSort", .Location = New System.Drawing.Point(80, 297), .Size = New System.Drawing.Size(300, 21), .TabIndex = 7}
        Me.MultiDataMapPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "MultiDataMapPage", .Text = "多列映射"}
        Me.Label3 = New System.Windows.Forms.Label With {.Name = "Label3", .Text = "列数:", .Location = New System.Drawing.Point(6, 9), .AutoSize = True}
        Me.MultiDataMapCols = New System.Windows.Forms.NumericUpDown With {.Name = "MultiDataMapCols", .Location = New System.Drawing.Point(50, 6), .Size = New System.Drawing.Size(60, 21), .Minimum = 2, .Maximum = 10, .TabIndex = 0}
        Me.Label4 = New System.Windows.Forms.Label With {.Name = "Label4", .Text = "值列:", .Location = New System.Drawing.Point(124, 9), .AutoSize = True}
        Me.MultiDataMapValueCol = New System.Windows.Forms.NumericUpDown With {.Name = "MultiDataMapValueCol", .Location = New System.Drawing.Point(168, 6), .Size = New System.Drawing.Size(60, 21), .Maximum = 9, .TabIndex = 1}
        Me.Label2 = New System.Windows.Forms.Label With {.Name = "Label2", .Text = "显示列:", .Location = New System.Drawing.Point(242, 9), .AutoSize = True}
        Me.MultiDataMapDisplayCol = New System.Windows.Forms.NumericUpDown With {.Name = "MultiDataMapDisplayCol", .Location = New System.Drawing.Point(300, 6), .Size = New System.Drawing.Size(60, 21), .Maximum = 9, .TabIndex = 2}
        Me.MultiDataMapGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "MultiDataMapGrid", .Location = New System.Drawing.Point(6, 34), .Size = New System.Drawing.Size(380, 292), .TabIndex = 3}
        Me.btnAdd = New System.Windows.Forms.Button With {.Name = "btnAdd", .Text = "增加行", .Location = New System.Drawing.Point(6, 334), .TabIndex = 4}
        Me.btnDelete = New System.Windows.Forms.Button With {.Name = "btnDelete", .Text = "删除行", .Location = New System.Drawing.Point(90, 334), .TabIndex = 5}
        Me.ImageMapPage = New C1.Win.C1Command.C1DockingTabPage With {.Name = "ImageMapPage", .Text = "图片映射"}
        Me.ImageMapGrid = New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "ImageMapGrid", .Location = New System.Drawing.Point(6, 6), .Size = New System.Drawing.Size(380, 320), .TabIndex = 0}
        Me.btnAddRows2 = New System.Windows.Forms.Button With {.Name = "btnAddRows2", .Text = "增加行", .Location = New System.Drawing.Point(6, 334), .TabIndex = 1}
        Me.btnDeleteRows2 = New System.Windows.Forms.Button With {.Name = "btnDeleteRows2", .Text = "删除行", .Location = New System.Drawing.Point(90, 334), .TabIndex = 2}
        Me.OnlyShowImage = New System.Windows.Forms.CheckBox With {.Name = "OnlyShowImage", .Text = "只显示图片", .Location = New System.Drawing.Point(180, 337), .AutoSize = True, .TabIndex = 3}
        Me.btnAccept = New System.Windows.Forms.Button With {.Name = "btnAccept", .Text = "确定", .Location = New System.Drawing.Point(256, 420), .TabIndex = 1}
        Me.btnCancel = New System.Windows.Forms.Button With {.Name = "btnCancel", .Text = "取消", .Location = New System.Drawing.Point(337, 420), .TabIndex = 2, .DialogResult = DialogResult.Cancel}
        Me.SuspendLayout()
        Me.PropertyPage.Controls.Add(Me.PropertyGrid1)
        Me.DataMapPage.Controls.AddRange({Me.DataMapGrid, Me.btnAddRows, Me.btnDeleteRows})
        Me.C1DockingTab1.TabPages.Add(Me.PropertyPage)
        Me.C1DockingTab1.TabPages.Add(Me.DataMapPage)
        Me.TableDataMapPage.Controls.AddRange({Me.Label5, Me.DropTable, Me.Label6, Me.ValueColumn, Me.Label7, Me.DisplayColumn, Me.IncludeAllColumns, Me.IncludeSomeColumns, Me.DropColumns, Me.Label10, Me.txtDropFilter, Me.Label1, Me.txtDropSort})
        Me.C1DockingTab1.TabPages.Add(Me.TableDataMapPage)
        Me.MultiDataMapPage.Controls.AddRange({Me.Label3, Me.MultiDataMapCols, Me.Label4, Me.MultiDataMapValueCol, Me.Label2, Me.MultiDataMapDisplayCol, Me.MultiDataMapGrid, Me.btnAdd, Me.btnDelete})
        Me.C1DockingTab1.TabPages.Add(Me.MultiDataMapPage)
        Me.ImageMapPage.Controls.AddRange({Me.ImageMapGrid, Me.btnAddRows2, Me.btnDeleteRows2, Me.OnlyShowImage})
        Me.C1DockingTab1.TabPages.Add(Me.ImageMapPage)
        Me.Controls.AddRange({Me.C1DockingTab1, Me.btnAccept, Me.btnCancel})
        Me.AcceptButton = Me.btnAccept
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 456)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmDataColumnProperty"
        Me.Text = "列属性"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
