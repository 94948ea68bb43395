Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Drawing
Imports pmsClosing

''' <summary>
''' The verification page (page 5, page 4 being the same page): its checks in report mode from the
''' main window's "Verification Of Records", and Finish through the feedback and thank-you pages.
''' </summary>
Public Class VerificationTests

    ''' <summary>
    ''' Every test starts from Fresh, so pages, files and shared values left by an earlier test
    ''' cannot reach the next one.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>Fresh sample data, no pages made yet, and none of the files the pages write.</summary>
    Private Sub Fresh()
        FreshData()
        ' Removing these files matters: later asserts pick the SMS, upload and log files with
        ' Single(), and the stock check must find no saved opening statement until a test writes
        ' one.
        For Each pattern As String In {"smsInfo_*", "uploadInfo_*", "*_CLOSINGLOG*", "*_OPENINGSTATEMENT_CLOSING.xml"}
            For Each f As String In Directory.GetFiles(DataFolder, pattern)
                IO.File.Delete(f)
            Next
        Next
        ' The shared page references, stock table and report text are reset, so visibility and
        ' dmFileContent asserts see only this test's run.
        common.pmsClosingPage3 = Nothing
        common.pmsClosingPage4 = Nothing
        common.pmsClosingPage5 = Nothing
        common.dtStockverify = New DataTable
        common.dmFileContent = ""
        ' The options page 3's run saved when it closed PMS2 into PMS1: current stock, party and
        ' supplier balances ticked, account-wise closing not.
        Exec("PMS1.mdb", "insert into parameter2 (FieldName1, FieldValue1, FiledValue2) values ('CLOSINGSETTINGLOG', 1, '1|PMS|1|PMS|1|PMS|0|PMS|')")
    End Sub

    ''' <summary>Logs into PMS1 as the user does, opens the menu and clicks "Verification Of Records".</summary>
    Private Sub OpenVerification(ByVal d As Dialogs)
        ' Same path as the user: the company list's Command2, then the login's OK, then the menu.
        ' Pump runs between these steps so each opened form handles its messages before the next
        ' click.
        Dim list As New JK_FrmOrgList
        list.Show()
        list.Command2.PerformClick()
        LoginForm1JK.OK.PerformClick()
        Pump()
        MDIParent1JK.MenuToolStripMenuItem.PerformClick()
        MDIParent1JK.btnVerification.PerformClick()
        Pump()
    End Sub

    ''' <summary>Raises a control's Click, as a click of the user does (also on a control no longer shown).</summary>
    Private Sub Click(ByVal c As Control)
        ' Labels have no PerformClick, and Button.PerformClick does nothing unless the button can
        ' be selected. Calling the protected OnClick through reflection raises Click on any
        ' control.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a "(Show Records)" link and returns the grid it opens (Nothing if none): its rows as text, its count and the colours of its cells 3 and 4.</summary>
    Private Function ShowRecords(ByVal d As Dialogs, ByVal link As Label, ByRef total As String, Optional ByRef colours As List(Of Color) = Nothing) As List(Of String)
        Dim rows As List(Of String) = Nothing
        Dim seen As New List(Of Color)
        Dim count As String = Nothing
        ' The handler reads the pmsfrmviewdetail form the link opens and closes it. If no such
        ' form appears, rows stays Nothing, which tests use to tell a message from a grid.
        d.OnForm = Sub(f)
                       Dim v As pmsfrmviewdetail = CType(f, pmsfrmviewdetail)
                       ' Hidden columns are dropped, and each row becomes its visible formatted
                       ' cells joined by "|", e.g. "2|Amoxicillin 250mg Cap|AM201|50|45|5".
                       rows = v.dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.OwningColumn.Visible).Select(Function(c) CStr(c.FormattedValue)))).ToList()
                       ' One colour per row, in row order, taken from cell 3's style.
                       For Each r As DataGridViewRow In v.dg.Rows
                           seen.Add(r.Cells(3).Style.BackColor)
                       Next
                       ' The total label is read before Close, while the form still exists.
                       count = v.lbltotal.Text
                       f.Close()
                   End Sub
        Click(link)
        ' These are assigned only after Click returns. With no grid, total is Nothing and colours
        ' is an empty list.
        total = count
        colours = seen
        Return rows
    End Function

    <Fact>
    Public Sub ReportModeComparesThePreviousYearsStockWithThisYearsOpening()
        ' Makes AM201 differ: previous year's 50 against this year's opening 45 gives the
        ' difference 5, and that row alone is expected in Yellow.
        Exec("PMS1.mdb", "update prodstockopening set quantity = 45 where batchno = 'AM201'")
        Using d As New Dialogs()
            OpenVerification(d)
            Dim page As aspmsClosingPage5 = pmsClosingPage5
            Assert.True(page.Visible)
            ' Report mode with PreConstr on PMS2: the page compares the previous file against the
            ' open PMS1.
            Assert.True(OnlyReport)
            Assert.Contains("Data Source=" & DataFolder & "\PMS2.mdb;", PreConstr)
            Assert.Equal("Sample Pharma", page.lblfirmname.Text)
            Assert.Equal("01/04/2025", page.lblFinfromyear.Text)
            Assert.Equal("01/04/2026", page.txtNfinfromyear.Text)
            Assert.Equal("Maharashtra", page.lblstate.Text)
            Assert.Equal(DataFolder & "\PMS1", page.lbldblocation.Text)
            ' In report mode Finish is hidden and Cancel, relabelled "&Finish", is the way out.
            Assert.False(page.btnFinish.Visible)
            Assert.Equal("&Finish", page.btnCancel.Text)
            ' The saved option row from Fresh ticks party and supplier balances, and both balance
            ' links are shown.
            Assert.True(page.Label10.Visible)
            Assert.True(page.Label13.Visible)

            Dim total As String = Nothing
            Dim colours As List(Of Color) = Nothing
            Dim rows As List(Of String) = ShowRecords(d, page.Label3, total, colours)
            Assert.Equal({"1|Paracetamol 500mg Tab|PC101|100|100|0", "2|Amoxicillin 250mg Cap|AM201|50|45|5", "3|Cough Syrup 100ml|CS301|30|30|0"}, rows.ToArray())
            Assert.Equal("3", total)
            Assert.Equal({Color.White, Color.Yellow, Color.White}, colours.ToArray())
            ' The verified check is also written into the report text.
            Assert.Contains("1. Compare Current Stock With Opening Stock Of Previous Financial Year : Verified", dmFileContent)
        End Using
    End Sub

    <Fact>
    Public Sub ReportModeTakesItsOptionsFromTheSavedClosingRows()
        ' Current stock not ticked, account-wise closing ticked, and no maintenance row: page 4.
        Exec("PMS1.mdb", "update parameter2 set FiledValue2 = '0|PMS|1|PMS|1|PMS|1|PMS|' where FieldName1 = 'CLOSINGSETTINGLOG'")
        ' Without the maintenance row, and with current stock unticked, the same page class is
        ' expected as pmsClosingPage4, not page 5.
        Exec("PMS1.mdb", "delete from parameter2 where FieldName1 = 'CLOSINGMAINTANANCE'")
        Using d As New Dialogs()
            OpenVerification(d)
            Dim page As aspmsClosingPage5 = pmsClosingPage4
            Assert.True(page.Visible)
            Assert.False(pmsClosingPage5.Visible)
            Assert.False(page.Label10.Visible)
            Assert.False(page.Label13.Visible)

            ' The stock check then reads the statement the closing saved, and says so when there is none.
            Dim total As String = Nothing
            ' With no saved statement file, the link shows a message instead of a grid.
            Assert.Null(ShowRecords(d, page.Label3, total))
            Assert.Equal({"Previous Records Not Found !!!"}, d.Texts.ToArray())
            Dim saved As New DataTable("tbl")
            saved.Columns.Add("Pno", GetType(Integer))
            saved.Columns.Add("Pname")
            saved.Columns.Add("Batchno")
            saved.Columns.Add("Qty", GetType(Double))
            saved.Rows.Add(2, "Amoxicillin 250mg Cap", "AM201", 48)
            ' Written with its schema so the column types Integer and Double come back when the
            ' file is read.
            saved.WriteXml(Path.Combine(DataFolder, "PMS1_OPENINGSTATEMENT_CLOSING.xml"), XmlWriteMode.WriteSchema)
            ' Only the product in the file is listed: saved 48 against 50, a difference of 48 − 50
            ' = −2.
            Assert.Equal({"2|Amoxicillin 250mg Cap|AM201|48|50|-2"}, ShowRecords(d, page.Label3, total).ToArray())
        End Using

        ' No previous file named: no page.
        Fresh()
        ' An empty previous-file name gives a message, report mode stays off, and no page is
        ' shown.
        Exec("PMS1.mdb", "update company set OldDataFile = ''")
        Using d As New Dialogs()
            OpenVerification(d)
            Assert.Equal({"Previous Company Not Found Please Select New Company !!!"}, d.Texts.ToArray())
            Assert.False(OnlyReport)
            Assert.False(pmsClosingPage5.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' The last two columns are the differences of the balance and opening-bill columns. For City
    ''' Medical Store, credit 4400 − 1500 = 2900; for Alpha Pharma Distributors, debit 5000 − 2000 =
    ''' 3000.
    ''' </summary>
    <Fact>
    Public Sub BalanceChecksSetThisYearsBalancesAgainstTheOpeningBills()
        Using d As New Dialogs()
            OpenVerification(d)
            Dim page As aspmsClosingPage5 = pmsClosingPage5
            Dim total As String = Nothing
            ' Balances on this year's file to date, against the sums of this year's opening bills.
            Assert.Equal({"Care Chemists|500.00|3000.00|0.00|0.00|500|3000",
                          "City Medical Store|0.00|4400.00|0.00|1500.00|0|2900"}, ShowRecords(d, page.Label10, total).ToArray())
            Assert.Equal({"Alpha Pharma Distributors|5000.00|-2000.00|2000.00|0.00|3000|-2000",
                          "Beta Healthcare|2200.00|300.00|0.00|0.00|2200|300"}, ShowRecords(d, page.Label13, total).ToArray())
            ' total holds the count from the last call only, the two suppliers.
            Assert.Equal("2", total)

            ' Without the gross field the balance link refuses and asks for a re-arrange.
            hasGrossfield = False
            Assert.Null(ShowRecords(d, page.Label10, total))
            Assert.Equal({"Please use RE-ARRANGE from PMSW"}, d.Texts.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub FinishLeadsThroughFeedbackToTheThankYouPageWhichReportsTheClosing()
        ' A closed year's state as page 3's run leaves it: this year's file open, the previous one in PreConstr.
        OpenCompany("PMS1")
        ' PreConstr names the previous file PMS2 while PMS1 is open. The thank-you labels and the
        ' SMS text are expected to show both names.
        PreConstr = mpReturnDynamicConstr(DataFolder & "\PMS2", "mdb")
        OnlyReport = False
        AutoClosingData.AutoMode = False
        licNo = "DEMO"
        stTime = "0900AM"
        getoldMdb = "\PMS2"
        Newmdb = "\pms1"
        pmsFileName = DataFolder & "\"
        getoldMdbTemp = DataFolder & "\PMS2"
        ' The resume log beside the previous file; finishing is expected to delete it.
        IO.File.WriteAllText(getoldMdbTemp & "_CLOSINGLOG.txt", "1:PMS:2:PMS:3-\pms1")
        pmsClosingPage3 = New aspmsClosingPage3

        ' The service: a listener on loopback that keeps each call's body.
        Dim calls As New List(Of String)
        ' A loopback listener stands in for the web service. Each request is recorded, and the
        ' operation is the first of three names found as an element start.
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:18381/")
        listener.Start()
        Dim server As New Thread(Sub()
                                     Try
                                         Do
                                             ' GetContext throws once the listener stops, and
                                             ' First throws for an unknown body. Either exception
                                             ' ends the loop through the empty Catch.
                                             Dim c As HttpListenerContext = listener.GetContext()
                                             Dim body As String = New StreamReader(c.Request.InputStream).ReadToEnd()
                                             Dim op As String = {"mpSendSMSAll", "mpSendMailAdmin1All", "dmUploadXMLFileToWeb"}.First(Function(o) body.Contains("<" & o))
                                             ' The server thread and the test thread share calls,
                                             ' so adds happen under the lock.
                                             SyncLock calls : calls.Add(body) : End SyncLock
                                             ' The answer is a SOAP response whose Result is "OK "
                                             ' plus the operation name; the upload log is expected
                                             ' to record that text.
                                             Dim answer() As Byte = System.Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><" & op & "Response xmlns=""http://tempuri.org/""><" & op & "Result>OK " & op & "</" & op & "Result></" & op & "Response></soap:Body></soap:Envelope>")
                                             c.Response.ContentType = "text/xml; charset=utf-8"
                                             c.Response.OutputStream.Write(answer, 0, answer.Length)
                                             c.Response.Close()
                                         Loop
                                     Catch
                                     End Try
                                 End Sub)
        ' A background thread cannot keep the test process alive.
        server.IsBackground = True
        server.Start()
        ' Points the web service setting at the local listener.
        Global.pmsClosing.My.MySettings.Default("pmsClosing_com_telsavia_pmsWebService") = "http://127.0.0.1:18381/pmsWebService.asmx"
        Dim waited As Date = Now.AddSeconds(30)
        ' Waits at most 30 seconds while the background flag is set, pumping messages, before
        ' forcing the connected flag.
        While isBKIntRunning AndAlso Now < waited
            Pump(100)
        End While
        pmsInternetConnected = True

        Dim years() As String = Nothing
        Dim thanks As pmsThankupage = Nothing
        Using d As New Dialogs()
            d.OnForm = Sub(f)
                           If TypeOf f Is pmsfrmfeedback Then
                               CType(f, pmsfrmfeedback).txtFeedback.Text = "All figures agree"
                               ' BeginInvoke queues the Submit click on the message loop, so it
                               ' runs after OnForm returns and the feedback form is running.
                               f.BeginInvoke(New MethodInvoker(AddressOf CType(f, pmsfrmfeedback).btnSubmit.PerformClick))
                           End If
                       End Sub
            Dim page As New aspmsClosingPage5
            page.Show()
            Pump()
            Assert.True(page.btnFinish.Visible)
            page.btnFinish.PerformClick()
            ' Exactly one thank-you page must be open after Finish.
            thanks = Application.OpenForms.OfType(Of pmsThankupage).Single()
            ' The year labels are read before Finish closes the page.
            years = {thanks.Label7.Text, thanks.Label9.Text, thanks.Label4.Text, thanks.Label6.Text}
            Click(thanks.btnFinish)
            Application.DoEvents()
        End Using
        ' Stopping the listener ends the server thread's loop.
        listener.Stop()

        Assert.Equal({"01/04/2024 - 31/03/2025", "01/04/2025 - 31/03/2026", "Sample Pharma(24 - 25)  \PMS2", "Sample Pharma(25 - 26)  \pms1"}, years)
        Assert.False(IO.File.Exists(getoldMdbTemp & "_CLOSINGLOG.txt"))
        ' The closing log of the new file gathers the verification, feedback text and thank-you
        ' sections.
        Dim log As String = IO.File.ReadAllText(Directory.GetFiles(DataFolder, "pms1_CLOSINGLOG_*.txt").Single())
        Assert.Contains("<Verifications of Records>", log)
        Assert.Contains("< Feedback >", log)
        Assert.Contains("All figures agree", log)
        Assert.Contains("< Thank You ! >", log)
        Dim sms As String = IO.File.ReadAllText(Directory.GetFiles(DataFolder, "smsInfo_*.txt").Single())
        Assert.Contains("DB:(PMS2 > pms1)", sms)
        Assert.Contains("FINANCIAL YEAR CLOSING", sms)

        ' The three calls, in order: SMS, mail, then the closing summary's upload.
        Assert.Equal(3, calls.Count)
        Assert.Contains("<mpSendSMSAll", calls(0))
        Assert.Contains("NAME:Sample Pharma,", calls(0))
        Assert.Contains("<subject>FINANCIAL YEAR CLOSING</subject>", calls(1))
        Assert.Contains("<fileName>closing_summary.xml</fileName>", calls(2))
        Assert.Contains("<licNo>DEMO</licNo>", calls(2))
        ' The summary is the base64 text between the fileBytes tags, decoded as UTF-8.
        Dim summary As String = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Split(Split(calls(2), "<fileBytes>")(1), "</fileBytes>")(0)))
        Assert.Contains("<companyname>Sample Pharma</companyname>", summary)
        Assert.Contains("<olddb>PMS2</olddb>", summary)
        Assert.Contains("<status>CLOSING COMPLETED</status>", summary)
        Dim upload As String = IO.File.ReadAllText(Directory.GetFiles(DataFolder, "uploadInfo_*.txt").Single())
        Assert.Contains("UPLOAD FILE:closing_summary.xml" & vbNewLine & "UPLOAD RESPONSE:OK dmUploadXMLFileToWeb", upload)
    End Sub

End Class
