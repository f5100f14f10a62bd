''' <summary>
''' Keeps an image privately and exposes it only through a read-only property.
''' </summary>
Public Class Camera

    Private cameraImage As Image

    Public ReadOnly Property Image() As Image
        Get
            Return cameraImage
        End Get

    End Property

End Class
