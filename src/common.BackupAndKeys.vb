' Copies the application's data files into a backup folder and reports progress on a status label,
' a progress bar and a location label. It also holds keystroke helpers for forms. Each backup
' routine starts the same way. It may kill processes by name, then compares the drive's free space
' with three times an estimated size, and asks for another folder if that is short. It then
' creates the target, copies files and returns "001" on success, "003" when the folder dialog is
' cancelled, or the exception message. The full backup also returns "002" when a backup already
' exists. The routines share module state: WArea, file, databaseType, dmFileContent, G_Con and
' rjstr.
Imports ADODB
Imports System.IO
Imports System.Threading

Partial Module common

    ''' <summary>
    ''' Copies data files from the application folder into backupx. If chk is checked it copies
    ''' every *.databaseType file; otherwise it copies only the one named by the last segment of
    ''' file. The size estimate comes from all files in WArea. backupx is ByRef and is replaced when
    ''' the user picks a folder. copylocation is set only when the target folder has to be created.
    ''' </summary>
    Public Function SinglemdbBackup(ByRef getoldMdbB As String, ByRef chk As CheckBox, ByRef backupx As String, ByVal FolderBrowserDialog2 As FolderBrowserDialog, ByVal currentMdbname As String, ByRef lbxStatus As Label, ByRef ProgBar1 As ProgressBar, ByVal lblBackLocation As Label, ByRef copylocation As String, Optional ByVal restart As Boolean = False, Optional ByVal PmsExeFile As String = "") As String

        Dim totalSize As Long
        Dim synch As Object = SynchronizationContext.Current
        lbxStatus.Text = "Backup Processing..."
        Application.DoEvents()
        ProgBar1.Value = 0
        ProgBar1.Maximum = 100
        lbxStatus.Update()
        ProgBar1.Update()
        ' Blocks the UI thread for one second after the label and bar were forced to repaint, so
        ' "Backup Processing..." is visible during the pause.
        Thread.Sleep(1000)
        Try
            ' GetProcessesByName matches the process name without the ".exe" extension. The empty
            ' Catch below means a failed kill does not stop the backup, and the one-second sleep
            ' gives killed processes time to exit before any file is copied.
            If PmsExeFile <> "" Then

                Dim p() As Process = Process.GetProcessesByName(PmsExeFile)
                For Each thisp As Process In p
                    thisp.Kill()
                    Application.DoEvents()
                Next
                Thread.Sleep(1000)

            End If
        Catch exh As Exception
        End Try
        Try
            Dim i As Integer = 0
            Dim jkyt As Byte = 0
            Dim dd() As String = Directory.GetFiles(My.Application.Info.DirectoryPath & "\")
            Dim bckdrive As String = ""
            Dim drivefree As Long

            ' The drive is derived from the root of backupx. A path that DriveInfo rejects, such
            ' as a UNC path, throws here, and the outer Catch returns its message.
            Dim d As New DriveInfo(backupx)
            bckdrive = d.Name()
            drivefree = d.TotalFreeSpace


            Dim tmpx As FileInfo
            Dim tempFolder As New DirectoryInfo(WArea)
            For Each tmpx In tempFolder.GetFiles()
                totalSize = totalSize + tmpx.Length
            Next
            Dim reqFreeSpace As Long = 0
            ' Free space must be at least three times the WArea total. For example, 2 GB of WArea
            ' files needs 6 GB free, so a drive with 5 GB free opens the folder dialog.
            reqFreeSpace = totalSize * 3

            If drivefree < reqFreeSpace Then
                lblBackLocation.Text = "Disk Full"
                If FolderBrowserDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The new target is a "P" plus ddMMyyhhmmss subfolder under the picked path.
                    ' Free space is not checked again for that path.
                    backupx = FolderBrowserDialog2.SelectedPath & "\P" & Format(Now, "ddMMyyhhmmss")
                Else
                    SinglemdbBackup = "003"
                    Exit Function
                End If
            Else
                If lblBackLocation.Text = "Disk Full" Then
                    lblBackLocation.Text = ""
                End If
            End If

            ' Appends a block naming the target folder to the dmFileContent log text. This happens
            ' even if the copy later fails.
            dmFileContent = dmFileContent & vbNewLine & "------------------------< Datafile BackUp >-----------------------------" & vbNewLine & backupx & vbNewLine & "------------------------------------------------------------------------"

            If Directory.Exists(backupx) Then
                Dim di As New IO.DirectoryInfo(backupx)
                Dim dye As New IO.DirectoryInfo(My.Application.Info.DirectoryPath.ToString)
                Dim diar1() As IO.FileSystemInfo = di.GetFileSystemInfos("*." & databaseType)
                Dim dd1() As IO.DirectoryInfo = dye.GetDirectories
                Dim diar11() As IO.FileSystemInfo = dye.GetFileSystemInfos("*." & databaseType)
            Else
                System.IO.Directory.CreateDirectory(backupx)
                copylocation = backupx
                lblBackLocation.Text = copylocation
            End If
            ' If backupx already existed, copylocation keeps whatever value the caller passed in,
            ' and that is what the label shows until the loop overwrites it.
            lblBackLocation.Text = copylocation
            Application.DoEvents()

            Dim s As Integer = 0
            Dim dir As New IO.DirectoryInfo(My.Application.Info.DirectoryPath.ToString)
            Dim diar1_2() As IO.FileSystemInfo
            ' Only the file name of file is used, and the source is always the application folder.
            ' For example, file "C:\App\Pms3" with databaseType "mdb" gives the pattern
            ' "Pms3.mdb".
            If chk.Checked = True Then
                diar1_2 = dir.GetFileSystemInfos("*." & databaseType)
            Else
                Dim mdbname() As String = Split(file, "\")
                Dim mdbN As String = mdbname(mdbname.Length - 1)
                diar1_2 = dir.GetFileSystemInfos(mdbN & "." & databaseType)
            End If

            ' One step per matched file. With no matches Maximum is 0 and the loop body never
            ' runs, but the Company update below still records backupx.
            ProgBar1.Maximum = diar1_2.Length

            Dim diar1_22 As Integer = diar1_2.Length - 1

            For dv = 0 To diar1_22
                lblBackLocation.Text = backupx & "\" & diar1_2(dv).ToString
                Application.DoEvents()
                lblBackLocation.Update()
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                ' Overwrites a file of the same name already in the backup folder.
                System.IO.File.Copy(My.Application.Info.DirectoryPath.ToString & "\" & diar1_2(dv).Name, backupx & "\" & diar1_2(dv).Name, True)
                i += 1
                Application.DoEvents()
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                lbxStatus.Text = "Backup Processing..."
                lbxStatus.Update()
                Application.DoEvents()
                ProgBar1.Value += 1
                Application.DoEvents()
                ProgBar1.Update()
            Next

            ' A static cursor gives a real RecordCount. Only the current record after Open, the
            ' first row, gets backupx written into BAckupPath.
            Dim rsBackup = New ADODB.Recordset
            rjstr = "select * from Company"
            rsBackup.Open(rjstr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            If rsBackup.RecordCount > 0 Then
                rsBackup.Fields("BAckupPath").Value = backupx
                rsBackup.Update()
            End If
            rsBackup.Close()

            lblBackLocation.Text = backupx
            Application.DoEvents()
            lblBackLocation.Update()
            lbxStatus.Text = "Backup Completed..."
            Application.DoEvents()
            lbxStatus.Update()

            If restart = True Then
                Application.Restart()
            End If

            SinglemdbBackup = "001"
        Catch ex As Exception
            ' Any failure returns the exception text instead of a code, so callers must treat
            ' anything other than "001" or "003" as an error message.
            SinglemdbBackup = ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Backs up the top-level files of the application folder. The target is BrowseLocation, or the
    ''' application folder's "P" plus ddMMyy subfolder when BrowseLocation is empty, which gives one
    ''' folder per day. Returns "002" without copying when that folder already looks complete.
    ''' </summary>
    Public Function CreateFullBackupAuto(ByVal FolderBrowserDialog1 As FolderBrowserDialog, ByRef BrowseLocation As String, ByRef lbxStatus As Label, ByRef ProgBar1 As ProgressBar, ByVal lblBackLocation As Label, ByRef copylocation As String, Optional ByVal restart As Boolean = False, Optional ByVal PmsExeFile As String = "") As String
        Dim totalSize As Long
        Dim synch As Object = SynchronizationContext.Current
        lbxStatus.Text = "Backup Processing..."
        Application.DoEvents()
        ProgBar1.Value = 0
        ProgBar1.Maximum = 100
        lbxStatus.Update()
        ProgBar1.Update()
        Thread.Sleep(1000)
        Try
            If PmsExeFile <> "" Then
                Dim p() As Process = Process.GetProcessesByName(PmsExeFile)
                For Each thisp As Process In p
                    thisp.Kill()
                    Application.DoEvents()
                Next
                Thread.Sleep(1000)

            End If
        Catch exh As Exception
        End Try
        Try
            Dim i As Integer = 0
            Dim jkyt As Byte = 0
            Dim dd() As String = Directory.GetFiles(My.Application.Info.DirectoryPath & "\")
            Dim backupx As String
            Dim picked As Boolean = False
            If BrowseLocation <> "" Then
                backupx = BrowseLocation
            Else
                backupx = My.Application.Info.DirectoryPath & "\P" & Format(Now, "ddMMyy")
            End If
            Dim bckdrive As String = ""
            Dim drivefree As Long

            Dim d As New DriveInfo(backupx)
            bckdrive = d.Name()
            drivefree = d.TotalFreeSpace

            Dim tmpx As FileInfo
            Dim tempFolder As New DirectoryInfo(WArea)

            For Each tmpx In tempFolder.GetFiles()
                Dim diar1 As New IO.FileInfo(tmpx.FullName)
                Dim flag As Boolean = True
                ' The size estimate skips .OLD and .BAK files, and .MDB or .ACCDB files whose
                ' names start with "B".
                If diar1.Extension.ToUpper = ".OLD" Or diar1.Extension.ToUpper = ".BAK" Or (diar1.Name.Substring(0, 1).ToUpper = "B" And diar1.Extension.ToUpper = ".MDB") Then
                    flag = False
                ElseIf diar1.Name.Substring(0, 1).ToUpper = "B" And diar1.Extension.ToUpper = ".ACCDB" Then
                    flag = False
                ElseIf diar1.Name.Length >= 8 And diar1.Name.ToUpper.Contains(".EXE") Then
                    If diar1.Name.ToUpper.Substring(0, 5).ToUpper = "PMSW_" And diar1.Name.ToUpper.Substring(5, 3).ToUpper <> "GST" And diar1.Extension.ToUpper = ".EXE" Then
                        flag = False
                    End If
                End If
                If flag = True Then
                    totalSize = totalSize + tmpx.Length
                End If
            Next
            Dim reqFreeSpace As Long = 0
            reqFreeSpace = totalSize * 3

            If drivefree < reqFreeSpace Then
                ' The Double result of "/" is rounded to whole GB on assignment. For example, a
                ' requirement of 6,442,450,944 bytes shows as 6 and 2.6 GB free shows as 3.
                Dim size As Integer = reqFreeSpace / 1024 / 1024 / 1024
                Dim free As Integer = drivefree / 1024 / 1024 / 1024

                lblBackLocation.Text = "Disk Full        [Avaiable Space: " & free.ToString & " GB, Required Space: " & size.ToString & " GB]"
                ' A folder picked here is used as is, with no timestamped subfolder. Setting
                ' picked makes the existing-folder check below copy anyway instead of returning
                ' "002".
                FolderBrowserDialog1.SelectedPath = "C:"

                If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    backupx = FolderBrowserDialog1.SelectedPath
                    picked = True
                Else
                    CreateFullBackupAuto = "003"
                    Exit Function
                End If
            End If

            If Directory.Exists(backupx) Then
                Dim di As New IO.DirectoryInfo(backupx.ToString)
                Dim dye As New IO.DirectoryInfo(My.Application.Info.DirectoryPath.ToString)
                Dim diar1() As IO.FileSystemInfo = di.GetFileSystemInfos("*.*")
                Dim dd1() As IO.DirectoryInfo = dye.GetDirectories
                Dim diar11() As IO.FileSystemInfo = dye.GetFileSystemInfos("*.*")
                ' Unless it was picked in the folder dialog, the existing folder counts as a
                ' finished backup when its entry count reaches the
                ' app folder's entry count minus its subdirectories. For example, 40 entries
                ' against 45 entries with 5 directories gives 40 >= 40, so "002" is returned and
                ' nothing is copied.
                If diar1.Length >= (diar11.Length - dd1.Length) And Not picked Then
                    lblBackLocation.Text = backupx
                    dmFileContent = dmFileContent & vbNewLine & "---------------------------<Full BackUp>--------------------------------" & vbNewLine & lblBackLocation.Text & vbNewLine & "------------------------------------------------------------------------"
                    lbxStatus.Text = "Backup Found! No Need To Take Again."
                    CreateFullBackupAuto = "002"
                    Exit Function
                Else
                    copylocation = backupx
                    dmFileContent = dmFileContent & vbNewLine & "---------------------------<Full BackUp>--------------------------------" & vbNewLine & copylocation & vbNewLine & "------------------------------------------------------------------------"
                End If
            Else
                ' When backupx does not exist, it is created.
                System.IO.Directory.CreateDirectory(backupx)
                copylocation = backupx
                dmFileContent = dmFileContent & vbNewLine & "---------------------------<Full BackUp>--------------------------------" & vbNewLine & copylocation & vbNewLine & "------------------------------------------------------------------------"
            End If
            lblBackLocation.Text = copylocation
            Application.DoEvents()
            Dim s As Integer = 0
            ' Only top-level files are copied, never subfolders. The skip rules match the size
            ' estimate except that "B"-prefixed .ACCDB files are copied here.
            Dim diar1_2() As String = Directory.GetFiles(My.Application.Info.DirectoryPath)

            s = 1
            ProgBar1.Maximum = diar1_2.Length
            Dim diar1_22 As Integer = diar1_2.Length - 1
            For dv = 0 To diar1_22
                ' The bar advances before each file is copied, so it reaches Maximum as the last
                ' copy starts.
                ProgBar1.Increment(s)
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                ProgBar1.Update()
                Dim diar1 As New IO.FileInfo(diar1_2(dv))
                Dim flag As Boolean = True
                If diar1.Extension.ToUpper = ".OLD" Or diar1.Extension.ToUpper = ".BAK" Or (diar1.Name.Substring(0, 1).ToUpper = "B" And diar1.Extension.ToUpper = ".MDB") Then
                    flag = False
                ElseIf diar1.Name.Length >= 8 Then
                    If diar1.Name.ToUpper.Substring(0, 5).ToUpper = "PMSW_" And diar1.Name.ToUpper.Substring(5, 3).ToUpper <> "GST" And diar1.Extension.ToUpper = ".EXE" Then
                        flag = False
                    End If
                End If
                If flag = False Then
                    Dim pm As String = diar1_2(dv)
                    Dim keep As String = pm
                Else
                    ' Copies into backupx, which equals copylocation on this path, and overwrites
                    ' any earlier copy of the same name.
                    System.IO.File.Copy(diar1_2(dv), backupx & "\" & Path.GetFileName(diar1_2(dv)), True)
                End If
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

            If restart = True Then
                Application.Restart()
            End If
            ' Unlike the single-file backups, this routine writes nothing to the Company table.
            CreateFullBackupAuto = "001"
        Catch ex As Exception
            ' Shows the error in a message box and also returns its text as the result.
            MessageBox.Show(ex.Message)
            CreateFullBackupAuto = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Like SinglemdbBackup, but the size estimate and the copy list both come from file itself
    ''' rather than the application folder. file must contain "\pms" followed by an integer suffix;
    ''' otherwise the Substring or the Integer conversion throws and the message is returned.
    ''' </summary>
    Public Function SinglemdbBackupAuto(ByRef getoldMdbB As String, ByRef chk As CheckBox, ByRef backupx As String, ByVal FolderBrowserDialog2 As FolderBrowserDialog, ByVal currentMdbname As String, ByRef lbxStatus As Label, ByRef ProgBar1 As ProgressBar, ByVal lblBackLocation As Label, ByRef copylocation As String, Optional ByVal restart As Boolean = False, Optional ByVal PmsExeFile As String = "") As String

        Dim totalSize As Long
        Dim synch As Object = SynchronizationContext.Current
        lbxStatus.Text = "Backup Processing..."
        Application.DoEvents()
        ProgBar1.Value = 0
        ProgBar1.Maximum = 100
        lbxStatus.Update()
        ProgBar1.Update()
        Thread.Sleep(1000)
        Try
            If PmsExeFile <> "" Then
                Dim p() As Process = Process.GetProcessesByName(PmsExeFile)
                For Each thisp As Process In p
                    thisp.Kill()
                    Application.DoEvents()
                Next
                Thread.Sleep(1000)

            End If
        Catch exh As Exception
        End Try
        Try
            Dim i As Integer = 0
            Dim jkyt As Byte = 0
            Dim dd() As String = Directory.GetFiles(My.Application.Info.DirectoryPath & "\")
            Dim bckdrive As String = ""
            Dim drivefree As Long

            Dim d As New DriveInfo(backupx)
            bckdrive = d.Name()
            drivefree = d.TotalFreeSpace


            Dim tmpx As FileInfo
            Dim tempFolder As New DirectoryInfo(WArea)
            For Each tmpx In tempFolder.GetFiles()
                totalSize = totalSize + tmpx.Length
            Next

            totalSize = 0
            Dim dfile As String
            ' Works on a lowercased copy of file. For example, "C:\App\Pms3" becomes
            ' "c:\app\pms3", LastIndexOf("\pms") is 6, dfile is "c:\app" and mdx is 3.
            dfile = file.ToLower.Substring(0, file.ToLower.LastIndexOf("\pms"))

            Dim mdx As Integer = file.ToLower.Substring(file.ToLower.LastIndexOf("\pms") + 4, file.ToLower.Length - (file.ToLower.LastIndexOf("\pms") + 4))
            ' The companion files share the main file's numeric suffix, for example
            ' c:\app\pmstax3, pmsur3, pmswt3, pmstmp3 and PmsArAi3.
            Dim tmpf As String = dfile & "\pmstax" & mdx.ToString()
            Dim urf As String = dfile & "\pmsur" & mdx.ToString()
            Dim wtf As String = dfile & "\pmswt" & mdx.ToString()
            Dim tmptf As String = dfile & "\pmstmp" & mdx.ToString()
            Dim arai As String = dfile & "\PmsArAi" & mdx.ToString()
            If databaseType = "accdb" Then
                ' FileInfo.Length throws when the file does not exist, so with accdb a missing
                ' companion ends the backup with that error before anything is copied.
                Dim ttmpx As New FileInfo(tmpf & ".accdb")
                totalSize = totalSize + ttmpx.Length
                ttmpx = New FileInfo(urf & ".accdb")
                totalSize = totalSize + ttmpx.Length
                ttmpx = New FileInfo(wtf & ".accdb")
                totalSize = totalSize + ttmpx.Length
                ttmpx = New FileInfo(tmptf & ".accdb")
                totalSize = totalSize + ttmpx.Length
                ttmpx = New FileInfo(arai & ".accdb")
                totalSize = totalSize + ttmpx.Length
            End If

            ' The main data file counts in the estimate for both database types.
            Dim pmsf As New FileInfo(file & "." & databaseType)
            totalSize = totalSize + pmsf.Length

            Dim reqFreeSpace As Long = 0
            reqFreeSpace = totalSize * 3

            If drivefree < reqFreeSpace Then
                Dim size As Integer = reqFreeSpace / 1024 / 1024 / 1024
                Dim free As Integer = drivefree / 1024 / 1024 / 1024
                lblBackLocation.Text = "Disk Full        [Avaiable Space: " & free.ToString & " GB, Required Space: " & size.ToString & " GB]"
                FolderBrowserDialog2.SelectedPath = "C:"
                If FolderBrowserDialog2.ShowDialog = DialogResult.OK Then
                    backupx = FolderBrowserDialog2.SelectedPath & "\P" & Format(Now, "ddMMyyhhmmss") & ""
                Else
                    SinglemdbBackupAuto = "003"
                    Exit Function
                End If
            Else
                If lblBackLocation.Text = "Disk Full" Then
                    lblBackLocation.Text = ""
                End If
            End If
            dmFileContent = dmFileContent & vbNewLine & "------------------------< Datafile BackUp >-----------------------------" & vbNewLine & backupx & vbNewLine & "------------------------------------------------------------------------"
            If Directory.Exists(backupx) Then
                Dim di As New IO.DirectoryInfo(backupx)
                Dim dye As New IO.DirectoryInfo(My.Application.Info.DirectoryPath.ToString)
                Dim diar1() As IO.FileSystemInfo = di.GetFileSystemInfos("*." & databaseType)
                Dim dd1() As IO.DirectoryInfo = dye.GetDirectories
                Dim diar11() As IO.FileSystemInfo = dye.GetFileSystemInfos("*." & databaseType)
            Else

                System.IO.Directory.CreateDirectory(backupx)
                copylocation = backupx
                lblBackLocation.Text = copylocation
            End If
            lblBackLocation.Text = copylocation
            Application.DoEvents()
            Dim s As Integer = 0
            Dim dir As New IO.DirectoryInfo(My.Application.Info.DirectoryPath.ToString)
            Dim diar1_2() As IO.FileSystemInfo

            If chk.Checked = True Then
                diar1_2 = dir.GetFileSystemInfos("*." & databaseType)
            Else
                Dim mdbname() As String = Split(file, "\")
                Dim mdbN As String = mdbname(mdbname.Length - 1)
                diar1_2 = dir.GetFileSystemInfos(mdbN & "." & databaseType)
            End If

            ' The copy list always holds the main file and adds the five companions only for
            ' accdb. Files are read from their own folder and copied under their bare names into
            ' backupx.
            Dim fnames As New ArrayList
            fnames.Add(file & "." & databaseType)
            If databaseType = "accdb" Then
                fnames.Add(tmpf & "." & databaseType)
                fnames.Add(urf & "." & databaseType)
                fnames.Add(wtf & "." & databaseType)
                fnames.Add(tmptf & "." & databaseType)
                fnames.Add(arai & "." & databaseType)
            End If
            ProgBar1.Minimum = 0
            ProgBar1.Maximum = fnames.Count
            ProgBar1.Value = 0
            For dv = 0 To fnames.Count - 1
                Dim mdxs() As String = fnames.Item(dv).ToString.Split("\"c)
                Dim mdxst As String = mdxs(mdxs.Length - 1).ToString
                lblBackLocation.Text = backupx & "\" & mdxst
                Application.DoEvents()
                lblBackLocation.Update()
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                ' Missing files are skipped here rather than failing the copy.
                If System.IO.File.Exists(fnames.Item(dv).ToString) Then
                    System.IO.File.Copy(fnames.Item(dv).ToString, backupx & "\" & mdxst, True)
                End If
                i += 1
                Application.DoEvents()
                lbxStatus.Text = "Backup Processing..."
                Application.DoEvents()
                lbxStatus.Update()
                lbxStatus.Text = "Backup Processing..."
                lbxStatus.Update()
                Application.DoEvents()
                ' Sets the bar to an absolute value, so it ends exactly at fnames.Count, which is
                ' 1 or 6.
                ProgBar1.Value = dv + 1
                Application.DoEvents()
                ProgBar1.Update()
            Next

            ' Records backupx as the Company table's BAckupPath in the same way as
            ' SinglemdbBackup.
            Dim rsBackup = New ADODB.Recordset
            rjstr = "select * from [Company]"
            rsBackup.Open(rjstr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            If rsBackup.RecordCount > 0 Then
                rsBackup.Fields("BAckupPath").Value = backupx
                rsBackup.Update()
            End If
            rsBackup.Close()

            lblBackLocation.Text = backupx
            Application.DoEvents()
            lblBackLocation.Update()
            lbxStatus.Text = "Backup Completed..."
            Application.DoEvents()
            lbxStatus.Update()

            If restart = True Then
                Application.Restart()
            End If
            SinglemdbBackupAuto = "001"
        Catch ex As Exception
            SinglemdbBackupAuto = ex.Message
        End Try

    End Function
    ''' <summary>
    ''' When Enter (character 13) is pressed, sends a TAB keystroke so focus moves to the next
    ''' control. The return value is never assigned, so it is always 0, and On Error Resume Next
    ''' hides any SendKeys failure.
    ''' </summary>
    Public Function KeyF(ByVal K As KeyPressEventArgs) As Integer
        On Error Resume Next
        If Asc(K.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        End If
    End Function
    ''' <summary>
    ''' Does nothing with the key event and returns 0.
    ''' </summary>
    Public Function Keyb(ByVal K As KeyEventArgs) As Integer
        On Error Resume Next
    End Function
    ''' <summary>
    ''' Lets only digits, Backspace (8) and Enter (13) through. Any other key has its KeyChar
    ''' replaced with Chr(0) so no character is entered. For example, "7" is found by InStr and
    ''' kept, while "a" returns 0 and is replaced.
    ''' </summary>
    Public Function KeyValidateOnlyNumber(ByVal Intkeyvalue As KeyPressEventArgs) As Integer
        On Error Resume Next
        Dim intval As String
        intval = "0123456789" & Chr(8) & Chr(13)
        If InStr(intval, Intkeyvalue.KeyChar) = 0 Then
            Intkeyvalue.KeyChar = Chr(0)
        End If
    End Function
End Module
