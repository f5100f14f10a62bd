' Wraps a WinForms ProgressBar as an Evvivia control. InternalProgressBar replaces the integer
' Value with an Object-typed one, so values such as strings or doubles can be assigned and are
' converted to the bar position with CInt. WinForm.ProgressBar creates that inner bar, passes it
' to the base Control through Attach under the given name, and forwards Value, Maximum, Minimum
' and Style to it. BindingField only stores a field name, and SetindField is the DynaBnd route to
' the same store.
Imports System
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Design
Imports System.Drawing

''' <summary>
''' Hides the base Value with an untyped store, so any object can be assigned; the bar shows it.
''' The getter converts that store with CInt on every read.
''' </summary>
Friend Class InternalProgressBar
    Inherits System.Windows.Forms.ProgressBar
    Dim _Value
    Public Shadows Property Value() As Object
        Get
            ' CInt turns Nothing into 0 and throws InvalidCastException for non-numeric text.
            Return CInt(_Value)
        End Get
        Set(ByVal value As Object)
            _Value = value
            ' The base control takes only an Integer. "42" becomes 42, and doubles round ties to
            ' the nearest even integer, so 2.5 gives 2 and 3.5 gives 4. The base setter rejects
            ' values outside Minimum to Maximum with ArgumentOutOfRangeException.
            MyBase.Value = CInt(value)
        End Set
    End Property
End Class

Namespace WinForm
    Public Class ProgressBar
        Inherits Control
        Implements DynaBnd

#Region "私有变量"
        ''' <summary>
        ''' Typed as InternalProgressBar rather than the base ProgressBar, so Value below reaches
        ''' the shadowing Object property with its conversion.
        ''' </summary>
        Private _InnerProgressBar As Evvivia.InternalProgressBar
        Private _bindingField As String

        Friend Sub New(ByVal name As String)
            _InnerProgressBar = New Evvivia.InternalProgressBar()
            Attach(name, _InnerProgressBar)
        End Sub

        Private Function GetBindingField() As String
            Return _bindingField
        End Function

        Private Sub SetBindingField(ByVal value As String)
            _bindingField = value
        End Sub
#End Region

#Region "属性"
        Public Overrides Property BindingField() As String
            Get
                Return Me.GetBindingField()
            End Get
            Set(ByVal value As String)
                Me.SetBindingField(value)
            End Set
        End Property

        ''' <summary>
        ''' Declared without a type, so it is Object. The getter returns the inner bar's integer,
        ''' and the setter accepts any value CInt can convert.
        ''' </summary>
        Public Property Value()
            Get
                Return _InnerProgressBar.Value
            End Get
            Set(ByVal value As Object)
                _InnerProgressBar.Value = value
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Return _InnerProgressBar.Maximum
            End Get
            Set(ByVal value As Integer)
                _InnerProgressBar.Maximum = value
            End Set
        End Property

        ''' <summary>
        ''' Write-only: the lower bound can be set but not read back through the wrapper.
        ''' </summary>
        Public WriteOnly Property Minimum() As Integer
            Set(ByVal value As Integer)
                _InnerProgressBar.Minimum = value
            End Set
        End Property

        Public Property Style() As System.Windows.Forms.ProgressBarStyle
            Get
                Return _InnerProgressBar.Style
            End Get
            Set(ByVal value As System.Windows.Forms.ProgressBarStyle)
                _InnerProgressBar.Style = value
            End Set
        End Property

#End Region
        ''' <summary>
        ''' 设置绑定的栏位
        ''' </summary>
        ''' <param name="Field"></param>
        Public Sub SetindField(ByVal Field As String) Implements DynaBnd.SetindField
            Me.BindingField = Field
        End Sub
    End Class

End Namespace
