' Wrappers for the remaining form controls. Most of them make a Windows Forms or C1 control in
' their constructor and hand it with the control's name to the Control base through Attach.
' TabPage and NavPage instead keep a page they are given, and Table attaches the grid of an
' existing table. Bindable wrappers implement DynaBnd by setting BindingField. After the
' namespace, TextBoxEditor and RadioButtonEditor apply the tri-state read-only when
' SetReadOnlyProperty is called, and ListBoxEditor carries the flag that WinForm.ComboBox clears
' to keep code-made selections quiet.
Option Compare Text

Imports C1.Win.C1Command
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Drawing.Printing
Imports C1.Win.C1TopicBar
Imports System.ComponentModel

Namespace WinForm
''' <summary>
''' Both a docking tab page itself and a holder of another page: Visible acts on the held page,
''' while ImageFile passes this object to DB.LoadTabImage.
''' </summary>
Public Class TabPage
    Inherits C1.Win.C1Command.C1DockingTabPage


    Private _ImageFile As String
    Private _basePage As C1.Win.C1Command.C1DockingTabPage

    Friend Sub New(ByVal page As C1.Win.C1Command.C1DockingTabPage)
        _basePage = page
    End Sub
    Public Property ImageFile() As String
        Get
            Return _ImageFile
        End Get
        Set(ByVal value As String)
            _ImageFile = value
            ' Loads on every assignment, with this wrapper, not the held page, as the target.
            DB.LoadTabImage(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Write-only: it sets the held page's TabVisible and cannot be read back.
    ''' </summary>
    Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            _basePage.TabVisible = value
        End Set
    End Property

End Class

Partial Public Class NavPage
    Inherits C1.Win.C1Command.C1NavBarPanel

    Private _ButtonImageFile As String

    Private _ButtonSmallImageFile As String

    Private _basePanel As C1.Win.C1Command.C1NavBarPanel

    Friend Sub New(ByVal panel As C1.Win.C1Command.C1NavBarPanel)
        _basePanel = panel
    End Sub

    Public Property ButtonImageFile() As String
        Get
            Return _ButtonImageFile
        End Get
        Set(ByVal value As String)
            _ButtonImageFile = value
            ' Setting either file name reloads both images, so the other image is loaded again
            ' with whatever name it holds, which is Nothing until it is set.
            LoadButtonImage()
        End Set
    End Property

    Public Property ButtonSmallImageFile() As String
        Get
            Return _ButtonSmallImageFile
        End Get
        Set(ByVal value As String)
            _ButtonSmallImageFile = value
            LoadButtonImage()
        End Set
    End Property

    ''' <summary>
    ''' Returns Enabled, which the setter keeps equal to the base Visible, so a change to Enabled
    ''' alone changes what this reports.
    ''' </summary>
    Public Overloads Property Visible() As Boolean
        Get
            Return Me.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.Enabled = value
            MyBase.Visible = value
        End Set
    End Property

    Private Sub LoadButtonImage()
        Me.Button.Image = DB.LoadImage(_ButtonImageFile)
        Me.Button.SmallImage = DB.LoadImage(_ButtonSmallImageFile)
    End Sub

End Class

Public Class NavBar
    Inherits Control

    Private _navBar As C1NavBar

    Friend Sub New(ByVal name As String)
        _navBar = New C1NavBar()
        Attach(name, _navBar)
    End Sub

#Region "运行时"
    ''' <summary>
    ''' The panels of the bar, their captions split by "|" (NavPage1|NavPage2), in place of those it had.
    ''' </summary>
    <Browsable(False)> _
    Public Shadows WriteOnly Property Panels() As String
        Set(ByVal value As String)
            ' Existing panels are removed first, then one panel is added per part, so "" still
            ' gives one panel with an empty caption.
            _navBar.Controls.Clear()
            For Each text As String In value.Split("|"c)
                _navBar.Controls.Add(New C1.Win.C1Command.C1NavBarPanel With {.Text = text})
            Next
        End Set
    End Property

#End Region

End Class


#Region "其他控件"

Public Class Table
    Inherits Control

    Private _editor As TableEditor
    Private _columnList As String
    Private _printRowNumber As Boolean
    Private _listMode As Boolean

    ''' <summary>
    ''' The form's grid: the grid of the table (Tables("formname_name")) that it shows.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal table As Evvivia.Table)
        ' No control is made here; the grid of the given table is attached under the name.
        Attach(name, table.Grid)
    End Sub
End Class

Partial Public Class PictureBox
    Inherits Control
    Implements DynaBnd

    Private _bindingField As String
    Private _remote As Boolean
    Private _host As String
    Private _account As String
    Private _password As String
    Private _utf8 As Boolean
    Private _imagePanel As ImagePanel

    Public Sub SetindField(ByVal value As String) Implements DynaBnd.SetindField
        BindingField = value
    End Sub

    ''' <summary>
    ''' The picture fills the panel, scaled to fit.
    ''' </summary>
    Friend Sub New(ByVal name As String)
        ' The panel and its PictureBox1 are set up before Attach, so the base receives a panel
        ' that can already show pictures.
        _imagePanel = New ImagePanel()
        ' Fill with Zoom shows the whole picture at the panel's size and keeps its proportions.
        _imagePanel.PictureBox1 = New System.Windows.Forms.PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
        _imagePanel.Controls.Add(_imagePanel.PictureBox1)
        Attach(name, _imagePanel)
        ' The image is requested again each time the panel becomes visible, so a BeforeGetImage
        ' handler can pick a new file for every showing. Hiding the panel does nothing.
        AddHandler _imagePanel.VisibleChanged, Sub() If _imagePanel.Visible Then LoadImage()
    End Sub

    ''' <summary>
    ''' Raised each time the box comes into view, before it shows its image.
    ''' </summary>
    Friend Event BeforeGetImage(ByVal e As BeforeGetImageEventArgs)

    ''' <summary>
    ''' 获取或设置显示的图片
    ''' </summary>
    Public Property Image() As Image
        Get
            Return _imagePanel.PictureBox1.Image
        End Get
        Set(ByVal value As Image)
            _imagePanel.PictureBox1.Image = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the file a BeforeGetImage handler names (e.File); a name without a folder is taken
    ''' from the project's folder. Without a file the image stays as it is.
    ''' </summary>
    Friend Sub LoadImage()
        ' The arguments carry this box and its form for the handler.
        Dim e As New BeforeGetImageEventArgs(Me, _Form)
        RaiseEvent BeforeGetImage(e)
        If Not String.IsNullOrEmpty(e._File) Then Image = GetImage(e._File)
    End Sub
End Class

Public Class TopicBar
    Inherits Control

    Private _topicBar As C1TopicBar
    Private _pages As TopicPageCollection

    Friend Sub New(ByVal name As String)
        _topicBar = New C1TopicBar()
        Attach(name, _topicBar)
    End Sub
End Class

Public Class Label
    Inherits Control
    Implements DynaBnd

    Private _label As System.Windows.Forms.Label

    Friend Sub New(ByVal name As String)
        _label = New System.Windows.Forms.Label()
        Attach(name, _label)
    End Sub

    Public Property Text() As String
        Get
            Return _label.Text
        End Get
        Set(ByVal value As String)
            _label.Text = value
        End Set
    End Property

    Public Sub SetindField(Byval value as string) Implements DynaBnd.SetindField
        ' Label declares no BindingField, so this sets the Control base's one.
        BindingField=value
    End Sub
End Class

''' <summary>
''' A push button of a form; its Click runs the handler of its id.
''' </summary>
Public Class Button
    Inherits Control

    Private _button As System.Windows.Forms.Button

    Friend Sub New(ByVal name As String)
        _button = New System.Windows.Forms.Button()
        Attach(name, _button)
    End Sub

    Public Property Text() As String
        Get
            Return _button.Text
        End Get
        Set(ByVal value As String)
            _button.Text = value
        End Set
    End Property
End Class

Public Class Line
    Inherits Control

    Private _line As LineControl

    Friend Sub New(ByVal name As String)
        _line = New LineControl()
        Attach(name, _line)
    End Sub
End Class

Partial Public Class TextBox
    Inherits Control
    Implements DynaBnd

    Private _editor As TextBoxEditor
    Private _stringValue As String

    Public Sub SetindField(ByVal value As String) Implements DynaBnd.SetindField
        BindingField = value
    End Sub

    Friend Sub New(ByVal name As String)
        _editor = New TextBoxEditor()
        Attach(name, _editor)
    End Sub

    Public Property Text() As String
        Get
            Return _editor.Text
        End Get
        Set(ByVal value As String)
            _editor.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The value the editor took from its text (when the box was left or Enter pressed).
    ''' </summary>
    Public Property Value() As Object
        Get
            Return NullToNothing(_editor.Value)
        End Get
        Set(ByVal value As Object)
            _editor.Value = value
        End Set
    End Property
End Class

Public Class CheckBox
    Inherits Control

    Private _checkBox As System.Windows.Forms.CheckBox

    Friend Sub New(ByVal name As String)
        _checkBox = New System.Windows.Forms.CheckBox()
        Attach(name, _checkBox)
    End Sub

    ''' <summary>
    ''' 获取或设置复选框是否选中
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            Return _checkBox.Checked
        End Get
        Set(ByVal value As Boolean)
            _checkBox.Checked = value
        End Set
    End Property
End Class

Public Class TimeSpanBox
    Inherits Control
    Implements DynaBnd

    Private _editor As TextBoxEditor
    Private _stringValue As String

    Friend Sub New(ByVal name As String)
        _editor = New TextBoxEditor()
        Attach(name, _editor)
    End Sub

    Public Sub SetindField(Byval value as string) Implements DynaBnd.SetindField
        BindingField=value
    End Sub
End Class

Partial Public Class ListBox
    Inherits Control
    Implements DynaBnd

    Private _editor As ListBoxEditor

    Public Sub SetindField(ByVal value As String) Implements DynaBnd.SetindField
        BindingField = value
    End Sub
End Class

Public Class RadioButton
    Inherits Control
    Implements DynaBnd

    Private _editor As RadioButtonEditor

    Friend Sub New(ByVal name As String)
        _editor = New RadioButtonEditor()
        Attach(name, _editor)
    End Sub

    Public Sub SetindField(Byval value as string) Implements DynaBnd.SetindField
        BindingField=value
    End Sub
End Class

#End Region
End Namespace

Partial Class TextBoxEditor
    Inherits C1.Win.C1Input.C1TextBox
    Implements SetReadOnlyInterFace

    Private _readOnly As BooleanEnum

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        ' Only True makes the base read-only; Null counts as editable.
        MyBase.ReadOnly = (_readOnly = BooleanEnum.True)
    End Sub
End Class

Class ListBoxEditor
    Inherits System.Windows.Forms.ListBox

    Private _readOnly As BooleanEnum

    ''' <summary>
    ''' False while code changes the selection, so that only the user's picks raise the selection
    ''' events.
    ''' </summary>
    Friend RaiseSelectedIndexChanged As Boolean = True

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        ' With the flag off, the selection still changes, but the base handler is skipped; that
        ' handler raises SelectedIndexChanged and, in ListControl, SelectedValueChanged.
        If RaiseSelectedIndexChanged Then MyBase.OnSelectedIndexChanged(e)
    End Sub
End Class

Partial Class RadioButtonEditor
    Inherits System.Windows.Forms.RadioButton
    Implements SetReadOnlyInterFace

    Private _readOnly As BooleanEnum

    Private Sub OnEditorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyReadOnly()
    End Sub

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        ApplyReadOnly()
    End Sub

    Private Sub OnEditorPropertyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ApplyReadOnly()
    End Sub

    ''' <summary>
    ''' A read-only button does not change its check when clicked.
    ''' </summary>
    Private Sub ApplyReadOnly()
        ' With AutoCheck off a click no longer toggles Checked, though code can still set it.
        ' False and Null both leave clicks working.
        AutoCheck = (_readOnly <> BooleanEnum.True)
    End Sub
End Class
