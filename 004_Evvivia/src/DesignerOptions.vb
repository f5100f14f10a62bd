''' <summary>
''' The form designer's grid: its origin and the size of one cell, in pixels.
''' </summary>
Friend Module DesignerOptions
    Friend DesignGridLeft As Integer
    Friend DesignGridTop As Integer
    Friend DesignGridWidth As Integer = 8
    Friend DesignGridHeight As Integer = 8
End Module
