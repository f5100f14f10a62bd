Option Compare Text

''' <summary>
'''用于启动或停止系统资源的对象。
''' </summary>
''' <remarks></remarks>
Public Class Process
    Inherits System.Diagnostics.Process

    ''' <summary>
    ''' Set to True whenever File is assigned; nothing shown here resets it.
    ''' </summary>
    Private HasSetFileName As Boolean


    ''' <summary>
    ''' 获取或设置应用的程序或文档。
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property File() As String
        Get
            ' All members here map onto StartInfo, so they must be set before Start to take
            ' effect.
            Return Me.StartInfo.FileName
        End Get
        Set(ByVal value As String)
            Me.StartInfo.FileName = value
            Me.HasSetFileName = True
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置应用于由 <see cref="Evvivia.Process.File">File</see> 属性指定的文件的命令动词。
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Verb() As String
        Get
            Return Me.StartInfo.Verb
        End Get
        Set(ByVal value As String)
            ' The verb is used only when the process is launched through the shell.
            Me.StartInfo.Verb = value
        End Set
    End Property

    ''' <summary>
    ''' 获取动词的列表，这些动词可应用于由 <see cref="Evvivia.Process.File">File</see> 属性指定的文件。
    ''' </summary>
    ''' <value>String()</value>
    ''' <returns>String()</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Verbs() As String()
        Get
            ' Verbs are looked up from the file type registered for the extension of File; an
            ' unregistered type gives an empty array.
            Return Me.StartInfo.Verbs
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置在启动进程时要传入的一组命令行参数。
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Arguments() As String
        Get
            Return Me.StartInfo.Arguments
        End Get
        Set(ByVal value As String)
            Me.StartInfo.Arguments = value
        End Set
    End Property

    ''' <summary>
    '''  等待关闭状态
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property WaitForClose() As Boolean
        Get
            ' True only enables the Exited event; it does not block until the process closes.
            Return Me.EnableRaisingEvents
        End Get
        Set(ByVal value As Boolean)
            Me.EnableRaisingEvents = value
        End Set
    End Property
End Class
