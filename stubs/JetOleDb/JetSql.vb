' Part of the replacement for the Access/Jet engine (see OleDb.vb and DAO.vb): opens the SQLite file
' that stands for an Access file, and turns the Jet SQL that 001, 002 and 004 send into SQLite's.
Namespace Global.OleDb

    Friend Module JetSql

        ' Jet compares and sorts text ignoring case, accented letters included; SQLite's NOCASE (which
        ' the text columns carry) and its LIKE fold A to Z only. Both are replaced on every connection.
        Sub New()
            SqliteFunction.RegisterFunction(GetType(JetNoCase))
            SqliteFunction.RegisterFunction(GetType(JetLike))
        End Sub

        ''' <summary>
        ''' Opens the file. The program writes Windows paths ("folder\file.papi"), which the native
        ''' SQLite library takes as they are, so the separators are those of this system first.
        ''' </summary>
        Friend Function Connect(ByVal file As String, ByVal mustExist As Boolean) As SqliteConnection
            Dim parts As New SqliteConnectionStringBuilder()
            parts.DataSource = LocalPath(file)
            parts.FailIfMissing = mustExist
            Dim c As New SqliteConnection(parts.ToString())
            c.Open()
            Return c
        End Function

        Friend Function LocalPath(ByVal file As String) As String
            Return file.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        ''' <summary>
        ''' Translates the Jet forms that the program sends, no others: CREATE [UNIQUE] INDEX ... [WITH
        ''' PRIMARY], ALTER COLUMN, SELECT TOP n, @@IDENTITY, True and False (Jet's True is -1),
        ''' left(text, n), INT IDENTITY(1,1), and text columns that compare ignoring case as Jet's do.
        ''' Text between quotes is left as it is.
        ''' </summary>
        Friend Function Translate(ByVal sql As String) As String
            Const Ic As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim m As Match

            ' Jet names an index within its table, SQLite within the file: the table's name is put in
            ' front. A primary key index is a unique one.
            m = Regex.Match(sql, "^\s*CREATE\s+(UNIQUE\s+)?INDEX\s+\[?(\w+)\]?\s+ON\s+\[?(\w+)\]?\s*(\(.*\))\s*(WITH\s+PRIMARY)?\s*$", Ic)
            If m.Success Then
                Return "CREATE " & If(m.Groups(1).Success Or m.Groups(5).Success, "UNIQUE ", "") & "INDEX [" _
                    & m.Groups(3).Value & "_" & m.Groups(2).Value & "] ON [" & m.Groups(3).Value & "] " & m.Groups(4).Value
            End If

            ' ALTER COLUMN is sent to change a text length, which SQLite does not keep: the column
            ' must exist and nothing else changes.
            m = Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ALTER\s+COLUMN\s+(\S+)\s", Ic)
            If m.Success Then Return "SELECT " & m.Groups(2).Value & " FROM " & m.Groups(1).Value & " LIMIT 0"

            Dim ddl As Boolean = Regex.IsMatch(sql, "^\s*(CREATE|ALTER)\s+TABLE\s", Ic)
            Dim limit As String = String.Empty
            ' Even items are SQL, odd items the quoted texts between them.
            Dim parts() As String = Regex.Split(sql, "('(?:[^']|'')*')")
            For i As Integer = 0 To parts.Length - 1 Step 2
                Dim s As String = parts(i)
                If i = 0 Then
                    m = Regex.Match(s, "^\s*SELECT\s+TOP\s+(\d+)\s", Ic)
                    If m.Success Then
                        limit = " LIMIT " & m.Groups(1).Value
                        s = "SELECT " & s.Substring(m.Length)
                    End If
                End If
                s = Regex.Replace(s, "@@IDENTITY", "last_insert_rowid()", Ic)
                s = Regex.Replace(s, "\bTrue\b", "-1", Ic)
                s = Regex.Replace(s, "\bFalse\b", "0", Ic)
                s = Regex.Replace(s, "\bleft\s*\(([^,()]+),", "substr($1, 1,", Ic)
                If ddl Then
                    s = Regex.Replace(s, "\bINT\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", Ic)
                    s = Regex.Replace(s, "\b(VAR)?CHAR\s*\(\s*\d+\s*\)", "$0 COLLATE NOCASE", Ic)
                End If
                parts(i) = s
            Next
            Return String.Concat(parts) & limit
        End Function

    End Module

    <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
    Friend Class JetNoCase
        Inherits SqliteFunction

        Public Overrides Function Compare(ByVal param1 As String, ByVal param2 As String) As Integer
            Return String.Compare(param1, param2, Globalization.CultureInfo.InvariantCulture, Globalization.CompareOptions.IgnoreCase)
        End Function

    End Class

    ''' <summary>
    ''' x LIKE pattern, with the wildcards % and _ that the program sends.
    ''' </summary>
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLike
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim pattern As String = "^" & Regex.Escape(CStr(args(0))).Replace("%", ".*").Replace("_", ".") & "$"
            Return If(Regex.IsMatch(CStr(args(1)), pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant), 1, 0)
        End Function

    End Class

End Namespace
