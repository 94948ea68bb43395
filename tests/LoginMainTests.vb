Imports pmsClosing

''' <summary>
''' The login's choices and the main window: its start-up checks, Maintenance, Update SalesPerson/Bill
''' Series and Exit.
''' </summary>
Public Class LoginMainTests

    ''' <summary>
    ''' Each Fact gets a new instance, so each starts from fresh sample data with no forms open.
    ''' </summary>
    Public Sub New()
        FreshData()
    End Sub

    ''' <summary>
    ''' Command2 on the company list opens the login, which the program keeps in LoginForm1JK.
    ''' </summary>
    Private Function OpenLogin() As LoginForm1
        Dim list As New JK_FrmOrgList
        list.Show()
        list.Command2.PerformClick()
        Return LoginForm1JK
    End Function

    ''' <summary>Shows the main window on a company, its button panel opened from the menu.</summary>
    Private Function OpenMain(Optional ByVal dataFile As String = "PMS1") As MDIParent1
        OpenCompany(dataFile)
        ' A new window on each call reruns the start-up checks, which lets one test reload after
        ' changing the data.
        MDIParent1JK = New MDIParent1
        MDIParent1JK.Show()
        MDIParent1JK.MenuToolStripMenuItem.PerformClick()
        Return MDIParent1JK
    End Function

    Private Function Cell(ByVal sql As String) As Object
        Return Query("PMS1.mdb", sql).Rows(0)(0)
    End Function

    <Fact>
    Public Sub LoginFillsSavedPasswordsMatchesWithoutCaseAndStoresTheTicks()
        Using d As New Dialogs()
            ' Only ADMIN is offered for autocomplete in the sample data.
            Dim login As LoginForm1 = OpenLogin()
            Assert.Equal({"ADMIN"}, login.UsernameTextBox.AutoCompleteCustomSource.Cast(Of String).ToArray())
            ' Typing a user name fills the password and both ticks from that operator's saved row,
            ' matching without regard to case. CLERK has nothing saved, while ADMIN has SECRET and
            ' both ticks.
            login.UsernameTextBox.Text = "clerk"
            Assert.Equal("", login.PasswordTextBox.Text)
            Assert.False(login.CheckBox1.Checked Or login.CheckBox2.Checked)
            login.UsernameTextBox.Text = "admin"
            Assert.Equal("SECRET", login.PasswordTextBox.Text)
            Assert.True(login.CheckBox1.Checked And login.CheckBox2.Checked)

            login.UsernameTextBox.Text = "clerk"
            login.PasswordTextBox.Text = "clerk1"
            login.CheckBox1.Checked = True
            ' Clerk logs in with Save Password ticked and the second tick left off.
            login.OK.PerformClick()
            Pump()
            Assert.Empty(d.Texts)
            Assert.Equal("CLERK", common.LoginOperator)
            Dim clerk As DataRow = Query("PMS1.mdb", "select Savepassword, Autocomplete from Operator where sno = 2").Rows(0)
            ' Jet stores Yes/No as -1 and 0, so the ticks are saved as -1 and 0. CLng evens out
            ' the field types before the comparison.
            Assert.Equal({-1L, 0L}, {CLng(clerk(0)), CLng(clerk(1))})
            ' This machine's single config row keeps the sno of the last operator, which is 2 for
            ' clerk.
            Dim config As DataTable = Query("PMS1.mdb", "select [user] from config where sysname = '" & My.Computer.Name & "'")
            Assert.Equal(1, config.Rows.Count)
            Assert.Equal(2L, CLng(config.Rows(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub LoginOnAnotherMachineFillsNoUserNorSavedPasswordAndAddsItsConfigRow()
        ' With no config row for this machine, no user name is filled in.
        Exec("PMS1.mdb", "delete from config")
        Using d As New Dialogs()
            Dim login As LoginForm1 = OpenLogin()
            Assert.Equal("", login.UsernameTextBox.Text)
            login.UsernameTextBox.Text = "ADMIN"
            ' Unlike the saved-login test, typing ADMIN fills no password here.
            Assert.Equal("", login.PasswordTextBox.Text)
            login.PasswordTextBox.Text = "SECRET"
            login.CheckBox2.Checked = False
            login.OK.PerformClick()
            Pump()
            Assert.Equal(0L, CLng(Cell("select Autocomplete from Operator where sno = 1")))
            ' The login adds this machine's config row, holding ADMIN's sno 1.
            Assert.Equal(1L, CLng(Cell("select [user] from config where sysname = '" & My.Computer.Name & "'")))
        End Using
    End Sub

    <Fact>
    Public Sub CancelAndClosingTheLoginEndTheProgram()
        Dim login As LoginForm1 = OpenLogin()
        ' Both Cancel and closing the window end with no form open. FreshData in between gives the
        ' second half a new start.
        login.Cancel.PerformClick()
        Pump()
        Assert.True(login.IsDisposed)
        Assert.Equal(0, Application.OpenForms.Count)

        FreshData()
        login = OpenLogin()
        login.Close()
        Pump()
        Assert.Equal(0, Application.OpenForms.Count)
    End Sub

    <Fact>
    Public Sub MainWindowLoadsAsDemoPmswOfflineAndTheMenuTogglesThePanel()
        Dim main As MDIParent1 = OpenMain()
        ' The label changes later as messages are pumped. The loop waits up to 20 seconds for it
        ' to stop reading "Internet Connection".
        Assert.Equal("Internet Connection searching...", main.tssInternetConnection.Text)
        Assert.Equal("DEMO", common.licNo)
        Assert.Equal("PMSW", common.asProjectType)
        Assert.True(main.btnClosing.Enabled And main.Button2.Enabled)
        Dim until As Date = Now.AddSeconds(20)
        While main.tssInternetConnection.Text.StartsWith("Internet Connection") And Now < until
            Pump(100)
        End While
        Assert.Equal("     Internet disconnected", main.tssInternetConnection.Text)
        Assert.NotNull(main.tssInternetConnection.Image)

        Assert.True(main.Panel1.Visible)
        main.MenuToolStripMenuItem.PerformClick()
        Assert.False(main.Panel1.Visible)

        ' Adding a QUANTITYSTRIP column to stock makes the next load report the project type PMSR
        ' instead of PMSW.
        Exec("PMS1.mdb", "alter table stock add column QUANTITYSTRIP double")
        OpenMain()
        Assert.Equal("PMSR", common.asProjectType)
    End Sub

    <Fact>
    Public Sub ClosingIsDisabledPast100DocumentsFromStartClosingDateOrForALaterYear()
        ' Sale B dated 31/03/2027 and 100 sales dated 01/04/2027 leave both buttons enabled. The
        ' later sale N101 makes 101 and disables both.
        Dim sales As New List(Of String) From {"insert into sale (invno, invdate) values ('B', #03/31/2027#)"}
        For i As Integer = 1 To 100
            sales.Add("insert into sale (invno, invdate) values ('N" & i & "', #04/01/2027#)")
        Next
        Exec("PMS1.mdb", sales.ToArray())
        Dim main As MDIParent1 = OpenMain()
        Assert.True(main.btnClosing.Enabled And main.Button2.Enabled)
        Exec("PMS1.mdb", "insert into sale (invno, invdate) values ('N101', #12/31/2027#)")
        main = OpenMain()
        Assert.False(main.btnClosing.Enabled Or main.Button2.Enabled)

        ' Transfer-outs count as well. Moving all 101 documents to transferout still disables
        ' Closing, and deleting N1 brings the count back to 100.
        Exec("PMS1.mdb", "insert into transferout (invno, invdate) select invno, invdate from sale where invdate >= #04/01/2027#", "delete from sale where invdate >= #04/01/2027#")
        Assert.False(OpenMain().btnClosing.Enabled)
        Exec("PMS1.mdb", "delete from transferout where invno = 'N1'")
        Assert.True(OpenMain().btnClosing.Enabled)

        ' A company whose year starts 01/04/2027 also gets both buttons disabled.
        Exec("PMS1.mdb", "update company set yearfrom = #04/01/2027#, yearto = #03/31/2028#")
        main = OpenMain()
        Assert.False(main.btnClosing.Enabled Or main.Button2.Enabled)
    End Sub

    Private Const PackAndVouchers As String =
        "insert into pack (invno, invdate) values ('P1', #04/01/2024#), ('P2', #03/31/2025#), ('P3', #04/01/2025#), ('P4', #03/31/2024#)|" &
        "insert into packdetail (invno, pno1) values ('P1', 1), ('P2', 1), ('P3', 1), ('P4', 1)|" &
        "insert into voucherdetail (mno, mdate, dramount) values ('1', #06/01/2024#, 10), ('1', #04/01/2025#, 20), ('9', #12/05/2025#, 30)"

    <Fact>
    Public Sub MaintenancePurgesTheYearBeforeAndOrphanVoucherDetail()
        ' Maintenance removes P1 and P2 (dated 01/04/2024 and 31/03/2025) along with their
        ' packdetail rows. It also removes the voucher detail of 01/06/2024 and mno 9's detail,
        ' while 20 and the sample data's 300 remain.
        Exec("PMS1.mdb", PackAndVouchers.Split("|"c))
        OpenMain().btnMaintenance.PerformClick()
        Assert.Equal("P3,P4", String.Join(",", Query("PMS1.mdb", "select invno from pack order by invno").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        Assert.Equal("P3,P4", String.Join(",", Query("PMS1.mdb", "select invno from packdetail order by invno").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        Assert.Equal("20,300", String.Join(",", Query("PMS1.mdb", "select dramount from voucherdetail order by dramount").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
    End Sub

    <Fact>
    Public Sub MaintenanceLeavesACompanyOfAnotherYearAlone()
        Exec("PMS2.mdb", PackAndVouchers.Split("|"c))
        ' PMS2 is a company of another year, so all 4 pack, 4 packdetail and 3 voucher detail rows
        ' stay.
        OpenMain("PMS2").btnMaintenance.PerformClick()
        Assert.Equal(4, Query("PMS2.mdb", "select * from pack").Rows.Count)
        Assert.Equal(4, Query("PMS2.mdb", "select * from packdetail").Rows.Count)
        Assert.Equal(3, Query("PMS2.mdb", "select * from voucherdetail").Rows.Count)
    End Sub

    <Fact>
    Public Sub UpdateFillsOnlyEmptyOpeningFieldsFromThePreviousYearAndCountsThem()
        ' Each previous-year table feeds one opening prefix: transferout ST, credit C, money M,
        ' journal both JC and JD, and voucher VH, all on number 1.
        Exec("PMS2.mdb",
             "insert into transferout (invno, salespersonno, SeriesName, gross) values ('1', 2, 'T', 700)",
             "insert into credit (creditno, salespersonno, SeriesName, gross) values ('1', 3, 'C', 400)",
             "insert into [money] (mno, SalesPersonNo) values ('1', 4)",
             "insert into journal (mno, SALESPERSONNO) values ('1', 5)",
             "insert into voucher (mno, salespersonno) values ('1', 6)")
        ' Fields holding 0, '' or Null count as empty. S25-2 keeps its 9 and Z, but its gross 0 is
        ' filled with 600.
        Exec("PMS1.mdb", "insert into openingbalance ([type], no1, SalesPersonNo, SeriesName, gross) values " &
             "('Distribution', 'S25-2', 9, 'Z', 0), ('Distribution', 'ST25-1', 0, '', 0), ('Credit', 'C25-1', Null, Null, Null), " &
             "('Credit', 'M25-1', 0, '', 0), ('Credit', 'JC25-1', 0, '', 0), ('Credit', 'JD25-1', 0, '', 0), ('Distribution', 'VH25-1', 0, '', 0)")
        Dim main As MDIParent1 = OpenMain()
        Using d As New Dialogs()
            main.btnUpdateSales.PerformClick()
            ' The second click finds every field already filled and reports 0.
            main.btnUpdateSales.PerformClick()
            Assert.Equal({"Update Sucessfull For Salesman/SeriesName/Gross." & vbCrLf & "Total Record Affected: 12",
                          "No Updateable Records (Records Found Updated Allready) Found For Salesman/SeriesName/Gross." & vbCrLf & "Total Record Affected: 0"},
                         d.Texts.ToArray())
        End Using
        Dim rows As String = String.Join(";", Query("PMS1.mdb", "select no1, SalesPersonNo, SeriesName, gross from openingbalance order by no1").Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray)))
        Assert.Equal("B25-2,0,,2000;C25-1,3,C,400;JC25-1,5,,0;JD25-1,5,,0;M25-1,4,,0;S25-2,9,Z,600;S25-3,0,A,1500;ST25-1,2,T,700;VH25-1,6,,0", rows)
        ' The progress form is gone once both runs end.
        Assert.False(Application.OpenForms.OfType(Of JK_FrmProgress).Any())
    End Sub

    <Fact>
    Public Sub UpdateStopsWithoutAnOldDataFileOrAFirm()
        Dim main As MDIParent1 = OpenMain()
        Using d As New Dialogs()
            Exec("PMS1.mdb", "update company set OldDataFile = ''")
            ' An empty OldDataFile stops the update with the first message. With the company row
            ' deleted, the next click gives the second.
            main.btnUpdateSales.PerformClick()
            Exec("PMS1.mdb", "delete from company")
            main.btnUpdateSales.PerformClick()
            Assert.Equal({"Old Data File Name Is Missing Selected Branch. Can Not Be Proceeded.",
                          "No Firm Found. Please Create Firm First Then Start This Utility."}, d.Texts.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesTheConnectionsAndEndsTheProgram()
        Dim main As MDIParent1 = OpenMain()
        main.btnExit.PerformClick()
        Pump()
        ' 0 is ADO's closed state for G_Con. pmsCon is checked against ADO.NET's ConnectionState.
        Assert.Equal(0, common.G_Con.State)
        Assert.Equal(ConnectionState.Closed, pmsCon.State)
        Assert.Equal(0, Application.OpenForms.Count)
    End Sub

End Class
