' Stand-in for System.Data.OleDb (the OLE DB provider classes of .NET Framework) on the Access
' database engine: OleDbConnection, OleDbCommand, OleDbDataAdapter, OleDbDataReader and
' OleDbSchemaGuid, on SQLite through the JetStandIn engine (stubs/Jet/JetEngine.vb). Compiled into
' the program, these win over Mono's own OleDb types, which are not implemented.
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable
        Public Property ConnectionString As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
        Public ReadOnly Property State As ConnectionState
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property Database As String
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Sub Open()
            Throw New NotImplementedException()
        End Sub
        Public Sub Close()
            Throw New NotImplementedException()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Throw New NotImplementedException()
        End Sub
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection
        Public Sub New()
        End Sub
        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub
        Public Function ExecuteNonQuery() As Integer
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteReader() As OleDbDataReader
            Throw New NotImplementedException()
        End Function
        Public Function ExecuteScalar() As Object
            Throw New NotImplementedException()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable
        Public Function Read() As Boolean
            Throw New NotImplementedException()
        End Function
        Public ReadOnly Property FieldCount As Integer
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Object) As Object
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Function GetValue(ByVal i As Integer) As Object
            Throw New NotImplementedException()
        End Function
        Public Sub Close()
            Throw New NotImplementedException()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public Property SelectCommand As OleDbCommand
        Public Sub New()
        End Sub
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Throw New NotImplementedException()
        End Sub
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            Throw New NotImplementedException()
        End Sub
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Throw New NotImplementedException()
        End Function
        Public Function Fill(ByVal dataTable As DataTable, ByVal ADODBRecordSet As Object) As Integer
            Throw New NotImplementedException()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
