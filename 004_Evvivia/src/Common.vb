''' <summary>
''' Images handed to scripts as Base64 text (PNG), as WinForm.TopicPage and TopicLink do.
''' </summary>
Friend Module Common
    Friend Function Image2Base64(ByVal img As Image) As String
        If img Is Nothing Then Return ""
        Using ms As New IO.MemoryStream()
            img.Save(ms, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(ms.ToArray())
        End Using
    End Function

    Friend Function Base64ToImage(ByVal text As String) As Image
        Using ms As New IO.MemoryStream(Convert.FromBase64String(text)), img As Image = Image.FromStream(ms)
            Return New Bitmap(img)
        End Using
    End Function
End Module
