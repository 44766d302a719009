' Rewrites the T-SQL that the program and its schema send into PostgreSQL's dialect, and gives
' result columns back the spelling the statement or the schema used (PostgreSQL folds unquoted
' names to lower case). Only the forms the project sends are handled.
Imports System.Collections.Concurrent
Imports System.Text.RegularExpressions

Public Module TSql

    Private Const Options As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    Private ReadOnly KnownNames As New ConcurrentDictionary(Of String, String)

    ''' <summary>Remembers the spelling of every mixed-case name a schema script uses.</summary>
    Public Sub LearnNames(ByVal script As String)
        For Each pair In NameSpellings(script)
            KnownNames(pair.Key) = pair.Value
        Next
    End Sub

    ''' <summary>
    ''' The spelling of each name in the text, keyed by its lower-case form: a bracketed name first,
    ''' then a mixed-case one, then any other.
    ''' </summary>
    Public Function NameSpellings(ByVal sql As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim rank As New Dictionary(Of String, Integer)
        For Each m As Match In Regex.Matches(Regex.Replace(sql, "'([^']|'')*'", "''"), "(\[)?\b([A-Za-z_][A-Za-z0-9_]*)\b")
            Dim name As String = m.Groups(2).Value
            Dim score As Integer = If(m.Groups(1).Success, 3, If(name.ToLowerInvariant <> name AndAlso name.ToUpperInvariant <> name, 2, 1))
            Dim key As String = name.ToLowerInvariant
            If Not rank.ContainsKey(key) OrElse rank(key) < score Then
                rank(key) = score
                result(key) = name
            End If
        Next
        Return result
    End Function

    ''' <summary>The name a result column goes back under.</summary>
    Public Function ColumnName(ByVal postgresName As String, ByVal statement As Dictionary(Of String, String)) As String
        If postgresName = "?column?" Then Return ""
        Dim spelled As String = Nothing
        If statement.TryGetValue(postgresName, spelled) AndAlso spelled <> spelled.ToLowerInvariant Then Return spelled
        If KnownNames.TryGetValue(postgresName, spelled) Then Return spelled
        Return If(statement.TryGetValue(postgresName, spelled), spelled, postgresName)
    End Function

    Public Function Rewrite(ByVal sql As String) As String
        ' String literals are set aside so that no rewrite touches them, and comments are dropped.
        Dim literals As New List(Of String)
        Dim code As String = Regex.Replace(sql, "'(?:[^']|'')*'|--[^\n]*|/\*.*?\*/",
            Function(m)
                If Not m.Value.StartsWith("'") Then Return " "
                literals.Add(m.Value)
                Return ChrW(1) & (literals.Count - 1) & ChrW(1)
            End Function, Options)

        code = Regex.Replace(code, "\[([^\]]+)\]", Function(m) """" & m.Groups(1).Value.ToLowerInvariant & """")
        code = Regex.Replace(code, "\bwith\s*\(\s*nolock\s*\)", " ", Options)
        code = Regex.Replace(code, "\bISNULL\s*\(", "COALESCE(", Options)
        code = Regex.Replace(code, "\bLIKE\b", "ILIKE", Options)
        code = Regex.Replace(code, "\bdo\b", """do""", Options)
        code = Regex.Replace(code, "\bdatetime\b", "timestamp", Options)
        code = Regex.Replace(code, "\bnvarchar\b", "varchar", Options)
        code = Regex.Replace(code, "\bvarchar\s*\(\s*max\s*\)", "text", Options)

        code = SelectAliases(code)
        Dim top As Match = Regex.Match(code, "^(\s*select\s+(?:distinct\s+)?)top\s*\(?\s*(\d+)\s*\)?\s+", Options)
        If top.Success Then code = top.Groups(1).Value & code.Substring(top.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & top.Groups(2).Value

        code = CreateFunction(code)
        code = CreateTable(code)

        Return Regex.Replace(code, ChrW(1) & "(\d+)" & ChrW(1), Function(m) literals(CInt(m.Groups(1).Value)))
    End Function

    ''' <summary>"select Name = expression, ..." becomes "select expression AS Name, ...".</summary>
    Private Function SelectAliases(ByVal code As String) As String
        Dim head As Match = Regex.Match(code, "^\s*select\s+(?:distinct\s+)?", Options)
        If Not head.Success Then Return code
        Dim items As New List(Of String)
        Dim depth As Integer = 0
        Dim start As Integer = head.Length
        Dim i As Integer = start
        Do While i < code.Length
            Dim c As Char = code(i)
            If c = "("c Then depth += 1
            If c = ")"c Then depth -= 1
            If depth = 0 AndAlso c = ","c Then
                items.Add(code.Substring(start, i - start))
                start = i + 1
            ElseIf depth = 0 AndAlso Regex.IsMatch(code.Substring(i), "^\bfrom\b", RegexOptions.IgnoreCase) AndAlso (i = 0 OrElse Not Char.IsLetterOrDigit(code(i - 1))) Then
                Exit Do
            End If
            i += 1
        Loop
        items.Add(code.Substring(start, i - start))
        Dim rewritten = items.Select(Function(item)
                                         Dim named As Match = Regex.Match(item, "^(\s*)([A-Za-z_]\w*)\s*=(?!=)(.*?)(\s*)$", Options)
                                         Return If(named.Success, named.Groups(1).Value & named.Groups(3).Value.Trim & " AS " & named.Groups(2).Value & named.Groups(4).Value & " ", item)
                                     End Function)
        Return code.Substring(0, head.Length) & String.Join(",", rewritten) & code.Substring(i)
    End Function

    ''' <summary>
    ''' "CREATE FUNCTION dbo.X(@p type, ...) RETURNS type AS BEGIN RETURN (SELECT ...) END" becomes a
    ''' PostgreSQL SQL function; parameters are renamed p_name so that no column hides them.
    ''' </summary>
    Private Function CreateFunction(ByVal code As String) As String
        Dim m As Match = Regex.Match(code, "^\s*CREATE\s+FUNCTION\s+([\w.""]+)\s*\((.*?)\)\s*RETURNS\s+(.+?)\s+AS\s+BEGIN\s+RETURN\s+(.*)\bEND\s*;?\s*$", Options)
        If Not m.Success Then Return code
        Dim rename = Function(s As String) Regex.Replace(s, "@(\w+)", "p_$1")
        Return "CREATE OR REPLACE FUNCTION " & m.Groups(1).Value & "(" & rename(m.Groups(2).Value) & ") RETURNS " & m.Groups(3).Value &
            " LANGUAGE sql AS $fn$ SELECT " & rename(m.Groups(4).Value) & " $fn$"
    End Function

    ''' <summary>
    ''' A rowversion column becomes bytea with a trigger that gives it a new value on every insert
    ''' and update.
    ''' </summary>
    Private Function CreateTable(ByVal code As String) As String
        Dim table As Match = Regex.Match(code, "^\s*CREATE\s+TABLE\s+([\w.""]+)", Options)
        If Not table.Success Then Return code
        Dim version As Match = Regex.Match(code, "(""?\w+""?)\s+rowversion\b", Options)
        If Not version.Success Then Return code
        Dim column As String = version.Groups(1).Value.Trim(""""c).ToLowerInvariant
        Dim name As String = table.Groups(1).Value.Replace("""", "")
        Return code.Substring(0, version.Index) & version.Groups(1).Value & " bytea" & code.Substring(version.Index + version.Length).TrimEnd().TrimEnd(";"c) &
            "; CREATE TRIGGER " & name.Replace(".", "_") & "_rowversion BEFORE INSERT OR UPDATE ON " & name &
            " FOR EACH ROW EXECUTE FUNCTION dbo.touch_rowversion('" & column & "')"
    End Function

End Module
