' Part of the OleDb stand-in: turns the office database's SQL (the server's dialect, as 001 and 002 write it)
' into SQLite's. Only what the given SQL is seen to need, outside string literals unless said otherwise:
'   ?                          -> @p1, @p2, ... (bound in order by OleDbCommand)
'   ISNULL(a, b)               -> IFNULL(a, b)
'   'x' + col, col + 'x'       -> 'x' || col, col || 'x'  (+ next to a string literal is concatenation)
'   {guid {...}}               -> '...'                   (Jet-style GUID literal)
'   #m/d/yyyy time#            -> 'yyyy-MM-dd HH:mm:ss'   (Jet-style date literal)
'   '{GUID}' (a literal)       -> 'GUID'                  (ids are stored without braces, as the server compares them)
Namespace Global.System.Data.OleDb

    Friend NotInheritable Class SqlDialect

        Private Shared ReadOnly StringLiteral As New Text.RegularExpressions.Regex("('(?:[^']|'')*')")
        Private Shared ReadOnly BracedGuid As New Text.RegularExpressions.Regex("^'\{([0-9A-Fa-f]{8}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{12})\}'$")
        Private Shared ReadOnly JetGuid As New Text.RegularExpressions.Regex("\{guid\s*\{([0-9A-Fa-f-]+)\}\}", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Private Shared ReadOnly JetDate As New Text.RegularExpressions.Regex("#([^#]+)#")
        Private Shared ReadOnly IsNullCall As New Text.RegularExpressions.Regex("\bISNULL\s*\(", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Private Shared ReadOnly PlusBefore As New Text.RegularExpressions.Regex("\+\s*$")
        Private Shared ReadOnly PlusAfter As New Text.RegularExpressions.Regex("^\s*\+")

        ''' <summary>Returns the SQLite text; markers is set to the number of ? markers found.</summary>
        Friend Shared Function ToSqlite(ByVal sql As String, ByRef markers As Integer) As String
            ' Even entries are SQL text, odd entries the string literals between them.
            Dim parts() As String = StringLiteral.Split(If(sql, ""))
            Dim count As Integer = 0
            For i As Integer = 0 To parts.Length - 1
                If i Mod 2 = 1 Then
                    parts(i) = BracedGuid.Replace(parts(i), "'$1'")
                    Continue For
                End If
                Dim s As String = parts(i)
                s = JetGuid.Replace(s, "'$1'")
                s = JetDate.Replace(s, AddressOf DateLiteral)
                s = IsNullCall.Replace(s, "IFNULL(")
                If i > 0 Then s = PlusAfter.Replace(s, " ||")
                If i < parts.Length - 1 Then s = PlusBefore.Replace(s, "|| ")
                If s.Contains("?") Then
                    Dim text As New Text.StringBuilder()
                    For Each c As Char In s
                        If c = "?"c Then
                            count += 1
                            text.Append("@p").Append(count)
                        Else
                            text.Append(c)
                        End If
                    Next
                    s = text.ToString()
                End If
                parts(i) = s
            Next
            markers = count
            Return String.Concat(parts)
        End Function

        Private Shared Function DateLiteral(ByVal m As Text.RegularExpressions.Match) As String
            Dim value As Date
            If Date.TryParse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, value) Then
                Return "'" & value.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"
            End If
            Return "'" & m.Groups(1).Value.Replace("'", "''") & "'"
        End Function

    End Class

End Namespace
