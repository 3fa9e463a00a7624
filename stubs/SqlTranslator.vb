' Part of the database stand-ins: turns the Jet and T-SQL that this program sends into SQLite's SQL.
' The OleDb stand-in (Jet) and the SQL Server stand-in share it.
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Public Module SqlTranslator

        Private Const SqliteNow As String = "datetime('now','localtime')"

        ''' <summary>
        ''' Rewrites one statement outside its quoted strings: Now() and getdate(), #date# literals,
        ''' select top N, identity keys, @@IDENTITY (the connection's last insert), default now(), and
        ''' text columns that compare without case.
        ''' </summary>
        Public Function ToSqlite(ByVal Sql As String) As String
            Dim Parts() As String = Regex.Split(Sql, "('(?:[^']|'')*')")
            Dim Limit As String = ""
            Dim IsCreate As Boolean = Regex.IsMatch(Sql, "^\s*create\s+table\b", RegexOptions.IgnoreCase)
            For i = 0 To Parts.Length - 1 Step 2
                Dim s As String = Parts(i)
                s = Regex.Replace(s, "#([^#]+)#", Function(m) "'" & CDate(m.Groups(1).Value).ToString("yyyy-MM-dd HH:mm:ss") & "'")
                s = Regex.Replace(s, "convert\s*\(\s*varchar\s*\(\s*\d+\s*\)\s*,\s*getdate\s*\(\s*\)\s*,\s*120\s*\)", SqliteNow, RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bdefault\s+(now|getdate)\s*\(\s*\)", "default (" & SqliteNow & ")", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\b(now|getdate)\s*\(\s*\)", SqliteNow, RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "@@identity\b", "last_insert_rowid()", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\bint\s+identity\s*\(\s*1\s*,\s*1\s*\)\s*primary\s+key", "integer primary key autoincrement", RegexOptions.IgnoreCase)
                If IsCreate Then s = Regex.Replace(s, "\b(n?varchar\s*\(\s*\d+\s*\))", "$1 collate nocase", RegexOptions.IgnoreCase)
                Dim Top As Match = Regex.Match(s, "\bselect\s+(distinct\s+)?top\s+(\d+)\s", RegexOptions.IgnoreCase)
                If Top.Success Then
                    Limit = " limit " & Top.Groups(2).Value
                    s = s.Remove(Top.Index, Top.Length).Insert(Top.Index, "select " & Top.Groups(1).Value)
                End If
                Parts(i) = s
            Next
            Return String.Join("", Parts).TrimEnd(" "c, ";"c) & Limit
        End Function

    End Module

End Namespace
