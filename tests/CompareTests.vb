Imports pmsClosing

''' <summary>Compare With P_Year: the previous year's file, the differences, Accept and Export.</summary>
Public Class CompareTests

    ''' <summary>Where Accept writes its backup and logs (the program's start folder).</summary>
    Private ReadOnly LogFolder As String = Path.Combine(Application.StartupPath, "OPERATION", "Compare_PrevYear")

    ''' <summary>
    ''' xUnit makes a new instance for each Fact, so every test starts from FreshData's sample
    ''' files. LogFolder sits under Application.StartupPath rather than DataFolder, so it is cleared
    ''' here too. The Single checks on the backup and the two logs then see only this test's files.
    ''' </summary>
    Public Sub New()
        FreshData()
        If Directory.Exists(LogFolder) Then Directory.Delete(LogFolder, True)
    End Sub

    ''' <summary>
    ''' PMS2 changed since it was closed into PMS1: sale 3 (opening S25-3, 1500) part paid, a new unpaid
    ''' sale 4 to a party PMS1 lacks, batch CS301 closed at 25 (opening 30), a new batch AM202. PMS1 has
    ''' an opening S25-9 (400, Care Chemists) with no bill, a batch CS302 with no closing stock, and
    ''' one, PC103, with none that has been used since (stock 3 of 5).
    ''' </summary>
    Private Shared Sub MakeDifferences()
        ' PMS2 is the previous year's file the compare reads. Sale 3 paid 1000 gives the MODIFIED
        ' bill row. Party 16 with unpaid sale 4 gives the ADD row. CS301 at 25 and the new AM202
        ' give the stock MODIFY and ADD rows.
        Exec("PMS2.mdb",
             "UPDATE sale SET paid=1000 WHERE invno='3'",
             "INSERT INTO party (pcode, pname, address1, address2, city, [state], bstno, accounttype, dropening, cropening) VALUES (16, 'Delta Medicos', 'FC Road', '', 'Pune', 'Maharashtra', '', 1, 0, 0)",
             "INSERT INTO sale (invno, invdate, duedate, pcode, gross, paid, total, noitem, saletax, invoicetype) VALUES ('4', #03/20/2025#, #04/19/2025#, 16, 700, 0, 625, 1, 75, 2)",
             "UPDATE stock SET quantity=25 WHERE batchno='CS301'",
             "INSERT INTO stock (pno1, batchno, expdate, quantity, purchaserate, salerate, instrate, netrate, mrp, traderate) VALUES (2, 'AM202', #05/31/2027#, 15, 40, 50, 0, 40, 60, 0)")
        ' PMS1 is the current year that OpenCompany opens. S25-9 has no sale 9 in PMS2, so it
        ' becomes the DELETE bill row. CS302 becomes a DELETE stock row. PC103, with opening 5
        ' against stock 3, becomes the X row that stays unticked.
        Exec("PMS1.mdb",
             "INSERT INTO openingbalance ([type], no1, pcode, [date], dramount, cramount, paid, gross) VALUES ('Distribution', 'S25-9', 11, #01/10/2025#, 400, 0, 0, 400)",
             "UPDATE party SET dropening=400 WHERE pcode=11",
             "INSERT INTO prodstockopening (pno1, batchno, expdate, quantity, quantityfree, purchaserate, salerate, instrate, netrate, mrp, traderate) VALUES (3, 'CS302', #08/31/2026#, 10, 0, 55, 75, 0, 55, 90, 0), (1, 'PC103', #08/31/2026#, 5, 0, 15, 20, 0, 15, 25, 0)",
             "INSERT INTO stock (pno1, batchno, expdate, quantity, purchaserate, salerate, instrate, netrate, mrp, traderate) VALUES (3, 'CS302', #08/31/2026#, 10, 55, 75, 0, 55, 90, 0), (1, 'PC103', #08/31/2026#, 3, 15, 20, 0, 15, 25, 0)")
    End Sub

    ''' <summary>
    ''' Opens PMS1's main window and clicks Menu, then Compare With P_Year. The company recordset an
    ''' earlier test left open is closed first, so that the click's Dbopen reads the fresh file.
    ''' </summary>
    Private Shared Function OpenCompare(Optional ByVal mdi As MDIParent1 = Nothing) As pmsCompare
        ' 1 is ADO's open state. The check avoids calling Close on a recordset that is not open.
        If Mytable1000.State = 1 Then Mytable1000.Close()
        OpenCompany()
        ' A caller passes its own MDIParent1 when it must look at the main window after the
        ' compare form has gone, as the export test does with Button2.
        If mdi Is Nothing Then mdi = New MDIParent1
        mdi.Show()
        ' The menu item shows the button panel that holds Button1. Pump then lets the compare
        ' child load, with any message or picker form answered by Dialogs.
        mdi.MenuToolStripMenuItem.PerformClick()
        mdi.Button1.PerformClick()
        Pump()
        ' SingleOrDefault gives Nothing when the click opened no compare child, which the
        ' cancelled-picker test expects.
        Return mdi.MdiChildren.OfType(Of pmsCompare).SingleOrDefault()
    End Function

    ''' <summary>
    ''' Joins the named cells of each row with "|", giving one text per row in grid order. The empty
    ''' fields in the expected texts, such as the OP values of the ADD row, come from cells with no
    ''' value.
    ''' </summary>
    Private Shared Function Cells(ByVal dg As DataGridView, ParamArray names() As String) As String()
        Return dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", names.Select(Function(n) CStr(r.Cells(n).Value)))).ToArray()
    End Function

    ''' <summary>
    ''' Returns the first column of the first row read from PMS1. A query that returns no rows
    ''' throws on Rows(0).
    ''' </summary>
    Private Shared Function Scalar(ByVal sql As String) As Object
        Return Query("PMS1.mdb", sql).Rows(0)(0)
    End Function

    <Fact>
    Public Sub FindsEachDifferenceAndAcceptBringsTheYearInLine()
        MakeDifferences()
        Using d As New Dialogs()
            Dim cmp As pmsCompare = OpenCompare()
            Assert.Equal("Bill Wise Closing", cmp.lblAccountStyle.Text)
            Assert.Equal(DataFolder & "\PMS2", cmp.lbldblocationPrev.Text)
            ' Find Differences fills dg1 with bill rows and dgStock with stock rows, and sets the
            ' two count labels.
            cmp.btnShow.PerformClick()

            ' Opening S25-3 lines up with invoice 3, and S25-9 with invoice 9. For sale 3, PMS2
            ' has 1000 paid of 1500, while the opening shows 1500 with 0 paid.
            Assert.Equal({"SALE|3|1500.00|1000.00|1500.00|0.00|MODIFIED", "SALE|4|700.00|0.00|||ADD", "SALE|9|||400.00|0.00|DELETE"},
                         Cells(cmp.dg1, "Type", "Entry No", "CL Gross", "CL Paid", "OP Gross", "OP Paid", "Action"))
            Assert.Equal({"Entry Will Be Updated As It Is Found Valid.", "New Entry Found With Outstanding And Will Be Inserted In New Year.",
                          "Entry Not Exists In Previous Year, This Will Be Removed From Opening Of Current Year."}, Cells(cmp.dg1, "Notes"))
            ' The first cell's Tag carries a one-letter code for each row: M, P and D, alongside
            ' MODIFIED, ADD and DELETE.
            Assert.Equal({"M", "P", "D"}, cmp.dg1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Tag)).ToArray())
            ' Stock rows are ordered by code, then batch. Each sign in Column4 pairs with an
            ' action: X/DELETE for PC103, +/ADD for AM202, ->/MODIFY with closing 25 against
            ' opening 30 for CS301, and <-/DELETE for CS302.
            Assert.Equal({"1|PC103|X|DELETE|NA|5.00", "2|AM202|+|ADD|15.00|NA", "3|CS301|->|MODIFY|25|30", "3|CS302|<-|DELETE|NA|10.00"},
                         Cells(cmp.dgStock, "Code", "Batch No", "Column4", "TP", "CL Qty", "OP Qty"))
            ' The quantity cell of CS301's MODIFY row (row 2) gets this back colour, and PC103's
            ' Notes cell is red.
            Assert.Equal(Drawing.Color.FromArgb(192, 64, 0), cmp.dgStock.Rows(2).Cells("CL Qty").Style.BackColor)
            Assert.Equal(Drawing.Color.Red, cmp.dgStock.Rows(0).Cells("Notes").Style.BackColor)
            ' The first cell is the tick box, and If treats an unset cell as unticked. PC103 is
            ' left unticked, so Accept keeps its opening at 5, as the query after the Using block
            ' shows.
            Assert.Equal({False, True, True, True}, cmp.dgStock.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(If(r.Cells(0).Value, False))).ToArray())
            Assert.Equal("3", cmp.lblBills.Text)
            Assert.Equal("4", cmp.lblStocks.Text)

            ' Accept applies the ticked rows to PMS1, then writes the backup and the two logs
            ' checked after the Using block.
            cmp.btnNext.PerformClick()
            Assert.Contains("Accounts And Stocks Has Been Updated Successfully.", d.Texts)

            ' A part payment of sale 4 after the Accept that added its bill: found as a change.
            Exec("PMS2.mdb", "UPDATE sale SET paid=200 WHERE invno='4'")
            ' This compare reads the PMS1 that Accept just wrote. Sale 3 and S25-9 no longer
            ' differ, and sale 4 now shows 200 paid against its new unpaid 700 opening.
            cmp.btnShow.PerformClick()
            Assert.Equal({"SALE|4|700.00|200.00|700.00|0.00|MODIFIED"}, Cells(cmp.dg1, "Type", "Entry No", "CL Gross", "CL Paid", "OP Gross", "OP Paid", "Action"))
        End Using

        ' S25-3 now holds 1500 - 1000 = 500, S25-4 is the new 700 bill, S25-9 is gone and B25-2
        ' keeps 2000.
        Assert.Equal({"B25-2|2000", "S25-3|500", "S25-4|700"}, Query("PMS1.mdb", "select no1, iif(dramount>0, dramount, cramount) from openingbalance order by no1").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)).ToArray())
        ' Party 11 drops from the 400 that MakeDifferences set to 0 once S25-9 is removed. New
        ' party 16 carries 700, the amount of S25-4.
        Assert.Equal({"1|500", "11|0", "16|700"}, Query("PMS1.mdb", "select pcode, dropening from party where pcode in (1, 11, 16) order by pcode").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)).ToArray())
        Assert.Equal("Delta Medicos", Scalar("select pname from party where pcode=16"))
        ' AM202 takes 15 from PMS2, CS301 takes the closing 25 and CS302 stays with quantity 0
        ' instead of being removed. The stock quantity is read alongside each opening.
        Assert.Equal({"AM202|15|15", "CS301|25|45", "CS302|0|0", "PC103|5|5"},
                     Query("PMS1.mdb", "select o.batchno, o.quantity, s.quantity as sq from prodstockopening o inner join stock s on o.pno1=s.pno1 and o.batchno=s.batchno where o.batchno in ('AM202','CS301','CS302','PC103') order by o.batchno").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1) & "|" & r(2)).ToArray())
        Assert.Single(Directory.GetFiles(Path.Combine(LogFolder, "OrgFileBackup"), "cpv_PMS1_*.mdb"))
        ' The log file names carry the previous file, then the current one. The accounts log marks
        ' S25-9's removal as DELETED.
        Assert.Contains("STATUS: DELETED", IO.File.ReadAllText(Directory.GetFiles(LogFolder, "Compare_Accounts_PMS2_PMS1_*.txt").Single()))
        Assert.Contains("Batch: CS302, Qty:0", IO.File.ReadAllText(Directory.GetFiles(LogFolder, "Compare_Stocks_PMS2_PMS1_*.txt").Single()))
    End Sub

    <Fact>
    Public Sub AccountWiseListsPartiesWhoseBalanceDiffersAndImportsAMissingOne()
        MakeDifferences()
        ' The receipt and the payment behind PMS2's paid bills, so that only the new party differs.
        Exec("PMS2.mdb", "INSERT INTO moneydetail (mno, mdate, pcode, cramount, dramount, paid, acctype) VALUES ('1', #11/20/2024#, 11, 1800, 0, 1800, 'Cr')",
             "INSERT INTO voucherdetail (mno, mdate, pcode, cramount, dramount, paid, acctype) VALUES ('1', #07/10/2024#, 12, 0, 4000, 4000, 'Dr')")
        ' With the opening bills cleared, the only party balance that can differ is that of party
        ' 16.
        Exec("PMS1.mdb", "DELETE FROM openingbalance")
        Using d As New Dialogs()
            Dim cmp As pmsCompare = OpenCompare()
            Assert.Equal("Account Wise Closing", cmp.lblAccountStyle.Text)
            cmp.btnShow.PerformClick()
            ' Party 16's 700 Dr is the unpaid sale 4, and PMS1 has no such party. The receipt and
            ' payment inserted above settle PMS2's other parties.
            Assert.Equal({"16|Delta Medicos|700|Dr"}, Cells(cmp.dg1, "Code", "Account Name", "Amount", "DR/CR"))
            cmp.btnNext.PerformClick()
        End Using
        ' Accept creates party 16 in PMS1 with 700 as its debit opening and 0 as its credit
        ' opening.
        Assert.Equal({"Delta Medicos", 700.0, 0.0}, Query("PMS1.mdb", "select pname, dropening, cropening from party where pcode=16").Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub PickerSavesThePickedYearAsOldDataFile()
        ' With no OldDataFile, the Compare click opens a modal picker for the previous year, which
        ' Dialogs passes to OnForm.
        Exec("PMS1.mdb", "UPDATE company SET OldDataFile=''")
        Dim picked As String = Nothing
        Using d As New Dialogs()
            ' Records the picker's title and presses its Select button, which here picks the PMS2
            ' file.
            d.OnForm = Sub(f)
                           picked = f.Text
                           f.Controls.OfType(Of Button).First(Function(b) b.Text = "Select").PerformClick()
                       End Sub
            Assert.NotNull(OpenCompare())
        End Using
        Assert.Equal("Select Previous Year", picked)
        ' The pick is stored as the file name after a backslash, relative to DataFolder. filePcomp
        ' holds the full path.
        Assert.Equal("\PMS2", Scalar("select OldDataFile from company"))
        Assert.Equal(DataFolder & "\PMS2", pmsPreviousChk.filePcomp)
    End Sub

    <Fact>
    Public Sub CancelledPickerOrMissingFileOpensNoCompare()
        ' \PMS9 names no file, so the click reports it. Any modal form is cancelled, no compare
        ' form opens and OldDataFile keeps \PMS9.
        Exec("PMS1.mdb", "UPDATE company SET OldDataFile='\PMS9'")
        Using d As New Dialogs()
            d.OnForm = Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
            Assert.Null(OpenCompare())
            Assert.Equal({"Previous Year Datafile (\PMS9) Does not Exist."}, d.Texts.ToArray())
        End Using
        Assert.Equal("\PMS9", Scalar("select OldDataFile from company"))
    End Sub

    <Fact>
    Public Sub ExportWritesEveryRowOfTheGrid()
        MakeDifferences()
        ' Export writes ExcelExport_*.csv into the base directory. Old copies are deleted so that
        ' Single below finds only this run's file.
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        For Each f As String In Directory.GetFiles(folder, "ExcelExport_*.csv")
            IO.File.Delete(f)
        Next
        Using d As New Dialogs()
            Dim mdi As New MDIParent1
            Dim cmp As pmsCompare = OpenCompare(mdi)
            ' Before Find Differences the grids are empty, so Export and Accept only show their
            ' messages, in the order clicked.
            cmp.btnAcExport.PerformClick()
            cmp.btnNext.PerformClick()
            Assert.Equal({"There Is No Record Found To Export", "No Data Found To Update. Please Try Again." & vbCrLf & vbCrLf & "Click On ""Find Differences"" Button To Get Data."}, d.Texts.ToArray())
            cmp.btnShow.PerformClick()
            ' Only the stock grid is exported, so the one csv holds just the four stock rows.
            cmp.btnStockExport.PerformClick()
            ' Cancel disposes the compare form and makes the main window's Button2 visible again.
            cmp.btnCancel.PerformClick()
            Assert.True(mdi.Button2.Visible)
            Assert.True(cmp.IsDisposed)
        End Using
        Dim csv As String = IO.File.ReadAllText(Directory.GetFiles(folder, "ExcelExport_*.csv").Single())
        Assert.StartsWith("Stock Compare Details As On ", csv)
        ' The header row begins with an empty field for the sign column, followed by the grid's
        ' column titles.
        Assert.Contains(vbCrLf & ",Code,Product Name,Batch No,Notes,CL Qty,OP Qty,", csv)
        For Each batch As String In {"PC103", "AM202", "CS301", "CS302"}
            Assert.Contains("," & batch & ",", csv)
        Next
        ' A whole CS301 row: sign, code, product name, batch, note, then closing 25 and opening
        ' 30.
        Assert.Contains(vbCrLf & "->,3,Cough Syrup 100ml,CS301,Opening And Stock Will Be Updated.,25,30,", csv)
    End Sub

End Class
