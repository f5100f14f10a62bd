' TopicLink wraps one C1 topic-bar link and forwards its name, text, tooltip, visibility and image
' file to it. The image is exchanged as Base64 text through the Common helpers, so callers of
' Image handle strings rather than Image objects. BaseLink hands the underlying C1 link to code
' inside this assembly.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace WinForm
    Public Class TopicLink
        Private _Link As C1.Win.C1Command.C1TopicLink


        Friend Sub New(ByVal link As C1.Win.C1Command.C1TopicLink)
            _Link = link
        End Sub
        ''' <summary>
        ''' 获取主题栏中的基础 C1Command.C1TopicLink
        ''' </summary>
        Friend ReadOnly Property BaseLink() As C1.Win.C1Command.C1TopicLink
            Get
                Return _Link
            End Get
        End Property

        ''' <summary>
        ''' 获取或设置 TopicLink 的名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return _Link.Name
            End Get
            Set(ByVal value As String)
                _Link.Name = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置链接的文本
        ''' </summary>
        Public Property Text() As String
            Get
                Return _Link.Text
            End Get
            Set(ByVal value As String)
                _Link.Text = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置链接的工具提示。
        ''' </summary>
        Public Property ToolTip() As String
            Get
                Return _Link.ToolTip
            End Get
            Set(ByVal value As String)
                _Link.ToolTip = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置值，指示是否显示链接。
        ''' </summary>
        Public Property Visible() As Boolean
            Get
                Return _Link.Visible
            End Get
            Set(ByVal value As Boolean)
                _Link.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置显示在此链接的图像文件的名称。
        ''' </summary>
        Public Property ImageFile() As String
            Get
                Return _Link.ImageFile
            End Get
            Set(ByVal value As String)
                _Link.ImageFile = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置显示在此链接上的图像。
        ''' </summary>
        Public Property Image() As String

            Get
                Dim _img As System.Drawing.Image
                _img = _Link.Image
                ' Converts the link's current image with Common.Image2Base64; what a link without
                ' an image gives back is up to that helper.
                Return Common.Image2Base64(_img)
            End Get

            Set(ByVal value As String)
                Dim _img As System.Drawing.Image
                Dim _page As System.Drawing.Bitmap
                _img = Common.Base64ToImage(value)
                ' The decoded image is copied into a new Bitmap that does not depend on it, so the
                ' decoded image can be disposed on the next line and only the copy is given to the
                ' link.
                _page = New System.Drawing.Bitmap(_img)
                _img.Dispose()
                ' The link keeps the copy; its previous image is replaced but not disposed here.
                _Link.Image = _page
            End Set

        End Property
    End Class
End Namespace
