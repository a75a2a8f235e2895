' Stand-in helper for System.Data.SqlServerCe: turns the SQL Server Compact SQL that the callers write into SQLite SQL.
' Translated: GETDATE(), @@IDENTITY, LEN, SUBSTRING, ^ and ~ on bit values, + next to a string literal,
' INFORMATION_SCHEMA.TABLES/COLUMNS, "int IDENTITY(1,1) PRIMARY KEY", case-blind text columns,
' "Table.column =" in an UPDATE's SET, N'...', 'MM/dd/yyyy HH:mm:ss' date literals and = 'TRUE'/'FALSE'.
' [names], @parameters, DEFAULT (x), ADD COLUMN and DROP COLUMN are SQLite's own already.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace System.Data.SqlServerCe
    Friend NotInheritable Class SqlCeDialect
        Private Const Mark As Char = ChrW(1)
        Private Const Opt As RegexOptions = RegexOptions.IgnoreCase
        Private Const Operand As String = "(\[[^\]]+\]|[\w.]+)"

        Private Const Tables As String = "(SELECT name COLLATE NOCASE AS TABLE_NAME, 'TABLE' AS TABLE_TYPE FROM sqlite_master " &
            "WHERE type='table' AND name NOT LIKE 'sqlite%')"
        Private Const Columns As String = "(SELECT m.name COLLATE NOCASE AS TABLE_NAME, c.name COLLATE NOCASE AS COLUMN_NAME, " &
            "c.type AS DATA_TYPE, c.cid + 1 AS ORDINAL_POSITION FROM sqlite_master m, pragma_table_info(m.name) c " &
            "WHERE m.type='table' AND m.name NOT LIKE 'sqlite%')"

        Public Shared Function ToSqlite(sql As String) As String
            ' String literals are set aside first, so the rules below only see SQL.
            Dim literals As New List(Of String)
            Dim s = Regex.Replace(sql, "(?:(?<!\w)N)?'((?:[^']|'')*)'",
                Function(m)
                    literals.Add(m.Groups(1).Value)
                    Return Mark & (literals.Count - 1).ToString() & Mark
                End Function)

            Dim upd = Regex.Match(s, "^\s*UPDATE\s+\[?(\w+)\]?\s+SET\b", Opt)
            If upd.Success Then
                ' SQLite takes no "Table." before the columns that SET assigns.
                Dim whereAt = Regex.Match(s.Substring(upd.Length), "\bWHERE\b", Opt)
                Dim setEnd = If(whereAt.Success, upd.Length + whereAt.Index, s.Length)
                Dim assignments = Regex.Replace(s.Substring(upd.Length, setEnd - upd.Length),
                    "\b" & Regex.Escape(upd.Groups(1).Value) & "\.(?=\[?\w+\]?\s*=)", "", Opt)
                s = s.Substring(0, upd.Length) & assignments & s.Substring(setEnd)
            End If

            s = Regex.Replace(s, "@@IDENTITY\b", "last_insert_rowid()", Opt)
            s = Regex.Replace(s, "\bGETDATE\s*\(\s*\)", "(datetime('now','localtime'))", Opt)
            s = Regex.Replace(s, "\bLEN\s*\(", "LENGTH(", Opt)
            s = Regex.Replace(s, "\bSUBSTRING\s*\(", "SUBSTR(", Opt)
            s = Regex.Replace(s, Operand & "\s*\^\s*" & Operand, "(($1|$2)-($1&$2))")
            ' ~ is used on bit columns only, where it turns 0 into 1 and 1 into 0.
            s = Regex.Replace(s, "~\s*" & Operand, "(1-$1)")
            s = Regex.Replace(s, "(" & Mark & "\d+" & Mark & ")\s*\+", "$1 ||")
            s = Regex.Replace(s, "\+\s*(" & Mark & "\d+" & Mark & ")", "|| $1")
            s = Regex.Replace(s, "\bINFORMATION_SCHEMA\s*\.\s*TABLES\b", Tables, Opt)
            s = Regex.Replace(s, "\bINFORMATION_SCHEMA\s*\.\s*COLUMNS\b", Columns, Opt)

            If Regex.IsMatch(s, "^\s*(CREATE|ALTER)\s+TABLE\b", Opt) Then
                ' An identity key becomes SQLite's own row id; text compares without regard to case, as on SQL Server Compact.
                s = Regex.Replace(s, "\bINT\b([^,]*?)\bIDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)([^,]*?)\bPRIMARY\s+KEY\b",
                                  "INTEGER$1$2PRIMARY KEY AUTOINCREMENT", Opt)
                s = Regex.Replace(s, "\b(N?VARCHAR|NCHAR|NTEXT)\b(\s*\(\s*\d+\s*\))?", "$& COLLATE NOCASE", Opt)
            End If

            Return Regex.Replace(s, Mark & "(\d+)" & Mark,
                Function(m) Literal(literals(CInt(m.Groups(1).Value)), s.Substring(0, m.Index)))
        End Function

        ''' <summary>A literal back in SQL; dates and Booleans in the server's text forms become SQLite's.</summary>
        Private Shared Function Literal(text As String, before As String) As String
            Dim d As DateTime
            If Regex.IsMatch(text, "^\d{1,2}/\d{1,2}/\d{4}( \d{1,2}:\d{2}(:\d{2})?)?$") AndAlso
                DateTime.TryParseExact(text, {"M/d/yyyy H:mm:ss", "M/d/yyyy H:mm", "M/d/yyyy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                Return "'" & d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
            End If
            If Regex.IsMatch(before, "(=|<>)\s*$") Then
                If String.Equals(text, "TRUE", StringComparison.OrdinalIgnoreCase) Then Return "1"
                If String.Equals(text, "FALSE", StringComparison.OrdinalIgnoreCase) Then Return "0"
            End If
            Return "'" & text & "'"
        End Function

        ''' <summary>The parameter names that a SQLite statement uses.</summary>
        Public Shared Function ParameterNames(sqliteSql As String) As HashSet(Of String)
            Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim code = Regex.Replace(sqliteSql, "'(?:[^']|'')*'", "''")
            For Each m As Match In Regex.Matches(code, "(?<![\w@])[@:$]\w+")
                names.Add(m.Value)
            Next
            Return names
        End Function
    End Class
End Namespace
