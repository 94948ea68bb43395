' Database helpers in the shared common module that work on module-level state such as
' databaseType, rjstr, [file] and the D_pwd fields. FieldMatchLessK opens two databases through
' ADO and checks, table by table, whether any source column is missing from the destination. When
' the provider reports a password error, it calls VerPass, which swaps D_pwd between the old and
' new password values, and then returns. asGetLength adds up the sizes of a company database file
' and, for accdb, three companion files derived from its name.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.OleDb
Imports ADODB
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Net.Mail


Partial Module common

    ''' <summary>
    ''' Returns True when Kdestination's file does not exist, or when a table in Ksource has more
    ''' columns than the same table in Kdestination, or has a column name missing there
    ''' (case-insensitive). Returns False when every column matches, and on errors other than 3011.
    ''' </summary>
    Public Function FieldMatchLessK(ByRef Ksource As Object, ByRef Kdestination As Object) As Boolean
        Dim adoCn1 As New ADODB.Connection
        Dim adoCn2 As New ADODB.Connection
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim coFields1 As Object
        Dim coFields2 As Object
        Dim sGetFields1 As String
        Dim sGetFields2 As String
        Dim i As Object
        Dim j As Object
        Dim sGetFieldNames As Object
        Dim hitCount As Byte
        On Error GoTo checErr

        ' The destination path is Kdestination plus "." and databaseType. A missing destination
        ' file counts as a mismatch.
        If Not System.IO.File.Exists(Kdestination & "." & databaseType) Then
            FieldMatchLessK = True
            Exit Function
        End If
        sGetFields1 = mpReturnDynamicConstr(Ksource, databaseType)
        adoCn1.Open(sGetFields1)

        sGetFields2 = mpReturnDynamicConstr(Kdestination, databaseType)
        adoCn2.Open(sGetFields2)

        Dim rstab As New ADODB.Recordset
        rstab = adoCn1.OpenSchema(ADODB.SchemaEnum.adSchemaTables)
        ' MoveFirst on an empty schema recordset raises an error, which lands in the Case Else
        ' branch and returns the Boolean default of False.
        rstab.MoveFirst()
        Dim tabnam As Object
        While (Not rstab.EOF)
            tabnam = rstab.Fields("TABLE_NAME").Value

            rs1 = New ADODB.Recordset
            rs2 = New ADODB.Recordset

            ' Access system tables are skipped. Each skip branch must advance the cursor itself,
            ' or the While loop would never end.
            Select Case UCase(tabnam)

                Case UCase("MSysACEs")
                    rstab.MoveNext()
                Case UCase("MSysModules")
                    rstab.MoveNext()
                Case UCase("MSysObjects")
                    rstab.MoveNext()
                Case UCase("MSysQueries")
                    rstab.MoveNext()
                Case UCase("MSysRelationships")
                    rstab.MoveNext()
                Case UCase("MSysComplexColumns")
                    rstab.MoveNext()

                Case Else
                    rjstr = "select * from [" & tabnam & "]"
                    ' Cursor type 3 is adOpenStatic. The same table name is opened in both
                    ' databases.
                    rs1.Open(rjstr, adoCn1, 3)
                    rs2.Open(rjstr, adoCn2, 3)

                    ' The check runs one way only. For example, source (ID, Name) against
                    ' destination (ID, Name, Addr) passes. Source (ID, Phone) fails, because Phone
                    ' matches no destination column and hitCount is left at 1. A source table with
                    ' more columns than the destination fails at once.
                    If rs1.Fields.Count <= rs2.Fields.Count Then
                        For i = 0 To rs1.Fields.Count - 1
                            sGetFieldNames = rs1.Fields.Item(i).Name
                            For j = 0 To rs2.Fields.Count - 1
                                sGetFields1 = rs2.Fields.Item(j).Name
                                If UCase(sGetFieldNames) = UCase(sGetFields1) Then
                                    FieldMatchLessK = False
                                    ' hitCount ends at 1 for a source column only when the inner
                                    ' loop runs through every destination column without a
                                    ' case-insensitive match.
                                    hitCount = 0
                                    Exit For
                                Else
                                    hitCount = 1
                                End If
                            Next
                            If hitCount = 1 Then
                                FieldMatchLessK = True
                                adoCn1.Close()
                                adoCn2.Close()
                                Exit Function
                            End If
                        Next
                    Else
                        FieldMatchLessK = True
                        adoCn1.Close()
                        adoCn2.Close()
                        Exit Function
                    End If
                    rs1.Close()
                    rs2.Close()
                    rstab.MoveNext()
            End Select

        End While
        adoCn1.Close()
        adoCn2.Close()
        Exit Function
checErr:
        ' The two password-error codes call VerPass, then fall through to close everything and
        ' return False. Code 3011 returns True. Every other code closes whatever is open and
        ' returns False.
        Select Case Err.Number
            Case -2147217843

                Call VerPass()
            Case 3031

                Call VerPass()

            Case 3011
                FieldMatchLessK = True
                adoCn1.Close()
                adoCn2.Close()
                Exit Function
            Case 3112
                CloseAdo(rstab, adoCn1, adoCn2)
                Exit Function
            Case Else
                CloseAdo(rstab, adoCn1, adoCn2)
                Exit Function
        End Select
        CloseAdo(rstab, adoCn1, adoCn2)
        Exit Function
    End Function

    ''' <summary>Closes each of the ADO recordsets and connections given that is open.</summary>
    Private Sub CloseAdo(ByVal ParamArray adoObjects() As Object)
        For Each o As Object In adoObjects
            ' State is tested as a bitmask because it can combine flags, for example open together
            ' with executing. The call is late-bound through Object.
            If o IsNot Nothing AndAlso (o.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then o.Close()
        Next
    End Sub
    ''' <summary>
    ''' Dect 1 decrypts D_pwdNW in place and Dect 2 encrypts it in place, so repeating the same mode
    ''' applies the transform twice. Any other value toggles D_pwd between D_pwdOD and D_pwdNW. The
    ''' return value is never assigned, so callers receive Nothing.
    ''' </summary>
    Public Function VerPass(Optional ByRef Dect = 0) As Object
        On Error Resume Next
        Dim en As New PmsGuidSourceNet4.Encrypt
        Dim resDt As String
        If (Dect = 1) Then
            resDt = en.decryption(D_pwdNW)
            D_pwdNW = resDt
        ElseIf (Dect = 2) Then
            resDt = en.encryption(D_pwdNW)
            D_pwdNW = resDt
        Else
            If (D_pwd = D_pwdOD) Then
                D_pwd = D_pwdNW
            Else
                D_pwd = D_pwdOD
            End If

        End If
    End Function

    Public Function asGetLength(Optional ByVal tp As Integer = 0) As String
        asGetLength = ""
        Dim alTot As Long = 0
        Dim tot As Long = 0
        ' When tp is 0, the function returns an empty string without touching any file.
        If tp = 0 Then
            Exit Function
        End If
        Dim st As Integer
        Dim curFirm As String
        Dim p As String
        ' [file] is split at its last "\pms". For example, "c:\data\pms3" gives folder "c:\data"
        ' and number 3, which yields "c:\data\pmstax3", "pmsur3" and "pmswt3". A path without
        ' "\pms", or with a non-numeric suffix, throws.
        curFirm = [file].ToLower.Substring(0, [file].ToLower.LastIndexOf("\pms"))
        st = CInt([file].ToLower.Substring((([file].ToLower.LastIndexOf("\pms") + 4)), ([file].ToLower.Length) - (([file].ToLower.LastIndexOf("\pms") + 4))))
        Dim tax As String = curFirm & "\pmstax" & st.ToString
        Dim ur As String = curFirm & "\pmsur" & st.ToString
        Dim wt As String = curFirm & "\pmswt" & st.ToString
        ' FileInfo.Length throws if a companion file is missing. Example: 1000 + 2000 + 3000 bytes
        ' plus a main file of 4000 returns "10000".
        If databaseType = "accdb" Then
            p = tax
            Dim s As New System.IO.FileInfo(p & ".accdb")
            alTot = alTot + s.Length
            p = ur
            s = New System.IO.FileInfo(p & ".accdb")
            alTot = alTot + s.Length
            p = wt
            s = New System.IO.FileInfo(p & ".accdb")
            alTot = alTot + s.Length
        End If

        ' The main file's size is added for every database type, not only accdb.
        p = [file]
        Dim cl As New System.IO.FileInfo(p & "." & databaseType)
        alTot = alTot + cl.Length
        asGetLength = alTot.ToString
    End Function
End Module
