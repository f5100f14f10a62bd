''' <summary>
''' Declares an empty Friend class named ImageViewerForm.
''' </summary>
Friend Class ImageViewerForm

End Class
