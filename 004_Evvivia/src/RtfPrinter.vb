''' <summary>
''' RTF打印类。
''' </summary>
''' <remarks>该类可以处理RTF格式数据。</remarks>
Public Class RtfPrinter
    Inherits C1.C1Preview.C1PrintDocument

    Private m_table As String
    ''' <summary>
    ''' Maps a bracketed column name, such as [Name], to the text that replaces it; Load builds a
    ''' new map each time it runs.
    ''' </summary>
    Private m_fields As Dictionary(Of String, String)
    Private m_rtf As System.Windows.Forms.RichTextBox

    Private m_datatable As DataTable

    ''' <summary>
    ''' Must be set before Load, which reads its BaseDataRow first.
    ''' </summary>
    Private m_datarow As DataRow
    ''' <summary>
    ''' 获取或设置关联的数据行。
    ''' </summary>
    Public Property [DataRow]() As DataRow
        Get
            Return Me.m_datarow
        End Get
        Set(ByVal value As DataRow)
            Me.m_datarow = value
        End Set
    End Property

    ''' <summary>The RTF of the template, its fields filled by Load.</summary>
    Private m_source As String

    ''' <summary>
    ''' Loads the RTF template and fills each of its [列名] fields with the value of that column of
    ''' DataRow (dates as yyyy-MM-dd); the filled text also becomes the body of the document. The
    ''' RTF is worked on as it is, so the template's formatting stays.
    ''' </summary>
    Public Sub Load(ByVal fileName As String)
        ' Code page 28591 (ISO-8859-1) maps each byte to the char with the same value, so Save
        ' writes the parts outside replaced fields back byte for byte.
        m_source = IO.File.ReadAllText(fileName, System.Text.Encoding.GetEncoding(28591))
        Dim row As System.Data.DataRow = m_datarow.BaseDataRow
        m_table = row.Table.TableName
        m_datatable = GlobalProperties.DataTables(m_table)
        m_fields = New Dictionary(Of String, String)
        For Each c As System.Data.DataColumn In row.Table.Columns
            Dim v As Object = row(c)
            ' Convert.ToString returns an empty string for DBNull, so a null column empties its
            ' field.
            m_fields("[" & c.ColumnName & "]") = If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), Convert.ToString(v))
        Next
        ' chars(i) belongs to text(i), so a match at index i in text finds its RTF span through
        ' chars(i).Start and chars(i + length - 1).End.
        Dim chars = Scan(m_source)
        Dim text As New String(chars.Select(Function(x) x.Ch).ToArray())
        Dim hits As New List(Of KeyValuePair(Of Integer, String))
        For Each f As KeyValuePair(Of String, String) In m_fields
            ' Ordinal search: the case must match exactly. Each search resumes after the previous
            ' match, so occurrences of one field never overlap.
            Dim i As Integer = text.IndexOf(f.Key, StringComparison.Ordinal)
            While i >= 0
                hits.Add(New KeyValuePair(Of Integer, String)(i, f.Key))
                i = text.IndexOf(f.Key, i + f.Key.Length, StringComparison.Ordinal)
            End While
        Next
        ' Replacing from the end backwards keeps the RTF offsets of earlier hits valid. For
        ' example, with fields at text positions 5 and 20, replacing 20 first leaves 5 where it
        ' was.
        For Each h As KeyValuePair(Of Integer, String) In hits.OrderByDescending(Function(x) x.Key)
            ' The span reaches from the first char's Start to the last char's End, so any control
            ' word between the field's letters, such as the \b in [Na\b me], is removed along with
            ' it.
            Dim first = chars(h.Key), last = chars(h.Key + h.Value.Length - 1)
            m_source = m_source.Remove(first.Start, last.End - first.Start).Insert(first.Start, Encode(m_fields(h.Value)))
        Next
        ' Cleared first, so a second Load replaces the body instead of adding to it.
        Body.Children.Clear()
        Body.Children.Add(New C1.C1Preview.RenderText With {.Text = Me.Text})
    End Sub

    ''' <summary>The filled template's text.</summary>
    Public ReadOnly Property Text() As String
        Get
            ' Scans m_source again on each read, so it reflects the latest Load.
            Return PlainText(m_source)
        End Get
    End Property

    ''' <summary>Saves the filled template as an RTF file.</summary>
    Public Sub Save(ByVal fileName As String)
        ' Uses the same Latin-1 encoding as Load; Encode emits only ASCII, so replaced fields fit
        ' within it.
        IO.File.WriteAllText(fileName, m_source, System.Text.Encoding.GetEncoding(28591))
    End Sub

    ''' <summary>The text of an RTF document (\par as a line break).</summary>
    Friend Shared Function PlainText(ByVal rtf As String) As String
        Return New String(Scan(rtf).Select(Function(x) x.Ch).ToArray())
    End Function

    ''' <summary>A text as RTF: non-ASCII characters as \uN?, line breaks as \par.</summary>
    Private Shared Function Encode(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder()
        ' CRLF is folded to LF first, so one break gives one \par; a lone CR is kept as an ASCII
        ' character, and Scan later ignores it.
        For Each ch As Char In value.Replace(vbCrLf, vbLf)
            Dim code As Integer = AscW(ch)
            If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                sb.Append("\"c).Append(ch)
            ElseIf ch = vbLf Then
                sb.Append("\par ")
            ElseIf code >= 0 AndAlso code < 128 Then
                sb.Append(ch)
            Else
                sb.Append("\u").Append(If(code < 0, code, If(code > 32767, code - 65536, code))).Append("?"c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Control words whose groups hold tables, metadata, pictures or objects instead of body text;
    ''' Scan drops the whole group that one of them opens.
    ''' </summary>
    Private Shared ReadOnly Destinations As String() = {"fonttbl", "colortbl", "stylesheet", "info", "pict", "listtable", "listoverridetable", "rsidtbl", "generator", "themedata", "colorschememapping", "latentstyles", "datastore", "xmlnstbl", "object"}

    ''' <summary>
    ''' The text characters of RTF, each with where it starts and ends in the RTF: plain characters,
    ''' \'hh bytes in the document's code page (\ansicpg), \uN characters (their \ucN fallbacks
    ''' skipped), \par and \line as line breaks; the font table and other destinations left out.
    ''' </summary>
    Private Shared Function Scan(ByVal rtf As String) As List(Of (Ch As Char, Start As Integer, [End] As Integer))
        Dim result As New List(Of (Ch As Char, Start As Integer, [End] As Integer))
        ' Windows-1252 is used until an \ansicpg word names the document's code page.
        Dim decoder As System.Text.Decoder = System.Text.Encoding.GetEncoding(1252).GetDecoder()
        Dim uc As Integer = 1, skip As Integer = 0, depth As Integer = 0, skipDepth As Integer = -1, byteStart As Integer = -1
        Dim outChars(1) As Char
        Dim i As Integer = 0
        Dim emit = Sub(ch As Char, s As Integer, e As Integer)
                       If skipDepth < 0 Then result.Add((ch, s, e))
                   End Sub
        While i < rtf.Length
            Dim c As Char = rtf(i), start As Integer = i
            If c = "{"c Then
                depth += 1 : i += 1
            ElseIf c = "}"c Then
                ' Only the closing brace of the group that started the skip ends it; inner groups
                ' close at deeper levels.
                If depth = skipDepth Then skipDepth = -1
                depth -= 1 : i += 1
            ElseIf c = "\"c AndAlso i + 1 < rtf.Length Then
                Dim n As Char = rtf(i + 1)
                If Char.IsLetter(n) AndAlso AscW(n) < 128 Then
                    Dim j As Integer = i + 1
                    While j < rtf.Length AndAlso Char.IsLetter(rtf(j)) AndAlso AscW(rtf(j)) < 128 : j += 1 : End While
                    Dim word As String = rtf.Substring(i + 1, j - i - 1)
                    Dim k As Integer = j
                    If k < rtf.Length AndAlso rtf(k) = "-"c Then k += 1
                    While k < rtf.Length AndAlso Char.IsDigit(rtf(k)) : k += 1 : End While
                    ' A lone - gives 0, and a parameter too large for Integer makes CInt throw.
                    Dim param As Integer = If(k > j AndAlso rtf.Substring(j, k - j) <> "-", CInt(rtf.Substring(j, k - j)), 0)
                    If k < rtf.Length AndAlso rtf(k) = " "c Then k += 1
                    i = k
                    Select Case word
                        Case "ansicpg" : decoder = System.Text.Encoding.GetEncoding(param).GetDecoder()
                        Case "uc" : uc = param
                        Case "u"
                            emit(ChrW(If(param < 0, param + 65536, param)), start, i)
                            skip = uc
                        Case "par", "line" : emit(ControlChars.Lf, start, i)
                        Case "tab" : emit(ControlChars.Tab, start, i)
                        Case Else
                            ' Other words, such as \b or \fs24, change nothing. A nested
                            ' destination leaves the outer group's skipDepth in place.
                            If skipDepth < 0 AndAlso Array.IndexOf(Destinations, word) >= 0 Then skipDepth = depth
                    End Select
                ElseIf n = "'"c AndAlso i + 3 < rtf.Length Then
                    i += 4
                    If skip > 0 Then
                        skip -= 1
                    Else
                        ' In a double-byte code page, the lead byte decodes to nothing, so
                        ' byteStart holds the first escape's start. The finished character then
                        ' spans both \'hh escapes, 8 RTF characters.
                        If byteStart < 0 Then byteStart = start
                        Dim b() As Byte = {Convert.ToByte(rtf.Substring(start + 2, 2), 16)}
                        If decoder.GetChars(b, 0, 1, outChars, 0) > 0 Then
                            emit(outChars(0), byteStart, i)
                            byteStart = -1
                        End If
                    End If
                ElseIf n = "*"c Then
                    ' \* drops the whole enclosing group, even when its destination word is not in
                    ' Destinations.
                    If skipDepth < 0 Then skipDepth = depth
                    i += 2
                ElseIf n = "\"c OrElse n = "{"c OrElse n = "}"c Then
                    If skip > 0 Then skip -= 1 Else emit(n, start, i + 2)
                    i += 2
                Else
                    i += 2
                End If
            ElseIf c = ControlChars.Cr OrElse c = ControlChars.Lf Then
                ' Raw line breaks in the RTF are only layout; line breaks in the text come from
                ' \par and \line.
                i += 1
            Else
                If skip > 0 Then skip -= 1 Else emit(c, start, i + 1)
                i += 1
            End If
        End While
        Return result
    End Function

End Class
