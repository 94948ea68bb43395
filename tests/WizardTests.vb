Imports pmsClosing

''' <summary>
''' The closing wizard's first pages on the sample company PMS1: the way from the main window's Fin
''' Year Closing through page 1 and the backup on page 2 to page 3, page 1's cleaning options, its
''' Reclose, and the resume log it reads.
''' </summary>
Public Class WizardTests

    Public Sub New()
        FreshData()
    End Sub

    ''' <summary>The rows of a query on PMS1 as "a|b|c" texts.</summary>
    Private Function Rows(ByVal sql As String) As String()
        Return Support.Rows("PMS1.mdb", sql)
    End Function

    ''' <summary>Shows a new page 1 on PMS1, as Fin Year Closing does, ticks the named boxes and
    ''' clicks Next.</summary>
    Private Function NextWith(ByVal ParamArray boxes() As String) As aspmsClosingPage1
        OpenCompany("PMS1")
        pmsClosingPage1 = New aspmsClosingPage1
        pmsClosingPage1.Show()
        For Each box As String In boxes
            CType(pmsClosingPage1.Controls.Find(box, True)(0), CheckBox).Checked = True
        Next
        pmsClosingPage1.btnNext.PerformClick()
        Return pmsClosingPage1
    End Function

    <Fact>
    Public Sub FinYearClosingLeadsThroughOneBackupToPage3()
        OpenCompany("PMS1")
        MDIParent1JK = New MDIParent1
        MDIParent1JK.Show()
        MDIParent1JK.MenuToolStripMenuItem.PerformClick()
        MDIParent1JK.btnClosing.PerformClick()
        Dim page1 As aspmsClosingPage1 = pmsClosingPage1
        Assert.True(page1.Visible)
        Assert.Equal({"Sample Pharma", "01/04/2025", "31/03/2026", "01/04/2026", "31/03/2027"},
                     {page1.lblfirmname.Text, page1.lblFinfromyear.Text, page1.lblFintoyear.Text, page1.txtNfinfromyear.Text, page1.txtNfintoyear.Text})

        page1.btnNext.PerformClick()
        Assert.False(page1.Visible)
        Assert.True(pmsClosingPage2.Visible)
        pmsClosingPage2.cbFullBackup.Checked = True
        Dim programFiles() As String = Directory.GetFiles(DataFolder).Select(Function(f) Path.GetFileName(f)).ToArray()
        Using New Dialogs()
            pmsClosingPage2.btnNext.PerformClick()
        End Using
        Dim backup As String = Rows("select BAckupPath from company")(0)
        Assert.Equal(backup, pmsBackupPath)
        Assert.True(IO.File.Exists(Replace(backup, "\", "/") & "/PMS1.mdb"))
        Assert.Equal("Backup Completed...", pmsClosingPage2.lblStatus.Text)
        ' Full Backup: every file of the program's folder in P<ddMMyy>.
        Dim full As String = Path.Combine(DataFolder, "P" & Format(Now, "ddMMyy"))
        Assert.Equal(programFiles.OrderBy(Function(f) f), Directory.GetFiles(full).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))

        Dim page3 As aspmsClosingPage3 = pmsClosingPage3
        Assert.True(page3.Visible And Not pmsClosingPage2.Visible)
        Assert.Equal({"Sample Pharma", "01/04/2025", "31/03/2026", "01/04/2026", "31/03/2027", "27ABCDE1234F1Z5", "Maharashtra", "DEMO", common.file},
                     {page3.lblfirmname.Text, page3.lblFinfromyear.Text, page3.lblFintoyear.Text, page3.txtNfinfromyear.Text, page3.txtNfintoyear.Text,
                      page3.lblgstin.Text, page3.lblstate.Text, page3.lbllicno.Text, page3.lbldblocation.Text})
        Assert.True(page3.chkCurrentstock.Checked And page3.btnNext.Visible And page3.Button1.Visible)
        ' The three closing options exclude each other.
        page3.chkbwoparty.Checked = True
        Assert.False(page3.chkacwiseclosing.Checked)
        page3.chkacwiseclosing.Checked = True
        Assert.False(page3.chkbwoparty.Checked Or page3.chkbwocompany.Checked)

        ' Back from page 3 to page 2, on to page 1 and forward again: no second backup, and the
        ' resume log's fields of pages 1 and 2 are there once.
        page3.Button1.PerformClick()
        Assert.True(pmsClosingPage2.Visible And Not page3.Visible)
        pmsClosingPage2.btnBack.PerformClick()
        Assert.True(page1.Visible)
        page1.btnNext.PerformClick()
        pmsClosingPage2.btnNext.PerformClick()
        Assert.True(page3.Visible)
        Assert.Equal(1, Split(dmFileContent, "< Datafile BackUp >").Length - 1)
        Assert.Equal("1:PMS:2", ClosingFlag)
        Directory.Delete(Replace(backup, "\", "/"), True)
        Directory.Delete(full, True)
    End Sub

    <Fact>
    Public Sub CleaningOptionsChangeTheStockAndLeaveTheMaintenanceRow()
        Exec("PMS1.mdb", "delete from stock", "delete from prodstockopening", "delete from parameter2 where FieldName1 = 'CLOSINGMAINTANANCE'",
             "insert into stock (pno1, batchno, quantity) values (1, 'A1', -5), (1, 'A2', 10), (2, 'B1', 0), (2, 'B2', 0), (3, 'C1', 0), (3, 'C2', 7)",
             "insert into prodstockopening (pno1, batchno, quantity, quantityfree) values (1, 'A1', 100, 5), (2, 'B1', 50, 0)")
        Const stock As String = "select pno1, batchno, quantity from stock order by pno1, batchno"
        Const row As String = "select FieldValue1, FiledValue2 from parameter2 where FieldName1 = 'CLOSINGMAINTANANCE'"

        ' 2A acts only with 2.
        NextWith("chk2A")
        Assert.Equal(6, Rows(stock).Length)
        Assert.Empty(Rows(row))

        ' 3 before 2: the negative batch set to 0 goes; 2A leaves product 2's highest batch.
        NextWith("chk1", "chk2", "chk2A", "chk3")
        Assert.Equal({"1|A2|10", "2|B2|0", "3|C2|7"}, Rows(stock))
        Assert.Equal({"1|A1|105|0", "2|B1|50|0"}, Rows("select pno1, batchno, quantity, quantityfree from prodstockopening order by pno1"))
        Assert.Equal({"1|1"}, Rows(row))

        NextWith("chk2")
        Assert.Equal({"1|A2|10", "3|C2|7"}, Rows(stock))
        Assert.Equal({"1|0"}, Rows(row))

        NextWith("chk4")
        Assert.Equal({"1|A2|0", "3|C2|0"}, Rows(stock))

        NextWith("chk5")
        Assert.Empty(Rows(stock))
        Assert.Empty(Rows("select * from prodstockopening"))
    End Sub

    ''' <summary>Page 1's Next with Re-Arrange ticked, reached from the main window; gives the
    ''' messages shown.</summary>
    Private Function ReArrange() As List(Of String)
        OpenCompany("PMS1")
        MDIParent1JK = New MDIParent1
        MDIParent1JK.Show()
        MDIParent1JK.MenuToolStripMenuItem.PerformClick()
        MDIParent1JK.btnClosing.PerformClick()
        pmsClosingPage1.chkRearrange.Checked = True
        Using d As New Dialogs()
            pmsClosingPage1.btnNext.PerformClick()
            Assert.True(pmsClosingPage2.Visible)
            Return d.Texts
        End Using
    End Function

    <Fact>
    Public Sub ReArrangeRebuildsTheFileFromTheTemplateOrSaysWhyNot()
        Dim sales As String() = Rows("select invno, total from sale order by invno")
        Assert.Empty(ReArrange())
        Assert.Equal("Database Copied.", pmsClosingPage1.lblProg.Text)
        Assert.Equal(sales, Rows("select invno, total from sale order by invno"))
        ' A damaged template: its error is shown, and the wizard goes on.
        IO.File.WriteAllText(Path.Combine(DataFolder, "st_pmsw.mdb"), "not a database")
        Assert.Single(ReArrange())
        Assert.Equal(sales, Rows("select invno, total from sale order by invno"))
    End Sub

    <Fact>
    Public Sub RecloseClearsTheClosedMarkOnlyWhenTicked()
        Exec("PMS1.mdb", "update company set closing = true")
        Dim page1 As aspmsClosingPage1 = NextWith()
        Assert.Equal("Financial Year Closed.", page1.lblNewbranch.Text)
        Assert.Equal({"True"}, Rows("select closing from company"))
        NextWith("CheckBox1")
        Assert.Equal({"False"}, Rows("select closing from company"))
    End Sub

    <Fact>
    Public Sub Page1ReadsTheResumeLogBesideTheDataFile()
        NextWith()
        Assert.Empty(fileRead)
        Assert.Equal(common.file, getoldMdbTemp)
        Assert.Contains("Firm : Sample Pharma", dmFileContent)
        Assert.True(hasGrossfield)

        IO.File.WriteAllText(Path.Combine(DataFolder, "PMS1_CLOSINGLOG.txt"), "1:PMS:2:PMS:3-\pms3")
        NextWith()
        Assert.Equal({"1", "2", "3-\pms3"}, fileRead)
    End Sub

End Class
