Option Compare Text

Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop

Partial Class ComboBoxEditor
    Inherits C1.Win.C1Input.C1DropDownControl
    Implements SetReadOnlyInterFace
    Private __ReadOnly As BooleanEnum

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        MyBase.ReadOnly = (__ReadOnly = BooleanEnum.True)
    End Sub

    Private AllowEnter As Boolean
    Private _columnWidth As Integer
    Private _dropDownWidth As Integer
    Private _dropDownHeight As Integer
    Private _maxDropDownItems As Integer
    Friend WithEvents ListBox As System.Windows.Forms.ListBox
    Private _dropDownForm As ListDropDownForm
    Private _textValue As String

    Private Shared registerCode As String
    Private Shared HardwareID As String
    Private Shared row As DataRow
    Private Shared prefix As String
    Private Shared sufix As String
    Private Shared Key As String
    Private Shared wd As Integer

#Region "属性"
    ''' <summary>
    ''' Null is folded into False, so the getter never returns Null. True hides the drop-down
    ''' button, so the list cannot be opened. SetIMEModeAutomatic runs last so that it sees the
    ''' normalised value.
    ''' </summary>
    Public Shadows Property [ReadOnly]() As BooleanEnum
        Get
            Return __ReadOnly
        End Get
        Set(ByVal Value As BooleanEnum)
            __ReadOnly = Value
            If __ReadOnly = BooleanEnum.Null Then __ReadOnly = BooleanEnum.False

            If __ReadOnly = BooleanEnum.True Then
                Me.DropDownStyle.Visible = False
            Else
                Me.DropDownStyle.Visible = True
            End If

            SetIMEModeAutomatic()
        End Set
    End Property
#Region "选中值"
    Public Shadows Property AllowEditValue() As Boolean
        Get
            Return MyBase.AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowEditValue = value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Starts True. ComboBox's selection setters clear it around selections made in code.
    ''' </summary>
    Private _RaiseSelectedIndexChanged As Boolean = True
    Public Delegate Sub SelectedIndexChangedHandler()
    Public Event SelectedIndexChanged As SelectedIndexChangedHandler '自定义的事件。

    Public Delegate Sub FormatHandler(ByVal sender As Object, ByVal e As ObjectCellFormatEventArgs)
    Public Event Format As FormatHandler

    Friend _isDirty As Boolean

#End Region

#Region "方法"

    ''' <summary>
    ''' Every SelectedValueChanged of the inner list is passed on as the argument-less
    ''' SelectedIndexChanged event. Handlers read the selection from the list.
    ''' </summary>
    Private Sub ListBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox.SelectedValueChanged
        RaiseEvent SelectedIndexChanged()
    End Sub

#End Region

End Class
