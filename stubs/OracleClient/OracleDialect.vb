' Part of the Oracle client stand-in: turns the Oracle SQL that the screen writes into
' PostgreSQL's, and nothing more: full-width spaces between tokens, NVL, "and rownum = 1", and the
' "X = B.col(+)" outer join conditions.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace System.Data.OracleClient

    Friend Module OracleDialect

        Private ReadOnly OuterJoin As New Regex("\s+AND\s+([\w.]+)\s*=\s*(\w+)\.(\w+)\(\+\)", RegexOptions.IgnoreCase)

        Public Function ToPostgreSql(sql As String) As String
            sql = SpacesOutsideQuotes(sql)
            sql = Regex.Replace(sql, "\bNVL\s*\(", "COALESCE(", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "\s+AND\s+ROWNUM\s*=\s*1\b", " LIMIT 1", RegexOptions.IgnoreCase)
            Return OuterJoins(sql)
        End Function

        Private Function SpacesOutsideQuotes(sql As String) As String
            Dim sb As New StringBuilder(sql.Length)
            Dim quoted As Boolean = False
            For Each c As Char In sql
                If c = "'"c Then quoted = Not quoted
                sb.Append(If(c = ChrW(&H3000) AndAlso Not quoted, " "c, c))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' "FROM T1 A , T2 B WHERE ... AND A.X = B.Y(+)" becomes
        ''' "FROM T1 A LEFT JOIN T2 B ON A.X = B.Y WHERE ...".
        ''' </summary>
        Private Function OuterJoins(sql As String) As String
            Dim conditions As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
            For Each m As Match In OuterJoin.Matches(sql)
                Dim table As String = m.Groups(2).Value
                If Not conditions.ContainsKey(table) Then conditions(table) = New List(Of String)
                conditions(table).Add(m.Groups(1).Value & " = " & table & "." & m.Groups(3).Value)
            Next
            If conditions.Count = 0 Then Return sql
            sql = OuterJoin.Replace(sql, "")
            For Each tableAlias As String In conditions.Keys
                Dim joined As New Regex(",\s*(\w+)\s+" & tableAlias & "(?=\s)", RegexOptions.IgnoreCase)
                sql = joined.Replace(sql, " LEFT JOIN $1 " & tableAlias & " ON " & String.Join(" AND ", conditions(tableAlias)), 1)
            Next
            Return sql
        End Function

    End Module

End Namespace
