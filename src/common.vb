Imports ADODB
Imports System.IO
Imports System.Data.OleDb
Partial Module common

    ''' <summary>
    ''' Win32 Sleep imported from kernel32. It blocks the calling thread for the given number of
    ''' milliseconds, so on the UI thread the window stops repainting while it waits.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Long)
    Public intenet As Boolean = False
    Public backupcomplite As Integer = 0
    Public dtStockverify As New DataTable
    Public rjBack As String = ""
    Public CheckDisk As String = ""

    Public CheckDiskdatafile As String = ""
    Public P_Rt2dup As Integer = 0
    ''' <summary>
    ''' Module-level ADODB recordsets shared across the program. Each is declared As New, so it
    ''' exists from module initialisation and callers can open it without constructing it first.
    ''' </summary>
    Public Mytable1 As New Recordset
    Public Mytable2 As New Recordset
    Public Mytable3 As New Recordset
    Public Mytable4 As New Recordset
    Public Mytable5 As New Recordset
    Public Mytable6 As New Recordset
    Public Mytable7 As New Recordset

    Public jkTotalfile As Long
    Public JKGetDstpath As String
    Public createbackup As Boolean
    Public a As String
    Public Mytable8 As New Recordset
    Public mytable9 As New Recordset
    Public Mytable10 As New Recordset
    Public mytable11 As New Recordset
    Public Mytable12 As New Recordset
    Public Mytable13 As New Recordset
    Public Mytable17 As New Recordset
    Public Mytable18 As New Recordset
    Public Mytable19 As New Recordset
    Public Mytable20 As New Recordset
    Public Mytable29 As New Recordset
    Public Mytable30 As New Recordset
    Public Mytable31 As New Recordset
    Public Mytable32 As New Recordset
    Public Mytable33 As New Recordset
    Public Mytable34 As New Recordset
    '=======================================================
    Public Mytable40 As New Recordset

    Public Mytable50 As New Recordset
    Public Mytable51 As New Recordset
    Public Mytable52 As New Recordset
    '=======================================================
    '=======================================================
    Public Mytable70 As New Recordset
    '=======================================================
    Public Mytable80 As New Recordset
    Public Mytable81 As New Recordset
    Public Mytable82 As New Recordset
    Public Mytable83 As New Recordset
    Public Mytable84 As New Recordset
    Public Mytable85 As New Recordset
    Public Mytable86 As New Recordset
    Public Mytable87 As New Recordset
    Public Mytable88 As New Recordset
    Public Mytable89 As New Recordset
    '=======================================================
    Public Mytable301 As New Recordset
    Public Mytable302 As New Recordset
    Public Mytable303 As New Recordset
    Public Mytable304 As New Recordset
    Public Mytable305 As New Recordset
    Public Mytable306 As New Recordset
    Public Mytable307 As New Recordset
    Public Mytable308 As New Recordset
    Public Mytable309 As New Recordset
    '=======================================================
    Public Mytable310 As New Recordset
    Public Mytable311 As New Recordset
    Public Mytable312 As New Recordset
    Public Mytable313 As New Recordset
    Public Mytable314 As New Recordset
    Public Mytable315 As New Recordset
    Public Mytable317 As New Recordset
    Public Mytable319 As New Recordset
    '==================================================
    Public Mytable321 As New Recordset
    Public Mytable323 As New Recordset
    Public Mytable325 As New Recordset
    Public Mytable327 As New Recordset
    '==================================================

    '==================================================
    Public Mytable328 As New Recordset
    Public Mytable329 As New Recordset
    Public Mytable330 As New Recordset
    Public Mytable331 As New Recordset
    Public Mytable332 As New Recordset
    Public Mytable333 As New Recordset
    Public Mytable334 As New Recordset
    Public Mytable335 As New Recordset
    '==================================================
    Public Mytable340 As New Recordset
    Public Mytable341 As New Recordset
    Public Mytable342 As New Recordset
    '=========================================================
    Public Mytable33111 As New Recordset
    Public Mytable33112 As New Recordset
    '=========================================================
    Public Mytable701 As New Recordset
    '========================================================
    Public mytable888 As New Recordset
    Public Mytable889 As New Recordset
    Public Mytable890 As New Recordset
    Public Mytable891 As New Recordset
    Public Mytable900 As New Recordset
    Public Mytable901 As New Recordset
    Public Mytable970 As New Recordset
    Public Mytable980 As New Recordset
    Public Mytable990 As New Recordset
    Public Mytable100 As New Recordset
    Public Mytable1000 As New Recordset
    '=======================================================
    Public Mytable1companylist As New Recordset
    '=======================================================
    Public Mytable1001 As New Recordset
    Public Mytable1002 As New Recordset
    Public Mytable1003 As New Recordset
    Public Mytable1004 As New Recordset
    Public Mytable1101 As New Recordset
    Public Mytable1102 As New Recordset
    Public Mytable1201 As New Recordset
    Public Mytable1202 As New Recordset
    Public Mytable1300 As New Recordset
    Public Mytable1301 As New Recordset
    Public Mytable1500 As New Recordset
    Public Mytable1600 As New Recordset
    Public Mytable3101 As New Recordset
    Public Mytable3102 As New Recordset
    Public Mytable3103 As New Recordset
    Public Mytable3104 As New Recordset
    Public Mytable3105 As New Recordset
    Public Mytable3106 As New Recordset
    Public Mytable3107 As New Recordset
    Public Mytable3108 As New Recordset
    Public Mytable3109 As New Recordset
    Public Mytable3110 As New Recordset
    Public Mytable4101 As New Recordset
    Public Mytable4102 As New Recordset
    Public Mytable4103 As New Recordset
    Public Mytable4104 As New Recordset
    Public Mytable4105 As New Recordset
    Public Mytable4106 As New Recordset
    Public Mytable6001 As New Recordset
    Public Mytable6002 As New Recordset
    Public Mytable6003 As New Recordset
    Public Mytable6005 As New Recordset
    Public Mytable6007 As New Recordset
    Public Mytable6008 As New Recordset
    Public Coupon1 As New Recordset
    Public Coupon2 As New Recordset
    Public Coupon3 As New Recordset
    Public Coupon4 As New Recordset
    Public MyYear1 As New Recordset
    Public MyYear2 As New Recordset
    Public Mts11 As New Recordset
    Public Mts As New Recordset
    Public oldfile As New Recordset
    Public mty As New Recordset
    Public Mytable As New Recordset
    Public mytemp321d As New Recordset
    Public mytemp321c As New Recordset
    Public partyclose As New Recordset
    Public partyclose1 As New Recordset
    '=================================================

    Public G_Con As ADODB.Connection
    Public pmsG_con As New ADODB.Connection
    Public pmsConstr As String
    Public PerG_Con As ADODB.Connection
    Public PreConstr As String
    ''' <summary>
    ''' mpReturnDynamicConstr compares its type argument to "ACCDB" ignoring case. Any other value,
    ''' this default included, takes the Jet/.mdb branch.
    ''' </summary>
    Public databaseType As String = "mdb"
    Public prevDatabaseType As String = "mdb"
    ''' <summary>
    ''' These provider names match the ones written literally into the connection strings in
    ''' mpReturnDynamicConstr and CheckPass. Those functions do not read these fields, so changing a
    ''' field here does not change the strings they build.
    ''' </summary>
    Public mdbProvider As String = "Microsoft.Jet.OLEDB.4.0"
    Public accdbProvider As String = "Microsoft.ACE.OLEDB.12.0"
    Public startClosingDate As String = "04/01/2027"
    Public closingFromYear As String = "2027"
    Public fileRead() As String
    Public ClosingFlag As String
    Public getoldMdbTemp As String
    Public hasGrossfield As Boolean
    Public OnlyReport As Boolean
    Public licNo As String
    Public rjstr As String
    Public ans As String
    Public Constr As String
    Public ADOStrcnn As String
    Public krr As ArrayList
    Public DotNetVal As String
    Public file As String
    Public File2 As String
    ''' <summary>
    ''' mpReturnDynamicConstr and CheckPass overwrite this as a side effect. After either call it
    ''' holds the last password put into a connection string, whether or not that password opened
    ''' the file.
    ''' </summary>
    Public D_pwd As String
    Public D_pwdNW As String
    Public D_pwdOD As String
    Public openingSource As Integer = 0
    '===============================================
    Public MasterFile As String
    Public WArea As String
    Public asProjectType As String
    Public PFile As String
    Public LoginOperator As String
    Public destFileName As String
    Public pmsFileName As String
    Public dmFileContent As String
    Public YearTo As String
    Public pmsBackupPath As String = ""
#Region "Used in Closing"

    Public flag As Integer
    Public aqq As String
    Public rr As String
    Public mm As Integer
    Public ii As Integer
    Public tt As Integer
    Public xx As String
    Public xx1 As Integer
    Public Fromdate As String
    Public ToDate As String
    Public fromdate1 As String
    Public todate1 As String
    Public bbk1 As String
    Public asFirstClosingStep As Integer
#End Region
#Region "Used in partyClosing"

    Public sql1 As String
    Public Stck As String
    Public ppp1 As Integer
    Public Ff As Integer
    Public g1 As String
    Public d1 As String
    Public d2 As Date
    Public ddd1 As String
    Public ddd2 As String
    Public AA As Integer
    Public CrAmount As Double
    Public drAmount As Double
    Public za1 As String
    Public PC As Integer
    Public balance As Double
    Public b As Integer
    Public b1 As String
    Public s As String
#End Region
#Region "BackUp"

    Public Newmdb As String
    Public bbk1New As String
    Public getoldMdb As String
#End Region
    Public stTime As String
    Public fnTime As String
    Public pmsInternetConnected As Boolean
    Public isBKIntRunning As Boolean

#Region "Public Pointer "

    ''' <summary>
    ''' These stay Nothing until Main runs. Any code that reaches a closing page through these
    ''' fields before Main has run finds no object.
    ''' </summary>
    Public pmsClosingPage1 As aspmsClosingPage1
    Public pmsClosingPage2 As aspmsClosingPage2
    Public pmsClosingPage3 As aspmsClosingPage3
    Public pmsClosingPage4 As aspmsClosingPage4
    Public pmsClosingPage5 As aspmsClosingPage5
#End Region

    ''' <summary>
    ''' Creates one instance of each closing page and publishes it through the module-wide pointers,
    ''' so every caller shares the same page objects.
    ''' </summary>
    Sub Main()
        pmsClosingPage1 = New aspmsClosingPage1
        pmsClosingPage2 = New aspmsClosingPage2
        pmsClosingPage3 = New aspmsClosingPage3
        pmsClosingPage4 = New aspmsClosingPage4
        pmsClosingPage5 = New aspmsClosingPage5

    End Sub

    ''' <summary>
    ''' Builds an OLE DB connection string for a database named without its extension and proves the
    ''' string works by opening it. Only the string is returned. For example, with WArea "C:\data",
    ''' file "acct" and type "accdb", the first candidate is "C:\data\acct" and the string points at
    ''' "C:\data\acct.accdb".
    ''' </summary>
    Public Function mpReturnDynamicConstr(ByVal file As String, ByVal databasetype1 As String) As String

        Dim pmsDynConstr As String = ""
        Dim OLDcnn As New System.Data.OleDb.OleDbConnection
        Dim tStrFileName As String
        ' If file is already a rooted path, Path.Combine returns file itself and WArea is ignored.
        tStrFileName = System.IO.Path.Combine(WArea, file)

        ' The extension tested is chosen by the type argument. If no such file exists under WArea,
        ' the path falls back to file exactly as given, which is then treated as absolute or
        ' relative to the current directory.
        If Not System.IO.File.Exists(tStrFileName + If(databasetype1.ToUpper = "ACCDB", ".accdb", ".mdb")) Then
            tStrFileName = file
        End If

        ' The loop permits at most one retry. After a "Not a valid file name." failure the path is
        ' switched to file, so on a second failure tStrFileName equals file, the retry condition
        ' is false and the loop exits.
        While True
            Try
                If databasetype1.ToUpper = "ACCDB" Then

                    ' Only the .accdb branch tests a password, using CheckPass. If the first
                    ' password does not open the file, the second one is used without being tested
                    ' here.
                    If (CheckPass("<ACCDB_PASSWORD_1>", file) = True) Then
                        D_pwd = "<ACCDB_PASSWORD_1>"
                    Else
                        D_pwd = "<ACCDB_PASSWORD_2>"

                    End If

                    pmsDynConstr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + tStrFileName + ".accdb;Jet OLEDB:Database Password=" & D_pwd

                Else

                    D_pwd = "<MDB_PASSWORD>"

                    ' The .mdb branch uses a single fixed password with the Jet 4.0 provider.
                    pmsDynConstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tStrFileName + ".mdb" & ";Persist Security Info=False;Jet OLEDB:Database Password=" & D_pwd

                End If
                OLDcnn = New System.Data.OleDb.OleDbConnection(pmsDynConstr)
                ' Opening the connection is the only validation of the path, provider and
                ' password.
                OLDcnn.Open()
            Catch ex As Exception
                ' The error is recognised by searching the upper-cased exception text for the
                ' provider's message. Any other failure is caught here and the loop simply exits.
                If ex.ToString.ToUpper.Contains("Not a valid file name.".ToUpper) AndAlso tStrFileName <> file Then
                    tStrFileName = file

                    OLDcnn.Dispose()
                    OLDcnn = Nothing
                    Continue While
                End If
            End Try
            Exit While
        End While
        ' If the first Open succeeded, the state is Open and this line does nothing. If it failed
        ' for any reason other than the handled file-name case, the connection is still closed, so
        ' this Open throws and the caller receives that exception.
        If OLDcnn.State = ConnectionState.Closed Then OLDcnn.Open()
        ' The test connection is disposed, so callers must open their own connection with the
        ' returned string.
        OLDcnn.Dispose()
        OLDcnn = Nothing
        Return pmsDynConstr
    End Function


    ''' <summary>
    ''' Reports whether the .accdb named by file (located the same way as in mpReturnDynamicConstr)
    ''' opens with the given password. An empty password returns False without touching the file.
    ''' </summary>
    Private Function CheckPass(ByVal pass As String, ByVal file As String) As Boolean

        If pass = "" Then Return False
        Dim pmsDynConstr As String = ""
        Dim OLDcnn As New System.Data.OleDb.OleDbConnection
        Dim tStrFileName As String
        tStrFileName = System.IO.Path.Combine(WArea, file)

        If Not System.IO.File.Exists(tStrFileName + ".accdb") Then
            tStrFileName = file
        End If

        While True
            ' D_pwd is set on every attempt, so after this function returns it holds the password
            ' just tested, even when the result is False.
            D_pwd = pass
            pmsDynConstr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + tStrFileName + ".accdb;Jet OLEDB:Database Password=" & D_pwd
            OLDcnn = New System.Data.OleDb.OleDbConnection(pmsDynConstr)
            Try

                OLDcnn.Open()
            Catch ex As Exception
                ' This uses the same single retry as mpReturnDynamicConstr: the first file-name
                ' failure switches from the WArea path to file as given, and a second one falls
                ' through.
                If ex.ToString.ToUpper.Contains("Not a valid file name.".ToUpper) AndAlso tStrFileName <> file Then
                    tStrFileName = file

                    OLDcnn.Dispose()
                    OLDcnn = Nothing

                    Continue While
                End If
                ' Only a wrong-password error produces False. Any other error leaves the loop with
                ' the connection closed, and the Open below then throws to the caller instead of
                ' returning.
                If ex.ToString.ToUpper.Contains("Not a valid password.".ToUpper) Then
                    Return False

                End If
            End Try
            Exit While
        End While
        If OLDcnn.State = ConnectionState.Closed Then OLDcnn.Open()
        OLDcnn.Dispose()
        OLDcnn = Nothing

        ' Reaching this line means an Open succeeded, either inside the loop or on the line above.
        Return True
    End Function


    ''' <summary>
    ''' makes a full backup of the application folder, only when it is invoked from some place
    ''' </summary>
    Public Function CreateFullBackup(ByVal FolderBrowserDialog1 As FolderBrowserDialog, ByRef BrowseLocation As String, ByRef lbxStatus As Windows.Forms.Label,
                                     ByRef ProgBar1 As ProgressBar, ByVal lblBackLocation As Windows.Forms.Label, ByRef copylocation As String, Optional ByVal restart As Boolean = False, Optional ByVal PmsExeFile As String = "") As String
        ' Returns "001" when files were copied, "002" when an existing backup was judged complete,
        ' and "003" when the user cancelled the folder picker after the space check failed. On any
        ' other failure it returns the exception message, so callers must compare against these
        ' three codes.
        Dim sContext As Object = System.Threading.SynchronizationContext.Current
        ' DoEvents lets the label repaint before the one-second pause blocks the UI thread.
        lbxStatus.Text = "Backup Processing..."
        Application.DoEvents()
        ProgBar1.Value = 0
        ProgBar1.Maximum = 100
        lbxStatus.Update()
        ProgBar1.Update()
        System.Threading.Thread.Sleep(1000)
        Dim i As Integer
        Try
            ' Every running process with this name is killed so the copy is not blocked by files
            ' it holds. GetProcessesByName expects the name without ".exe". Any error in this step
            ' is ignored and the backup continues.
            If PmsExeFile <> "" Then
                Dim pro() As System.Diagnostics.Process
                pro = System.Diagnostics.Process.GetProcessesByName(PmsExeFile)
                For Each p As System.Diagnostics.Process In pro
                    p.Kill()
                    Application.DoEvents()
                Next
                System.Threading.Thread.Sleep(1000)

            End If
        Catch ex As Exception

        End Try

        Try
            i = 0
            Dim j As Byte = 0
            Dim appFiles() As String = System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\")

            '===Creating new datafolder location-----------------
            Dim mTotalLength As Long
            Dim objFSO As System.IO.DirectoryInfo
            Dim objfile As System.IO.FileInfo
            Dim st As String
            Dim picked As Boolean = False

            '------getting real free space on pc based on drive path.
            If (BrowseLocation <> "") Then
                st = BrowseLocation
            Else
                st = My.Application.Info.DirectoryPath & "\" & "P" & Format(Date.Now, "ddMMyy")
            End If
            Dim drv As String = ""
            ' DriveInfo takes the root of the destination path, so the free space measured is that
            ' of the whole drive the destination is on.
            Dim di As New System.IO.DriveInfo(st)

            '----------------------------------
            drv = di.Name
            Dim freespace As Long = di.TotalFreeSpace

            objFSO = New System.IO.DirectoryInfo(WArea)

            ' Only files directly inside WArea are summed. Subfolders are not included.
            For Each objfile In objFSO.GetFiles
                mTotalLength = mTotalLength + objfile.Length
            Next

            Dim mTotalLength1 As Long = 0
            ' The drive must have three times that size free. For example, 200 MB of data needs
            ' 600 MB free; otherwise the user must pick another folder or the function returns
            ' "003".
            mTotalLength1 = mTotalLength * 3

            '-------------Total Space Check ----------------
            If freespace < mTotalLength1 Then
                lblBackLocation.Text = "Disk Full"

                If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    st = FolderBrowserDialog1.SelectedPath
                    picked = True
                Else
                    Return "003"
                End If
            End If

            ' An existing destination counts as a finished backup when its entry count reaches the
            ' application directory's file count. For example, 43 entries in the application
            ' directory, 3 of them folders, gives 40, so a destination holding 40 or more entries
            ' returns "002" without copying.
            If System.IO.Directory.Exists(st) Then
                Dim OriginalFolder As New System.IO.DirectoryInfo(st.ToString)
                Dim BackupFolder As New System.IO.DirectoryInfo(My.Application.Info.DirectoryPath.ToString)
                Dim OriginalFiles As System.IO.FileSystemInfo() = OriginalFolder.GetFileSystemInfos("*.*")
                Dim OriginalfoldCount As System.IO.DirectoryInfo() = BackupFolder.GetDirectories()
                Dim BackupFiles As System.IO.FileSystemInfo() = BackupFolder.GetFileSystemInfos("*.*")
                ' A folder picked after the space check always gets a fresh copy, because picked
                ' skips the completeness test.
                If OriginalFiles.Length >= (BackupFiles.Length - OriginalfoldCount.Length) And Not picked Then
                    lblBackLocation.Text = st
                    ' Each outcome adds the same heading-and-location block to the shared
                    ' dmFileContent text. Only the location differs between outcomes.
                    dmFileContent = dmFileContent + vbNewLine + "---------------------------<" + "Full BackUp" + ">--------------------------------" + vbNewLine + lblBackLocation.Text + vbNewLine + "------------------------------------------------------------------------"
                    lbxStatus.Text = "Backup Found! No Need To Take Again."
                    Return "002"
                Else
                    copylocation = st
                    dmFileContent = dmFileContent + vbNewLine + "---------------------------<" + "Full BackUp" + ">--------------------------------" + vbNewLine + copylocation + vbNewLine + "------------------------------------------------------------------------"
                End If
            Else
                ' CreateDirectory also creates any missing parent folders of the destination.
                System.IO.Directory.CreateDirectory(st)
                copylocation = st
                dmFileContent = dmFileContent + vbNewLine + "---------------------------<" + "Full BackUp" + ">--------------------------------" + vbNewLine + copylocation + vbNewLine + "------------------------------------------------------------------------"
            End If
            lblBackLocation.Text = copylocation
            '----------------------------------------------------

            Application.DoEvents()

            Dim jj As Integer = 0

            ' Only files directly in the application directory are copied; its subfolders are not.
            ' The progress bar maximum becomes the file count, and each copy advances it by one.
            Dim imgfiles() As String = System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath)
            jj = 1

            ProgBar1.Maximum = imgfiles.Length
            For ii As Integer = 0 To imgfiles.Length - 1

                ProgBar1.Increment(jj)
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                ProgBar1.Update()
                ' Overwrite is set, so same-named files already in the destination are replaced.
                System.IO.File.Copy(imgfiles(ii), st & "\" & Path.GetFileName(imgfiles(ii)), True)
                i += 1

                Application.DoEvents()
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                lbxStatus.Text = "Backup Processing..."
                lbxStatus.Update()
                Application.DoEvents()

            Next
            lbxStatus.Text = "Backup Completed..."
            Application.DoEvents()
            lbxStatus.Update()
            ' When restart is set, the application is restarted only after all files have been
            ' copied.
            If restart = True Then
                Application.Restart()
            End If

            Return "001"

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ex.Message
        End Try

    End Function

End Module
