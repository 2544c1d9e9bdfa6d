' Stand-in for the Jet SQL dialect of System.Data.OleDb (Microsoft.Jet.OLEDB.4.0): turns the Access SQL
' that the program sends into SQLite's before Mono.Data.Sqlite runs it. Literal-aware; given SQL is not
' touched in the program's files, only here on its way to SQLite.
'   @name / @@name  -> ?  (OLE DB binds by position)      @@IDENTITY -> last_insert_rowid()
'   text + text, text & text -> ||                         "text" -> 'text'
'   SELECT TOP n ... -> SELECT ... LIMIT n                 Left(x, n) -> substr(x, 1, n)    Len() -> length()
'   UPDATE a INNER JOIN b ON .. SET b.c = e WHERE w -> WITH m AS (SELECT b.rowid, e FROM a INNER JOIN b ON .. WHERE w) UPDATE b SET c = (e of m)
'   SELECT x AS LinkID, .. & LinkID -> the name of another column of the same list is replaced by its expression
'   INSERT INTO t SELECT x, y FROM ..  -> INSERT INTO t (x, y) SELECT ..  (Jet appends by field name)
' IsDate, Month, CStr and a Jet LIKE (case-insensitive, % _ [a-z] [!a-z]) are SQLite functions below.
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Enum Kind
            Space
            Word
            Str
            Bracket
            Param
            Num
            Op
        End Enum

        Private Class Tok
            Public K As Kind
            Public T As String
            Public Sub New(ByVal k As Kind, ByVal t As String)
                Me.K = k
                Me.T = t
            End Sub
        End Class

        Private Shared _registered As Boolean = False

        ''' <summary>Registers the Jet functions with SQLite once per process.</summary>
        Friend Shared Sub RegisterFunctions()
            If _registered Then Exit Sub
            SqliteFunction.RegisterFunction(GetType(JetIsDate))
            SqliteFunction.RegisterFunction(GetType(JetMonth))
            SqliteFunction.RegisterFunction(GetType(JetCStr))
            SqliteFunction.RegisterFunction(GetType(JetLike))
            _registered = True
        End Sub

        ''' <summary>Returns the SQLite text of a Jet statement and the number of ? markers in it.</summary>
        Friend Shared Function Translate(ByVal sql As String, ByRef markers As Integer) As String
            Dim toks As List(Of Tok) = Tokenize(sql)
            markers = 0
            For Each t As Tok In toks
                Select Case t.K
                    Case Kind.Param
                        If String.Compare(t.T, "@@IDENTITY", True) = 0 Then
                            t.K = Kind.Word : t.T = "last_insert_rowid()"
                        Else
                            t.T = "?" : markers += 1
                        End If
                    Case Kind.Op
                        If t.T = "+" OrElse t.T = "&" Then t.T = "||"
                End Select
            Next
            ' Trailing ; and spaces
            Do While toks.Count > 0 AndAlso (toks(toks.Count - 1).K = Kind.Space OrElse toks(toks.Count - 1).T = ";")
                toks.RemoveAt(toks.Count - 1)
            Loop
            Functions(toks)
            Top(toks)
            Dim first As String = FirstWord(toks)
            If first = "UPDATE" Then
                Dim s As String = UpdateJoin(toks)
                If s IsNot Nothing Then Return s
            ElseIf first = "INSERT" Then
                InsertSelect(toks)
            ElseIf first = "SELECT" Then
                SelectAliases(toks)
            End If
            Return Join(toks, 0, toks.Count)
        End Function

        Private Shared Function Tokenize(ByVal s As String) As List(Of Tok)
            Dim l As New List(Of Tok)
            Dim i As Integer = 0
            Do While i < s.Length
                Dim c As Char = s(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    Do While j < s.Length AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : Loop
                    l.Add(New Tok(Kind.Space, " "))
                ElseIf c = "'"c OrElse c = """"c Then
                    ' quoted text; a doubled quote stays inside
                    Dim sb As New StringBuilder
                    Do
                        If j >= s.Length Then Exit Do
                        If s(j) = c Then
                            If j + 1 < s.Length AndAlso s(j + 1) = c Then
                                sb.Append(c) : j += 2 : Continue Do
                            End If
                            j += 1 : Exit Do
                        End If
                        sb.Append(s(j)) : j += 1
                    Loop
                    l.Add(New Tok(Kind.Str, "'" & sb.ToString.Replace("'", "''") & "'"))
                ElseIf c = "["c Then
                    j = s.IndexOf("]"c, i)
                    If j < 0 Then j = s.Length - 1
                    j += 1
                    l.Add(New Tok(Kind.Bracket, s.Substring(i, j - i)))
                ElseIf c = "@"c Then
                    Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "@"c) : j += 1 : Loop
                    l.Add(New Tok(Kind.Param, s.Substring(i, j - i)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "$"c) : j += 1 : Loop
                    l.Add(New Tok(Kind.Word, s.Substring(i, j - i)))
                ElseIf Char.IsDigit(c) Then
                    Do While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "."c) : j += 1 : Loop
                    l.Add(New Tok(Kind.Num, s.Substring(i, j - i)))
                Else
                    If j < s.Length AndAlso "<>=!|".IndexOf(c) >= 0 AndAlso "<>=|".IndexOf(s(j)) >= 0 Then j += 1
                    l.Add(New Tok(Kind.Op, s.Substring(i, j - i)))
                End If
                i = j
            Loop
            Return l
        End Function

        Private Shared Function Join(ByVal toks As List(Of Tok), ByVal a As Integer, ByVal b As Integer) As String
            Dim sb As New StringBuilder
            For i As Integer = a To b - 1
                sb.Append(toks(i).T)
            Next
            Return sb.ToString.Trim
        End Function

        Private Shared Function IsWord(ByVal t As Tok, ByVal w As String) As Boolean
            Return t.K = Kind.Word AndAlso String.Compare(t.T, w, True) = 0
        End Function

        Private Shared Function NextSolid(ByVal toks As List(Of Tok), ByVal i As Integer) As Integer
            i += 1
            Do While i < toks.Count AndAlso toks(i).K = Kind.Space : i += 1 : Loop
            Return i
        End Function

        Private Shared Function FirstWord(ByVal toks As List(Of Tok)) As String
            Dim i As Integer = NextSolid(toks, -1)
            If i < toks.Count AndAlso toks(i).K = Kind.Word Then Return toks(i).T.ToUpperInvariant
            Return ""
        End Function

        ''' <summary>Index of the closing parenthesis that matches the one at i.</summary>
        Private Shared Function Closing(ByVal toks As List(Of Tok), ByVal i As Integer) As Integer
            Dim depth As Integer = 0
            For j As Integer = i To toks.Count - 1
                If toks(j).T = "(" Then depth += 1
                If toks(j).T = ")" Then
                    depth -= 1
                    If depth = 0 Then Return j
                End If
            Next
            Return toks.Count - 1
        End Function

        ''' <summary>Index of the first word w at parenthesis depth 0 from a, or -1.</summary>
        Private Shared Function TopLevel(ByVal toks As List(Of Tok), ByVal w As String, ByVal a As Integer) As Integer
            Dim depth As Integer = 0
            For j As Integer = a To toks.Count - 1
                If toks(j).T = "(" Then depth += 1
                If toks(j).T = ")" Then depth -= 1
                If depth = 0 AndAlso IsWord(toks(j), w) Then Return j
            Next
            Return -1
        End Function

        ' Left(x, n) -> substr(x, 1, n); Len(x) -> length(x)
        Private Shared Sub Functions(ByVal toks As List(Of Tok))
            For i As Integer = 0 To toks.Count - 1
                If toks(i).K <> Kind.Word Then Continue For
                Dim p As Integer = i + 1
                If p >= toks.Count OrElse toks(p).T <> "(" Then Continue For
                If IsWord(toks(i), "len") Then
                    toks(i).T = "length"
                ElseIf IsWord(toks(i), "left") Then
                    toks(i).T = "substr"
                    Dim e As Integer = Closing(toks, p)
                    Dim depth As Integer = 0
                    For j As Integer = p To e
                        If toks(j).T = "(" Then depth += 1
                        If toks(j).T = ")" Then depth -= 1
                        If depth = 1 AndAlso toks(j).T = "," Then
                            toks(j).T = ",1,"
                            Exit For
                        End If
                    Next
                End If
            Next
        End Sub

        ' SELECT TOP n ... -> SELECT ... LIMIT n
        Private Shared Sub Top(ByVal toks As List(Of Tok))
            For i As Integer = 0 To toks.Count - 1
                If Not IsWord(toks(i), "TOP") Then Continue For
                Dim n As Integer = NextSolid(toks, i)
                If n >= toks.Count OrElse toks(n).K <> Kind.Num Then Continue For
                Dim limit As String = toks(n).T
                toks(i).T = "" : toks(n).T = ""
                toks.Add(New Tok(Kind.Word, " LIMIT " & limit))
                Exit For
            Next
        End Sub

        ' UPDATE <tables joined> SET q.col = e [WHERE w]: the rows of the joins are gathered first, then the table
        ' that q names takes their values (rowids of a join inside UPDATE ... FROM are not reliable in SQLite)
        Private Shared Function UpdateJoin(ByVal toks As List(Of Tok)) As String
            Dim u As Integer = NextSolid(toks, -1)
            Dim s As Integer = TopLevel(toks, "SET", u + 1)
            Dim j As Integer = TopLevel(toks, "JOIN", u + 1)
            If s < 0 OrElse j < 0 OrElse j > s Then Return Nothing
            Dim w As Integer = TopLevel(toks, "WHERE", s + 1)
            Dim setEnd As Integer = If(w < 0, toks.Count, w)
            ' the qualifier of the first column set names the table that is updated
            Dim q As Integer = NextSolid(toks, s)
            If q + 2 >= toks.Count OrElse toks(q + 1).T <> "." Then Return Nothing
            Dim qual As String = toks(q).T
            Dim table As String = qual
            For i As Integer = u + 1 To s - 1
                If IsWord(toks(i), "AS") Then
                    Dim a As Integer = NextSolid(toks, i)
                    If a < s AndAlso String.Compare(toks(a).T, qual, True) = 0 Then
                        Dim t As Integer = i - 1
                        Do While t > u AndAlso toks(t).K = Kind.Space : t -= 1 : Loop
                        table = toks(t).T
                    End If
                End If
            Next
            ' col = value pairs, split at commas and the first = outside parentheses
            Dim cols As New List(Of String)
            Dim vals As New List(Of String)
            Dim depth As Integer = 0
            Dim a0 As Integer = s + 1
            Dim eq As Integer = -1
            For i As Integer = s + 1 To setEnd
                If i < setEnd AndAlso toks(i).T = "(" Then depth += 1
                If i < setEnd AndAlso toks(i).T = ")" Then depth -= 1
                If depth = 0 AndAlso i < setEnd AndAlso toks(i).T = "=" AndAlso eq < 0 Then eq = i
                If depth = 0 AndAlso (i = setEnd OrElse toks(i).T = ",") Then
                    If eq < 0 Then Return Nothing
                    Dim c As String = Join(toks, a0, eq)
                    cols.Add(c.Substring(c.LastIndexOf("."c) + 1))
                    vals.Add(Join(toks, eq + 1, i))
                    a0 = i + 1 : eq = -1
                End If
            Next
            Dim sql As New StringBuilder("WITH jet_m AS MATERIALIZED (SELECT " & qual & ".rowid AS jet_id")
            For i As Integer = 0 To vals.Count - 1
                sql.Append(", " & vals(i) & " AS jet_v" & i)
            Next
            ' Jet brackets a join inside a join, but SQLite hides the rowids of the tables inside brackets, so
            ' "a INNER JOIN (b INNER JOIN c ON x) ON y" is written flat: "a INNER JOIN b INNER JOIN c ON x AND (y)"
            sql.Append(" FROM " & Text.RegularExpressions.Regex.Replace(Join(toks, u + 1, s), "INNER JOIN\s*\((.*)\)\s*ON\b(.*)$", "INNER JOIN $1 AND ($2)", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline))
            If w >= 0 Then sql.Append(" WHERE " & Join(toks, w + 1, toks.Count))
            sql.Append(") UPDATE " & table & " SET ")
            For i As Integer = 0 To cols.Count - 1
                sql.Append(If(i > 0, ", ", "") & cols(i) & " = (SELECT jet_v" & i & " FROM jet_m WHERE jet_id = " & table & ".rowid)")
            Next
            sql.Append(" WHERE rowid IN (SELECT jet_id FROM jet_m)")
            Return sql.ToString
        End Function

        ' Jet lets a SELECT list use the name given to another of its columns (x AS LinkID, ... & LinkID);
        ' SQLite does not, so such a name is replaced by the expression it names.
        Private Shared Sub SelectAliases(ByVal toks As List(Of Tok))
            Dim sel As Integer = NextSolid(toks, -1)
            Dim from As Integer = TopLevel(toks, "FROM", sel + 1)
            If from < 0 Then Exit Sub
            Dim items As New List(Of Integer())
            Dim depth As Integer = 0
            Dim a0 As Integer = sel + 1
            For i As Integer = sel + 1 To from
                If toks(i).T = "(" Then depth += 1
                If toks(i).T = ")" Then depth -= 1
                If depth = 0 AndAlso (i = from OrElse toks(i).T = ",") Then
                    items.Add(New Integer() {a0, i})
                    a0 = i + 1
                End If
            Next
            Dim names As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each it As Integer() In items
                Dim asAt As Integer = -1
                For i As Integer = it(0) To it(1) - 1
                    If IsWord(toks(i), "AS") Then asAt = i
                Next
                If asAt < 0 Then Continue For
                Dim n As Integer = NextSolid(toks, asAt)
                Dim expr As String = Join(toks, it(0), asAt)
                If n < it(1) AndAlso Not expr.EndsWith(toks(n).T, StringComparison.OrdinalIgnoreCase) Then names(toks(n).T) = "(" & expr & ")"
            Next
            ' Jet names a column t.c "c"; SQLite does too, but not always after a RIGHT JOIN ("c:2"),
            ' so a t.c whose c no other column of the list has gets that name given.
            Dim plain As New List(Of Integer)
            For Each it As Integer() In items
                Dim s As New List(Of Integer)
                For i As Integer = it(0) To it(1) - 1
                    If toks(i).K <> Kind.Space AndAlso Not IsWord(toks(i), "DISTINCT") Then s.Add(i)
                Next
                If s.Count = 3 AndAlso toks(s(1)).T = "." AndAlso toks(s(2)).K = Kind.Word Then plain.Add(s(2))
            Next
            For Each p As Integer In plain
                Dim c As String = toks(p).T
                If plain.Where(Function(q) String.Compare(toks(q).T, c, True) = 0).Count = 1 AndAlso Not names.ContainsKey(c) Then toks(p).T = c & " AS " & c
            Next
            If names.Count = 0 Then Exit Sub
            For Each it As Integer() In items
                For i As Integer = it(0) To it(1) - 1
                    If toks(i).K <> Kind.Word OrElse Not names.ContainsKey(toks(i).T) Then Continue For
                    If i > 0 AndAlso (toks(i - 1).T = "." OrElse IsWord(toks(NextSolidBack(toks, i)), "AS")) Then Continue For
                    If i + 1 < toks.Count AndAlso (toks(i + 1).T = "." OrElse toks(i + 1).T = "(") Then Continue For
                    toks(i).T = names(toks(i).T)
                Next
            Next
        End Sub

        Private Shared Function NextSolidBack(ByVal toks As List(Of Tok), ByVal i As Integer) As Integer
            i -= 1
            Do While i > 0 AndAlso toks(i).K = Kind.Space : i -= 1 : Loop
            Return Math.Max(i, 0)
        End Function

        ' INSERT INTO t SELECT a, b FROM ... : Jet appends by field name, SQLite needs the columns named
        Private Shared Sub InsertSelect(ByVal toks As List(Of Tok))
            Dim i As Integer = NextSolid(toks, NextSolid(toks, -1))
            If i >= toks.Count OrElse Not IsWord(toks(i), "INTO") Then Exit Sub
            Dim t As Integer = NextSolid(toks, i)
            Dim sel As Integer = NextSolid(toks, t)
            If sel >= toks.Count OrElse Not IsWord(toks(sel), "SELECT") Then Exit Sub
            Dim from As Integer = TopLevel(toks, "FROM", sel + 1)
            If from < 0 Then Exit Sub
            Dim names As New List(Of String)
            Dim last As String = ""
            Dim depth As Integer = 0
            For j As Integer = sel + 1 To from
                If toks(j).T = "(" Then depth += 1
                If toks(j).T = ")" Then depth -= 1
                If depth = 0 AndAlso (toks(j).T = "," OrElse j = from) Then
                    names.Add(last)
                ElseIf depth = 0 AndAlso (toks(j).K = Kind.Word OrElse toks(j).K = Kind.Bracket) Then
                    last = toks(j).T
                End If
            Next
            toks(sel).T = "(" & String.Join(",", names) & ") " & toks(sel).T
        End Sub

        ''' <summary>Jet LIKE: % and _ wildcards, [a-z] and [!a-z] classes, case-insensitive.</summary>
        Friend Shared Function JetLikeMatch(ByVal pattern As String, ByVal value As String) As Boolean
            Dim rx As New StringBuilder("^")
            Dim i As Integer = 0
            Do While i < pattern.Length
                Dim c As Char = pattern(i)
                If c = "%"c Then
                    rx.Append(".*")
                ElseIf c = "_"c Then
                    rx.Append(".")
                ElseIf c = "["c AndAlso pattern.IndexOf("]"c, i + 1) > i + 1 Then
                    Dim e As Integer = pattern.IndexOf("]"c, i + 1)
                    Dim cls As String = pattern.Substring(i + 1, e - i - 1)
                    Dim neg As Boolean = cls.StartsWith("!")
                    If neg Then cls = cls.Substring(1)
                    rx.Append(If(neg, "[^", "["))
                    For Each ch As Char In cls
                        rx.Append(If(ch = "-"c, "-", Text.RegularExpressions.Regex.Escape(ch.ToString)))
                    Next
                    rx.Append("]")
                    i = e
                Else
                    rx.Append(Text.RegularExpressions.Regex.Escape(c.ToString))
                End If
                i += 1
            Loop
            rx.Append("$")
            Return Text.RegularExpressions.Regex.IsMatch(value, rx.ToString,
                Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
        End Function

    End Class

    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLike
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse args(1) Is Nothing OrElse IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Return If(JetSql.JetLikeMatch(Convert.ToString(args(0)), Convert.ToString(args(1))), 1, 0)
        End Function
    End Class

    <SqliteFunction(Name:="isdate", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return 0
            Return If(Information.IsDate(Convert.ToString(args(0))), 1, 0)
        End Function
    End Class

    <SqliteFunction(Name:="month", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetMonth
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return DateAndTime.Month(CDate(Convert.ToString(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="cstr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Return Convert.ToString(args(0))
        End Function
    End Class

End Namespace
