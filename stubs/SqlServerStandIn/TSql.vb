' Stand-in for SQL Server, used only to run and test cyleDor on this machine (no SQL Server here).
' This file turns the T-SQL that cyleDor sends into PostgreSQL: a small tokenizer (string literals
' and comments are skipped), a split of a batch into statements, and the rewrites the program needs
' (Top n, Convert/Cast, IsNull, [names] and dbo., T-SQL column types and Identity). The operators and functions
' that need no rewrite (string +, Year, Month, Day, GetDate) are created in PostgreSQL by Program.vb.

''' <summary>One translated statement: PostgreSQL text, its first word, and the spelling of its names.</summary>
Public Class PgStatement
    Public Sql As String
    Public Verb As String
    Public Names As Dictionary(Of String, String)
End Class

Public Module TSql

    ' Spelling of the names declared in CREATE/ALTER statements (PostgreSQL folds them to lower case).
    Private ReadOnly DeclaredNames As New Concurrent.ConcurrentDictionary(Of String, String)
    Private ReadOnly Splitters As New HashSet(Of String) From {"CREATE", "ALTER", "DROP", "INSERT", "UPDATE", "DELETE"}
    Private ReadOnly SetOps As New HashSet(Of String) From {"UNION", "ALL", "EXCEPT", "INTERSECT"}

    ''' <summary>Splits a T-SQL batch into statements and translates each one.</summary>
    Public Function Translate(batch As String) As List(Of PgStatement)
        Dim result As New List(Of PgStatement)
        For Each st In Split(Tokenize(batch))
            Dim words = st.Where(Function(x) x <> " ").Select(Function(x) x.ToUpperInvariant()).ToList()
            If words.Count = 0 Then Continue For
            Dim ddl = words(0) = "CREATE" OrElse words(0) = "ALTER"
            Dim names As New Dictionary(Of String, String)
            For Each w In st.Where(Function(x) Char.IsLetter(x(0)) OrElse x(0) = "_"c OrElse x(0) = "["c)
                Dim name = w.Trim("["c, "]"c)
                If Not names.ContainsKey(name.ToLowerInvariant()) Then names(name.ToLowerInvariant()) = name
                If ddl Then DeclaredNames(name.ToLowerInvariant()) = name
            Next
            result.Add(New PgStatement With {.Sql = Rewrite(st, ddl), .Verb = words(0), .Names = names})
        Next
        Return result
    End Function

    ''' <summary>Spelling for a result column: as written in the statement, else as declared.</summary>
    Public Function Spell(column As String, names As Dictionary(Of String, String)) As String
        Dim found As String = Nothing
        If names.TryGetValue(column, found) OrElse DeclaredNames.TryGetValue(column, found) Then Return found
        Return column
    End Function

    ''' <summary>Words, numbers, 'strings', [names], "names", operators; runs of blanks and comments become " ".</summary>
    Private Function Tokenize(s As String) As List(Of String)
        Dim t As New List(Of String), i = 0
        While i < s.Length
            Dim c = s(i), j = i + 1, blank = False
            If Char.IsWhiteSpace(c) Then
                While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                blank = True
            ElseIf c = "-"c AndAlso j < s.Length AndAlso s(j) = "-"c Then
                While j < s.Length AndAlso s(j) <> vbLf : j += 1 : End While
                blank = True
            ElseIf c = "/"c AndAlso j < s.Length AndAlso s(j) = "*"c Then
                j = s.IndexOf("*/", j + 1) : j = If(j < 0, s.Length, j + 2)
                blank = True
            ElseIf (c = "N"c OrElse c = "n"c) AndAlso j < s.Length AndAlso s(j) = "'"c Then
                i = j : Continue While ' N'texto' is a plain string literal in PostgreSQL
            ElseIf c = "'"c OrElse c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, c)
                Do
                    While j < s.Length AndAlso s(j) <> close : j += 1 : End While
                    j += 1
                Loop While c = "'"c AndAlso j < s.Length AndAlso s(j) = "'"c
            ElseIf Char.IsLetterOrDigit(c) OrElse "_@#$".Contains(c) Then
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse "_@#$".Contains(s(j)) OrElse (Char.IsDigit(c) AndAlso s(j) = "."c))
                    j += 1
                End While
            ElseIf j < s.Length AndAlso {"<>", ">=", "<=", "!=", "::", "||"}.Contains(s.Substring(i, 2)) Then
                j += 1
            End If
            j = Math.Min(j, s.Length)
            If Not blank Then
                t.Add(s.Substring(i, j - i))
            ElseIf t.Count > 0 AndAlso t(t.Count - 1) <> " " Then
                t.Add(" ")
            End If
            i = j
        End While
        Return t
    End Function

    ''' <summary>Cuts the token list at ";" and where a new statement plainly starts (T-SQL needs no ";").</summary>
    Private Function Split(t As List(Of String)) As List(Of List(Of String))
        Dim all As New List(Of List(Of String)), cur As New List(Of String), depth = 0, first = "", prev = ""
        For Each tok In t
            Dim u = tok.ToUpperInvariant()
            If tok = "(" Then depth += 1
            If tok = ")" Then depth -= 1
            Dim starts = depth = 0 AndAlso first <> "" AndAlso (
                (Splitters.Contains(u) AndAlso Not (prev = "ON" AndAlso (u = "DELETE" OrElse u = "UPDATE")) AndAlso Not (first = "ALTER" AndAlso (u = "ALTER" OrElse u = "DROP"))) OrElse
                (u = "SELECT" AndAlso {"SELECT", "UPDATE", "DELETE"}.Contains(first) AndAlso Not SetOps.Contains(prev)))
            If starts OrElse (tok = ";" AndAlso depth = 0) Then
                all.Add(cur) : cur = New List(Of String) : first = "" : prev = ""
                If tok = ";" Then Continue For
            End If
            cur.Add(tok)
            If tok <> " " Then prev = u : If first = "" Then first = u
        Next
        all.Add(cur)
        Return all
    End Function

    ''' <summary>Rewrites one statement's tokens as PostgreSQL text.</summary>
    Private Function Rewrite(t As List(Of String), ddl As Boolean) As String
        Dim sb As New StringBuilder, limits As New Dictionary(Of Integer, String), depth = 0, prev = "", i = 0
        While i < t.Count
            Dim tok = t(i), u = tok.ToUpperInvariant(), nx = NextSig(t, i)
            If tok.StartsWith("[") Then tok = """" & tok.Trim("["c, "]"c).ToLowerInvariant() & """" : u = tok.Trim(""""c).ToUpperInvariant()
            If u = "DBO" AndAlso nx < t.Count AndAlso t(nx) = "." Then
                i = nx + 1 : Continue While
            ElseIf u = "TOP" AndAlso (prev = "SELECT" OrElse prev = "DISTINCT") Then
                Dim e = If(t(nx) = "(", Close(t, nx), nx)
                limits(depth) = String.Concat(t.Skip(nx).Take(e - nx + 1)) : i = e + 1 : Continue While
            ElseIf (u = "CONVERT" OrElse u = "CAST") AndAlso nx < t.Count AndAlso t(nx) = "(" Then
                Dim e = Close(t, nx), parts = TopLevel(t, nx + 1, e, If(u = "CAST", "AS", ","))
                Dim typ = t.Skip(parts(0)).Take(parts(1) - parts(0)).ToList(), expr = t.Skip(parts(1) + 1).Take(If(parts.Count > 2, parts(2), e) - parts(1) - 1).ToList()
                If u = "CAST" Then
                    Dim x = typ : typ = expr : expr = x
                End If
                sb.Append("CAST(" & Rewrite(expr, False) & " AS " & PgType(typ.Where(Function(x) x <> " ").ToList(), False) & ")")
                i = e + 1 : prev = ")" : Continue While
            ElseIf u = "ISNULL" Then
                tok = "COALESCE"
            ElseIf ddl AndAlso u = "IDENTITY" Then
                Dim e = If(nx < t.Count AndAlso t(nx) = "(", Close(t, nx), i), args = TopLevel(t, nx + 1, e, ",")
                tok = "GENERATED BY DEFAULT AS IDENTITY"
                If e > i Then tok &= String.Format(" (START WITH {0} INCREMENT BY {1})", String.Concat(t.Skip(nx + 1).Take(args(1) - nx - 1)).Trim(), String.Concat(t.Skip(args(1) + 1).Take(e - args(1) - 1)).Trim())
                i = e
            ElseIf ddl AndAlso IsType(u) AndAlso prev <> "" AndAlso (Char.IsLetter(prev(0)) OrElse prev(0) = "_"c OrElse prev(0) = """"c) AndAlso Not {"NOT", "NULL", "DEFAULT"}.Contains(prev) Then
                Dim e = If(nx < t.Count AndAlso t(nx) = "(", Close(t, nx), i)
                tok = PgType(t.Skip(i).Take(e - i + 1).Where(Function(x) x <> " ").ToList(), True) : i = e
            ElseIf tok = "(" Then
                depth += 1
            ElseIf tok = ")" Then
                If limits.ContainsKey(depth) Then sb.Append(" LIMIT " & limits(depth)) : limits.Remove(depth)
                depth -= 1
            End If
            sb.Append(tok)
            If tok <> " " Then prev = u
            i += 1
        End While
        If limits.ContainsKey(0) Then sb.Append(" LIMIT " & limits(0))
        Return sb.ToString().Trim()
    End Function

    Private Function IsType(u As String) As Boolean
        Return {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "DATETIME", "SMALLDATETIME", "DATETIME2", "DATE",
                "BIT", "MONEY", "SMALLMONEY", "FLOAT", "REAL", "TINYINT", "SMALLINT", "INT", "BIGINT", "DECIMAL", "NUMERIC"}.Contains(u)
    End Function

    ''' <summary>T-SQL type (name and its "(n)" tokens) as PostgreSQL type; text columns are citext in tables.</summary>
    Private Function PgType(typ As List(Of String), column As Boolean) As String
        Dim name = typ(0).Trim("["c, "]"c).ToLowerInvariant(), args = String.Concat(typ.Skip(1))
        Select Case name
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext"
                If column Then Return "citext"
                Return If(args = "" OrElse args.ToLowerInvariant().Contains("max"), "text", "varchar" & args)
            Case "datetime", "smalldatetime", "datetime2" : Return "timestamp"
            Case "bit" : Return "boolean"
            Case "money", "smallmoney" : Return "numeric(19,4)"
            Case "float" : Return "double precision"
            Case "tinyint" : Return "smallint"
            Case Else : Return name & args
        End Select
    End Function

    Private Function NextSig(t As List(Of String), i As Integer) As Integer
        Dim j = i + 1
        While j < t.Count AndAlso t(j) = " " : j += 1 : End While
        Return j
    End Function

    ''' <summary>Index of the ")" matching the "(" at index open.</summary>
    Private Function Close(t As List(Of String), open As Integer) As Integer
        Dim depth = 0
        For j = open To t.Count - 1
            If t(j) = "(" Then depth += 1
            If t(j) = ")" Then depth -= 1 : If depth = 0 Then Return j
        Next
        Throw New FormatException("Falta un paréntesis de cierre.")
    End Function

    ''' <summary>from, then the indexes of each separator (a word or ",") at depth 0 between from and e.</summary>
    Private Function TopLevel(t As List(Of String), from As Integer, e As Integer, sep As String) As List(Of Integer)
        Dim r As New List(Of Integer) From {from}, depth = 0
        For j = from To e - 1
            If t(j) = "(" Then depth += 1
            If t(j) = ")" Then depth -= 1
            If depth = 0 AndAlso String.Equals(t(j), sep, StringComparison.OrdinalIgnoreCase) Then r.Add(j)
        Next
        Return r
    End Function

End Module
