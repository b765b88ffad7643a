' Part of the stand-in for the Jet 4.0 OLE DB provider: turns the Jet SQL that the code sends into
' SQLite SQL, answers the OLE DB schema rowsets (Tables, Columns, Indexes) from SQLite's catalog,
' and supplies the Jet functions that SQLite lacks.
'
' How Jet is kept: text columns are TEXT(n)/LONGTEXT COLLATE NOCASE (Jet compares text without
' case), BIT holds -1/0 with default 0, dates are stored as 'yyyy-MM-dd HH:mm:ss' (the form
' Mono.Data.Sqlite reads back as DateTime), COUNTER is INTEGER PRIMARY KEY AUTOINCREMENT, and the
' index name i of table t is stored as "t$i", since SQLite index names are per database.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend Module JetSql

    Private ReadOnly Tokens As New Regex("\[[^\]]*\]|'(?:[^']|'')*'|""(?:[^""]|"""")*""|#[^#']*#|[^\W\d][\w$]*|\d+(?:\.\d*)?(?:[eE][-+]?\d+)?|\.\d+|<>|<=|>=|\S")
    Private ReadOnly Functions As String() = {"IIF", "ISNULL", "FORMAT", "VAL", "LEFT", "LEN", "DATEDIFF", "DATEADD", "YEAR", "FIRST"}

    Private Function Upper(ByVal s As String) As String
        Return s.ToUpperInvariant()
    End Function

    Private Function Bare(ByVal s As String) As String
        Return s.Trim("["c, "]"c)
    End Function

    Private Function Span(ByVal t As List(Of String), Optional ByVal a As Integer = 0, Optional ByVal b As Integer = -1) As String
        If b < 0 Then b = t.Count
        Return String.Join(" ", t.GetRange(a, b - a))
    End Function

    Private Function Unknown() As Exception
        Return New JetException("Not translated")
    End Function

    ''' <summary>Index of word w at the bracket depth of 'from', or -1 (also when that level closes first).</summary>
    Private Function Find(ByVal t As List(Of String), ByVal w As String, Optional ByVal from As Integer = 0) As Integer
        Dim depth As Integer = 0
        For i As Integer = Math.Max(from, 0) To t.Count - 1
            If t(i) = "(" Then depth += 1
            If t(i) = ")" Then depth -= 1
            If depth < 0 Then Return -1
            If depth = 0 AndAlso Upper(t(i)) = w Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Splits t(a) … t(b-1) at the commas outside brackets.</summary>
    Private Function Items(ByVal t As List(Of String), ByVal a As Integer, ByVal b As Integer) As List(Of List(Of String))
        Dim res As New List(Of List(Of String)) From {New List(Of String)}
        Dim depth As Integer = 0
        For i As Integer = a To b - 1
            If t(i) = "(" Then depth += 1
            If t(i) = ")" Then depth -= 1
            If depth = 0 AndAlso t(i) = "," Then res.Add(New List(Of String)) Else res(res.Count - 1).Add(t(i))
        Next
        Return res
    End Function

    Private Function FirstTable(ByVal t As List(Of String)) As String
        Return Bare(t.First(Function(x) x <> "("))
    End Function

    Friend Function Translate(ByVal sql As String, ByVal con As SqliteConnection) As String
        Dim t As List(Of String) = Tokens.Matches(sql).Cast(Of Match).Select(Function(m) m.Value).ToList()
        For i As Integer = 0 To t.Count - 1
            Dim s As String = t(i), us As String = Upper(s)
            If s.StartsWith("""") Then
                t(i) = "'" & s.Substring(1, s.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
            ElseIf s.StartsWith("#") Then
                t(i) = "'" & Date.Parse(s.Trim("#"c), CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
            ElseIf (us = "TRUE" OrElse us = "FALSE") AndAlso (i = 0 OrElse t(i - 1) <> ".") Then
                t(i) = If(us = "TRUE", "-1", "0")
            ElseIf i + 1 < t.Count AndAlso t(i + 1) = "(" AndAlso Functions.Contains(us) Then
                t(i) = "Jet" & s
            ElseIf s.StartsWith("[") AndAlso s.IndexOf("["c, 1) > 0 Then
                Throw New JetException("Invalid bracketing of name '" & s & "'")
            ElseIf s <> "" AndAlso Char.IsDigit(s(0)) AndAlso i > 1 AndAlso (t(i - 1) = "," OrElse Upper(t(i - 1)) = "BY") AndAlso (i + 1 = t.Count OrElse t(i + 1) = "," OrElse t(i + 1) = ";" OrElse Upper(t(i + 1)) = "HAVING") AndAlso InGroupBy(Upper(Span(t, 0, i))) Then
                ' Jet groups by a number as by a constant; SQLite would read it as a column number.
                t(i) = s & "+0"
            ElseIf us = "IN" AndAlso i > 0 AndAlso i + 1 < t.Count AndAlso t(i + 1).StartsWith("'") Then
                ' FROM t IN 'file.mdb': the other file is attached and its table named through the alias.
                t(i - 1) = Attach(con, t(i + 1).Trim("'"c).Replace("''", "'").Replace("\"c, "/"c)) & "." & t(i - 1)
                t(i) = "" : t(i + 1) = ""
            End If
        Next
        ' DISTINCTROW is dropped rather than translated, so where a join repeats a row of the
        ' selected table, the result can hold that row more than once, while Jet returns each
        ' underlying record once.
        t.RemoveAll(Function(x) x = "" OrElse Upper(x) = "DISTINCTROW")
        While t.Count > 0 AndAlso t(t.Count - 1) = ";"
            t.RemoveAt(t.Count - 1)
        End While
        If t.Count = 0 Then Throw Unknown()
        TopToLimit(t)

        Select Case Upper(t(0))
            Case "SELECT"
                Return MakeTable(t, con)
            Case "INSERT"
                Return Span(t)
            Case "UPDATE"
                Return Update(t)
            Case "DELETE"
                Return Delete(t)
            Case "CREATE", "DROP", "ALTER"
                Return Ddl(t, con)
        End Select
        Throw Unknown()
    End Function

    ''' <summary>Whether the text before a token ends inside a GROUP BY list.</summary>
    Private Function InGroupBy(ByVal pre As String) As Boolean
        Return pre.LastIndexOf("GROUP BY") >= 0 AndAlso pre.LastIndexOf("GROUP BY") > Math.Max(pre.LastIndexOf("ORDER BY"), Math.Max(pre.LastIndexOf("HAVING"), pre.LastIndexOf("SELECT")))
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n … becomes SELECT [DISTINCT] … LIMIT n at the end of that SELECT.</summary>
    Private Sub TopToLimit(ByVal t As List(Of String))
        For i As Integer = 0 To t.Count - 1
            If Upper(t(i)) <> "SELECT" Then Continue For
            Dim j As Integer = If(i + 1 < t.Count AndAlso Upper(t(i + 1)) = "DISTINCT", i + 2, i + 1)
            If j + 1 >= t.Count OrElse Upper(t(j)) <> "TOP" Then Continue For
            Dim n As String = t(j + 1)
            t.RemoveRange(j, 2)
            Dim k As Integer = j, depth As Integer = 0
            While k < t.Count
                If t(k) = "(" Then depth += 1
                If t(k) = ")" Then depth -= 1
                If depth < 0 OrElse (depth = 0 AndAlso Upper(t(k)) = "UNION") Then Exit While
                k += 1
            End While
            ' LIMIT n stops at exactly n rows, whereas Jet's TOP n also returns the rows that tie
            ' with the last one on the ORDER BY; TOP n PERCENT is not taken as a percentage here.
            t.InsertRange(k, {"LIMIT", n})
        Next
    End Sub

    ''' <summary>SELECT … INTO t FROM …: t is created with the column types of the select, then filled.</summary>
    Private Function MakeTable(ByVal t As List(Of String), ByVal con As SqliteConnection) As String
        Dim i As Integer = Find(t, "INTO", 1)
        If i < 0 Then Return Span(t)
        Dim target As String = t(i + 1)
        t.RemoveRange(i, 2)
        Dim cols As New List(Of String)
        Using c As New SqliteCommand("SELECT * FROM (" & Span(t) & ") LIMIT 0", con), r As SqliteDataReader = c.ExecuteReader()
            For k As Integer = 0 To r.FieldCount - 1
                Dim decl As String = r.GetDataTypeName(k)
                cols.Add("[" & r.GetName(k) & "] " & ColType(If(Upper(decl) = "INTEGER", "LONG", decl)))
            Next
        End Using
        Return "CREATE TABLE " & target & " (" & String.Join(", ", cols) & "); INSERT INTO " & target & " " & Span(t)
    End Function

    ''' <summary>
    ''' UPDATE t SET t.c = v: the qualifier goes. UPDATE (a INNER JOIN b ON …) SET a.c = b.v WHERE w:
    ''' the values are selected over the join with a's rowid, and a is updated FROM that select.
    ''' </summary>
    Private Function Update(ByVal t As List(Of String)) As String
        Dim s As Integer = Find(t, "SET", 1)
        If s < 0 Then Throw Unknown()
        Dim w As Integer = Find(t, "WHERE", s)
        If w < 0 Then w = t.Count
        Dim src As List(Of String) = t.GetRange(1, s - 1)
        Dim where As String = Span(t, w)
        Dim cols As New List(Of String), vals As New List(Of String), quals As New List(Of String)
        For Each a As List(Of String) In Items(t, s + 1, w)
            Dim eq As Integer = a.IndexOf("=")
            cols.Add(a(eq - 1))
            vals.Add(Span(a, eq + 1))
            quals.Add(If(eq >= 3 AndAlso a(eq - 2) = ".", Bare(a(eq - 3)), ""))
        Next
        If Not src.Exists(Function(x) Upper(x) = "JOIN" OrElse x = ",") Then
            Return "UPDATE " & Span(src) & " SET " & String.Join(", ", cols.Select(Function(c, k) c & " = " & vals(k))) & " " & where
        End If
        If quals.Distinct(StringComparer.OrdinalIgnoreCase).Count > 1 Then Throw Unknown()
        Dim als As String = If(quals(0) = "", FirstTable(src), quals(0)), table As String = als
        For k As Integer = 2 To src.Count - 1
            If Upper(src(k - 1)) = "AS" AndAlso Bare(src(k)).Equals(als, StringComparison.OrdinalIgnoreCase) Then table = Bare(src(k - 2))
        Next
        Return "UPDATE [" & table & "] SET " & String.Join(", ", cols.Select(Function(c, k) c & " = _j.c" & k)) &
            " FROM (SELECT [" & als & "].rowid AS _r, " & String.Join(", ", vals.Select(Function(v, k) v & " AS c" & k)) &
            " FROM " & Span(src) & " " & where & ") AS _j WHERE [" & table & "].rowid = _j._r"
    End Function

    ''' <summary>DELETE [*|t.*|t] FROM src [WHERE w]; src may be a join or a derived table.</summary>
    Private Function Delete(ByVal t As List(Of String)) As String
        Dim f As Integer = Find(t, "FROM", 1)
        If f < 0 Then Throw Unknown()
        Dim w As Integer = Find(t, "WHERE", f)
        If w < 0 Then w = t.Count
        Dim src As List(Of String) = t.GetRange(f + 1, w - f - 1)
        Dim target As String = If(f > 1 AndAlso t(1) <> "*", Bare(t(1)), FirstTable(src))
        If src.Count = 1 Then Return "DELETE FROM " & src(0) & " " & Span(t, w)
        If src.Exists(Function(x) Upper(x) = "SELECT") Then
            Return "DELETE FROM [" & target & "] WHERE EXISTS (SELECT 1 FROM " & Span(t, f + 1) & ")"
        End If
        Return "DELETE FROM [" & target & "] WHERE rowid IN (SELECT [" & target & "].rowid FROM " & Span(t, f + 1) & ")"
    End Function

    Private Function Ddl(ByVal t As List(Of String), ByVal con As SqliteConnection) As String
        Dim verb As String = Upper(t(0)), unique As Boolean = Upper(t(1)) = "UNIQUE"
        Dim k As Integer = If(unique, 2, 1)
        Select Case verb & " " & Upper(t(k))
            Case "CREATE TABLE"
                Dim defs As List(Of List(Of String)) = Items(t, 4, t.Count - 1)
                Return "CREATE TABLE " & t(2) & " (" & String.Join(", ", defs.Select(Function(d) If(Upper(d(0)) = "CONSTRAINT" OrElse Upper(d(0)) = "PRIMARY", Span(d), ColDef(d)))) & ")"
            Case "CREATE INDEX"
                ' CREATE [UNIQUE] INDEX i ON t (…) [WITH PRIMARY | DISALLOW NULL | IGNORE NULL]
                Dim close As Integer = t.IndexOf(")", k)
                Dim primary As Boolean = t.Skip(close).Any(Function(x) Upper(x) = "PRIMARY")
                Return "CREATE " & If(unique OrElse primary, "UNIQUE ", "") & "INDEX [" & Bare(t(k + 3)) & "$" & Bare(t(k + 1)) & "] ON " & Span(t, k + 3, close + 1)
            Case "CREATE PROC", "CREATE PROCEDURE", "CREATE VIEW"
                Return "CREATE VIEW " & Span(t, 2)
            Case "DROP TABLE"
                Return Span(t)
            Case "DROP INDEX"
                Return "DROP INDEX [" & Bare(t(4)) & "$" & Bare(t(2)) & "]"
            Case "DROP PROC", "DROP PROCEDURE", "DROP VIEW"
                Return "DROP VIEW " & t(2)
            Case "ALTER TABLE"
                Dim table As String = t(2), op As String = Upper(t(3))
                k = If(Upper(t(4)) = "COLUMN", 5, 4)
                If op = "ADD" AndAlso Upper(t(4)) = "CONSTRAINT" AndAlso (Upper(t(6)) = "PRIMARY" OrElse Upper(t(6)) = "UNIQUE") Then
                    Return "CREATE UNIQUE INDEX [" & Bare(table) & "$" & Bare(t(5)) & "] ON " & table & " " & Span(t, t.IndexOf("("))
                ElseIf op = "ADD" AndAlso Upper(t(4)) <> "CONSTRAINT" Then
                    Return String.Join("; ", Items(t, k, t.Count).Select(Function(d) "ALTER TABLE " & table & " ADD COLUMN " & ColDef(d)))
                ElseIf op = "DROP" AndAlso k = 5 Then
                    Return "ALTER TABLE " & table & " DROP COLUMN " & t(5)
                ElseIf op = "ALTER" Then
                    Return Rebuild(con, Bare(table), t.GetRange(k, t.Count - k))
                End If
        End Select
        Throw Unknown()
    End Function

    ''' <summary>A Jet type (TEXT(n), MEMO, BIT, LONG, …) as the SQLite declared type that keeps it.</summary>
    Private Function ColType(ByVal jetType As String) As String
        Dim m As Match = Regex.Match(jetType, "^\s*(\w*)\s*(?:\(\s*(\d+))?")
        Select Case Upper(m.Groups(1).Value)
            Case "TEXT", "VARCHAR", "CHAR"
                ' SQLite's NOCASE folds only ASCII letters, so accented and other non-ASCII
                ' letters still compare with case here, unlike Jet; the length n stays in the
                ' declared type, but SQLite does not enforce it, so longer text is stored whole
                ' where Jet refuses it.
                Return "TEXT(" & If(m.Groups(2).Success, m.Groups(2).Value, "255") & ") COLLATE NOCASE"
            Case "MEMO", "LONGTEXT"
                Return "LONGTEXT COLLATE NOCASE"
            Case "BIT", "YESNO"
                Return "BIT"
            Case "LONG", "INTEGER", "INT"
                Return "INT"
            Case "SMALLINT", "SHORT"
                Return "SMALLINT"
            Case "DOUBLE", "FLOAT", "REAL"
                Return "DOUBLE"
            Case "DATE", "DATETIME"
                Return "DATETIME"
            Case "CURRENCY"
                ' A CURRENCY column takes SQLite's numeric affinity, so values are kept as
                ' integers or floating-point numbers, not as Jet's fixed-point amount with four
                ' decimal places.
                Return "CURRENCY"
            Case "COUNTER", "AUTOINCREMENT"
                ' Unlike Jet, where a COUNTER column is not a key by itself, this makes the column
                ' the table's primary key, so SQLite refuses a table that also declares a PRIMARY
                ' KEY constraint.
                Return "INTEGER PRIMARY KEY AUTOINCREMENT"
            Case ""
                Return ""
        End Select
        Throw New JetException("Type " & jetType & " not translated")
    End Function

    ''' <summary>name type[(n)] [NOT NULL] [DEFAULT v] …; a BIT without a default gets DEFAULT 0, as Jet has no null Yes/No.</summary>
    Private Function ColDef(ByVal d As List(Of String)) As String
        Dim k As Integer = If(d.Count > 2 AndAlso d(2) = "(", d.IndexOf(")") + 1, 2)
        Dim type As String = ColType(Span(d, 1, k))
        If type = "BIT" AndAlso Not d.Exists(Function(x) Upper(x) = "DEFAULT") Then type &= " DEFAULT 0"
        Return d(0) & " " & type & " " & Span(d, k)
    End Function

    ''' <summary>
    ''' ALTER TABLE t ALTER [COLUMN] c type | SET DEFAULT v: SQLite cannot change a column, so t is
    ''' built again with the new definition, filled from the old one, and its indexes made again.
    ''' </summary>
    Private Function Rebuild(ByVal con As SqliteConnection, ByVal table As String, ByVal spec As List(Of String)) As String
        Dim defs As New List(Of String), names As New List(Of String), indexes As New List(Of String)
        Dim col As String = Bare(spec(0))
        Using c As New SqliteCommand("SELECT name, type, dflt_value, pk, ""notnull"" FROM pragma_table_info(@t)", con)
            c.Parameters.AddWithValue("@t", table)
            Using r As SqliteDataReader = c.ExecuteReader()
                While r.Read()
                    Dim name As String = r.GetString(0), type As String = r.GetString(1)
                    Dim def As String = If(r.IsDBNull(2), "", " DEFAULT " & r.GetString(2))
                    If type = "INTEGER" AndAlso r.GetInt32(3) > 0 Then type = "COUNTER"
                    names.Add("[" & name & "]")
                    If Not name.Equals(col, StringComparison.OrdinalIgnoreCase) Then
                        defs.Add("[" & name & "] " & ColType(type) & If(r.GetInt32(4) = 1, " NOT NULL", "") & def)
                    ElseIf Upper(spec(1)) = "SET" AndAlso Upper(spec(2)) = "DEFAULT" Then
                        defs.Add("[" & name & "] " & ColType(type) & " DEFAULT " & Span(spec, 3))
                    Else
                        defs.Add(ColDef(spec))
                    End If
                End While
            End Using
            c.CommandText = "SELECT sql FROM sqlite_master WHERE type = 'index' AND sql IS NOT NULL AND tbl_name = @t COLLATE NOCASE"
            Using r As SqliteDataReader = c.ExecuteReader()
                While r.Read()
                    indexes.Add(r.GetString(0) & "; ")
                End While
            End Using
        End Using
        If defs.Count = 0 Then Throw New JetException("No table " & table)
        Dim q As String = "[" & table & "]", tmp As String = "[" & table & "$new]", list As String = String.Join(", ", names)
        Return "PRAGMA legacy_alter_table = ON; CREATE TABLE " & tmp & " (" & String.Join(", ", defs) & "); INSERT INTO " & tmp & " (" & list & ") SELECT " & list &
            " FROM " & q & "; DROP TABLE " & q & "; ALTER TABLE " & tmp & " RENAME TO " & q & "; " & String.Concat(indexes)
    End Function

    ''' <summary>Attaches another Jet file once per connection and returns its alias.</summary>
    Private Function Attach(ByVal con As SqliteConnection, ByVal file As String) As String
        Dim name As String = "x" & (file.ToLowerInvariant().GetHashCode() And &H7FFFFFFF)
        Using c As New SqliteCommand("SELECT count(*) FROM pragma_database_list WHERE name = @n", con)
            c.Parameters.AddWithValue("@n", name)
            c.Parameters.AddWithValue("@f", file)
            If CLng(c.ExecuteScalar()) > 0 Then Return name
            c.CommandText = "ATTACH @f AS " & name
            Try
                c.ExecuteNonQuery()
            Catch ex As SqliteException
                ' SQLite attaches only outside a transaction: the one begun is committed first and begun again.
                c.CommandText = "COMMIT; ATTACH @f AS " & name & "; BEGIN"
                c.ExecuteNonQuery()
            End Try
        End Using
        Return name
    End Function

    Private Function Allowed(ByVal restrictions() As String, ByVal i As Integer, ByVal value As String) As Boolean
        Return restrictions Is Nothing OrElse restrictions.Length <= i OrElse restrictions(i) Is Nothing OrElse String.Equals(restrictions(i), value, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The OLE DB TABLES, COLUMNS and INDEXES rowsets, with the columns the code reads.</summary>
    Friend Function Schema(ByVal con As SqliteConnection, ByVal collection As String, ByVal r() As String) As DataTable
        ' These rowsets carry only the columns added below, while the provider's rowsets have
        ' more; restrictions are matched without case, and the catalog and schema restrictions are
        ' not checked.
        Dim dt As New DataTable(collection)
        Dim sql As String
        Select Case Upper(collection)
            Case "TABLES"
                dt.Columns.Add("TABLE_NAME") : dt.Columns.Add("TABLE_TYPE")
                ' Tables whose names start with sqlite are left out, and no system tables are
                ' listed, while Jet's TABLES rowset also lists its own system tables with the type
                ' SYSTEM TABLE.
                sql = "SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%'"
            Case "COLUMNS"
                dt.Columns.Add("TABLE_NAME") : dt.Columns.Add("COLUMN_NAME") : dt.Columns.Add("DATA_TYPE", GetType(Integer))
                dt.Columns.Add("CHARACTER_MAXIMUM_LENGTH", GetType(Long)) : dt.Columns.Add("COLUMN_HASDEFAULT", GetType(Boolean)) : dt.Columns.Add("COLUMN_FLAGS", GetType(Long))
                sql = "SELECT m.name, p.name, p.type, p.pk, p.dflt_value IS NOT NULL FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type IN ('table', 'view') AND m.name NOT LIKE 'sqlite%' ORDER BY m.name, p.cid"
            Case "INDEXES"
                dt.Columns.Add("TABLE_NAME") : dt.Columns.Add("INDEX_NAME") : dt.Columns.Add("UNIQUE", GetType(Boolean)) : dt.Columns.Add("COLUMN_NAME")
                sql = "SELECT m.tbl_name, substr(m.name, instr(m.name, '$') + 1), m.sql LIKE 'CREATE UNIQUE%', i.name FROM sqlite_master m, pragma_index_info(m.name) i WHERE m.type = 'index' AND m.sql IS NOT NULL ORDER BY m.name, i.seqno"
            Case Else
                Throw New NotSupportedException("Schema collection " & collection)
        End Select
        Using c As New SqliteCommand(sql, con), rd As SqliteDataReader = c.ExecuteReader()
            While rd.Read()
                Select Case Upper(collection)
                    Case "TABLES"
                        If Allowed(r, 2, rd.GetString(0)) AndAlso Allowed(r, 3, rd.GetString(1)) Then dt.Rows.Add(rd.GetString(0), rd.GetString(1))
                    Case "COLUMNS"
                        If Not (Allowed(r, 2, rd.GetString(0)) AndAlso Allowed(r, 3, rd.GetString(1))) Then Continue While
                        Dim m As Match = Regex.Match(rd.GetString(2), "^(\w*)(?:\((\d+))?")
                        Dim counter As Boolean = Upper(m.Groups(1).Value) = "INTEGER" AndAlso rd.GetInt32(3) > 0
                        Dim code As Integer = Array.IndexOf({"", "SMALLINT", "INT", "DOUBLE", "CURRENCY", "DATETIME", "BIT", "TEXT", "LONGTEXT", "INTEGER"}, Upper(m.Groups(1).Value))
                        code = {0, 2, 3, 5, 6, 7, 11, 130, 203, 3}(Math.Max(code, 0))
                        Dim length As Object = If(code = 130, CObj(CLng(If(m.Groups(2).Success, m.Groups(2).Value, "255"))), If(code = 203, CObj(536870910L), DBNull.Value))
                        dt.Rows.Add(rd.GetString(0), rd.GetString(1), code, length, rd.GetBoolean(4), If(counter, 90L, 106L))
                    Case "INDEXES"
                        If Allowed(r, 2, rd.GetString(1)) AndAlso Allowed(r, 4, rd.GetString(0)) Then dt.Rows.Add(rd.GetString(0), rd.GetString(1), rd.GetInt32(2) <> 0, rd.GetString(3))
                End Select
            End While
        End Using
        Return dt
    End Function

    Friend Function AsDate(ByVal v As Object) As Date
        Return If(TypeOf v Is Date, CDate(v), Date.Parse(CStr(v), CultureInfo.InvariantCulture))
    End Function

End Module

' The Jet functions that SQLite lacks, called as JetIIf, JetIsNull, … (Translate prefixes the names).

''' <summary>A Jet function that gives Null for a Null argument.</summary>
Public MustInherit Class JetScalar
    Inherits SqliteFunction

    Public Overrides Function Invoke(ByVal args() As Object) As Object
        If args.Any(Function(a) TypeOf a Is DBNull) Then Return DBNull.Value
        Return Calc(args)
    End Function

    Protected MustOverride Function Calc(ByVal a() As Object) As Object
End Class

<SqliteFunction(Name:="JetIIf", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class JetIIf
    Inherits SqliteFunction

    Public Overrides Function Invoke(ByVal a() As Object) As Object
        Return If(Not TypeOf a(0) Is DBNull AndAlso CDbl(a(0)) <> 0, a(1), a(2))
    End Function
End Class

<SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class JetIsNull
    Inherits SqliteFunction

    Public Overrides Function Invoke(ByVal a() As Object) As Object
        Return If(TypeOf a(0) Is DBNull, -1, 0)
    End Function
End Class

<SqliteFunction(Name:="JetFormat", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class JetFormat
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        Return If(CStr(a(1)) = "@", CStr(a(0)), Format(a(0), CStr(a(1))))
    End Function
End Class

<SqliteFunction(Name:="JetVal", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class JetVal
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        Return Val(CStr(a(0)))
    End Function
End Class

<SqliteFunction(Name:="JetLeft", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class JetLeft
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        Return Left(CStr(a(0)), CInt(a(1)))
    End Function
End Class

<SqliteFunction(Name:="JetLen", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class JetLen
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        Return Len(CStr(a(0)))
    End Function
End Class

<SqliteFunction(Name:="JetDateDiff", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class JetDateDiff
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        ' Only the three-argument form is registered, so a call that passes Jet's optional first
        ' day of week or first week of year does not match this function.
        Return DateDiff(CStr(a(0)), AsDate(a(1)), AsDate(a(2)))
    End Function
End Class

<SqliteFunction(Name:="JetDateAdd", Arguments:=3, FuncType:=FunctionType.Scalar)>
Public Class JetDateAdd
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        ' The result is text in the stored date form, while Jet's DateAdd gives a date value.
        Return DateAdd(CStr(a(0)), CDbl(a(1)), AsDate(a(2))).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function
End Class

<SqliteFunction(Name:="JetYear", Arguments:=1, FuncType:=FunctionType.Scalar)>
Public Class JetYear
    Inherits JetScalar

    Protected Overrides Function Calc(ByVal a() As Object) As Object
        Return Year(AsDate(a(0)))
    End Function
End Class

<SqliteFunction(Name:="JetFirst", Arguments:=1, FuncType:=FunctionType.Aggregate)>
Public Class JetFirst
    Inherits SqliteFunction

    Public Overrides Sub [Step](ByVal a() As Object, ByVal stepNumber As Integer, ByRef contextData As Object)
        If contextData Is Nothing Then contextData = a(0)
    End Sub

    Public Overrides Function Final(ByVal contextData As Object) As Object
        Return contextData
    End Function
End Class
