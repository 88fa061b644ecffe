' Stand-in for the Oracle SQL dialect of ODP.NET (Oracle.DataAccess.Client): rewrites the Oracle-only syntax the program uses into PostgreSQL.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Oracle.DataAccess.Client

    Friend Module OracleSql

        ''' <summary>
        ''' Translates Oracle SQL for PostgreSQL: NVL( becomes COALESCE(, full-width blanks become
        ''' spaces and each distinct :name marker becomes @pN (all outside quoted text), and
        ''' comma-list outer joins written with (+) become LEFT JOINs. Fills markers with the bind
        ''' names in order of first use (markers(N - 1) is the one written @pN).
        ''' </summary>
        Friend Function ToPostgreSql(ByVal sql As String, ByVal markers As List(Of String)) As String
            Dim result As New StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim quote As Char = sql(i)
                If quote = "'"c OrElse quote = """"c Then
                    ' Quoted text is copied as is; '' inside a literal reads as two adjacent literals.
                    Dim closing As Integer = sql.IndexOf(quote, i + 1)
                    If closing < 0 Then closing = sql.Length - 1
                    result.Append(sql, i, closing - i + 1)
                    i = closing + 1
                Else
                    Dim nextQuote As Integer = sql.IndexOfAny({"'"c, """"c}, i)
                    If nextQuote < 0 Then nextQuote = sql.Length
                    result.Append(TranslateCode(sql.Substring(i, nextQuote - i), markers))
                    i = nextQuote
                End If
            End While
            Return RewriteOuterJoins(result.ToString())
        End Function

        ''' <summary>Translates a piece of SQL that holds no quoted text.</summary>
        Private Function TranslateCode(ByVal code As String, ByVal markers As List(Of String)) As String
            code = Regex.Replace(code, "\bNVL\s*\(", "COALESCE(", RegexOptions.IgnoreCase)
            code = code.Replace(ChrW(&H3000), " "c)
            ' :name, but neither half of a :: cast.
            Return Regex.Replace(code, "(?<!:):(\w+)",
                Function(m As Match)
                    Dim index As Integer = markers.FindIndex(Function(n) String.Equals(n, m.Groups(1).Value, StringComparison.OrdinalIgnoreCase))
                    If index < 0 Then
                        markers.Add(m.Groups(1).Value)
                        index = markers.Count - 1
                    End If
                    Return "@p" & (index + 1)
                End Function)
        End Function

        ''' <summary>
        ''' For each alias X with conditions "AND X.col(+) ..." (one to a line), removes those lines
        ''' and turns the FROM-list entry ", TABLE X" before them into
        ''' " LEFT JOIN TABLE X ON cond1 AND cond2 ..." with the (+) marks dropped.
        ''' </summary>
        Private Function RewriteOuterJoins(ByVal sql As String) As String
            Dim aliases = Regex.Matches(sql, "(\w+)\.\w+\s*\(\+\)").Cast(Of Match)().
                Select(Function(m) m.Groups(1).Value).Distinct(StringComparer.OrdinalIgnoreCase).ToList()
            For Each tableAlias As String In aliases
                Dim name As String = Regex.Escape(tableAlias)
                Dim conditionLines = Regex.Matches(sql, "^[ \t]*AND[ \t]+([^\r\n]*?\b" & name & "\.\w+[ \t]*\(\+\)[^\r\n]*?)[ \t]*(\r?\n|$)",
                                                   RegexOptions.IgnoreCase Or RegexOptions.Multiline).Cast(Of Match)().ToList()
                If conditionLines.Count = 0 Then Continue For
                ' The entry ", TABLE X" (X not followed by ".") nearest before the first condition.
                Dim entry As Match = Regex.Matches(sql, ",\s*([\w.]+)\s+" & name & "\b(?!\s*\.)", RegexOptions.IgnoreCase).Cast(Of Match)().
                    LastOrDefault(Function(m) m.Index < conditionLines(0).Index)
                If entry Is Nothing Then Continue For

                Dim conditions = conditionLines.Select(Function(m) Regex.Replace(m.Groups(1).Value, "\s*\(\+\)", ""))
                Dim join As String = " LEFT JOIN " & entry.Groups(1).Value & " " & tableAlias & " ON " & String.Join(" AND ", conditions)
                ' Cut from the end backwards so the earlier positions stay valid.
                For Each line As Match In Enumerable.Reverse(conditionLines)
                    sql = sql.Remove(line.Index, line.Length)
                Next
                sql = sql.Remove(entry.Index, entry.Length).Insert(entry.Index, join)
            Next
            Return sql
        End Function

    End Module

End Namespace
