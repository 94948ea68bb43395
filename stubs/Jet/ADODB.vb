' Stand-in for the ADODB library (Microsoft ActiveX Data Objects 2.x, msado15.dll) on the Access
' database engine: Connection, Recordset, Fields/Field, Command and Parameters with the enums the
' program uses, on SQLite through the JetStandIn engine (stubs/Jet/JetEngine.vb). A Recordset is a
' static client-side cursor; rows of a table, of a one-table SELECT or of a join's first table
' write back by rowid.
Imports System.Text.RegularExpressions
Imports JetStandIn

Namespace Global.ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockPessimistic = 2
        adLockOptimistic = 3
    End Enum

    Public Enum CommandTypeEnum
        adCmdText = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum SchemaEnum
        adSchemaTables = 20
    End Enum

    Public Enum DataTypeEnum
        adVarWChar = 202
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum AffectEnum
        adAffectCurrent = 1
    End Enum

    Public Class Connection
        Private db As JetDb
        Private ReadOnly recordsets As New List(Of WeakReference)

        Public Property ConnectionString As String

        Public ReadOnly Property State As Integer
            Get
                Return If(db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Friend ReadOnly Property Engine As JetDb
            Get
                If db Is Nothing Then Throw JetDb.JetError("Operation is not allowed when the object is closed.")
                Return db
            End Get
        End Property

        Public Sub Open(Optional ByVal ConnectionString As String = "")
            If db IsNot Nothing Then Throw JetDb.JetError("Operation is not allowed when the object is open.")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            db = JetDb.Open(Me.ConnectionString)
        End Sub

        ''' <summary>Closes the connection and, as ADO does, the Recordsets open on it.</summary>
        Public Sub Close()
            If db Is Nothing Then Throw JetDb.JetError("Operation is not allowed when the object is closed.")
            For Each w As WeakReference In recordsets
                Dim rs As Recordset = TryCast(w.Target, Recordset)
                If rs IsNot Nothing Then rs.Detach(Me)
            Next
            recordsets.Clear()
            db.Close()
            db = Nothing
        End Sub

        Friend Sub Register(ByVal rs As Recordset)
            recordsets.RemoveAll(Function(w) Not w.IsAlive)
            recordsets.Add(New WeakReference(rs))
        End Sub

        ''' <summary>Runs a statement; a query gives an open Recordset, anything else a closed one.</summary>
        Public Function Execute(ByVal CommandText As String) As Recordset
            Dim rs As New Recordset
            If Regex.IsMatch(CommandText, "^\s*\(*\s*(select|transform)\b(?![\s\S]*\binto\b\s+\S+\s+from\b)", RegexOptions.IgnoreCase) Then
                rs.Open(CommandText, Me, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Else
                Engine.Execute(CommandText, Nothing)
            End If
            Return rs
        End Function

        ''' <summary>adSchemaTables: TABLE_NAME and TABLE_TYPE ('TABLE' or 'LINK') of every table.</summary>
        Public Function OpenSchema(ByVal Schema As SchemaEnum) As Recordset
            ' The Schema argument is not read, so any value gives the table list. Only four
            ' columns come back, where ADO's adSchemaTables rowset also carries TABLE_GUID,
            ' DESCRIPTION and date columns.
            Dim res As New JetResult
            For Each col As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                res.Names.Add(col)
                res.DeclTypes.Add("TEXT")
                res.BaseTables.Add("")
                res.BaseColumns.Add("")
            Next
            For Each t As String() In Engine.TableList()
                res.Rows.Add(New Object() {DBNull.Value, DBNull.Value, t(0), t(1)})
            Next
            Dim rs As New Recordset
            rs.OpenResult(res)
            Return rs
        End Function
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly ix As Integer

        Friend Sub New(ByVal rs As Recordset, ByVal ix As Integer)
            Me.rs = rs
            Me.ix = ix
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return rs.Result.Names(ix)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return rs.GetValue(ix)
            End Get
            Set(ByVal v As Object)
                rs.SetValue(ix, v)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Friend Sub New(ByVal rs As Recordset)
            Me.rs = rs
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return rs.Result.Names.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return New Field(rs, rs.FieldIndex(Index))
            End Get
        End Property
    End Class

    Public Class Recordset
        Private Class Row
            Public Values As Object()
            Public RowId As Object
            Public IsNew As Boolean
            Public Deleted As Boolean
            Public Changed As New HashSet(Of Integer)
        End Class

        Private conn As Connection
        Private isOpen As Boolean
        Private res As JetResult
        Private table As String
        Private rows As List(Of Row)
        Private pos As Integer
        Private lastSeekFound As Boolean = True
        Private ids As Dictionary(Of Long, Integer)

        Public Property Index As String

        ''' <summary>The columns (loaded at the first use of a table opened by name).</summary>
        Friend ReadOnly Property Result As JetResult
            Get
                Load()
                Return res
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Load()
                Return New Fields(Me)
            End Get
        End Property

        ''' <summary>rs!Field and rs("Field"): the field's value.</summary>
        Default Public Property Collect(ByVal Index As Object) As Object
            Get
                Return GetValue(FieldIndex(Index))
            End Get
            Set(ByVal v As Object)
                SetValue(FieldIndex(Index), v)
            End Set
        End Property

        Public ReadOnly Property State As Integer
            Get
                Return If(isOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Load()
                Return rows.Where(Function(r) Not r.Deleted).Count()
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Load()
                Return pos >= rows.Count
            End Get
        End Property

        ''' <summary>DAO's NoMatch, reached late-bound: True when the last Seek found nothing.</summary>
        Public ReadOnly Property NoMatch As Boolean
            Get
                Return Not lastSeekFound
            End Get
        End Property

        ''' <summary>Opens SQL, a table name or a Command on a connection (or a connection string).</summary>
        Public Sub Open(ByVal Source As Object, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            ' CursorType, LockType and Options are never read. Every Recordset here is a static
            ' client-side copy and takes changes whenever a write-back table is found. ADO honours
            ' the cursor and lock type and, with its default adLockReadOnly, refuses edits.
            If isOpen Then Throw JetDb.JetError("Operation is not allowed when the object is open.")
            Dim sql As String
            Dim values As List(Of Object) = Nothing
            If TypeOf Source Is Command Then
                Dim cmd As Command = CType(Source, Command)
                sql = cmd.CommandText
                values = cmd.Parameters.Values
                If ActiveConnection Is Nothing Then ActiveConnection = cmd.ActiveConnection
            Else
                sql = CStr(Source)
            End If
            If TypeOf ActiveConnection Is String Then
                Dim c As New Connection
                c.Open(CStr(ActiveConnection))
                ActiveConnection = c
            End If
            If ActiveConnection Is Nothing Then Throw JetDb.JetError("Operation is not allowed on an object referencing a closed or invalid connection.")
            conn = CType(ActiveConnection, Connection)
            Dim db As JetDb = conn.Engine
            table = Nothing
            res = Nothing
            rows = Nothing
            lastSeekFound = True
            Dim m As Match = Regex.Match(sql, "^\s*(\[[^\]]+\]|[A-Za-z_][\w]*)\s*$")
            If m.Success Then
                ' A table by name: read at first use, as a dynamic cursor would show it then.
                table = m.Groups(1).Value.Trim("["c, "]"c)
                db.Load("SELECT * FROM " & JetDb.Quote(table) & " LIMIT 0", Nothing, False)
            Else
                Dim one As Match = Regex.Match(sql, "^\s*select\s+(?<top>top\s+\d+\s+)?(?<cols>.+?)\s+from\s+(?<tbl>\[[^\]]+\]|[A-Za-z_]\w*)(?:\s+(?:as\s+)?(?<alias>(?!where\b|order\b)[A-Za-z_]\w*))?\s*(?<rest>(?:where|order)\b.*)?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                ' The rows of one table write back by rowid: a one-table SELECT, or "SELECT t.* FROM t
                ' INNER JOIN ..." (Jet updates t through the join).
                Dim q As String = Nothing
                Dim at As Integer
                If one.Success AndAlso Not Regex.IsMatch(one.Groups("cols").Value, "^\s*distinct", RegexOptions.IgnoreCase) _
                    AndAlso Not Regex.IsMatch(sql, "\b(join|union|group\s+by|having|into)\b", RegexOptions.IgnoreCase) Then
                    q = If(one.Groups("alias").Success, one.Groups("alias").Value, one.Groups("tbl").Value)
                    at = one.Groups("cols").Index
                Else
                    Dim star As Match = Regex.Match(sql, "^\s*select\s+(?:top\s+\d+\s+)?(?<q>\[[^\]]+\]|[A-Za-z_]\w*)\.\*\s+from\s", RegexOptions.IgnoreCase)
                    ' "SELECT <columns> FROM t INNER JOIN ...": the columns of t write back, as Jet
                    ' updates the many side of a join.
                    Dim join As Match = Regex.Match(sql, "^\s*select\s+(?:top\s+\d+\s+)?(?<cols>.+?)\s+from\s+(?<tbl>\[[^\]]+\]|[A-Za-z_]\w*)\s+inner\s+join\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    If star.Success AndAlso Not Regex.IsMatch(sql, "\b(union|group\s+by|having|into)\b", RegexOptions.IgnoreCase) Then
                        q = star.Groups("q").Value
                        at = star.Groups("q").Index
                    ElseIf join.Success AndAlso Not Regex.IsMatch(sql, "\b(union|group\s+by|having|into|distinct)\b", RegexOptions.IgnoreCase) Then
                        q = join.Groups("tbl").Value
                        at = join.Groups("cols").Index
                    End If
                End If
                If q IsNot Nothing Then
                    Try
                        SetResult(db.Load(sql.Substring(0, at) & q & ".rowid AS jet__rowid, " & sql.Substring(at), values), "")
                    Catch ex As Exception
                        res = Nothing
                    End Try
                End If
                If res Is Nothing Then SetResult(db.Load(sql, values), Nothing)
            End If
            isOpen = True
            pos = 0
            conn.Register(Me)
        End Sub

        ''' <summary>Closed with its connection.</summary>
        Friend Sub Detach(ByVal c As Connection)
            If isOpen AndAlso conn Is c Then
                isOpen = False
                res = Nothing
                rows = Nothing
                table = Nothing
            End If
        End Sub

        ''' <summary>Opens on rows already read (schema listings).</summary>
        Friend Sub OpenResult(ByVal r As JetResult)
            SetResult(r, Nothing)
            isOpen = True
            pos = 0
        End Sub

        Private Sub SetResult(ByVal r As JetResult, ByVal baseTable As String)
            Dim idCol As Integer = r.Names.FindIndex(Function(n) n.Equals("jet__rowid", StringComparison.OrdinalIgnoreCase))
            rows = New List(Of Row)
            For Each values As Object() In r.Rows
                Dim row As New Row
                If idCol >= 0 Then
                    row.RowId = values(idCol)
                    Dim v As New List(Of Object)(values)
                    v.RemoveAt(idCol)
                    row.Values = v.ToArray()
                Else
                    row.Values = values
                End If
                rows.Add(row)
            Next
            If idCol >= 0 Then
                ' The table written is the one whose rowid was read; only its columns are written.
                table = If(baseTable <> "", baseTable, r.BaseTables(idCol))
                If table = "" Then table = Nothing
                r.Names.RemoveAt(idCol)
                r.DeclTypes.RemoveAt(idCol)
                r.BaseTables.RemoveAt(idCol)
                r.BaseColumns.RemoveAt(idCol)
                For i As Integer = 0 To r.BaseColumns.Count - 1
                    If Not String.Equals(r.BaseTables(i), table, StringComparison.OrdinalIgnoreCase) Then r.BaseColumns(i) = ""
                Next
            Else
                table = Nothing
            End If
            r.Rows = Nothing
            res = r
            ids = Nothing
        End Sub

        Private Sub Load()
            If Not isOpen Then Throw JetDb.JetError("Operation is not allowed when the object is closed.")
            If res IsNot Nothing Then Return
            Dim r As JetResult
            Try
                r = conn.Engine.Load("SELECT rowid AS jet__rowid, * FROM " & JetDb.Quote(table), Nothing, False)
            Catch ex As Exception
                r = conn.Engine.Load("SELECT * FROM " & JetDb.Quote(table), Nothing, False)
            End Try
            SetResult(r, table)
        End Sub

        Public Sub Close()
            If Not isOpen Then Throw JetDb.JetError("Operation is not allowed when the object is closed.")
            isOpen = False
            res = Nothing
            rows = Nothing
            table = Nothing
        End Sub

        Friend Function FieldIndex(ByVal Index As Object) As Integer
            Load()
            If TypeOf Index Is String Then
                Dim i As Integer = res.Names.FindIndex(Function(n) n.Equals(CStr(Index), StringComparison.OrdinalIgnoreCase))
                If i >= 0 Then Return i
            ElseIf IsNumeric(Index) Then
                Dim i As Integer = CInt(Index)
                If i >= 0 AndAlso i < res.Names.Count Then Return i
            End If
            Throw JetDb.JetError("Item cannot be found in the collection corresponding to the requested name or ordinal.")
        End Function

        Private Function Current() As Row
            Load()
            If pos < 0 OrElse pos >= rows.Count OrElse rows(pos).Deleted Then
                Throw JetDb.JetError("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            End If
            Return rows(pos)
        End Function

        Friend Function GetValue(ByVal ix As Integer) As Object
            Return Current().Values(ix)
        End Function

        Friend Sub SetValue(ByVal ix As Integer, ByVal v As Object)
            Dim row As Row = Current()
            If table Is Nothing OrElse res.BaseColumns(ix) = "" Then
                Throw JetDb.JetError("Field cannot be updated.")
            End If
            row.Values(ix) = JetDb.ForColumn(v, res.DeclTypes(ix))
            row.Changed.Add(ix)
        End Sub

        Public Sub MoveFirst()
            Flush()
            pos = 0
            SkipDeleted(1)
        End Sub

        Public Sub MoveNext()
            Load()
            If pos >= rows.Count Then Throw JetDb.JetError("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Flush()
            pos += 1
            SkipDeleted(1)
        End Sub

        Public Sub MoveLast()
            Flush()
            pos = rows.Count - 1
            SkipDeleted(-1)
            If pos < 0 Then pos = rows.Count
        End Sub

        Private Sub SkipDeleted(ByVal direction As Integer)
            While pos >= 0 AndAlso pos < rows.Count AndAlso rows(pos).Deleted
                pos += direction
            End While
        End Sub

        Public Sub AddNew()
            Flush()
            If table Is Nothing Then Throw JetDb.JetError("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
            Dim row As New Row
            row.IsNew = True
            ReDim row.Values(res.Names.Count - 1)
            For i As Integer = 0 To row.Values.Length - 1
                row.Values(i) = DBNull.Value
            Next
            rows.Add(row)
            pos = rows.Count - 1
        End Sub

        ''' <summary>DAO's Edit, reached late-bound: ADO edits in place, so nothing to do.</summary>
        Public Sub Edit()
        End Sub

        Public Sub Update()
            Current()
            Flush()
        End Sub

        Public Sub UpdateBatch(Optional ByVal AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            ' AffectRecords is ignored and only the current row's pending change is written, since
            ' moving off a row has already written it. ADO's UpdateBatch, whose default is
            ' adAffectAll, sends every pending row of a batch-mode Recordset.
            Load()
            Flush()
        End Sub

        ''' <summary>Writes the current row's changes (or its new row) to the file.</summary>
        Private Sub Flush()
            Load()
            If pos < 0 OrElse pos >= rows.Count Then Return
            Dim row As Row = rows(pos)
            If row.Deleted OrElse (Not row.IsNew AndAlso row.Changed.Count = 0) Then Return
            Dim db As JetDb = conn.Engine
            Dim cols As New List(Of String)
            Dim values As New List(Of Object)
            For Each ix As Integer In row.Changed
                cols.Add(JetDb.Quote(res.BaseColumns(ix)))
                values.Add(row.Values(ix))
            Next
            If row.IsNew Then
                If cols.Count = 0 Then
                    db.Execute("INSERT INTO " & JetDb.Quote(table) & " DEFAULT VALUES", Nothing, False)
                Else
                    db.Execute("INSERT INTO " & JetDb.Quote(table) & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")", values, False)
                End If
                row.RowId = db.Load("SELECT last_insert_rowid()", Nothing, False).Rows(0)(0)
                row.IsNew = False
                If ids IsNot Nothing Then ids(CLng(row.RowId)) = pos
                Reread(row)
            Else
                values.Add(row.RowId)
                db.Execute("UPDATE " & JetDb.Quote(table) & " SET " & String.Join(", ", cols.Select(Function(c) c & " = ?")) & " WHERE rowid = ?", values, False)
            End If
            row.Changed.Clear()
        End Sub

        ''' <summary>Reads a row again from the file (defaults and AutoNumber after an insert).</summary>
        Private Function Reread(ByVal row As Row) As Boolean
            Dim r As JetResult = conn.Engine.Load("SELECT * FROM " & JetDb.Quote(table) & " WHERE rowid = ?", New List(Of Object) From {row.RowId}, False)
            If r.Rows.Count = 0 Then Return False
            For ix As Integer = 0 To res.Names.Count - 1
                Dim col As Integer = r.Names.FindIndex(Function(n) n.Equals(res.BaseColumns(ix), StringComparison.OrdinalIgnoreCase))
                If col >= 0 Then row.Values(ix) = r.Rows(0)(col)
            Next
            Return True
        End Function

        Public Sub Delete()
            Dim row As Row = Current()
            If table Is Nothing Then Throw JetDb.JetError("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.")
            If Not row.IsNew Then
                conn.Engine.Execute("DELETE FROM " & JetDb.Quote(table) & " WHERE rowid = ?", New List(Of Object) From {row.RowId}, False)
            End If
            row.Deleted = True
        End Sub

        ''' <summary>Seek("=", key) or Seek("=", {keys}): the first row whose Index (SQLite index
        ''' table__Index) columns equal the keys, else EOF.</summary>
        Public Sub Seek(ByVal Comparison As Object, ByVal ParamArray KeyValues As Object())
            ' The first argument is taken as a DAO-style comparison and never read, so every Seek
            ' is an exact match on the leading index columns given. ADO's Seek takes KeyValues
            ' first and a SeekEnum second, and honours options such as adSeekAfterEQ or
            ' adSeekBefore.
            Load()
            Flush()
            If table Is Nothing OrElse String.IsNullOrEmpty(Index) Then Throw JetDb.JetError("Current provider does not support the necessary interface for Index functionality.")
            Dim keys As New List(Of Object)
            For Each k As Object In KeyValues
                If TypeOf k Is Array AndAlso Not TypeOf k Is String Then
                    For Each k2 As Object In CType(k, Array)
                        keys.Add(k2)
                    Next
                Else
                    keys.Add(k)
                End If
            Next
            Dim db As JetDb = conn.Engine
            Dim idx As JetResult = db.Load("PRAGMA index_info(" & JetDb.Quote(table & "__" & Index) & ")", Nothing, False)
            If idx.Rows.Count = 0 Then Throw JetDb.JetError("Index '" & Index & "' not found.")
            Dim cols As New List(Of String)
            For Each r As Object() In idx.Rows.OrderBy(Function(x) CInt(x(0)))
                cols.Add(JetDb.Quote(CStr(r(2))))
            Next
            Dim n As Integer = Math.Min(cols.Count, keys.Count)
            Dim where As New List(Of String)
            For i As Integer = 0 To n - 1
                where.Add(cols(i) & " = ?")
            Next
            Dim found As JetResult = db.Load("SELECT rowid FROM " & JetDb.Quote(table) & If(n > 0, " WHERE " & String.Join(" AND ", where), "") & " ORDER BY " & String.Join(", ", cols) & " LIMIT 1", keys.Take(n).ToList(), False)
            lastSeekFound = found.Rows.Count > 0
            pos = rows.Count
            If Not lastSeekFound Then Return
            Dim id As Object = found.Rows(0)(0)
            If ids Is Nothing Then
                ids = New Dictionary(Of Long, Integer)
                For i As Integer = 0 To rows.Count - 1
                    If rows(i).RowId IsNot Nothing Then ids(CLng(rows(i).RowId)) = i
                Next
            End If
            Dim at As Integer
            If Not ids.TryGetValue(CLng(id), at) OrElse rows(at).Deleted Then
                Dim row As New Row
                row.RowId = id
                ReDim row.Values(res.Names.Count - 1)
                rows.Add(row)
                at = rows.Count - 1
                ids(CLng(id)) = at
            End If
            Reread(rows(at))
            pos = at
        End Sub

        ''' <summary>Rows from the current one on, as an array (field, row); moves to EOF.</summary>
        Public Function GetRows(Optional ByVal Rows As Integer = -1, Optional ByVal Start As Object = Nothing, Optional ByVal Fields As Object = Nothing) As Object
            ' Start is not read, so rows are always taken from the current one on. ADO can begin
            ' at a bookmark given in Start.
            Load()
            Dim cols As New List(Of Integer)
            If Fields Is Nothing Then
                cols.AddRange(Enumerable.Range(0, res.Names.Count))
            ElseIf TypeOf Fields Is Array AndAlso Not TypeOf Fields Is String Then
                For Each f As Object In CType(Fields, Array)
                    cols.Add(FieldIndex(f))
                Next
            Else
                cols.Add(FieldIndex(Fields))
            End If
            Dim taken As New List(Of Object())
            While Not EOF AndAlso (Rows < 0 OrElse taken.Count < Rows)
                taken.Add(Me.rows(pos).Values)
                MoveNext()
            End While
            Dim out(cols.Count - 1, taken.Count - 1) As Object
            For r As Integer = 0 To taken.Count - 1
                For c As Integer = 0 To cols.Count - 1
                    out(c, r) = taken(r)(cols(c))
                Next
            Next
            Return out
        End Function

        ''' <summary>The rows from the current one to the end, for OleDbDataAdapter.Fill.</summary>
        Friend Function RemainingRows() As List(Of Object())
            Load()
            Dim list As New List(Of Object())
            While Not EOF
                list.Add(rows(pos).Values)
                MoveNext()
            End While
            Return list
        End Function
    End Class

    Public Class Parameter
        Public Property Value As Object
    End Class

    Public Class Parameters
        Private ReadOnly list As New List(Of Parameter)

        Public Sub Append(ByVal Parameter As Parameter)
            list.Add(Parameter)
        End Sub

        Friend Function Values() As List(Of Object)
            Return list.Select(Function(p) p.Value).ToList()
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public Property CommandType As CommandTypeEnum
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
            ' Name, Type, Direction and Size are dropped, and the Parameter keeps only Value,
            ' which is bound by position in the order of Append. ADO's CreateParameter sets all of
            ' these on the Parameter it returns.
            Return New Parameter With {.Value = Value}
        End Function
    End Class

End Namespace
