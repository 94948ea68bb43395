Imports pmsClosing

''' <summary>
''' The year's closing run (page 3's Next) on the sample company PMS1 (2025-26), reached as the user
''' reaches it: the main window's Closing, then pages 1 and 2 with their Next. It makes pms3.
''' </summary>
Public Class ClosingRunTests

    Public Sub New()
        FreshData()
    End Sub

    ''' <summary>From the main window's Closing button through pages 1 and 2 to page 3, whose options are
    ''' ticked as given before its Next runs the closing.</summary>
    Private Function RunClosing(ByVal currentStock As Boolean, ByVal billWise As Boolean) As aspmsClosingPage3
        OpenCompany("PMS1")
        MDIParent1JK = New MDIParent1
        MDIParent1JK.Show()
        MDIParent1JK.MenuToolStripMenuItem.PerformClick()
        MDIParent1JK.btnClosing.PerformClick()
        pmsClosingPage1.btnNext.PerformClick()
        pmsClosingPage2.btnNext.PerformClick()
        Dim page3 As aspmsClosingPage3 = pmsClosingPage3
        page3.chkacwiseclosing.Checked = Not billWise
        page3.chkbwoparty.Checked = billWise
        page3.chkbwocompany.Checked = billWise
        page3.chkCurrentstock.Checked = currentStock
        page3.btnNext.PerformClick()
        Return page3
    End Function

    Private Sub AssertTransactionTablesEmpty(ByVal dataFile As String)
        For Each t As String In {"sale", "saledetail", "purchase", "purchasedetail", "money", "moneydetail", "journal", "journaldetail", "voucher", "voucherdetail"}
            Assert.Equal({t & "|0"}, Rows(dataFile, "select '" & t & "', count(*) from [" & t & "]"))
        Next
    End Sub

    <Fact>
    Public Sub BillWiseRunMakesNextYearsFile()
        Using d As New Dialogs()
            Dim page3 As aspmsClosingPage3 = RunClosing(True, True)
            Assert.Equal("Financial Year Closing Successed...", page3.lblProg.Text)
            Assert.True(pmsClosingPage4.Visible)
        End Using
        Assert.Equal({"Sample Pharma (24-25)|\PMS2|False", "Sample Pharma (25-26)|\PMS1|False", "Sample Pharma (26-27)|\PMS3|True"},
                     Rows("pms.mdb", "select name, datafile, DefaultCompany from master order by companyno"))
        Assert.Equal({"True"}, Rows("PMS1.mdb", "select closing from company"))
        Assert.Equal({"\pms3|3"}, Rows("PMS1.mdb", "select FIELDVALUE3, FiledUsedName from parameter2 where FieldName1 = 'NEXTCLOSING'"))
        Assert.Equal({"Sample Pharma (26-27)|01/04/2026|31/03/2027|01/04/2025|31/03/2026|False|\PMS1"},
                     Rows("pms3.mdb", "select companyinfo, yearfrom, yearto, pyearfrom, pyearto, closing, OldDataFile from company"))
        Assert.Equal(Rows("PMS1.mdb", "select pno1, batchno, expdate, quantity from stock order by pno1, batchno"),
                     Rows("pms3.mdb", "select pno1, batchno, expdate, quantity from prodstockopening order by pno1, batchno"))
        ' The old year ends in 2026: its bills are "..26-n"; the fully paid sale 1 and purchase 1 are
        ' not there; the openings carried from 2024-25 (S25-3, B25-2) go on, unpaid.
        Assert.Equal({"B25-2|12|0|2000", "B26-2|13|0|1200", "JD26-1|1|100|0", "M26-1|11|0|500", "S25-3|1|1500|0", "S26-2|11|2000|0", "S26-3|1|800|0", "VH26-1|13|300|0"},
                     Rows("pms3.mdb", "select no1, pcode, dramount, cramount from openingbalance order by no1"))
        ' Parties from their bills; the purchase (2) and sale (3) accounts take the year's totals, the
        ' opening stock account (4) opens at 0.
        Assert.Equal({"1|2400|0", "2|6428.58|0", "3|0|5178.57", "11|2000|500", "12|0|2000", "13|300|1200", "14|5000|0"},
                     Rows("pms3.mdb", "select pcode, dropening, cropening from party where dropening <> 0 or cropening <> 0 order by pcode"))
        AssertTransactionTablesEmpty("pms3.mdb")
        Assert.Equal({"1|PMS|1|PMS|1|PMS|0|PMS|"}, Rows("pms3.mdb", "select FiledValue2 from parameter2 where FieldName1 = 'CLOSINGSETTINGLOG'"))
        Assert.Equal("1:PMS:2:PMS:3-\pms3", IO.File.ReadAllText(Path.Combine(DataFolder, "PMS1_CLOSINGLOG.txt")))
    End Sub

    <Fact>
    Public Sub AccountWiseRunOnAnAccdbCompanyLinksTheNewSideFiles()
        ' The same company kept in .accdb files.
        For Each f As String In {"pms", "PMS1"}
            IO.File.Copy(Path.Combine(DataFolder, f & ".mdb"), Path.Combine(DataFolder, f & ".accdb"))
        Next
        databaseType = "accdb"
        ' A counter sale booked to the sale account (3), whose closing sums total less discount.
        Exec("PMS1.accdb", "insert into sale (invno, invdate, pcode, gross, paid, total, prodwisediscount, invoicetype) values ('4', #01/15/2026#, 3, 560, 560, 500, 20, 1)")
        Using d As New Dialogs()
            Assert.Equal("Financial Year Closing Successed...", RunClosing(True, False).lblProg.Text)
        End Using
        Assert.Equal({"Sample Pharma (26-27)|\PMS3|True"}, Rows("pms.accdb", "select name, datafile, DefaultCompany from master where companyno = 3"))
        Assert.Empty(Rows("pms3.accdb", "select * from openingbalance"))
        Assert.Equal({"1|4400|0", "3|0|480", "11|2500|0", "12|0|7000", "13|0|1900", "14|5000|0"},
                     Rows("pms3.accdb", "select pcode, dropening, cropening from party where dropening <> 0 or cropening <> 0 order by pcode"))
        AssertTransactionTablesEmpty("pms3.accdb")
        ' Links of pms3 write into the new side files, and pmsm3's links read pms3.
        Exec("pms3.accdb", "insert into temp (dstring) values ('through the link')")
        Assert.Equal({"through the link"}, Rows("pmstmp3.accdb", "select dstring from temp"))
        Assert.Empty(Rows("pmstmp1.accdb", "select dstring from temp where dstring = 'through the link'"))
        Assert.Equal({"15"}, Rows("pmsm3.accdb", "select count(*) from party"))
        Assert.Equal(Rows("pms3.accdb", "select count(*) from TaxAcDetails"), Rows("PmsTax3.accdb", "select count(*) from TaxAcDetails"))
    End Sub

    <Fact>
    Public Sub StockLedgerRecomputesTheStockThatOpensTheYear()
        ' A wrong quantity, and a batch bought and sold that lost its stock row, 10 and 2 free of it
        ' returned against purchase 1.
        Exec("PMS1.mdb", "update stock set quantity = -5 where batchno = 'PC101'")
        Exec("PMS1.mdb", "delete from stock where batchno = 'PC102'")
        Exec("PMS1.mdb", "insert into purreturndetail (creditno, pno1, batchno, quantity, quantityfree, status) values ('1', 1, 'PC102', 10, 2, 'F')")
        ' A posted debit note, beside purchases whose other adjustments add up to 0.
        Exec("PMS1.mdb", "insert into debit (creditno, creditdate, pcode, gross, amount, postinginaccount) values ('1', #02/10/2026#, 12, 100, 100, true)")
        Using d As New Dialogs()
            Assert.Equal("Financial Year Closing Successed...", RunClosing(False, True).lblProg.Text)
        End Using
        ' The purchase return account (6) opens with the debit note.
        Assert.Equal({"6|0|100"}, Rows("pms3.mdb", "select pcode, dropening, cropening from party where pcode = 6"))
        Dim recomputed As String() = {"1|PC101|45", "1|PC102|178", "2|AM201|60", "3|CS301|50"}
        Assert.Equal(recomputed, Rows("pms3.mdb", "select pno1, batchno, quantity from stock order by pno1, batchno"))
        Dim statement As New DataTable
        statement.ReadXml(Path.Combine(DataFolder, "pms3_OPENINGSTATEMENT_CLOSING.xml"))
        Assert.Equal(recomputed, statement.Rows.Cast(Of DataRow).Select(Function(r) r("Pno") & "|" & r("Batchno") & "|" & r("Qty")).OrderBy(Function(x) x).ToArray())
    End Sub

    <Fact>
    Public Sub PmsrStockLedgerRecomputesTheStockAndSplitsItIntoStripsAndTablets()
        ' Stock kept in strips and tablets (PMSR): product 2 in strips of 3, product 3 with no
        ' first pack size.
        Exec("PMS1.mdb", "alter table stock add column QUANTITYSTRIP double", "alter table stock add column QUANTITYTAB double",
             "update product set pack1 = 3 where pno1 = 2", "update product set pack1 = null where pno1 = 3")
        ' 10 and 2 free of PC102 returned against purchase 1, and of PC101 against a posted transfer in.
        Exec("PMS1.mdb", "insert into purreturndetail (creditno, pno1, batchno, quantity, quantityfree, status) values ('1', 1, 'PC102', 10, 2, 'F')",
             "insert into transferin (sno, sdate, postinginreport) values ('1', #02/10/2026#, true)",
             "insert into tinreturndetail (creditno, pno1, batchno, quantity, quantityfree, status) values ('1', 1, 'PC101', 10, 2, 'F')")
        ' Two tablets of AM201 and of CS301 sold.
        Exec("PMS1.mdb", "insert into saledetail (invno, pno1, batchno, quantity, freequantity, repqty) values ('3', 2, 'AM201', 0.6666667, 0, 0), ('3', 3, 'CS301', 0.6666667, 0, 0)")
        Using d As New Dialogs()
            Assert.Equal("Financial Year Closing Successed...", RunClosing(False, True).lblProg.Text)
        End Using
        Assert.Equal({"1|PC101|33|33|0", "1|PC102|178|178|0", "2|AM201|59.3333333|59|1", "3|CS301|49.3333333|49|0"},
                     Rows("pms3.mdb", "select pno1, batchno, quantity, quantitystrip, quantitytab from stock order by pno1, batchno"))
    End Sub

    <Fact>
    Public Sub BalancesOfTheRunDoNotDependOnTheShortDateFormat()
        ' A machine whose short dates are day first without leading zeros, as 1/4/2025.
        Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim dayFirst As Globalization.CultureInfo = CType(before.Clone(), Globalization.CultureInfo)
        dayFirst.DateTimeFormat.ShortDatePattern = "d/M/yyyy"
        Threading.Thread.CurrentThread.CurrentCulture = dayFirst
        Try
            Using d As New Dialogs()
                Assert.Equal("Financial Year Closing Successed...", RunClosing(True, True).lblProg.Text)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try
        Assert.Equal({"1|2400|0", "2|6428.58|0", "3|0|5178.57", "11|2000|500", "12|0|2000", "13|300|1200", "14|5000|0"},
                     Rows("pms3.mdb", "select pcode, dropening, cropening from party where dropening <> 0 or cropening <> 0 order by pcode"))
    End Sub

    <Fact>
    Public Sub ResumedRunReopensTheNewFileAndMakesNoOther()
        Using d As New Dialogs()
            RunClosing(True, True)
            Exec("pms3.mdb", "delete from openingbalance where no1 = 'S26-3'")
            ' The program is started again on the old company; its resume log names pms3.
            Restart()
            Dim page3 As aspmsClosingPage3 = RunClosing(True, True)
            Assert.Equal("Financial Year Closing Successed...", page3.lblProg.Text)
            Assert.True(pmsClosingPage4.Visible)
        End Using
        Assert.Equal(DataFolder & "\pms3", common.file)
        Assert.False(IO.File.Exists(Path.Combine(DataFolder, "pms4.mdb")))
        Assert.Equal(3, Query("pms.mdb", "select * from master").Rows.Count)
        Assert.Equal(7, Query("pms3.mdb", "select * from openingbalance").Rows.Count)
        Assert.Equal("1:PMS:2:PMS:3-\pms3", IO.File.ReadAllText(Path.Combine(DataFolder, "PMS1_CLOSINGLOG.txt")))
    End Sub

    <Fact>
    Public Sub ClosedYearIsNotClosedAgainWithoutReclose()
        Using d As New Dialogs()
            RunClosing(True, True)
            IO.File.Delete(Path.Combine(DataFolder, "PMS1_CLOSINGLOG.txt"))
            Restart()
            Dim page3 As aspmsClosingPage3 = RunClosing(True, True)
            Assert.Equal("Financial Year Closing Start...", page3.lblProg.Text)
            Assert.True(page3.Visible)
        End Using
        Assert.False(IO.File.Exists(Path.Combine(DataFolder, "pms4.mdb")))
        Assert.Equal(3, Query("pms.mdb", "select * from master").Rows.Count)
    End Sub

    <Fact>
    Public Sub FailedCopyOfTheOldFileEndsTheRunWithItsError()
        ' A folder holds the new file's name, so the old file cannot be copied there. (Mono's
        ' File.Copy copies into a folder, so the folder holds a file of the old file's name.)
        Dim blocked As String = Path.Combine(DataFolder, "pms3.mdb")
        Directory.CreateDirectory(blocked)
        IO.File.WriteAllText(Path.Combine(blocked, "PMS1.mdb"), "")
        Try
            Using d As New Dialogs()
                Assert.True(RunClosing(True, True).Visible)
                Assert.Single(d.Texts)
            End Using
            Assert.Equal(2, Query("pms.mdb", "select * from master").Rows.Count)
        Finally
            Directory.Delete(blocked, True)
        End Try
    End Sub

End Class
