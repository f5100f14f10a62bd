Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' Module members are shared and can be called without qualification inside the namespace.
''' </summary>
Public Module ProjectConfig

    ''' <summary>
    ''' The value saved under the key in the project's settings (the Name and Config columns of the
    ''' system table ProjectConfigTableName in the project's database), or defaultValue when there is none.
    ''' </summary>
    Public Function GetConfigValue(ByVal key As String, ByVal defaultValue As String) As String
        Using connection As OdbcConnection = OpenProjectDatabase(), command As New OdbcCommand("SELECT Config FROM [" & ProjectConfigTableName & "] WHERE Name = ?", connection)
            command.Parameters.AddWithValue("@Name", key)
            Dim value As Object = command.ExecuteScalar()
            Return If(value Is Nothing OrElse IsDBNull(value), defaultValue, value.ToString())
        End Using
    End Function

    ''' <summary>
    ''' Saves the value under the key in the project's settings, in place of the value saved there before.
    ''' </summary>
    Public Sub SaveConfigValue(ByVal key As String, ByVal value As String)
        Using connection As OdbcConnection = OpenProjectDatabase(), command As New OdbcCommand("INSERT OR REPLACE INTO [" & ProjectConfigTableName & "] (Name, Config) VALUES (?, ?)", connection)
            command.Parameters.AddWithValue("@Name", key)
            command.Parameters.AddWithValue("@Config", If(value, ""))
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Takes the key and its value out of the project's settings.
    ''' </summary>
    Friend Sub DeleteConfigValue(ByVal key As String)
        Using connection As OdbcConnection = OpenProjectDatabase(), command As New OdbcCommand("DELETE FROM [" & ProjectConfigTableName & "] WHERE Name = ?", connection)
            command.Parameters.AddWithValue("@Name", key)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The start of the keys under which the project keeps its global variables (Vars).
    ''' </summary>
    Friend Const VariablePrefix As String = "Var."

    ''' <summary>
    ''' The settings kept with the project: those the property pages show (text, numbers, yes/no,
    ''' choices, dates) and the time of the last backup.
    ''' </summary>
    Private Function KeptSettings(ByVal settings As ProjectSettings) As IEnumerable(Of System.ComponentModel.PropertyDescriptor)
        Return System.ComponentModel.TypeDescriptor.GetProperties(settings).Cast(Of System.ComponentModel.PropertyDescriptor)().Where(
            Function(p) Not p.IsReadOnly AndAlso (p.IsBrowsable OrElse p.Name = "LastBackUpdate") AndAlso
                (p.PropertyType.IsPrimitive OrElse p.PropertyType.IsEnum OrElse p.PropertyType Is GetType(String) OrElse p.PropertyType Is GetType(Date)))
    End Function

    ''' <summary>
    ''' Keeps each setting in the project (a row of ProjectConfigTableName named as the property).
    ''' </summary>
    Friend Sub SaveSettings(ByVal settings As ProjectSettings)
        For Each p As System.ComponentModel.PropertyDescriptor In KeptSettings(settings)
            SaveConfigValue(p.Name, p.Converter.ConvertToInvariantString(p.GetValue(settings)))
        Next
    End Sub

    ''' <summary>
    ''' Gives the settings the values the project keeps (rows of Name and Config) and the global
    ''' variables the values kept for them.
    ''' </summary>
    Friend Sub ReadSettings(ByVal settings As ProjectSettings, ByVal rows As System.Data.DataTable)
        Dim kept As Dictionary(Of String, String) = rows.Rows.Cast(Of System.Data.DataRow)().ToDictionary(Function(r) r("Name").ToString(), Function(r) r("Config").ToString(), StringComparer.OrdinalIgnoreCase)
        For Each p As System.ComponentModel.PropertyDescriptor In KeptSettings(settings)
            If kept.ContainsKey(p.Name) AndAlso kept(p.Name) <> "" Then p.SetValue(settings, p.Converter.ConvertFromInvariantString(kept(p.Name)))
        Next
        GlobalProperties.Vars.VariableTable = New DataTable
        For Each v As KeyValuePair(Of String, String) In kept.Where(Function(k) k.Key.StartsWith(VariablePrefix))
            GlobalProperties.Vars.VariableTable.AddVar(v.Key.Substring(VariablePrefix.Length), v.Value)
        Next
    End Sub

    Private Function OpenProjectDatabase() As OdbcConnection
        Dim connection As OdbcConnection = service.NewConnection()
        connection.Open()
        Return connection
    End Function

End Module

Public Module ConfigFunctions

End Module
