''' <summary>
''' Loading of the image files named in control settings (ImageFile of tab pages, nav pages).
''' </summary>
Friend Module DB
    ''' <summary>
    ''' Puts the image of the file on the page's tab; an empty name removes it.
    ''' </summary>
    Friend Sub LoadTabImage(ByVal page As C1.Win.C1Command.C1DockingTabPage, ByVal file As String)
        page.Image = LoadImage(file)
    End Sub

    ''' <summary>
    ''' The image of a file as a Bitmap, so the file is not kept open. A relative name is taken from
    ''' the project's folder. No name or no such file gives Nothing.
    ''' </summary>
    Friend Function LoadImage(ByVal file As String) As Image
        If String.IsNullOrEmpty(file) Then Return Nothing
        If Not IO.Path.IsPathRooted(file) AndAlso ProjectPath IsNot Nothing Then file = IO.Path.Combine(ProjectPath, file)
        If Not IO.File.Exists(file) Then Return Nothing
        Using img As Image = Image.FromFile(file)
            Return New Bitmap(img)
        End Using
    End Function
End Module
