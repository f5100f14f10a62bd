Option Compare Text
Imports System.Data.Odbc
Imports System.Reflection
Imports Microsoft.CodeAnalysis
Imports Microsoft.CodeAnalysis.VisualBasic

''' <summary>
''' The project's own Visual Basic code, kept in its settings (rows of ProjectConfigTableName): the
''' shared code (VBCode, the body of a module whose public members event code and the command window
''' call), the assemblies it is compiled against (References, one file a line, found in the project's
''' folder, the program's or the framework's) and the event code of the project and of its tables
''' (Event.Project.AfterOpenProject, Event.维修工单.AfterEdit) and of the designed forms, controls and
''' ribbon items (ObjectEvent.Click_1a2b3c4d). Roslyn compiles them in process into
''' ScriptAssembly when the project opens and after each change; a table's event code is a module
''' bound to its grid as the loader binds a part's handlers. An error is shown with its place and line;
''' the project goes on without that code.
''' </summary>
Friend Module ProjectCode

    Friend Const SharedCodeKey As String = "VBCode", ReferencesKey As String = "References", EventKeyPrefix As String = "Event."
    Friend Const FunctionColumnsPrefix As String = "FunctionColumns.", ColumnCodePrefix As String = "ColumnCode."
    ' The event code of a designed form, control or ribbon item: ObjectEvent.<Event>_<id>, compiled as
    ' the Sub <Event>_<id> of the module ObjectEvents and bound as the parts' handlers of that name.
    Friend Const ObjectEventPrefix As String = "ObjectEvent.", ObjectEventsModule As String = "ObjectEvents"

    ''' <summary>The errors of the last compile of the project's code, each "place 第n行: message".</summary>
    Friend Errors As New List(Of String)

    ' Assemblies compiled here, by full name (they are loaded from bytes, so found through AssemblyResolve),
    ' the images they came from, and those a later compile of the project's code took the place of.
    Private ReadOnly Loaded As New Dictionary(Of String, Assembly)
    Private ReadOnly Images As New Dictionary(Of Assembly, Byte())
    Private ReadOnly Replaced As New HashSet(Of Assembly)
    Private _count As Integer
    Private _watching As Boolean
    ' The module of each function column's value code ("table.column"), and the tables whose changes recalculate them.
    Private ReadOnly ColumnModules As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Watched As New HashSet(Of System.Data.DataTable)

    Private ReadOnly GlobalImports As String() = {"Microsoft.VisualBasic", "System", "System.Collections", "System.Collections.Generic", "System.Drawing", "System.Linq", "System.Windows.Forms", "Evvivia"}

    ''' <summary>
    ''' True when the handler is of project code that a later compile replaced: RunUserCode skips it.
    ''' </summary>
    Friend Function IsReplaced(ByVal method As MethodInfo) As Boolean
        Return Replaced.Contains(method.DeclaringType.Assembly)
    End Function

    ''' <summary>
    ''' The code pieces as one assembly: each piece a file whose code lines are numbered from 1 in the
    ''' errors (#ExternalSource), between its header and footer lines. Nothing when it does not compile;
    ''' errors gets the errors.
    ''' </summary>
    Friend Function Build(ByVal pieces As IEnumerable(Of (Place As String, Header As String, Code As String, Footer As String)), ByVal references As IEnumerable(Of String), ByRef errors As List(Of String), Optional ByVal withProjectCode As Boolean = True) As Assembly
        Dim trees As New List(Of SyntaxTree)
        For Each p In pieces
            Dim text As String = p.Header & vbLf & "#ExternalSource(""" & p.Place & """, 1)" & vbLf & p.Code & vbLf & vbLf & "#End ExternalSource" & vbLf & p.Footer
            trees.Add(VisualBasicSyntaxTree.ParseText(text, path:=p.Place))
        Next
        _count += 1
        Dim options As New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary, globalImports:=GlobalImport.Parse(GlobalImports), optionStrict:=OptionStrict.Off, optionInfer:=True)
        Dim compilation As VisualBasicCompilation = VisualBasicCompilation.Create("ProjectCode" & _count, trees, MetadataReferences(references, withProjectCode), options)
        Using image As New IO.MemoryStream
            Dim result = compilation.Emit(image)
            errors = result.Diagnostics.Where(Function(d) d.Severity = DiagnosticSeverity.Error).Select(AddressOf Describe).ToList()
            If Not result.Success Then Return Nothing
            Dim asm As Assembly = Assembly.Load(image.ToArray())
            If Loaded.Count = 0 Then AddHandler AppDomain.CurrentDomain.AssemblyResolve, Function(s, e) If(Loaded.ContainsKey(e.Name), Loaded(e.Name), Nothing)
            Loaded(asm.FullName) = asm
            Images(asm) = image.ToArray()
            Return asm
        End Using
    End Function

    Private Function Describe(ByVal d As Diagnostic) As String
        Dim span As FileLinePositionSpan = d.Location.GetMappedLineSpan()
        Return span.Path & " 第" & (span.StartLinePosition.Line + 1) & "行: " & d.GetMessage()
    End Function

    ''' <summary>
    ''' The host, the assemblies it references (framework and stand-ins), the project's code (with
    ''' withProjectCode) and the files of the project's references.
    ''' </summary>
    Private Function MetadataReferences(ByVal files As IEnumerable(Of String), ByVal withProjectCode As Boolean) As List(Of MetadataReference)
        Dim host As Assembly = GetType(ProjectCode).Assembly
        Dim paths As New List(Of String) From {host.Location, GetType(Object).Assembly.Location}
        For Each name As AssemblyName In host.GetReferencedAssemblies()
            Try
                paths.Add(Assembly.Load(name).Location)
            Catch ex As IO.IOException
            End Try
        Next
        Dim frameworkPath As String = IO.Path.GetDirectoryName(GetType(Object).Assembly.Location)
        For Each file As String In files
            Dim found As String = {IO.Path.Combine(If(ProjectPath, ""), file), IO.Path.Combine(ProgramPath, file), IO.Path.Combine(frameworkPath, file)}.FirstOrDefault(AddressOf IO.File.Exists)
            If found Is Nothing Then Throw New IO.FileNotFoundException("找不到引用的程序集: " & file, file)
            paths.Add(found)
        Next
        Dim refs As List(Of MetadataReference) = paths.Where(Function(p) p <> "").Distinct(StringComparer.OrdinalIgnoreCase).Select(Function(p) DirectCast(MetadataReference.CreateFromFile(p), MetadataReference)).ToList()
        If withProjectCode AndAlso ScriptAssembly IsNot Nothing AndAlso Images.ContainsKey(ScriptAssembly) Then refs.Add(MetadataReference.CreateFromImage(Images(ScriptAssembly)))
        Return refs
    End Function

    ''' <summary>The project's references: the lines of References.</summary>
    Friend Function References() As String()
        Return GetConfigValue(ReferencesKey, "").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim()).Where(Function(l) l <> "").ToArray()
    End Function

    ''' <summary>
    ''' The objects whose event properties (IsEventProperty) hold event code, by the name their
    ''' settings are kept under: Project (CurrentSettings) and each table's GridTable.
    ''' </summary>
    Friend Function EventObjects() As List(Of (Name As String, Target As Object))
        Dim list As New List(Of (Name As String, Target As Object)) From {("Project", CurrentSettings)}
        For Each dt As DataTable In If(GlobalProperties.DataTables, New DataTableCollection)
            list.Add((dt.Name, dt._frdSetting))
        Next
        Return list
    End Function

    Friend Function EventProperties(ByVal target As Object) As IEnumerable(Of PropertyInfo)
        Return target.GetType().GetProperties().Where(Function(p) p.PropertyType Is GetType(EventString) AndAlso p.CanRead AndAlso p.GetCustomAttributes(GetType(IsEventPropertyAttribute), True).Length > 0)
    End Function

    ''' <summary>
    ''' Reads the project's event code into the event properties and compiles the project's code.
    ''' </summary>
    Friend Sub Load()
        If Not _watching Then
            _watching = True
            AddHandler GlobalProperties.CurrentTableChanged, Sub(s, e) RaiseProjectEvent("CurrentTableChanged", e)
            AddHandler GlobalProperties.MainTableChanged, Sub(s, e) RaiseProjectEvent("MainTableChanged", e)
        End If
        ScriptAssembly = Nothing
        ReadEvents()
        Compile()
    End Sub

    ''' <summary>
    ''' Reads the project's event code into the event properties.
    ''' </summary>
    Friend Sub ReadEvents()
        Dim saved As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Using connection As OdbcConnection = service.NewConnection(), command As New OdbcCommand("SELECT Name, Config FROM [" & ProjectConfigTableName & "] WHERE Name LIKE ?", connection)
            command.Parameters.AddWithValue("@Name", EventKeyPrefix & "%")
            connection.Open()
            Using reader As OdbcDataReader = command.ExecuteReader()
                While reader.Read()
                    saved(reader.GetString(0)) = Convert.ToString(reader.GetValue(1))
                End While
            End Using
        End Using
        For Each o In EventObjects()
            For Each p As PropertyInfo In EventProperties(o.Target)
                Dim text As String = Nothing
                p.SetValue(o.Target, If(saved.TryGetValue(EventKeyPrefix & o.Name & "." & p.Name, text), New EventString(text), Nothing))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Keeps the event code of the event properties with the project.
    ''' </summary>
    Friend Sub SaveEvents()
        For Each o In EventObjects()
            For Each p As PropertyInfo In EventProperties(o.Target)
                Dim code As String = CType(DirectCast(p.GetValue(o.Target), EventString), String)
                Dim key As String = EventKeyPrefix & o.Name & "." & p.Name
                If code <> "" OrElse GetConfigValue(key, "") <> "" Then SaveConfigValue(key, code)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Compiles the shared code and the event code into ScriptAssembly and binds each table's event
    ''' code, then the project's table events, to its table (the handlers of the code it replaces no
    ''' longer run). Shows the errors and returns them.
    ''' </summary>
    Friend Function Compile() As List(Of String)
        Dim pieces As New List(Of (Place As String, Header As String, Code As String, Footer As String)) From {("VB代码", "Public Module SharedCode", GetConfigValue(SharedCodeKey, ""), "End Module")}
        Dim modules As New Dictionary(Of String, String)
        For Each o In EventObjects()
            For Each p As PropertyInfo In EventProperties(o.Target)
                Dim code As String = CType(DirectCast(p.GetValue(o.Target), EventString), String)
                If code Is Nothing OrElse code.Trim() = "" Then Continue For
                If Not modules.ContainsKey(o.Name) Then modules(o.Name) = If(o.Name = "Project", "ProjectEvents", "TableEvents" & modules.Count)
                pieces.Add((o.Name & "." & p.Name, "Partial Public Module " & modules(o.Name) & vbLf & "Public Sub " & p.Name & "(ByVal e)", code, "End Sub" & vbLf & "End Module"))
            Next
        Next
        For Each pair As KeyValuePair(Of String, String) In ObjectEventCode("").Where(Function(x) x.Value.Trim() <> "")
            pieces.Add((pair.Key, "Partial Public Module " & ObjectEventsModule & vbLf & "Public Sub " & pair.Key & "(ByVal e)", pair.Value, "End Sub" & vbLf & "End Module"))
        Next
        ColumnModules.Clear()
        For Each dt As DataTable In If(GlobalProperties.DataTables, New DataTableCollection)
            For Each c As String In FunctionColumns(dt.Name)
                Dim code As String = GetConfigValue(ColumnCodePrefix & dt.Name & "." & c, "")
                If code.Trim() = "" Then Continue For
                ColumnModules(dt.Name & "." & c) = "ColumnCode" & ColumnModules.Count
                pieces.Add((dt.Name & "." & c, "Public Module " & ColumnModules(dt.Name & "." & c) & vbLf & "Public Function GetValue(ByVal e As DataRow) As Object", code, "End Function" & vbLf & "End Module"))
            Next
            Dim table As DataTable = dt
            If Watched.Add(dt.BaseTable) Then AddHandler dt.BaseTable.ColumnChanged, Sub(s, e) RecalcRow(table, e)
        Next
        Dim old As Assembly = ScriptAssembly
        ScriptAssembly = Nothing
        Dim asm As Assembly = Nothing
        Try
            asm = Build(pieces, References(), Errors)
        Catch ex As IO.FileNotFoundException
            Errors = New List(Of String) From {ex.Message}
        End Try
        If old IsNot Nothing Then Replaced.Add(old)
        ScriptAssembly = asm
        If asm IsNot Nothing Then
            For Each o In EventObjects().Where(Function(x) x.Name <> "Project" AndAlso GlobalProperties.Tables(x.Name) IsNot Nothing)
                For Each name As String In {o.Name, "Project"}.Where(AddressOf modules.ContainsKey)
                    BindTable(GlobalProperties.Tables(o.Name), asm.GetType(modules(name)))
                Next
            Next
        End If
        If Errors.Count > 0 Then MessageBox.Show(String.Join(vbCrLf, Errors), "项目代码有错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return Errors
    End Function

    ''' <summary>
    ''' The kept event code of designed objects by handler name (Click_1a2b3c4d), those of the id given
    ''' or all ("").
    ''' </summary>
    Friend Function ObjectEventCode(ByVal id As String) As Dictionary(Of String, String)
        Dim code As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Using connection As OdbcConnection = service.NewConnection(), command As New OdbcCommand("SELECT Name, Config FROM [" & ProjectConfigTableName & "] WHERE Name LIKE ?", connection)
            command.Parameters.AddWithValue("@Name", ObjectEventPrefix & "%" & If(id = "", "", "_" & id))
            connection.Open()
            Using reader As OdbcDataReader = command.ExecuteReader()
                While reader.Read()
                    code(reader.GetString(0).Substring(ObjectEventPrefix.Length)) = Convert.ToString(reader.GetValue(1))
                End While
            End Using
        End Using
        Return code
    End Function

    ''' <summary>
    ''' Reads the kept code of the object's events (its designer sheet's event properties) into them.
    ''' </summary>
    Friend Sub ReadObjectEvents(ByVal target As Object, ByVal id As String)
        Dim code As Dictionary(Of String, String) = ObjectEventCode(id)
        For Each p As PropertyInfo In EventProperties(target).Where(Function(x) x.CanWrite AndAlso code.ContainsKey(x.Name & "_" & id))
            p.SetValue(target, New EventString(code(p.Name & "_" & id)))
        Next
    End Sub

    ''' <summary>
    ''' Keeps the code of the object's event properties with the project.
    ''' </summary>
    Friend Sub SaveObjectEvents(ByVal target As Object, ByVal id As String)
        Dim kept As Dictionary(Of String, String) = ObjectEventCode(id)
        For Each p As PropertyInfo In EventProperties(target)
            Dim code As String = CType(DirectCast(p.GetValue(target), EventString), String)
            If code <> "" OrElse kept.ContainsKey(p.Name & "_" & id) Then SaveConfigValue(ObjectEventPrefix & p.Name & "_" & id, code)
        Next
    End Sub

    ''' <summary>
    ''' The compiled handlers of the designed objects' event code.
    ''' </summary>
    Friend Function ObjectHandlers() As MethodInfo()
        Dim t As Type = ScriptAssembly?.GetType(ObjectEventsModule)
        Return If(t Is Nothing, {}, t.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly))
    End Function

    ''' <summary>
    ''' The handler of the current compile that takes the place of a replaced designed object's
    ''' handler (its form or ribbon item stays bound to the old one); Nothing for other code.
    ''' </summary>
    Friend Function Renewed(ByVal method As MethodInfo) As MethodInfo
        If method.DeclaringType.Name <> ObjectEventsModule Then Return Nothing
        Return ObjectHandlers().FirstOrDefault(Function(m) m.Name = method.Name)
    End Function

    ''' <summary>
    ''' The errors of the shared code given (it is compiled, not kept).
    ''' </summary>
    Friend Function Check(ByVal code As String) As List(Of String)
        Dim errors As List(Of String) = Nothing
        Try
            Build({("VB代码", "Public Module SharedCode", code, "End Module")}, References(), errors, False)
        Catch ex As IO.FileNotFoundException
            errors = New List(Of String) From {ex.Message}
        End Try
        Return errors
    End Function

    ''' <summary>
    ''' Raises a project event (a ProjectSettings event): its event code, then the handler of that name
    ''' in each loaded part.
    ''' </summary>
    Friend Sub RaiseProjectEvent(ByVal name As String, ByVal e As Object)
        Dim methods As New List(Of MethodInfo)
        If ScriptAssembly IsNot Nothing Then methods.Add(ScriptAssembly.GetType("ProjectEvents")?.GetMethod(name))
        For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies().Where(Function(x) Not x.IsDynamic AndAlso Not Loaded.ContainsValue(x))
            Dim t As Type = If(a.GetName().Name = GetType(ProjectCode).Assembly.GetName().Name, Nothing, a.GetType("UserCode", False))
            If t IsNot Nothing Then methods.Add(t.GetMethod(name, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase))
        Next
        For Each m As MethodInfo In methods.Where(Function(x) x IsNot Nothing)
            RunUserCode(m, e)
        Next
    End Sub

    ''' <summary>
    ''' Writes the lines to a text file the user chooses.
    ''' </summary>
    Friend Sub SaveText(ByVal title As String, ByVal lines As IEnumerable(Of String))
        Using dialog As New SaveFileDialog With {.Title = title, .Filter = "文本文件|*.txt"}
            If dialog.ShowDialog() = DialogResult.OK Then IO.File.WriteAllLines(dialog.FileName, lines, System.Text.Encoding.UTF8)
        End Using
    End Sub

    ''' <summary>
    ''' The function columns of the table (FunctionColumns.table: the names, split by |).
    ''' </summary>
    Friend Function FunctionColumns(ByVal table As String) As List(Of String)
        Return GetConfigValue(FunctionColumnsPrefix & table, "").Split({"|"c}, StringSplitOptions.RemoveEmptyEntries).ToList()
    End Function

    ''' <summary>
    ''' The value the column's value code gives for the row; False when the column has no compiled code.
    ''' An error of the code is thrown as it is.
    ''' </summary>
    Friend Function ColumnValue(ByVal col As DataCol, ByVal row As DataRow, ByRef value As Object) As Boolean
        Dim name As String = Nothing
        If ScriptAssembly Is Nothing OrElse Not ColumnModules.TryGetValue(col.DataTable.Name & "." & col.Name, name) Then Return False
        Try
            value = ScriptAssembly.GetType(name).GetMethod("GetValue").Invoke(Nothing, {row})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A value of a row changed (not one of its function columns): its function columns are
    ''' calculated again. An error of their code is reported and does not stop the edit.
    ''' </summary>
    Private Sub RecalcRow(ByVal table As DataTable, ByVal e As DataColumnChangeEventArgs)
        If ColumnModules.ContainsKey(table.Name & "." & e.Column.ColumnName) OrElse e.Row.RowState = DataRowState.Detached Then Return
        For Each key As String In ColumnModules.Keys.Where(Function(k) k.StartsWith(table.Name & ".")).ToList()
            Try
                table.DataCols(key.Substring(table.Name.Length + 1)).Recalc(New DataRow(e.Row))
            Catch ex As Exception
                Trace.TraceError(key & ": " & ex.ToString())
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Runs what the command window was given against the project's code: the value of an expression,
    ''' else the statements (the value is then Nothing). A compile error is thrown as an exception
    ''' whose message lists the errors; an error of the code run is thrown as it is.
    ''' </summary>
    Friend Function RunCommand(ByVal code As String) As Object
        Dim errors As List(Of String) = Nothing
        Dim asm As Assembly = Nothing
        If Not code.Trim().Contains(vbLf) Then asm = Build({("命令窗口", "Public Module Command" & vbLf & "Public Function Run() As Object", "Return " & code, "End Function" & vbLf & "End Module")}, References(), errors)
        If asm Is Nothing Then asm = Build({("命令窗口", "Public Module Command" & vbLf & "Public Function Run() As Object", code, "End Function" & vbLf & "End Module")}, References(), errors)
        If asm Is Nothing Then Throw New InvalidOperationException(String.Join(vbCrLf, errors))
        Try
            Return asm.GetType("Command").GetMethod("Run").Invoke(Nothing, Nothing)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

End Module
