Option Compare Text

''' <summary>
''' Module members are shared and can be called without qualification inside the namespace.
''' </summary>
Public Module ProjectConfig

    ''' <summary>
    ''' The project's settings: Item elements (Key attribute, the value as text) of ProjectConfig.xml
    ''' in the project's folder, or in the program's data folder while no project is open.
    ''' </summary>
    Private ReadOnly Property ConfigFile() As String
        Get
            Return IO.Path.Combine(If(String.IsNullOrEmpty(GlobalProperties.ProjectPath), Setup.ApplicationDataPath, GlobalProperties.ProjectPath), "ProjectConfig.xml")
        End Get
    End Property

    ''' <summary>
    ''' The value saved under the key (keys ignore case), or defaultValue when there is none.
    ''' </summary>
    Public Function GetConfigValue(ByVal key As String, ByVal defaultValue As String) As String
        Dim item As XElement = FindItem(LoadConfig(), key)
        Return If(item Is Nothing, defaultValue, item.Value)
    End Function

    ''' <summary>
    ''' Saves the value under the key, in place of the value saved there before.
    ''' </summary>
    Public Sub SaveConfigValue(ByVal key As String, ByVal value As String)
        Dim config As XElement = LoadConfig()
        Dim item As XElement = FindItem(config, key)
        If item Is Nothing Then
            item = New XElement("Item", New XAttribute("Key", key))
            config.Add(item)
        End If
        item.Value = If(value, "")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ConfigFile))
        config.Save(ConfigFile)
    End Sub

    Private Function LoadConfig() As XElement
        If IO.File.Exists(ConfigFile) Then Return XElement.Load(ConfigFile)
        Return New XElement("ProjectConfig")
    End Function

    Private Function FindItem(ByVal config As XElement, ByVal key As String) As XElement
        Return config.Elements("Item").FirstOrDefault(Function(x) CStr(x.Attribute("Key")) = key)
    End Function

End Module

Public Module ConfigFunctions

End Module
