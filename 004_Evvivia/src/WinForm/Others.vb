' WinForm.Panel wraps an ExtendPanel, a Windows Forms panel whose ExtendSize is its
' AutoScrollMinSize, and forwards border, scrolling and scroll area to it. WinForm.SplitContainer
' makes a Windows Forms SplitContainer and attaches it under the control's name.
Option Compare Text

Imports C1.Win.C1Command
Imports System.Windows.Forms.Design
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Drawing.Printing
Imports C1.Win.C1TopicBar

Namespace WinForm
   
    Partial Public Class Panel
        Inherits Control

#Region "设计时"

        Private _panel As ExtendPanel

        Friend Sub New(ByVal name As String)
            _panel = New ExtendPanel()
            Attach(name, _panel)
        End Sub
        Friend Shadows ReadOnly Property BaseControl() As ExtendPanel
            Get
                Return _panel
            End Get
        End Property

        Public Shadows Property BorderStyle() As Windows.Forms.BorderStyle
            Get
                Return Me.BaseControl.BorderStyle
            End Get
            Set(ByVal value As Windows.Forms.BorderStyle)
                Me.BaseControl.BorderStyle = value
            End Set
        End Property

        Public Property AutoScroll() As Boolean
            Get
                Return BaseControl.AutoScroll
            End Get
            Set(ByVal value As Boolean)
                BaseControl.AutoScroll = value
            End Set
        End Property

        ''' <summary>
        ''' AutoScrollPosition reads back negative once scrolled but takes positive values when set.
        ''' After scrolling 100 pixels down it reads (0, -100), and assigning (0, 100) goes to the
        ''' same spot.
        ''' </summary>
        Public Property ScrollPosition() As Point
            Get
                Return _panel.AutoScrollPosition
            End Get
            Set(ByVal value As Point)
                _panel.AutoScrollPosition = value
            End Set
        End Property


        ''' <summary>
        ''' Scroll bars appear only with AutoScroll on and the panel smaller than this size; for
        ''' example, 800 by 600 in a 400 by 300 panel scrolls both ways.
        ''' </summary>
        Public Property ExtendSize() As Size
            Get
                Return BaseControl.ExtendSize
            End Get
            Set(ByVal value As Size)
                BaseControl.ExtendSize = value
            End Set
        End Property

#End Region
    End Class


    '分隔符
    Public Class SplitContainer
        Inherits Control
#Region "设计时"

        Private _splitContainer As System.Windows.Forms.SplitContainer

        Friend Sub New(ByVal name As String)
            _splitContainer = New System.Windows.Forms.SplitContainer()
            Attach(name, _splitContainer)
        End Sub


        Private _splitterDistance2 As Integer
        Private _fixedPanel2 As System.Windows.Forms.FixedPanel


#End Region
    End Class

End Namespace

''' <summary>
''' The panel of WinForm.Panel. ExtendSize is the size of its scrollable area, which may be larger
''' than the panel.
''' </summary>
Friend Class ExtendPanel
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' An empty size leaves the scroll area to follow the child controls alone.
    ''' </summary>
    Public Property ExtendSize() As Size
        Get
            Return AutoScrollMinSize
        End Get
        Set(ByVal value As Size)
            AutoScrollMinSize = value
        End Set
    End Property
End Class
