''' <summary>
''' Second wizard page: the backup. Next backs up the data file (and, with Full Backup ticked, the
''' whole PMS folder) and shows page 3. A backup is taken once: when page 3 sent the user back
''' (backupcomplite = 2) Next goes on without taking it again.
''' </summary>
Public Class aspmsClosingPage2

    Private Sub pmsClosingPage2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If AutoClosingData.AutoMode Then
            cbFullBackup.Checked = AutoClosingData.FullBackup
            ' Clicked once the page is shown, as pmsThankupage does.
            Me.BeginInvoke(New MethodInvoker(AddressOf btnNext.PerformClick))
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If backupcomplite <> 2 Then
            Dim result As String
            Dim backupx As String = My.Application.Info.DirectoryPath & "\P" & Format(Now, "ddMMyyhhmmss")
            Dim copylocation As String = backupx
            ' "001" is a backup made, "002" a full backup found already made; "003" is the folder
            ' dialog cancelled, and any other answer is an error text: the page then stays.
            If AutoClosingData.AutoMode Then
                result = SinglemdbBackupAuto(getoldMdb, cbFullBackup, backupx, FolderBrowserDialog1, file, lblStatus, ProgressBar1, lblBackLocation, copylocation)
            Else
                result = SinglemdbBackup(getoldMdb, cbFullBackup, backupx, FolderBrowserDialog1, file, lblStatus, ProgressBar1, lblBackLocation, copylocation)
            End If
            If result <> "001" Then
                If result <> "003" Then lblStatus.Text = result
                Exit Sub
            End If

            ' SinglemdbBackup wrote the folder into company.BAckupPath; page 3 copies it into the
            ' new company.
            Dim rsBackup As New ADODB.Recordset
            rsBackup.Open("select BAckupPath from company", G_Con, 3, 2)
            If rsBackup.RecordCount > 0 Then pmsBackupPath = rsBackup.Fields("BAckupPath").Value.ToString
            rsBackup.Close()
            destFileName = pmsBackupPath

            If cbFullBackup.Checked Then
                Dim browseLocation As String = ""
                If AutoClosingData.AutoMode Then
                    result = CreateFullBackupAuto(FolderBrowserDialog1, browseLocation, lblStatus, ProgressBar1, lblBackLocation, copylocation)
                Else
                    result = CreateFullBackup(FolderBrowserDialog1, browseLocation, lblStatus, ProgressBar1, lblBackLocation, copylocation)
                End If
                If result <> "001" And result <> "002" Then
                    If result <> "003" Then lblStatus.Text = result
                    Exit Sub
                End If
            End If

            backupcomplite = 1
            ClosingFlag = ClosingFlag & ":PMS:2"
        End If

        Me.Hide()
        If pmsClosingPage3 Is Nothing OrElse pmsClosingPage3.IsDisposed Then pmsClosingPage3 = New aspmsClosingPage3
        pmsClosingPage3.Show()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Hide()
        If pmsClosingPage1 Is Nothing OrElse pmsClosingPage1.IsDisposed Then pmsClosingPage1 = New aspmsClosingPage1
        pmsClosingPage1.Show()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
