Option Compare Text

''' <summary>
''' Module members are shared and can be called without qualification inside the namespace.
''' </summary>
Public Module ProjectConfig

End Module

Public Module ConfigFunctions

End Module
