''' <summary>
''' Carries a docking tab page's display text, name and image file as plain auto-properties.
''' </summary>
Public Class CustomDockingTabPageProperty
    Private m_Panel As TabPanel


    Public Property Text() As String

    Public Property Name() As String

    Public Property ImageFile() As String


End Class
