' Stand-in for System.Data.OleDb (the OLE DB provider classes of .NET Framework) on the Access
' database engine: OleDbConnection, OleDbCommand, OleDbDataAdapter, OleDbDataReader and
' OleDbSchemaGuid, on SQLite through the JetStandIn engine (stubs/Jet/JetEngine.vb). Compiled into
' the program, these win over Mono's own OleDb types, which are not implemented.
Imports JetStandIn

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Private db As JetDb

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>Jet gives no database name.</summary>
        Public ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Friend ReadOnly Property Engine As JetDb
            Get
                ' Whatever member reaches this on a closed connection, the message names
                ' ExecuteNonQuery, whereas the real provider names the method that was called,
                ' such as ExecuteReader or Fill.
                If db Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery requires an open and available Connection. The connection's current state is closed.")
                Return db
            End Get
        End Property

        Public Sub Open()
            If db IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            db = JetDb.Open(ConnectionString)
        End Sub

        Public Sub Close()
            If db IsNot Nothing Then db.Close()
            db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>Tables: TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE ('TABLE' or 'LINK'); restriction 3 is the type.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            ' The schema argument is ignored, so this always returns the four columns built here.
            ' The real method returns whichever rowset the Guid asks for, and its tables rowset
            ' also has columns such as TABLE_GUID, DESCRIPTION, DATE_CREATED and DATE_MODIFIED.
            Dim dt As New DataTable("Tables")
            For Each col As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(col, GetType(String))
            Next
            For Each t As String() In Engine.TableList()
                If restrictions IsNot Nothing Then
                    If restrictions.Length > 2 AndAlso restrictions(2) IsNot Nothing AndAlso Not String.Equals(CStr(restrictions(2)), t(0), StringComparison.OrdinalIgnoreCase) Then Continue For
                    If restrictions.Length > 3 AndAlso restrictions(3) IsNot Nothing AndAlso CStr(restrictions(3)) <> t(1) Then Continue For
                End If
                dt.Rows.Add(DBNull.Value, DBNull.Value, t(0), t(1))
            Next
            Return dt
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    ''' <summary>Parameters bind by position to the ? marks; their names are not used.</summary>
    Public Class OleDbParameterCollection
        Private ReadOnly list As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            list.Add(p)
            Return p
        End Function

        Friend Function Values() As List(Of Object)
            Return list.Select(Function(p) p.Value).ToList()
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function Engine() As JetDb
            ' This message names ExecuteNonQuery even when ExecuteReader is the caller, whereas
            ' the real command names the method that was called.
            If Connection Is Nothing Then Throw New InvalidOperationException("ExecuteNonQuery: Connection property has not been initialized.")
            Return Connection.Engine
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Engine().Execute(CommandText, Parameters.Values)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            ' Every row is read by the engine before the reader is made, unlike the real reader,
            ' which fetches rows as Read is called.
            Return New OleDbDataReader(Engine().Load(CommandText, Parameters.Values))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A reader over rows already read to the end (pmsReturnDR returns one).</summary>
    Public Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly res As JetResult

        Friend Sub New(ByVal res As JetResult)
            Me.res = res
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private connectionString As String

        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand With {.CommandText = selectCommandText}
            connectionString = selectConnectionString
        End Sub

        ''' <summary>Runs SelectCommand (on a connection of its own when made with a connection string) and adds its rows.</summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim r As JetResult
            ' With no SelectCommand this line throws NullReferenceException, whereas the real
            ' adapter throws InvalidOperationException saying SelectCommand was not initialized.
            If SelectCommand.Connection Is Nothing AndAlso connectionString IsNot Nothing Then
                Using cn As New OleDbConnection(connectionString)
                    cn.Open()
                    r = cn.Engine.Load(SelectCommand.CommandText, SelectCommand.Parameters.Values)
                End Using
            Else
                Dim cn As OleDbConnection = SelectCommand.Connection
                Dim wasClosed As Boolean = cn IsNot Nothing AndAlso cn.State = ConnectionState.Closed
                If wasClosed Then cn.Open()
                Try
                    r = SelectCommand.Connection.Engine.Load(SelectCommand.CommandText, SelectCommand.Parameters.Values)
                Finally
                    If wasClosed Then cn.Close()
                End Try
            End If
            Return AddRows(dataTable, r.Names, r.DeclTypes, r.Rows)
        End Function

        ''' <summary>Adds the rows of an ADODB Recordset from its current row on.</summary>
        Public Function Fill(ByVal dataTable As DataTable, ByVal ADODBRecordSet As Object) As Integer
            Dim rs As ADODB.Recordset = CType(ADODBRecordSet, ADODB.Recordset)
            Dim names As List(Of String) = rs.Result.Names
            Return AddRows(dataTable, names, rs.Result.DeclTypes, rs.RemainingRows())
        End Function

        Private Shared Function AddRows(ByVal dt As DataTable, ByVal names As List(Of String), ByVal decls As List(Of String), ByVal rows As List(Of Object())) As Integer
            Dim map(names.Count - 1) As Integer
            For i As Integer = 0 To names.Count - 1
                ' A name met again in the same result is numbered, as the DataAdapter does.
                Dim name As String = names(i)
                Dim k As Integer = 0
                While names.Take(i).Any(Function(n) n.Equals(names(i), StringComparison.OrdinalIgnoreCase)) AndAlso dt.Columns.Contains(name)
                    k += 1
                    name = names(i) & k.ToString
                End While
                Dim col As DataColumn = dt.Columns(name)
                If col Is Nothing Then col = dt.Columns.Add(name, ColumnType(decls(i), rows, i))
                map(i) = col.Ordinal
            Next
            dt.BeginLoadData()
            For Each values As Object() In rows
                Dim dr As DataRow = dt.NewRow()
                For i As Integer = 0 To names.Count - 1
                    dr(map(i)) = values(i)
                Next
                dt.Rows.Add(dr)
            Next
            dt.EndLoadData()
            Return rows.Count
        End Function

        ''' <summary>The type of a new column: by the declared type, else by the values it holds.</summary>
        Private Shared Function ColumnType(ByVal decl As String, ByVal rows As List(Of Object()), ByVal i As Integer) As Type
            Select Case decl
                Case "TEXT" : Return GetType(String)
                Case "DATETIME", "DATE" : Return GetType(Date)
                Case "BIT" : Return GetType(Boolean)
                Case "DOUBLE", "REAL", "FLOAT" : Return GetType(Double)
            End Select
            Dim t As Type = Nothing
            For Each values As Object() In rows
                Dim v As Object = values(i)
                If TypeOf v Is DBNull Then Continue For
                Dim vt As Type = v.GetType()
                If t Is Nothing OrElse t Is vt Then
                    t = vt
                ElseIf (t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Double)) AndAlso (vt Is GetType(Integer) OrElse vt Is GetType(Long) OrElse vt Is GetType(Double)) Then
                    t = If(t Is GetType(Double) OrElse vt Is GetType(Double), GetType(Double), GetType(Long))
                Else
                    Return GetType(Object)
                End If
            Next
            Return If(t, If(decl = "INTEGER", GetType(Integer), GetType(String)))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
