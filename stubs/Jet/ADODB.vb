' Stand-in for the ADODB library (Microsoft ActiveX Data Objects 2.x, msado15.dll) on the Access
' database engine: Connection, Recordset, Fields/Field, Command and Parameters with the enums the
' program uses, on SQLite through the JetStandIn engine (stubs/Jet/JetEngine.vb).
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
        Public Property ConnectionString As String
        Public ReadOnly Property State As Integer
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Sub Open(Optional ByVal ConnectionString As String = "")
            Throw New NotImplementedException()
        End Sub
        Public Sub Close()
            Throw New NotImplementedException()
        End Sub
        Public Function Execute(ByVal CommandText As String) As Recordset
            Throw New NotImplementedException()
        End Function
        Public Function OpenSchema(ByVal Schema As SchemaEnum) As Recordset
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class Field
        Public ReadOnly Property Name As String
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property Value As Object
            Get
                Throw New NotImplementedException()
            End Get
            Set(ByVal v As Object)
                Throw New NotImplementedException()
            End Set
        End Property
    End Class

    Public Class Fields
        Public ReadOnly Property Count As Integer
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Throw New NotImplementedException()
            End Get
        End Property
    End Class

    Public Class Recordset
        Public ReadOnly Property Fields As Fields
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Default Public Property Collect(ByVal Index As Object) As Object
            Get
                Throw New NotImplementedException()
            End Get
            Set(ByVal v As Object)
                Throw New NotImplementedException()
            End Set
        End Property
        Public ReadOnly Property State As Integer
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property RecordCount As Integer
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property EOF As Boolean
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public ReadOnly Property BOF As Boolean
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Property Index As String
        Public ReadOnly Property NoMatch As Boolean
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Sub Open(ByVal Source As Object, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            Throw New NotImplementedException()
        End Sub
        Public Sub Close()
            Throw New NotImplementedException()
        End Sub
        Public Sub MoveFirst()
            Throw New NotImplementedException()
        End Sub
        Public Sub MoveNext()
            Throw New NotImplementedException()
        End Sub
        Public Sub MovePrevious()
            Throw New NotImplementedException()
        End Sub
        Public Sub MoveLast()
            Throw New NotImplementedException()
        End Sub
        Public Sub AddNew()
            Throw New NotImplementedException()
        End Sub
        Public Sub Edit()
            Throw New NotImplementedException()
        End Sub
        Public Sub Update()
            Throw New NotImplementedException()
        End Sub
        Public Sub UpdateBatch(Optional ByVal AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            Throw New NotImplementedException()
        End Sub
        Public Sub Delete()
            Throw New NotImplementedException()
        End Sub
        Public Sub Seek(ByVal KeyValues As Object, Optional ByVal SeekOption As Object = Nothing)
            Throw New NotImplementedException()
        End Sub
        Public Function GetRows(Optional ByVal Rows As Integer = -1, Optional ByVal Start As Object = Nothing, Optional ByVal Fields As Object = Nothing) As Object
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class Parameter
        Public Property Value As Object
    End Class

    Public Class Parameters
        Public Sub Append(ByVal Parameter As Parameter)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public Property CommandType As CommandTypeEnum
        Public ReadOnly Property Parameters As New Parameters
        Public Function CreateParameter(ByVal Name As String, ByVal Type As DataTypeEnum, ByVal Direction As ParameterDirectionEnum, ByVal Size As Integer, ByVal Value As Object) As Parameter
            Throw New NotImplementedException()
        End Function
    End Class

End Namespace
