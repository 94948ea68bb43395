Imports ADODB
Imports ADOX
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports pmsClosing.common
Imports System.data.oleDb
Imports Microsoft.VisualBasic


Module K_Mod_OPT_GROUP_FUNCTION

    ''' <summary>
    ''' Checks the typed user name and password against the operator table and returns "VALID" or
    ''' "INVALID". Both inputs are left-trimmed, upper-cased and have single quotes doubled before
    ''' going into the SQL text. For example, " o'neil" is looked up as "O''NEIL".
    ''' </summary>
    Public Function K_Login_Operator_Accept(ByRef K_frm_log As LoginForm1, ByVal MDIParent1 As MDIParent1, ByRef K_Uname As String, ByRef K_Pwd As String) As String
        On Error GoTo 0
        '-------------------
        Dim K_STRSQL
        Dim K_RSTUSER As System.Data.DataTable
        Dim K_REC_COUNT As Integer
        Dim K_SYSNAME As String = ""
        Dim K_GRP_NAM, K_USR_CODE
        Dim K__VALID_INVALID As String
        Dim K_RECCONFIG
        Dim K_PER_SNO
        Dim K_SQL_UNAME As String = Replace(UCase(LTrim(K_Uname)), "'", "''")
        Dim K_SQL_PWD As String = Replace(UCase(LTrim(K_Pwd)), "'", "''")


        K_STRSQL = "select * from operator where username='" & K_SQL_UNAME & "' and password='" & K_SQL_PWD & "'"
        K_RSTUSER = New DataTable

        K_RSTUSER.Clear()
        K_RSTUSER.Dispose()

        K_RSTUSER = New DataTable

        K_RSTUSER = pmsReturnDataTable(K_STRSQL)
        K_REC_COUNT = K_RSTUSER.Rows.Count

        '---------------------------------------------------------
        If K_REC_COUNT > 0 Then
            ' The shared LoginOperator value set here is written into every Userlog row by
            ' WriteUserlog.
            common.LoginOperator = K_RSTUSER.Rows(0).Item("UserName")
            K__VALID_INVALID = "VALID"

            ' CheckBox2 drives the Autocomplete flag and CheckBox1 drives the Savepassword flag.
            ' Each flag is written as true or false, so the stored value follows the current box
            ' state.
            If K_frm_log.CheckBox2.Checked = True Then
                jkRunQuery("Update [Operator] Set [Autocomplete] = true where username='" & K_SQL_UNAME & "'")
            Else
                jkRunQuery("Update [Operator] Set [Autocomplete] = false where username='" & K_SQL_UNAME & "'")
            End If

            If K_frm_log.CheckBox1.Checked = True Then
                jkRunQuery("Update [Operator] Set [Savepassword] = true where username='" & K_SQL_UNAME & "'")
            Else
                jkRunQuery("Update [Operator] Set [Savepassword] = false where username='" & K_SQL_UNAME & "'")
            End If

            ' jkRunQuery returns the number of rows changed. Zero means this computer name has no
            ' config row yet, so one is inserted with the operator's sno. Together the two
            ' statements act as an update-or-insert keyed on sysname.
            K_RECCONFIG = jkRunQuery("update [config] set [user]=" & Val(K_RSTUSER.Rows(0).Item("sno")) & ",[sysname]='" & My.Computer.Name & "' where [sysname]='" & My.Computer.Name & "'")
            If K_RECCONFIG = 0 Then
                jkRunQuery("insert into [config] ([user],[sysname]) values (" & Val(K_RSTUSER.Rows(0).Item("sno")) & ",'" & My.Computer.Name & "')")
            End If
        Else
            K__VALID_INVALID = "INVALID"
        End If
        '---------------------------------------------------------
        K_STRSQL = "select operator.pcode,OperatorGroup.GroupName from(Operator left join operatorgroup on operator.[group]=operatorgroup.sno) where Operator.UserName ='" & K_SQL_UNAME & "' and Operator.[password] ='" & K_SQL_PWD & "'"
        K_RSTUSER.Clear()
        K_RSTUSER.Dispose()

        K_RSTUSER = New DataTable

        K_RSTUSER = pmsReturnDataTable(K_STRSQL)
        K_REC_COUNT = K_RSTUSER.Rows.Count
        If K_REC_COUNT > 0 Then
            K_GRP_NAM = K_RSTUSER.Rows(0).Item("GroupName")
            K_USR_CODE = K_RSTUSER.Rows(0).Item("pcode")
        End If
        ' The result depends only on the first lookup; the group query does not change it.
        K_Login_Operator_Accept = K__VALID_INVALID
    End Function


    '-----------------------------------
    Public Function pmsOpenConnection()

        ' Returns the shared pmsCon if it is already open. Otherwise it builds and opens a new
        ' OleDbConnection from the dynamic connection string. Any failure shows the message and
        ' then ends the whole application through End.
        Try
            ' A connection that exists but is not open falls through and is replaced by a new
            ' object rather than reopened.
            If Not (pmsCon Is Nothing) Then
                If pmsCon.State = ConnectionState.Open Then
                    pmsOpenConnection = pmsCon
                    Exit Function
                End If
            End If

            Dim pmsConStr As String = ""
            pmsConStr = common.mpReturnDynamicConstr(common.file, common.databaseType)
            pmsCon = New OleDbConnection
            pmsCon.ConnectionString = pmsConStr
            pmsCon.Open()

            pmsOpenConnection = pmsCon
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            End
            pmsOpenConnection = Nothing
        End Try
    End Function

    Public Sub Dbopen1()
        ' Resume Next makes any failing statement in this routine be skipped silently, including
        ' opening either connection or reading an empty parameter table.
        On Error Resume Next
        '-----------------------------------------------------
        Dim BarCodeActive
        Dim ShowCurrencyBox
        common.WArea = My.Application.Info.DirectoryPath

        If pmsCon.State = ConnectionState.Closed Then
            pmsCon = pmsOpenConnection()
        End If

        '---------------------------------------------------------------------
        Dim pmsConStr As String = ""
        pmsConStr = common.mpReturnDynamicConstr(common.file, common.databaseType)
        ' A separate ADODB connection, G_Con, is opened on the same connection string alongside
        ' the OLE DB connection pmsCon.
        G_Con = New ADODB.Connection
        G_Con.Open(pmsConStr)

        Dim dt As New DataTable
        dt = pmsReturnDataTable("Select * from parameter")
        BarCodeActive = dt.Rows(0).Item("BarCodeActive")
        ' A null showcurrencybox value is read as 0.
        ShowCurrencyBox = IIf(IsDBNull(dt.Rows(0).Item("showcurrencybox")), 0, dt.Rows(0).Item("showcurrencybox"))

    End Sub

    Public Function pmsGetConnectionString() As String

        ' The connection string is also stored in ADOStrcnn. The .MDB extension is appended to
        ' file, so a file value of "pms" opens pms.MDB with D_pwd as the database password.
        ADOStrcnn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ".MDB;Persist Security Info=False;Jet OLEDB:Database Password=" & D_pwd
        pmsGetConnectionString = ADOStrcnn

    End Function


    Public Function WriteUserlog(ByVal StrRectype As String, ByVal StrRecno As String, Optional ByVal Action As String = "", Optional ByVal EffectedPage As String = "", Optional ByVal Details As String = "")

        On Error GoTo 0
        '-----------------
        Dim OdoRStFrom As Object
        Dim SQLStr As String = ""

        Dim S_SysName As String = My.Computer.Name

        ' Every text value has its single quotes doubled. The date is written as yyyy-MM-dd and
        ' the time in 12-hour form with AM/PM. sno is always sent as 0.
        SQLStr = "insert into Userlog (sno,username,Udate,Utime,Rtype,Recno,cname,action,effectedpage,details)" & _
        "values(0,'" & Replace(LoginOperator, "'", "''") & "','" & Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "hh:mm:ss tt") & "','" & Replace(StrRectype, "'", "''") & "','" & Replace(StrRecno, "'", "''") & "','" & Replace(S_SysName, "'", "''") & "','" & Replace(Action, "'", "''") & "','" & Replace(EffectedPage, "'", "''") & "','" & Replace(Details, "'", "''") & "')"

        pmsRunQuery(SQLStr)

        Return OdoRStFrom

    End Function

    ''' <summary>
    ''' Runs a statement that returns no rows on the shared connection. Errors reach the caller
    ''' because local handling is off, and the connection is left open for later calls.
    ''' </summary>
    Public Sub pmsRunQuery(ByVal asQuery As String)
        On Error GoTo 0
        '------------------
        Dim pmsExecuteNonQueryCmd = New Object
        Dim pmsCon As New OleDbConnection

        pmsExecuteNonQueryCmd = New OleDbCommand
        pmsCon = pmsOpenConnection()

        pmsExecuteNonQueryCmd.CommandText = asQuery
        pmsExecuteNonQueryCmd.Connection = pmsCon
        pmsExecuteNonQueryCmd.ExecuteNonQuery()
        pmsExecuteNonQueryCmd.Dispose()
    End Sub

    ''' <summary>
    ''' Works the same as pmsRunQuery but returns the affected row count, which the login routine
    ''' uses to choose between update and insert.
    ''' </summary>
    Public Function jkRunQuery(ByVal asQuery As String)

        On Error GoTo 0

        Dim pmsExecuteNonQueryCmd = New Object
        Dim pmsCon As New OleDbConnection
        Dim rcount As Integer

        pmsExecuteNonQueryCmd = New OleDbCommand
        pmsCon = pmsOpenConnection()

        pmsExecuteNonQueryCmd.CommandText = asQuery
        pmsExecuteNonQueryCmd.Connection = pmsCon
        rcount = pmsExecuteNonQueryCmd.ExecuteNonQuery()
        pmsExecuteNonQueryCmd.Dispose()

        jkRunQuery = rcount

        Return jkRunQuery
    End Function

    ''' <summary>
    ''' Uses pmsCon as it stands without opening it, so an earlier call such as pmsOpenConnection
    ''' must have opened it. If execution fails, Resume Next leaves the reader unassigned and the
    ''' function returns Nothing. The caller should close the returned reader before the shared
    ''' connection runs other commands.
    ''' </summary>
    Public Function pmsReturnDR(ByVal asQuery As String)
        On Error Resume Next
        '------------------
        Dim pmsDataDRCmd = New OleDbCommand
        Dim pmsDataDR As OleDbDataReader

        pmsDataDRCmd.CommandText = asQuery

        pmsDataDRCmd.Connection = pmsCon
        pmsDataDR = pmsDataDRCmd.ExecuteReader
        pmsDataDRCmd.Dispose()

        pmsReturnDR = pmsDataDR
    End Function



    Public Function pmsReturnDataTable(ByVal asQuery As String) As DataTable
        On Error GoTo 0
        '------------------
        Dim pmsDT As New DataTable
        Dim pmsDA As Object
        Dim pmsCon As New oleDbConnection
        Dim ab

        pmsCon = pmsOpenConnection()

        ab = pmsCon.Database
        ' The adapter is given the connection string rather than pmsCon, so it opens and closes
        ' its own connection around Fill. The earlier pmsOpenConnection call still ends the
        ' application if the database cannot be opened.
        pmsDA = New OleDb.OleDbDataAdapter(asQuery, common.mpReturnDynamicConstr(common.file, common.databaseType))
        pmsDA.Fill(pmsDT)
        pmsDA.Dispose()

        pmsReturnDataTable = pmsDT
    End Function

    ''' <summary>
    ''' Returns the first column of the first row. It returns Nothing when the query gives no rows
    ''' and an empty string when the value is DBNull. For example, "select count(*) from operator"
    ''' returns the count itself.
    ''' </summary>
    Public Function pmsReturnScaler(ByVal asQuery As String)
        Dim asValue = Nothing

        Dim dt As New DataTable
        dt = pmsReturnDataTable(asQuery)
        Dim reccount As Integer = 0
        reccount = dt.Rows.Count
        If dt.Rows.Count > 0 Then asValue = dt.Rows(0).Item(0)

        If IsDBNull(asValue) Then asValue = ""

        dt.Dispose()
        Return asValue
    End Function

End Module
