' TopicPage wraps one C1 topic-bar page and forwards name, text, tooltip, collapsed state,
' visibility and image file to it. Images are exchanged as Base64 text, and a set image is decoded
' and copied. Links returns a TopicLinkCollection over the page's links, created on first read and
' then kept by this wrapper. The page collections create a new TopicPage on each read, so two
' wrappers of one page hold separate collection objects.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace WinForm
    Public Class TopicPage
        Private _Page As C1.Win.C1Command.C1TopicPage


        Friend Sub New(ByVal page As C1.Win.C1Command.C1TopicPage)
            _Page = page
        End Sub


        ''' <summary>
        ''' 获取主题栏中的基础 C1Command.C1TopicPage
        ''' </summary>
        Friend ReadOnly Property BasePage() As C1.Win.C1Command.C1TopicPage
            Get
                Return _Page
            End Get
        End Property

        ''' <summary>
        ''' 获取或设置此主题页的名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return _Page.Name
            End Get
            Set(ByVal Value As String)
                ' The parameter is declared as Value and used as value; Visual Basic names ignore
                ' case, so they are the same variable.
                _Page.Name = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置页面上标题的文本
        ''' </summary>
        Public Property Text() As String
            Get
                Return _Page.Text
            End Get
            Set(ByVal Value As String)
                _Page.Text = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置此主题页的工具提示
        ''' </summary>
        Public Property ToolTip() As String
            Get
                Return _Page.ToolTip
            End Get
            Set(ByVal Value As String)
                _Page.ToolTip = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置指示是否折叠主题页的值
        ''' </summary>
        Public Property Collapsed() As Boolean
            Get
                Return _Page.Collapsed
            End Get
            Set(ByVal Value As Boolean)
                _Page.Collapsed = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置指示是否显示主题页的值
        ''' </summary>
        Public Property Visible() As Boolean
            Get
                Return _Page.Visible
            End Get
            Set(ByVal Value As Boolean)
                _Page.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置显示在此主题页的图像文件的名称
        ''' </summary>
        Public Property ImageFile() As String
            Get
                Return _Page.ImageFile
            End Get
            Set(ByVal Value As String)
                _Page.ImageFile = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置显示在此主题页上的图像。
        ''' </summary>
        Public Property Image() As String

            Get
                Dim _img As System.Drawing.Image
                _img = _Page.Image
                ' Encoding is done by Common.Image2Base64 on the page's current image.
                Return Common.Image2Base64(_img)
            End Get

            Set(ByVal value As String)
                Dim _img As System.Drawing.Image
                Dim _bitmap As System.Drawing.Bitmap
                _img = Common.Base64ToImage(value)
                ' Copies the decoded image into an independent Bitmap so the decoded one can be
                ' disposed at once; only the copy is stored on the page.
                _bitmap = New System.Drawing.Bitmap(_img)
                _img.Dispose()
                _Page.Image = _bitmap
            End Set

        End Property

        ''' <summary>
        ''' 获取主题页的所有链接
        ''' </summary>
        Public ReadOnly Property Links() As Evvivia.TopicLinkCollection
            Get
                ' A Static local in an instance property exists once per TopicPage instance, so
                ' each wrapper builds its collection once and returns the same object afterwards.
                Static _Links As Evvivia.TopicLinkCollection
                If _Links Is Nothing Then
                    Dim _linkcolleciton As C1.Win.C1Command.C1TopicLinkCollection = _Page.Links
                    ' The wrapper keeps only a reference to the C1 link collection and reads it on
                    ' each call, so caching the wrapper does not freeze the list of links.
                    _Links = New Evvivia.TopicLinkCollection(_linkcolleciton)
                End If
                Return _Links
            End Get
        End Property

    End Class
End Namespace
