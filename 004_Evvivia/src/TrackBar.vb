' Wraps a WinForms TrackBar as an Evvivia control. WinForm.TrackBar builds an InternalTrackBar,
' hands it to the base Control through Attach under the given name, and forwards range, position,
' step and tick settings straight to it. The inner bar is held in a field typed as the base
' TrackBar, so every forwarded member, Value included, resolves to the ordinary TrackBar member.
' BindingField only stores a field name, which SetindField sets on behalf of DynaBnd.
Imports System
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports System.Design
Imports System.Drawing

Friend Class InternalTrackBar
    Inherits System.Windows.Forms.TrackBar
    Dim _Value
    ''' <summary>
    ''' An Object-typed Value that hides the integer one; Shadows is resolved by the declared type,
    ''' so it is reached only through a reference typed as InternalTrackBar.
    ''' </summary>
    Friend Shadows Property Value() As Object
        Get
            ' CInt turns Nothing into 0, rounds ties in doubles to the nearest even integer and
            ' throws InvalidCastException for non-numeric text.
            Return CInt(_Value)
        End Get
        Set(ByVal value As Object)
            ' Only the stored object changes; the base Value and the slider position are not
            ' touched.
            _Value = value
        End Set
    End Property
End Class

Namespace WinForm
    Public Class TrackBar
        Inherits Control
        Implements DynaBnd


#Region "私有变量"
        ''' <summary>
        ''' Declared as System.Windows.Forms.TrackBar, so Value, Maximum and the rest bind at
        ''' compile time to the base members, not to the shadowing Value of InternalTrackBar.
        ''' </summary>
        Private _InnerTrackBar As System.Windows.Forms.TrackBar
        Private _bindingField As String

        Friend Sub New(ByVal name As String)
            _InnerTrackBar = New Evvivia.InternalTrackBar()
            Attach(name, _InnerTrackBar)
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
        ''' 获取或者设置滑块的数值范围的上限。
        ''' </summary>
        Property Maximum() As Integer
            Get
                Return _InnerTrackBar.Maximum
            End Get
            Set(ByVal value As Integer)
                _InnerTrackBar.Maximum = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或者设置滑块的数值范围的下限。
        ''' </summary>
        Property Minimum() As Integer
            Get
                Return _InnerTrackBar.Minimum
            End Get
            Set(ByVal value As Integer)
                _InnerTrackBar.Minimum = value
            End Set
        End Property

        ''' <summary>
        ''' 获取设置滑块的位置。
        ''' </summary>
        Property Value() As Integer
            Get
                Return _InnerTrackBar.Value
            End Get
            Set(ByVal value As Integer)
                ' Goes to the base TrackBar.Value, which throws ArgumentOutOfRangeException for a
                ' value outside Minimum to Maximum.
                _InnerTrackBar.Value = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或者设置移动鼠标轮时，或者在滑块上使用向上、向下键箭头键时，也或者在栏上单击时，滑块的移动值。
        ''' </summary>
        Property LargeChange() As Integer
            Get
                ' The base control rejects a negative LargeChange with
                ' ArgumentOutOfRangeException.
                Return _InnerTrackBar.LargeChange
            End Get
            Set(ByVal value As Integer)
                _InnerTrackBar.LargeChange = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或者设置在滑动条的控件行为。
        ''' </summary>
        Property TickFrequency() As Integer
            Get
                ' Spacing between tick marks in value units: with Minimum 0, Maximum 100 and a
                ' frequency of 10, ticks fall at 0, 10 and so on up to 100, eleven in all.
                Return _InnerTrackBar.TickFrequency
            End Get
            Set(ByVal value As Integer)
                _InnerTrackBar.TickFrequency = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或者设置在滑动条的控件行为的样式。
        ''' </summary>
        Property TickStyle() As System.Windows.Forms.TickStyle
            Get
                Return _InnerTrackBar.TickStyle
            End Get
            Set(ByVal value As System.Windows.Forms.TickStyle)
                _InnerTrackBar.TickStyle = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或者设置 TrackBar 的方向为水平或者为垂直。
        ''' </summary>
        Property Orientation() As System.Windows.Forms.Orientation
            Get
                Return _InnerTrackBar.Orientation
            End Get
            Set(ByVal value As System.Windows.Forms.Orientation)
                _InnerTrackBar.Orientation = value
            End Set
        End Property


#End Region


        ''' <summary>
        ''' 设置绑定的栏位
        ''' </summary>
        ''' <param name="Field"></param>
        Public Sub SetindField(ByVal Field As String) Implements DynaBnd.SetindField
            ' Routes the DynaBnd call through BindingField, so both paths fill the same store.
            Me.BindingField = Field
        End Sub

    End Class
End Namespace
