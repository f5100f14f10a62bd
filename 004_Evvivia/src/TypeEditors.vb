Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Table and column names of the open project for the editors and converters below.
''' </summary>
Friend Module DataNameLists

    Friend Function DataTableNames() As String()
        If GlobalProperties.DataTables Is Nothing Then Return New String() {}
        Return GlobalProperties.DataTables.Select(Function(t) t.Name).ToArray()
    End Function

    ''' <summary>
    ''' Columns of the table named by the first non-empty of the edited object's properties
    ''' tableProperties; with no tableProperties given, every column of every table as 表.列.
    ''' </summary>
    Friend Function DataColumnNames(ByVal instance As Object, ByVal ParamArray tableProperties() As String) As String()
        If GlobalProperties.DataTables Is Nothing Then Return New String() {}
        If tableProperties.Length = 0 Then
            Return GlobalProperties.DataTables.SelectMany(Function(t) t.DataCols.Select(Function(c) t.Name & "." & c.Name)).ToArray()
        End If
        For Each name As String In tableProperties
            Dim p As PropertyDescriptor = If(instance Is Nothing, Nothing, TypeDescriptor.GetProperties(instance)(name))
            Dim tableName As String = If(p Is Nothing, "", CStr(p.GetValue(instance)))
            If tableName <> "" Then
                Dim table As DataTable = GlobalProperties.DataTables.FirstOrDefault(Function(t) t.Name = tableName)
                If table IsNot Nothing Then Return table.DataCols.Select(Function(c) c.Name).ToArray()
            End If
        Next
        Return New String() {}
    End Function
End Module

''' <summary>
''' A string property edited in a modal dialog.
''' </summary>
Friend MustInherit Class ModalStringEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim result As String = Edit(CStr(value))
        Return If(result Is Nothing, value, result)
    End Function

    ''' <summary>
    ''' Returns the new text, or Nothing when the dialog is cancelled.
    ''' </summary>
    Protected MustOverride Function Edit(ByVal value As String) As String
End Class

''' <summary>
''' Picks an image file; the property holds its path.
''' </summary>
Friend Class ImageSelector
    Inherits ModalStringEditor

    Protected Overrides Function Edit(ByVal value As String) As String
        Using dlg As New OpenFileDialog With {.Filter = "图片文件|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico|所有文件|*.*", .FileName = value}
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.FileName
        End Using
        Return Nothing
    End Function
End Class

Friend Class FolderSelector
    Inherits ModalStringEditor

    Protected Overrides Function Edit(ByVal value As String) As String
        Using dlg As New FolderBrowserDialog With {.SelectedPath = value}
            If dlg.ShowDialog() = DialogResult.OK Then Return dlg.SelectedPath
        End Using
        Return Nothing
    End Function
End Class

''' <summary>
''' Edits a text in a multi-line box.
''' </summary>
Friend Class TextEditor
    Inherits ModalStringEditor

    Protected Overrides Function Edit(ByVal value As String) As String
        Using f As New Form With {.Text = "编辑文本", .Size = New Size(480, 320), .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False, .MinimizeBox = False, .MaximizeBox = False}
            Dim box As New System.Windows.Forms.TextBox With {.Multiline = True, .AcceptsReturn = True, .AcceptsTab = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Text = value}
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
            Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}
            buttons.Controls.AddRange(New System.Windows.Forms.Control() {cancel, New Button With {.Text = "确定", .DialogResult = DialogResult.OK}})
            f.Controls.AddRange(New System.Windows.Forms.Control() {box, buttons})
            f.CancelButton = cancel
            If f.ShowDialog() = DialogResult.OK Then Return box.Text
        End Using
        Return Nothing
    End Function
End Class

''' <summary>
''' Edits a ComboList ("博士|硕士|本科") one item per line.
''' </summary>
Friend Class CombolistEditor
    Inherits TextEditor

    Protected Overrides Function Edit(ByVal value As String) As String
        Dim text As String = MyBase.Edit(If(value, "").Replace("|", vbCrLf))
        If text Is Nothing Then Return Nothing
        Return String.Join("|", text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Function
End Class

''' <summary>
''' Drops down the column names a control can be bound to (表.列, as no table is known here).
''' </summary>
Friend Class BindingFieldPropertyEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim service = TryCast(provider?.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If service Is Nothing Then Return value
        Dim list As New System.Windows.Forms.ListBox With {.BorderStyle = BorderStyle.None, .Height = 200}
        list.Items.AddRange(DataColumnNames(context?.Instance))
        list.SelectedItem = value
        AddHandler list.Click, Sub() service.CloseDropDown()
        service.DropDownControl(list)
        Return If(list.SelectedItem, value)
    End Function
End Class

''' <summary>
''' Drops down the columns of the edited object's table (TableName or TreeDataTable) as a check
''' list; the value holds the checked names joined by "|".
''' </summary>
Friend Class DataColumnsSelector
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim service = TryCast(provider?.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If service Is Nothing Then Return value
        Dim list As New CheckedListBox With {.BorderStyle = BorderStyle.None, .CheckOnClick = True, .Height = 200}
        Dim chosen() As String = If(CStr(value), "").Split("|"c)
        For Each name As String In DataColumnNames(context?.Instance, "TableName", "TreeDataTable")
            list.Items.Add(name, chosen.Contains(name))
        Next
        service.DropDownControl(list)
        Return String.Join("|", list.CheckedItems.Cast(Of String)())
    End Function
End Class

''' <summary>
''' A string property whose drop-down lists Names; other text can still be typed.
''' </summary>
Friend MustInherit Class NameListConverter
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Return New StandardValuesCollection(Names(context))
    End Function

    Protected MustOverride Function Names(ByVal context As ITypeDescriptorContext) As String()
End Class

Friend Class DataTableSelector
    Inherits NameListConverter

    Protected Overrides Function Names(ByVal context As ITypeDescriptorContext) As String()
        Return DataTableNames()
    End Function
End Class

''' <summary>
''' Lists the columns of the table in the edited object's DataSource.
''' </summary>
Friend Class DataColumnSelecter
    Inherits NameListConverter

    Protected Overrides Function Names(ByVal context As ITypeDescriptorContext) As String()
        Return DataColumnNames(context?.Instance, "DataSource")
    End Function
End Class

Friend Class EncodingNameSelector
    Inherits NameListConverter

    Protected Overrides Function Names(ByVal context As ITypeDescriptorContext) As String()
        Return System.Text.Encoding.GetEncodings().Select(Function(e) e.Name).ToArray()
    End Function
End Class

Friend Class BarCodeTypeSelector
    Inherits NameListConverter

    Protected Overrides Function Names(ByVal context As ITypeDescriptorContext) As String()
        Return [Enum].GetNames(GetType(Neodynamic.WinControls.BarcodeProfessional.Symbology))
    End Function
End Class
