' Reports whether a table has a given column by opening a one-row query through an ADODB
' connection and comparing field names case-insensitively.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Imports Microsoft.Win32
Imports System.Reflection
Imports ADODB

Partial Module common

    Public Function checkField(ByVal tbl As String, ByVal fld As String, ByVal G_con As ADODB.Connection) As Boolean
        ' Only field names matter here, so one row is enough; even an empty table still has its
        ' field list.
        rjstr = "select top 1 * from " & tbl & ""
        Dim rs = New ADODB.Recordset
        Dim tmp As Boolean = False
        Try
            rs.Open(rjstr, G_con, CursorTypeEnum.adOpenStatic)
            For i As Integer = 0 To rs.Fields.Count - 1
                If rs.Fields(i).Name.ToUpper = fld.ToUpper Then
                    tmp = True
                    Exit For
                End If
            Next
        Finally
            ' If Open throws, the exception still propagates and nothing is returned.
            If rs.State = ObjectStateEnum.adStateOpen Then rs.Close()
        End Try
        Return tmp

    End Function

End Module
