' stubs/Jet/JetSql.vb -- stand-in for the Access (Jet/ACE) SQL dialect: turns Jet SQL into SQLite SQL
' and gives SQLite the Jet functions the program's queries call (Val, Mid, Left, Len, Str, Format,
' First). IIf, LTrim and RTrim are SQLite's own functions, with the same meaning.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Module JetSql

    Private Enum Tk
        Space
        Word
        Number
        Str
        Bracket
        DateLit
        Punct
    End Enum

    Private Class Token
        Public Kind As Tk
        Public Text As String
        Public Sub New(ByVal k As Tk, ByVal t As String)
            Kind = k
            Text = t
        End Sub
    End Class

    Private registered As Boolean

    ' Registers the Jet functions with Mono.Data.Sqlite; each connection opened later gets them.
    Public Sub RegisterFunctions()
        If registered Then Return
        registered = True
        SqliteFunction.RegisterFunction(GetType(JetVal))
        SqliteFunction.RegisterFunction(GetType(JetMid))
        SqliteFunction.RegisterFunction(GetType(JetLeft))
        SqliteFunction.RegisterFunction(GetType(JetLen))
        SqliteFunction.RegisterFunction(GetType(JetStr))
        SqliteFunction.RegisterFunction(GetType(JetFormat))
        SqliteFunction.RegisterFunction(GetType(JetFirst))
    End Sub

    ' Jet SQL in, SQLite SQL out. attach(path) attaches another Access file and returns its schema.
    Public Function Translate(ByVal sql As String, ByVal attach As Func(Of String, String)) As String
        Dim toks As List(Of Token) = Rewrite(Tokenize(sql), attach)
        Dim first As Integer = NextSig(toks, -1)
        If first < 0 Then Return sql
        Select Case toks(first).Text.ToUpperInvariant()
            Case "DELETE" : DeleteStar(toks, first)
            Case "SELECT" : SelectTopInto(toks, first)
            Case "CREATE" : CreateIndex(toks, first)
            Case "UPDATE" : Return UpdateJoin(toks, first)
        End Select
        Return Concat(toks, 0, toks.Count)
    End Function

    ' ---- tokens ----

    Private Function Tokenize(ByVal s As String) As List(Of Token)
        Dim r As New List(Of Token)
        Dim i As Integer = 0
        While i < s.Length
            Dim c As Char = s(i)
            Dim j As Integer = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < s.Length AndAlso Char.IsWhiteSpace(s(j))
                    j += 1
                End While
                r.Add(New Token(Tk.Space, s.Substring(i, j - i)))
            ElseIf c = "'"c OrElse c = """"c Then
                ' a doubled quote stays inside the literal
                While j < s.Length
                    If s(j) = c Then
                        If j + 1 < s.Length AndAlso s(j + 1) = c Then
                            j += 2
                            Continue While
                        End If
                        j += 1
                        Exit While
                    End If
                    j += 1
                End While
                Dim t As String = s.Substring(i, j - i)
                If c = """"c Then
                    Dim inner As String = t.Substring(1, Math.Max(0, t.Length - 2)).Replace("""""", """")
                    t = "'" & inner.Replace("'", "''") & "'"
                End If
                r.Add(New Token(Tk.Str, t))
            ElseIf c = "["c OrElse c = "#"c Then
                Dim close As Char = If(c = "["c, "]"c, "#"c)
                j = s.IndexOf(close, i + 1)
                j = If(j < 0, s.Length, j + 1)
                r.Add(New Token(If(c = "["c, Tk.Bracket, Tk.DateLit), s.Substring(i, j - i)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c)
                    j += 1
                End While
                r.Add(New Token(Tk.Word, s.Substring(i, j - i)))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso j < s.Length AndAlso Char.IsDigit(s(j))) Then
                While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c)
                    j += 1
                End While
                If j + 1 < s.Length AndAlso (s(j) = "E"c OrElse s(j) = "e"c) AndAlso
                   (Char.IsDigit(s(j + 1)) OrElse ((s(j + 1) = "-"c OrElse s(j + 1) = "+"c) AndAlso j + 2 < s.Length AndAlso Char.IsDigit(s(j + 2)))) Then
                    j += 2
                    While j < s.Length AndAlso Char.IsDigit(s(j))
                        j += 1
                    End While
                End If
                r.Add(New Token(Tk.Number, s.Substring(i, j - i)))
            Else
                If j < s.Length Then
                    Dim two As String = s.Substring(i, 2)
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "||" OrElse two = "!=" Then j += 1
                End If
                r.Add(New Token(Tk.Punct, s.Substring(i, j - i)))
            End If
            i = j
        End While
        Return r
    End Function

    Private Function NextSig(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
        For k As Integer = i + 1 To toks.Count - 1
            If toks(k).Kind <> Tk.Space Then Return k
        Next
        Return -1
    End Function

    Private Function PrevSig(ByVal toks As List(Of Token), ByVal i As Integer) As Integer
        For k As Integer = i - 1 To 0 Step -1
            If toks(k).Kind <> Tk.Space Then Return k
        Next
        Return -1
    End Function

    Private Function IsWord(ByVal toks As List(Of Token), ByVal i As Integer, ByVal w As String) As Boolean
        Return i >= 0 AndAlso i < toks.Count AndAlso toks(i).Kind = Tk.Word AndAlso
               String.Equals(toks(i).Text, w, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function IsPunct(ByVal toks As List(Of Token), ByVal i As Integer, ByVal p As String) As Boolean
        Return i >= 0 AndAlso i < toks.Count AndAlso toks(i).Kind = Tk.Punct AndAlso toks(i).Text = p
    End Function

    Private Function Concat(ByVal toks As List(Of Token), ByVal a As Integer, ByVal b As Integer) As String
        Dim sb As New StringBuilder
        For k As Integer = a To b - 1
            sb.Append(toks(k).Text)
        Next
        Return sb.ToString()
    End Function

    ' ---- token rewrites: dates, True/False, other files, [a.b], Left(, & and text + ----

    Private Function Rewrite(ByVal toks As List(Of Token), ByVal attach As Func(Of String, String)) As List(Of Token)
        Dim r As New List(Of Token)
        Dim aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To toks.Count - 1
            Dim t As Token = toks(i)
            Dim p As Integer = PrevSig(toks, i)
            Dim n As Integer = NextSig(toks, i)
            Select Case t.Kind
                Case Tk.DateLit
                    r.Add(New Token(Tk.Str, "'" & JetDate(t.Text) & "'"))
                    Continue For
                Case Tk.Bracket
                    Dim inner As String = t.Text.Trim("["c, "]"c)
                    Dim m As Match = Regex.Match(inner, "(?:^\s*;|^\s*MS Access\s*;).*?DATABASE\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
                    If m.Success Then
                        ' [;PWD=..;DATABASE=<path>] or [MS Access;Database=<path>;pwd=..] names a table's file
                        Dim path As String = m.Groups(1).Value.Trim()
                        If Not aliases.ContainsKey(path) Then aliases(path) = attach(path)
                        r.Add(New Token(Tk.Word, aliases(path)))
                        Continue For
                    End If
                    m = Regex.Match(inner, "^(\w+)\.(\w+)$")
                    If m.Success Then
                        ' [a.type] is column type of a
                        r.Add(New Token(Tk.Word, m.Groups(1).Value))
                        r.Add(New Token(Tk.Punct, "."))
                        r.Add(New Token(Tk.Bracket, "[" & m.Groups(2).Value & "]"))
                        Continue For
                    End If
                Case Tk.Word
                    If Not IsPunct(toks, p, ".") AndAlso Not IsPunct(toks, n, ".") Then
                        If String.Equals(t.Text, "true", StringComparison.OrdinalIgnoreCase) Then
                            r.Add(New Token(Tk.Number, "-1"))
                            Continue For
                        ElseIf String.Equals(t.Text, "false", StringComparison.OrdinalIgnoreCase) Then
                            r.Add(New Token(Tk.Number, "0"))
                            Continue For
                        ElseIf String.Equals(t.Text, "left", StringComparison.OrdinalIgnoreCase) AndAlso IsPunct(toks, n, "(") Then
                            ' SQLite reads a bare LEFT as the join word
                            r.Add(New Token(Tk.Bracket, "[left]"))
                            Continue For
                        End If
                    End If
                Case Tk.Punct
                    If t.Text = "&" Then
                        ' SQLite's || gives NULL when either side is NULL, unlike Jet's &, which
                        ' treats a Null operand as empty text.
                        r.Add(New Token(Tk.Punct, "||"))
                        Continue For
                    End If
                    ' Only a + next to a quoted literal becomes ||, so + between two text columns
                    ' stays SQLite addition, whereas Jet joins text whenever an operand is text.
                    If t.Text = "+" AndAlso ((p >= 0 AndAlso toks(p).Kind = Tk.Str) OrElse (n >= 0 AndAlso toks(n).Kind = Tk.Str)) Then
                        ' + with a text operand joins text in Jet
                        r.Add(New Token(Tk.Punct, "||"))
                        Continue For
                    End If
            End Select
            r.Add(t)
        Next
        Return r
    End Function

    ' #mm/dd/yyyy# (also - or . between the parts), month first, as the storage text.
    Private Function JetDate(ByVal lit As String) As String
        Dim parts() As String = lit.Trim("#"c).Trim().Split(New Char() {"/"c, "-"c, "."c})
        ' Only a month/day/year literal without a time is read here; Jet also accepts a year-first
        ' date and a time part inside # #, which here fail in CInt or in the Date constructor.
        Dim d As New Date(CInt(parts(2)), CInt(parts(0)), CInt(parts(1)))
        Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ' ---- statement rewrites ----

    ' DELETE * FROM t / DELETE t.* FROM t -> DELETE FROM t
    Private Sub DeleteStar(ByVal toks As List(Of Token), ByVal first As Integer)
        Dim a As Integer = NextSig(toks, first)
        If IsPunct(toks, a, "*") Then
            toks.RemoveRange(first + 1, a - first)
        ElseIf a >= 0 AndAlso IsPunct(toks, NextSig(toks, a), ".") AndAlso IsPunct(toks, NextSig(toks, NextSig(toks, a)), "*") Then
            toks.RemoveRange(first + 1, NextSig(toks, NextSig(toks, a)) - first)
        End If
    End Sub

    ' SELECT TOP n ... -> SELECT ... LIMIT n; SELECT ... INTO t FROM ... -> CREATE TABLE t AS SELECT ... FROM ...
    Private Sub SelectTopInto(ByVal toks As List(Of Token), ByVal first As Integer)
        Dim a As Integer = NextSig(toks, first)
        If IsWord(toks, a, "TOP") AndAlso toks(NextSig(toks, a)).Kind = Tk.Number Then
            Dim n As Integer = NextSig(toks, a)
            Dim limit As String = toks(n).Text
            toks.RemoveRange(first + 1, n - first)
            Dim e As Integer = toks.Count
            While e > 0 AndAlso (toks(e - 1).Kind = Tk.Space OrElse IsPunct(toks, e - 1, ";"))
                e -= 1
            End While
            ' LIMIT stops at exactly n rows, whereas Jet's TOP n also returns rows tied with the
            ' last one under ORDER BY; TOP n PERCENT is not read as a share here, and a TOP after
            ' DISTINCT is left as it is.
            toks.Insert(e, New Token(Tk.Word, " LIMIT " & limit))
        End If
        Dim depth As Integer = 0
        For k As Integer = first + 1 To toks.Count - 1
            If IsPunct(toks, k, "(") Then depth += 1
            If IsPunct(toks, k, ")") Then depth -= 1
            If depth = 0 AndAlso IsWord(toks, k, "FROM") Then Exit For
            If depth = 0 AndAlso IsWord(toks, k, "INTO") Then
                Dim t As Integer = NextSig(toks, k)
                Dim target As String = toks(t).Text
                toks.RemoveRange(k, t - k + 1)
                toks.Insert(first, New Token(Tk.Word, "CREATE TABLE " & target & " AS "))
                Exit For
            End If
        Next
    End Sub

    ' CREATE INDEX X ON t (...) -> CREATE INDEX t__X ON t (...)
    Private Sub CreateIndex(ByVal toks As List(Of Token), ByVal first As Integer)
        Dim a As Integer = NextSig(toks, first)
        If Not IsWord(toks, a, "INDEX") Then Return
        Dim x As Integer = NextSig(toks, a)
        Dim o As Integer = NextSig(toks, x)
        Dim t As Integer = NextSig(toks, o)
        If Not IsWord(toks, o, "ON") OrElse t < 0 Then Return
        ' SQLite index names are shared by the whole file while Jet's belong to one table, so the
        ' stored name joins both, e.g. CREATE INDEX PK ON Emp becomes Emp__PK; Translate rewrites
        ' no DROP INDEX to match.
        toks(x) = New Token(Tk.Bracket, "[" & toks(t).Text.Trim("["c, "]"c) & "__" & toks(x).Text.Trim("["c, "]"c) & "]")
    End Sub

    ' UPDATE (a INNER JOIN b ON c1) INNER JOIN c ON c2 SET a.x = e, ... WHERE w
    '   -> UPDATE a SET x = e, ... FROM b, c WHERE (c1) AND (c2) AND (w)
    ' Jet applies a join update once per joined row, so SET a.x = a.x + e with several matching
    ' rows adds e of each; that form becomes x = a.x + jet_d.v with jet_d the sums of (0 + e) by target row.
    ' The program's join updates are all INNER JOINs; a LEFT JOIN here is read as an inner one.
    Private Function UpdateJoin(ByVal toks As List(Of Token), ByVal first As Integer) As String
        Dim setAt As Integer = -1, whereAt As Integer = -1, hasJoin As Boolean = False
        Dim depth As Integer = 0
        For k As Integer = first + 1 To toks.Count - 1
            If IsPunct(toks, k, "(") Then depth += 1
            If IsPunct(toks, k, ")") Then depth -= 1
            If setAt < 0 AndAlso IsWord(toks, k, "JOIN") Then hasJoin = True
            If depth = 0 AndAlso setAt < 0 AndAlso IsWord(toks, k, "SET") Then setAt = k
            If depth = 0 AndAlso setAt >= 0 AndAlso IsWord(toks, k, "WHERE") Then
                whereAt = k
                Exit For
            End If
        Next
        If Not hasJoin OrElse setAt < 0 Then Return Concat(toks, 0, toks.Count)

        ' the source without the parentheses that group joins
        Dim src As New List(Of Token)
        Dim structural As New Stack(Of Boolean)
        Dim prev As Token = Nothing
        For k As Integer = first + 1 To setAt - 1
            Dim t As Token = toks(k)
            Dim isOpen As Boolean = t.Kind = Tk.Punct AndAlso t.Text = "("
            Dim skip As Boolean = False
            If isOpen Then
                skip = prev Is Nothing OrElse (prev.Kind = Tk.Word AndAlso String.Equals(prev.Text, "JOIN", StringComparison.OrdinalIgnoreCase)) OrElse
                       (prev.Kind = Tk.Punct AndAlso prev.Text = "(" AndAlso structural.Count > 0 AndAlso structural.Peek())
                structural.Push(skip)
            ElseIf t.Kind = Tk.Punct AndAlso t.Text = ")" AndAlso structural.Count > 0 Then
                skip = structural.Pop()
            End If
            If t.Kind <> Tk.Space Then prev = t
            If Not skip Then src.Add(t)
        Next

        ' split into table references and ON conditions
        Dim refs As New List(Of String), conds As New List(Of String)
        Dim cur As New List(Of Token), inCond As Boolean = False
        depth = 0
        Dim flush = Sub()
                        Dim s As String = Concat(cur, 0, cur.Count).Trim()
                        If inCond Then conds.Add("(" & s & ")") Else refs.Add(s)
                        cur.Clear()
                    End Sub
        For k As Integer = 0 To src.Count - 1
            Dim t As Token = src(k)
            If t.Kind = Tk.Punct AndAlso t.Text = "(" Then depth += 1
            If t.Kind = Tk.Punct AndAlso t.Text = ")" Then depth -= 1
            If depth = 0 AndAlso t.Kind = Tk.Word Then
                Dim w As String = t.Text.ToUpperInvariant()
                If w = "INNER" OrElse w = "LEFT" OrElse w = "RIGHT" OrElse w = "OUTER" Then Continue For
                If w = "JOIN" Then
                    flush()
                    inCond = False
                    Continue For
                End If
                If w = "ON" AndAlso Not inCond Then
                    flush()
                    inCond = True
                    Continue For
                End If
            End If
            cur.Add(t)
        Next
        flush()

        ' the target's own names: its alias, else its table name
        Dim target As String = refs(0)
        refs.RemoveAt(0)
        Dim names As New List(Of String)
        Dim tparts() As String = Regex.Split(target, "\s+")
        If tparts.Length > 1 Then names.Add(tparts(tparts.Length - 1).Trim("["c, "]"c))
        names.Add(tparts(0).Substring(tparts(0).LastIndexOf("."c) + 1).Trim("["c, "]"c))

        Dim whereText As String = ""
        If whereAt >= 0 Then whereText = "(" & Concat(toks, whereAt + 1, toks.Count).Trim().TrimEnd(";"c) & ")"
        Dim allConds As New List(Of String)(conds)
        If whereText <> "" Then allConds.Add(whereText)
        Dim fromWhere As String = " FROM " & String.Join(", ", refs) & " WHERE " & String.Join(" AND ", allConds)

        ' SET items
        Dim items As New List(Of String), accItems As New List(Of String), accSums As New List(Of String)
        Dim setEnd As Integer = If(whereAt >= 0, whereAt, toks.Count)
        Dim start As Integer = setAt + 1
        depth = 0
        For k As Integer = setAt + 1 To setEnd
            If k < setEnd Then
                If IsPunct(toks, k, "(") Then depth += 1
                If IsPunct(toks, k, ")") Then depth -= 1
            End If
            If k = setEnd OrElse (depth = 0 AndAlso IsPunct(toks, k, ",")) Then
                Dim eq As Integer = start
                While eq < k AndAlso Not IsPunct(toks, eq, "=")
                    eq += 1
                End While
                Dim lhs As List(Of Token) = toks.GetRange(start, eq - start).Where(Function(x) x.Kind <> Tk.Space).ToList()
                Dim col As String = lhs(lhs.Count - 1).Text
                Dim rhs As String = Concat(toks, eq + 1, k).Trim().TrimEnd(";"c)
                items.Add(col & " = " & rhs)
                ' x = <target>.x + ... or - ...
                Dim r0 As Integer = NextSig(toks, eq)
                Dim r1 As Integer = NextSig(toks, r0)
                Dim r2 As Integer = NextSig(toks, r1)
                Dim r3 As Integer = NextSig(toks, r2)
                If r3 > 0 AndAlso r3 < k AndAlso IsPunct(toks, r1, ".") AndAlso
                   names.Contains(toks(r0).Text.Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) AndAlso
                   String.Equals(toks(r2).Text.Trim("["c, "]"c), col.Trim("["c, "]"c), StringComparison.OrdinalIgnoreCase) AndAlso
                   (IsPunct(toks, r3, "+") OrElse IsPunct(toks, r3, "-")) Then
                    Dim v As String = "jet_v" & (accItems.Count + 1).ToString()
                    accItems.Add(col & " = " & Concat(toks, r0, r3).Trim() & " + jet_d." & v)
                    accSums.Add("total(0 " & Concat(toks, r3, k).Trim().TrimEnd(";"c) & ") AS " & v)
                End If
                start = k + 1
            End If
        Next

        Dim head As String = Concat(toks, 0, first + 1) & " " & target & " SET "
        If accItems.Count = items.Count Then
            Dim q As String = names(0)
            Return head & String.Join(", ", accItems) & " FROM (SELECT " & q & ".rowid AS jet_rid, " & String.Join(", ", accSums) &
                   " FROM " & target & ", " & fromWhere.Substring(6) & " GROUP BY " & q & ".rowid) AS jet_d WHERE " & q & ".rowid = jet_d.jet_rid"
        End If
        Return head & String.Join(", ", items) & fromWhere
    End Function

    ' ---- Jet functions for SQLite ----

    Private Function JetText(ByVal o As Object) As String
        If TypeOf o Is Double Then Return CStr(CDbl(o))
        Return o.ToString()
    End Function

    ' Val(x): the leading number of the text, 0 when there is none
    <SqliteFunction(Name:="val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetVal
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            If TypeOf args(0) Is String Then Return Microsoft.VisualBasic.Conversion.Val(CStr(args(0)))
            Return args(0)
        End Function
    End Class

    ' Mid(s, start[, length])
    <SqliteFunction(Name:="mid", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Public Class JetMid
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            If args.Length > 2 Then Return Microsoft.VisualBasic.Strings.Mid(JetText(args(0)), CInt(args(1)), CInt(args(2)))
            Return Microsoft.VisualBasic.Strings.Mid(JetText(args(0)), CInt(args(1)))
        End Function
    End Class

    ' Left(s, n); the translation writes it [left](...)
    <SqliteFunction(Name:="left", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Left(JetText(args(0)), CInt(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return CLng(JetText(args(0)).Length)
        End Function
    End Class

    ' Str(n): the number with a leading space when not negative
    <SqliteFunction(Name:="str", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Public Class JetStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Conversion.Str(args(0))
        End Function
    End Class

    ' Format(x, '###0.0#'), VB's number formats
    <SqliteFunction(Name:="format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Public Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim v As Object = args(0)
            If TypeOf v Is String AndAlso Microsoft.VisualBasic.Information.IsNumeric(v) Then v = CDbl(v)
            Return Microsoft.VisualBasic.Strings.Format(v, CStr(args(1)))
        End Function
    End Class

    ' First(x): the value of the group's first row
    <SqliteFunction(Name:="first", Arguments:=1, FuncType:=FunctionType.Aggregate)>
    Public Class JetFirst
        Inherits SqliteFunction
        Public Overrides Sub [Step](ByVal args() As Object, ByVal stepNumber As Integer, ByRef contextData As Object)
            If contextData Is Nothing Then contextData = args(0)
        End Sub
        Public Overrides Function Final(ByVal contextData As Object) As Object
            If contextData Is Nothing Then Return DBNull.Value
            Return contextData
        End Function
    End Class

End Module
