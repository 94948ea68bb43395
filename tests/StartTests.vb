Imports pmsClosing

''' <summary>The program's start: the company list, the login and the main window.</summary>
Public Class StartTests

    Public Sub New()
        FreshData()
    End Sub

    Private Function StartAndOpen(ByVal dialogs As Dialogs) As LoginForm1
        Dim list As New JK_FrmOrgList
        list.Show()
        Assert.Equal({"Sample Pharma (24-25)", "Sample Pharma (25-26)"},
                     list.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Assert.Contains(DataFolder, list.Label1.Text)
        list.Command2.PerformClick()
        Return LoginForm1JK
    End Function

    <Fact>
    Public Sub RightLoginOpensTheMainWindow()
        Using d As New Dialogs()
            Dim login As LoginForm1 = StartAndOpen(d)
            Assert.True(login.Visible)
            Assert.Equal("ADMIN", login.UsernameTextBox.Text)
            Assert.Equal("SECRET", login.PasswordTextBox.Text)
            login.OK.PerformClick()
            Pump()
            Assert.NotNull(MDIParent1JK)
            Assert.True(MDIParent1JK.Visible)
            Assert.Equal("ADMIN", common.LoginOperator)
            Assert.Equal("2027 Closing Tool", MDIParent1JK.lblYear.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WrongLoginSaysInvalidAndClearsTheFields()
        Using d As New Dialogs()
            Dim login As LoginForm1 = StartAndOpen(d)
            MDIParent1JK = Nothing
            login.UsernameTextBox.Text = "ADMIN"
            login.PasswordTextBox.Text = "WRONG"
            login.OK.PerformClick()
            Assert.Equal({"Invalid User Name and Password"}, d.Texts.ToArray())
            Assert.Equal("", login.UsernameTextBox.Text)
            Assert.Equal("", login.PasswordTextBox.Text)
            Assert.Null(MDIParent1JK)
        End Using
    End Sub

    ''' <summary>Open on a company whose data file is missing: its message, then the program ends.
    ''' The program runs as its own process here (its end is the process's), clicked through X by
    ''' xdotool as a user would.</summary>
    <Fact>
    Public Sub OpenOnACompanyWithoutItsDataFileEndsTheProgramAfterTheMessage()
        Exec("pms.mdb", "insert into [master] (companyno, [name], datafile) values (3, 'Gone (26-27)', '\PMS9')")
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", "pmsClosing.exe") With {.WorkingDirectory = DataFolder, .UseShellExecute = False})
        Try
            Click("&Open")
            Click("OK")
            Assert.True(program.WaitForExit(20000))
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    ''' <summary>Waits for a visible window of that name and clicks it.</summary>
    Private Shared Sub Click(ByVal name As String)
        Process.Start("xdotool", "search --sync --onlyvisible --name ""^" & name & "$"" mousemove --window %1 10 10 click 1").WaitForExit(20000)
    End Sub

End Class
