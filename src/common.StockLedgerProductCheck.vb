' Recomputes the balance of every stock row, keyed by product number and batch, from the
' transaction detail tables, then exports the result. StockLedgerProductCheck walks the stock
' table and runs one query per detail table, filtered by that row's pno1 and batchno. It adds
' inward rows to running totals, subtracts outward rows, and writes the totals back into the same
' stock row. After the pass it reads stock joined to product names into a DataTable, saves it as
' an XML file with schema in the work area, and gives the same table to the shared dtStockverify.
Imports System.Data.OleDb
Partial Module common

    ''' <summary>
    ''' Needs pmsClosing.pmsClosingPage3 to expose pbar and lblProg, because both are written for
    ''' every stock row. The shared connection G_Con is opened here when needed and is left open
    ''' afterwards.
    ''' </summary>
    Public Sub StockLedgerProductCheck()
        ' Any failing statement is skipped and execution continues with the next one. A value that
        ' a failed statement would have set keeps its previous content, and the stock loop still
        ' goes on to the next record.
        On Error Resume Next
        ' A State of 0 is ADO's closed state, so the connection is opened with ADOStrcnn only when
        ' nothing has opened it yet.
        If G_Con.State = 0 Then
            G_Con.Open(ADOStrcnn)
        End If
        Dim TPQty, TPSrate, TPMRP, TAutoID, TOutQty As Object
        ' These index names decide which index each table's Seek uses. Of the tables listed, only
        ' Mytable3 (party1) and Mytable1300 (credit1) are sought further down.
        Mytable8.Index = "product1"
        Mytable3.Index = "party1"
        Mytable.Index = "purchase1"
        Mytable5.Index = "sale1"
        Mytable18.Index = "credit1"
        Mytable305.Index = "sale1"
        Mytable32.Index = "msr1"
        Mytable1201.Index = "purchase1"
        Mytable1101.Index = "sale1"
        Mytable3103.Index = "sale1"
        Mytable3107.Index = "sale1"
        Mytable1300.Index = "credit1"
        Mytable3101.Index = "sale1"
        Mytable3105.Index = "sale1"
        Mytable4101.Index = "credit1"
        Mytable4103.Index = "sale1"
        Mytable3109.Index = "sale1"
        Mytable301.Index = "sale1"
        Mytable303.Index = "purchase1"
        Dim RsOpening As New ADODB.Recordset
        Dim RsPurchase As New ADODB.Recordset
        Dim RsCredit As New ADODB.Recordset
        Dim RsSale As New ADODB.Recordset
        Dim RsDebit As New ADODB.Recordset
        Dim RsToutReturn As New ADODB.Recordset
        Dim RsTinReturn As New ADODB.Recordset
        Dim RsRin As New ADODB.Recordset
        Dim RsBk As New ADODB.Recordset
        Dim rcdamt As Double
        Dim RsPack As New ADODB.Recordset
        Dim RsRelease As New ADODB.Recordset
        Dim RsRoutout As New ADODB.Recordset
        Dim RsProcessIn As New ADODB.Recordset
        Dim RsProcessOut As New ADODB.Recordset

        Dim RsInpno1 As New ADODB.Recordset
        Dim RsOutpno1 As New ADODB.Recordset

        Dim RsChallan As New ADODB.Recordset
        Dim RsSaleReturn As New ADODB.Recordset
        Dim RsTSaleReturn As New ADODB.Recordset
        Dim RsPurReturn As New ADODB.Recordset
        Dim RsTPurReturn As New ADODB.Recordset
        Dim RsTransferIn As New ADODB.Recordset
        Dim RsHold As New ADODB.Recordset
        Dim RsSpare1 As New ADODB.Recordset
        Dim RsSpare2 As New ADODB.Recordset
        Dim rstemp As Object
        Dim temprs As New ADODB.Recordset
        Dim rno As Object
        Dim tempno8 As Object
        Dim Tempnopack As Integer
        Dim Tbal, tbal12, Tbal2, StockOut, MsgVal, olddate, oldno, Tindate As Double
        Dim TBalStockQty, TBalStockFreeQty, TBalStockOut, TBalStockOutFree, TBalStockPRepl, TBalStockRate, TBalStockValue As Double

        Dim thead(15), tErr As String
        Dim i5, bi1 As Double
        Dim kk, ii2, Hdate, currdate, j, rate, rate1, rate2, rate3, Jj, bi3 As Object
        thead(1) = "Date"
        thead(2) = "No."
        thead(3) = "Party Name"
        thead(4) = "Batch"
        thead(5) = "In Qty"
        thead(6) = "Free"
        thead(7) = "Repl."
        thead(8) = "Total"
        thead(9) = "Out Qty"
        thead(10) = "Free"
        thead(11) = "Repl."
        thead(12) = "Total"
        thead(13) = "Rate"
        thead(14) = "Balance"
        thead(15) = "Amount"

        ' Lets the form repaint before the long pass starts.
        Application.DoEvents()
        ' Runs before the stock query is issued, so the query sees whatever state this call leaves
        ' in the database.
        Sk_AddMissedBatchWithoutMfg_151009()
        ' The static cursor gives a usable RecordCount for the progress bar. The pessimistic lock
        ' allows each row to be edited and saved with Update at the end of its iteration.
        temprs.Open("select stock.* from stock ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        ' Moving to the last row first ensures RecordCount reflects every row. rno then serves as
        ' both the progress bar maximum and the percentage divisor.
        If temprs.RecordCount > 0 Then temprs.MoveLast()
        rno = temprs.RecordCount
        Dim brd As Double
        Dim rowcnt As Long = 0
        pmsClosing.pmsClosingPage3.pbar.Minimum = 0
        pmsClosing.pmsClosingPage3.pbar.Maximum = rno
        ' An empty stock table closes the recordset and leaves at once. No XML file is written and
        ' dtStockverify keeps its previous table.
        If temprs.RecordCount > 0 Then
            temprs.MoveFirst()
        Else
            temprs.Close()
            Exit Sub
        End If
        Do While Not temprs.EOF
            ' These four totals feed newmrp and newsalerate, so they are zeroed for each stock
            ' row. i5 is reset separately just before the loops.
            Tbal = 0 : StockOut = 0 : Tbal2 = 0 : TBalStockOutFree = 0
            rowcnt = rowcnt + 1
            pmsClosing.pmsClosingPage3.pbar.Value = rowcnt
            pmsClosing.pmsClosingPage3.pbar.Update()
            Dim prgcnt As Integer = 0
            ' Percentage of rows done. For example, 37 of 200 rows gives 18.5, which the Integer
            ' conversion rounds to the even value 18.
            prgcnt = CType(rowcnt * 100 / rno, Integer)
            pmsClosing.pmsClosingPage3.lblProg.Text = "Stock Verification is being Processing..." & rowcnt.ToString & "/" & rno & " [" & prgcnt.ToString & "%]"
            pmsClosing.pmsClosingPage3.lblProg.Update()
            ' The product number and batch identify the row being rebuilt. Appending "" turns a
            ' null batch into an empty string, and each apostrophe is doubled so the value fits
            ' inside a SQL string literal; for example, A'1 becomes A''1.
            Tempnopack = temprs.Fields("pno1").Value : tempno8 = Replace(temprs.Fields("batchno").Value & "", "'", "''") : brd = 0
            ' Every iteration gets new recordset objects, because the previous ones were closed at
            ' the end of the last iteration.
            RsOpening = New ADODB.Recordset : RsPurchase = New ADODB.Recordset : RsCredit = New ADODB.Recordset : RsSale = New ADODB.Recordset
            RsDebit = New ADODB.Recordset : RsRin = New ADODB.Recordset : RsBk = New ADODB.Recordset : RsProcessIn = New ADODB.Recordset
            RsProcessOut = New ADODB.Recordset : RsChallan = New ADODB.Recordset : RsToutReturn = New ADODB.Recordset : RsTinReturn = New ADODB.Recordset
            RsPack = New ADODB.Recordset : RsRelease = New ADODB.Recordset : RsRoutout = New ADODB.Recordset : RsSaleReturn = New ADODB.Recordset
            RsTSaleReturn = New ADODB.Recordset : RsPurReturn = New ADODB.Recordset : RsTPurReturn = New ADODB.Recordset : RsInpno1 = New ADODB.Recordset
            RsOutpno1 = New ADODB.Recordset : RsTransferIn = New ADODB.Recordset : RsHold = New ADODB.Recordset : RsSpare1 = New ADODB.Recordset
            RsSpare2 = New ADODB.Recordset
            ' Str puts a leading space before positive numbers, which LTrim/RTrim strip; 42
            ' becomes " 42" and then "42". The same key text is built for every query below.
            RsOpening.Open("select prodstockopening.* from prodstockopening where (pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            ' The subquery on the header table means a detail line counts only when its header
            ' document still exists. Detail lines whose header is gone contribute nothing.
            RsPurchase.Open("select purchasedetail.* from purchasedetail where (sno in (select purchase.sno from purchase) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            ' Credit lines count only when status is 'F'. The same filter applies to the debit,
            ' replacein, salesreturn, toutreturn, purreturn and tinreturn queries.
            RsCredit.Open("select creditdetail.* from creditdetail where ((creditno in (select credit.creditno from credit ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno = '" + tempno8 + "'))", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsTransferIn.Open("select transferindetail.* from transferindetail where (sno in (select transferin.sno from transferin ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsRin.Open("select surplusdetail.* from surplusdetail where (invno in (select surplus.invno from surplus ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsHold.Open("select holddetail.* from holddetail where (invno in (select hold.invno from hold) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsSale.Open("select saledetail.* from saledetail where (invno in (select sale.invno from sale) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "') order by invno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsProcessIn.Open("select sampledetail.* from sampledetail where (invno in (select sample.invno from sample ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsProcessOut.Open("select transferoutdetail.* from transferoutdetail where (invno in (select transferout.invno from transferout) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsDebit.Open("select debitdetail.* from debitdetail where ((creditno in (select debit.creditno from debit ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno = '" + tempno8 + "'))", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsBk.Open("select breakagedetail.* from breakagedetail where (invno in (select breakage.invno from breakage ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsChallan.Open("select shortagedetail.* from shortagedetail where (invno in (select shortage.invno from shortage ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsPack.Open("select replaceindetail.* from replaceindetail where ((creditno in (select replacein.creditno from replacein ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno = '" + tempno8 + "'))", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsRelease.Open("select replaceoutdetail.* from replaceoutdetail where (invno in (select replaceout.invno from replaceout) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "') order by invno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsRoutout.Open("select releasedetail.* from releasedetail where (invno in (select release.invno from release ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsToutReturn.Open("select packdetail.* from packdetail where (invno in (select pack.invno from pack ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "') order by invno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsSaleReturn.Open("select challandetail.* from challandetail where (sno in (select challan.sno from challan ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "')", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            ' Sales-return lines are matched through creditno against sale.invno. Toutreturn lines
            ' match transferout.invno and purreturn lines match purchase.sno in the same way.
            RsTSaleReturn.Open("select salesreturndetail.* from salesreturndetail where (creditno in (select sale.invno from sale) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno = '" + tempno8 + "') order by creditno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsPurReturn.Open("select toutreturndetail.* from toutreturndetail where (creditno in (select transferout.invno from transferout ) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno = '" + tempno8 + "') order by creditno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsTPurReturn.Open("select purreturndetail.* from purreturndetail where (creditno in (select purchase.sno from purchase) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno='" + tempno8 + "') order by creditno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            ' Transfer-in return lines count only when their transferin header has postinginreport
            ' set to true.
            RsTinReturn.Open("select tinreturndetail.* from tinreturndetail where (creditno in (select transferin.sno from transferin where postinginreport=true) and pno1=" + LTrim(RTrim(Str(Tempnopack))) + " and status='F' and batchno='" + tempno8 + "') order by creditno", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            ' Processing tables link to stock through inpno1 (consumed product) and outpno1
            ' (produced product) rather than pno1. Both are keyed on the processing name.
            RsInpno1.Open("select processingindetail.* from processingindetail where (processingname in (select processing.processingname from processing ) and inpno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "') order by processingname", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            RsOutpno1.Open("select processingoutdetail.* from processingoutdetail where (processingname in (select processing.processingname from processing ) and outpno1=" + LTrim(RTrim(Str(Tempnopack))) + " and batchno = '" + tempno8 + "') order by processingname", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            ' MoveFirst is called only when rows exist. An empty recordset stays at EOF, so its
            ' summing loop below runs zero times.
            If RsInpno1.RecordCount > 0 Then RsInpno1.MoveFirst()
            If RsOutpno1.RecordCount > 0 Then RsOutpno1.MoveFirst()
            If RsOpening.RecordCount > 0 Then RsOpening.MoveFirst()
            If RsPurchase.RecordCount > 0 Then RsPurchase.MoveFirst()
            If RsCredit.RecordCount > 0 Then RsCredit.MoveFirst()
            If RsSale.RecordCount > 0 Then RsSale.MoveFirst()
            If RsProcessIn.RecordCount > 0 Then RsProcessIn.MoveFirst()
            If RsTransferIn.RecordCount > 0 Then RsTransferIn.MoveFirst()
            If RsRin.RecordCount > 0 Then RsRin.MoveFirst()
            If RsHold.RecordCount > 0 Then RsHold.MoveFirst()
            If RsProcessOut.RecordCount > 0 Then RsProcessOut.MoveFirst()
            If RsDebit.RecordCount > 0 Then RsDebit.MoveFirst()
            If RsBk.RecordCount > 0 Then RsBk.MoveFirst()
            If RsChallan.RecordCount > 0 Then RsChallan.MoveFirst()
            If RsPack.RecordCount > 0 Then RsPack.MoveFirst()
            If RsRelease.RecordCount > 0 Then RsRelease.MoveFirst()
            If RsRoutout.RecordCount > 0 Then RsRoutout.MoveFirst()
            If RsToutReturn.RecordCount > 0 Then RsToutReturn.MoveFirst()
            If RsSaleReturn.RecordCount > 0 Then RsSaleReturn.MoveFirst()
            If RsTSaleReturn.RecordCount > 0 Then RsTSaleReturn.MoveFirst()
            If RsPurReturn.RecordCount > 0 Then RsPurReturn.MoveFirst()
            ' i5 is the full balance including free and replacement units. Tbal and StockOut hold
            ' billed in and out, and Tbal2 and TBalStockOutFree hold free in and out.
            i5 = 0 'in
            bi3 = 0 'out
            Do While Not RsInpno1.EOF
                ' Before each step the running i5 is formatted to two decimals and converted back,
                ' so it is rounded to cents before the next amount is applied; for example,
                ' 3.14159 becomes 3.14. Consumed processing quantity reduces the balance and
                ' counts as billed out.
                i5 = CType(Format(i5, "######0.00"), Double) - RsInpno1.Fields("inpno1qty").Value
                StockOut = StockOut + RsInpno1.Fields("inpno1qty").Value
                RsInpno1.MoveNext()
            Loop

            Do While Not RsOutpno1.EOF
                ' Produced processing quantity raises the balance and counts as billed in.
                i5 = CType(Format(i5, "######0.00"), Double) + RsOutpno1.Fields("outpno1qty").Value
                Tbal = Tbal + RsOutpno1.Fields("outpno1qty").Value
                RsOutpno1.MoveNext()
            Loop
            Do While Not RsOpening.EOF
                ' Opening stock adds both quantity and free quantity to i5, and splits them
                ' between Tbal and Tbal2.
                i5 = CType(Format(i5, "######0.00"), Double) + RsOpening.Fields("quantity").Value + RsOpening.Fields("quantityfree").Value
                Tbal = Tbal + RsOpening.Fields("quantity").Value
                Tbal2 = Tbal2 + RsOpening.Fields("quantityfree").Value
                RsOpening.MoveNext()
            Loop
            If RsPurchase.RecordCount > 0 Then RsPurchase.MoveFirst()
            Do While Not RsPurchase.EOF
                ' Purchases add billed, free and replacement units to i5. The replacement part
                ' goes to tbal12, which feeds neither newmrp nor newsalerate.
                i5 = CType(Format(i5, "######0.00"), Double) + RsPurchase.Fields("qtybilled").Value + RsPurchase.Fields("qtyfree").Value + RsPurchase.Fields("qtyrepl").Value
                Tbal = Tbal + RsPurchase.Fields("qtybilled").Value
                Tbal2 = Tbal2 + RsPurchase.Fields("qtyfree").Value
                tbal12 = tbal12 + RsPurchase.Fields("qtyrepl").Value
                RsPurchase.MoveNext()
            Loop
            If RsCredit.RecordCount > 0 Then RsCredit.MoveFirst()
            Do While Not RsCredit.EOF
                i5 = CType(Format(i5, "######0.00"), Double) + RsCredit.Fields("quantity").Value + RsCredit.Fields("quantityfree").Value
                Tbal = Tbal + RsCredit.Fields("quantity").Value
                Tbal2 = Tbal2 + RsCredit.Fields("quantityfree").Value
                RsCredit.MoveNext()
            Loop
            If RsTransferIn.RecordCount > 0 Then RsTransferIn.MoveFirst()
            Do While Not RsTransferIn.EOF
                ' The three transfer-in quantities are summed first. The formatted text of i5 is
                ' then converted to a number by the late-bound addition, giving the same result as
                ' the CType form used elsewhere.
                TPQty = RsTransferIn.Fields("qtybilled").Value + RsTransferIn.Fields("qtyfree").Value + RsTransferIn.Fields("qtyrepl").Value
                i5 = Format(i5, "######0.00") + TPQty
                Tbal = Tbal + RsTransferIn.Fields("qtybilled").Value
                Tbal2 = Tbal2 + RsTransferIn.Fields("qtyfree").Value
                tbal12 = tbal12 + RsTransferIn.Fields("qtyrepl").Value
                RsTransferIn.MoveNext()
            Loop
            If RsRin.RecordCount > 0 Then RsRin.MoveFirst()
            Do While Not RsRin.EOF
                ' Surplus lines name their free column freequantity, unlike the quantityfree used
                ' by opening and credit lines. Each query's column names must match its own table.
                Tbal = Tbal + RsRin.Fields("quantity").Value
                Tbal2 = Tbal2 + RsRin.Fields("freequantity").Value
                i5 = CType(Format(i5, "######0.00"), Double) + RsRin.Fields("quantity").Value + RsRin.Fields("freequantity").Value
                RsRin.MoveNext()
            Loop
            If RsPack.RecordCount > 0 Then RsPack.MoveFirst()
            ' Replacein lines with status 'F' add billed and free units the same way credit lines
            ' do.
            Do While Not RsPack.EOF
                Mytable3.Seek("=", Mytable4101.Fields("pcode").Value)
                Tbal = Tbal + RsPack.Fields("quantity").Value
                Tbal2 = Tbal2 + RsPack.Fields("quantityfree").Value
                i5 = CType(Format(i5, "######0.00"), Double) + RsPack.Fields("quantity").Value + RsPack.Fields("quantityfree").Value
                RsPack.MoveNext()
            Loop
            If RsRoutout.RecordCount > 0 Then RsRoutout.MoveFirst()
            ' Release lines are inward here: they add to i5, Tbal and Tbal2.
            Do While Not RsRoutout.EOF
                Tbal = Tbal + RsRoutout.Fields("quantity").Value
                Tbal2 = Tbal2 + RsRoutout.Fields("freequantity").Value
                i5 = CType(Format(i5, "######0.00"), Double) + RsRoutout.Fields("quantity").Value + RsRoutout.Fields("freequantity").Value
                RsRoutout.MoveNext()
            Loop
            If RsSaleReturn.RecordCount > 0 Then
                RsSaleReturn.MoveFirst()
            End If
            Do While Not RsSaleReturn.EOF
                ' When a challan line has a converted quantity, the net quantity goes entirely to
                ' billed. With billed 10, free 2, repl 0 and convqty 3, Tbal grows by
                ' 10-(3-2-0)=9, i5 grows by 12-3=9, and Tbal2 is unchanged.
                If RsSaleReturn.Fields("convqty").Value > 0 Then
                    Tbal = Tbal + RsSaleReturn.Fields("qtybilled").Value - (RsSaleReturn.Fields("convqty").Value - RsSaleReturn.Fields("qtyfree").Value - RsSaleReturn.Fields("qtyrepl").Value)
                    i5 = CType(Format(i5, "######0.00"), Double) + (RsSaleReturn.Fields("qtybilled").Value + RsSaleReturn.Fields("qtyfree").Value + RsSaleReturn.Fields("qtyrepl").Value - RsSaleReturn.Fields("convqty").Value)
                Else
                    ' Without conversion, all three challan quantities add to i5 and are split
                    ' among Tbal, Tbal2 and tbal12.
                    i5 = CType(Format(i5, "######0.00"), Double) + RsSaleReturn.Fields("qtybilled").Value + RsSaleReturn.Fields("qtyfree").Value + RsSaleReturn.Fields("qtyrepl").Value
                    Tbal = Tbal + RsSaleReturn.Fields("qtybilled").Value
                    Tbal2 = Tbal2 + RsSaleReturn.Fields("qtyfree").Value
                    tbal12 = tbal12 + RsSaleReturn.Fields("qtyrepl").Value
                End If
                RsSaleReturn.MoveNext()
            Loop

            If RsTSaleReturn.RecordCount > 0 Then RsTSaleReturn.MoveFirst()
            Do While Not RsTSaleReturn.EOF
                ' Sales-return lines put quantity back into stock as billed and free inward units.
                Tbal = Tbal + RsTSaleReturn.Fields("quantity").Value
                Tbal2 = Tbal2 + RsTSaleReturn.Fields("quantityfree").Value
                i5 = CType(Format(i5, "######0.00"), Double) + RsTSaleReturn.Fields("quantity").Value + RsTSaleReturn.Fields("quantityfree").Value
                RsTSaleReturn.MoveNext()
            Loop
            If RsPurReturn.RecordCount > 0 Then RsPurReturn.MoveFirst()
            Do While Not RsPurReturn.EOF
                ' Toutreturn lines are also inward, adding billed and free units.
                Tbal = Tbal + RsPurReturn.Fields("quantity").Value
                Tbal2 = Tbal2 + RsPurReturn.Fields("quantityfree").Value
                i5 = CType(Format(i5, "######0.00"), Double) + RsPurReturn.Fields("quantity").Value + RsPurReturn.Fields("quantityfree").Value
                RsPurReturn.MoveNext()
            Loop
            If RsRelease.RecordCount > 0 Then RsRelease.MoveFirst()
            ' From here on, rows are outward: each subtracts from i5 and adds to StockOut and the
            ' free-out total.
            Do While Not RsRelease.EOF
                StockOut = StockOut + RsRelease.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsRelease.Fields("freequantity").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsRelease.Fields("quantity").Value - RsRelease.Fields("freequantity").Value
                RsRelease.MoveNext()
            Loop
            If RsSale.RecordCount > 0 Then RsSale.MoveFirst()
            Do While Not RsSale.EOF
                StockOut = StockOut + RsSale.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsSale.Fields("freequantity").Value
                TBalStockPRepl = TBalStockPRepl + RsSale.Fields("repqty").Value
                ' Sale lines also remove replacement quantity repqty from i5. That amount is
                ' tracked in TBalStockPRepl, which is not written back.
                i5 = CType(Format(i5, "######0.00"), Double) - RsSale.Fields("quantity").Value - RsSale.Fields("freequantity").Value - RsSale.Fields("repqty").Value
                RsSale.MoveNext()
            Loop
            If RsProcessIn.RecordCount > 0 Then RsProcessIn.MoveFirst()
            ' Sample lines reduce stock the same way as sales, with billed, free and replacement
            ' units.
            Do While Not RsProcessIn.EOF
                StockOut = StockOut + RsProcessIn.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsProcessIn.Fields("freequantity").Value
                TBalStockPRepl = TBalStockPRepl + RsProcessIn.Fields("repqty").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsProcessIn.Fields("quantity").Value - RsProcessIn.Fields("freequantity").Value - RsProcessIn.Fields("repqty").Value
                RsProcessIn.MoveNext()
            Loop
            If RsProcessOut.RecordCount > 0 Then RsProcessOut.MoveFirst()
            ' Transfer-out lines reduce stock with billed, free and replacement units.
            Do While Not RsProcessOut.EOF
                StockOut = StockOut + RsProcessOut.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsProcessOut.Fields("freequantity").Value
                TBalStockPRepl = TBalStockPRepl + RsProcessOut.Fields("repqty").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsProcessOut.Fields("quantity").Value - RsProcessOut.Fields("freequantity").Value - RsProcessOut.Fields("repqty").Value
                RsProcessOut.MoveNext()
            Loop
            If RsDebit.RecordCount > 0 Then RsDebit.MoveFirst()
            Do While Not RsDebit.EOF
                ' Positions Mytable1300 on this debit line's credit number through the credit1
                ' index set above.
                Mytable1300.Seek("=", RsDebit.Fields("creditno").Value)
                ' Debit lines use quantityfree, not freequantity, for their free column.
                i5 = CType(Format(i5, "######0.00"), Double) - RsDebit.Fields("quantity").Value - RsDebit.Fields("quantityfree").Value
                StockOut = StockOut + RsDebit.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsDebit.Fields("quantityfree").Value
                RsDebit.MoveNext()
            Loop
            If RsBk.RecordCount > 0 Then RsBk.MoveFirst()
            ' Breakage, shortage and hold lines each subtract billed and free units.
            Do While Not RsBk.EOF
                StockOut = StockOut + RsBk.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsBk.Fields("freequantity").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsBk.Fields("quantity").Value - RsBk.Fields("freequantity").Value
                RsBk.MoveNext()
            Loop
            If RsChallan.RecordCount > 0 Then RsChallan.MoveFirst()
            Do While Not RsChallan.EOF
                StockOut = StockOut + RsChallan.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsChallan.Fields("freequantity").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsChallan.Fields("quantity").Value - RsChallan.Fields("freequantity").Value
                RsChallan.MoveNext()
            Loop
            If RsHold.RecordCount > 0 Then RsHold.MoveFirst()
            Do While Not RsHold.EOF
                StockOut = StockOut + RsHold.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsHold.Fields("freequantity").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsHold.Fields("quantity").Value - RsHold.Fields("freequantity").Value
                RsHold.MoveNext()
            Loop
            If RsToutReturn.RecordCount > 0 Then RsToutReturn.MoveFirst()
            Do While Not RsToutReturn.EOF
                ' A pack line with a converted quantity counts its whole net as billed out. With
                ' quantity 8, free 1, repqty 1 and convqty 2, StockOut and the i5 reduction are
                ' both 8, and free-out is unchanged.
                If RsToutReturn.Fields("convqty").Value > 0 Then
                    StockOut = StockOut + RsToutReturn.Fields("quantity").Value + RsToutReturn.Fields("freequantity").Value + RsToutReturn.Fields("repqty").Value - RsToutReturn.Fields("convqty").Value
                    i5 = CType(Format(i5, "######0.00"), Double) - (RsToutReturn.Fields("quantity").Value + RsToutReturn.Fields("freequantity").Value + RsToutReturn.Fields("repqty").Value - RsToutReturn.Fields("convqty").Value)
                Else
                    StockOut = StockOut + RsToutReturn.Fields("quantity").Value
                    TBalStockOutFree = TBalStockOutFree + RsToutReturn.Fields("freequantity").Value
                    TBalStockPRepl = TBalStockPRepl + RsToutReturn.Fields("repqty").Value
                    i5 = CType(Format(i5, "######0.00"), Double) - RsToutReturn.Fields("quantity").Value - RsToutReturn.Fields("freequantity").Value - RsToutReturn.Fields("repqty").Value
                End If
                RsToutReturn.MoveNext()
            Loop
            If RsTPurReturn.RecordCount > 0 Then RsTPurReturn.MoveFirst()
            ' Purchase-return lines reduce stock with billed and free units.
            Do While Not RsTPurReturn.EOF
                StockOut = StockOut + RsTPurReturn.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsTPurReturn.Fields("quantityfree").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsTPurReturn.Fields("quantity").Value - RsTPurReturn.Fields("quantityfree").Value
                RsTPurReturn.MoveNext()
            Loop
            If RsTinReturn.RecordCount > 0 Then RsTinReturn.MoveFirst()
            ' Transfer-in return lines reduce stock. Only those whose header passed the
            ' postinginreport filter are here.
            Do While Not RsTinReturn.EOF
                StockOut = StockOut + RsTinReturn.Fields("quantity").Value
                TBalStockOutFree = TBalStockOutFree + RsTinReturn.Fields("quantityfree").Value
                i5 = CType(Format(i5, "######0.00"), Double) - RsTinReturn.Fields("quantity").Value - RsTinReturn.Fields("quantityfree").Value
                RsTinReturn.MoveNext()
            Loop

            ' Stores the results in the stock row. Opening 10+2, purchase 5+1 and sale 4+1 give
            ' quantity 12+6-5=13, newmrp 15-4=11, and newsalerate 3-1=2.
            temprs.Fields("quantity").Value = Format(i5, "######0.00")
            temprs.Fields("newmrp").Value = Format(Tbal - StockOut, "######0.00")
            temprs.Fields("newsalerate").Value = Format(Tbal2 - TBalStockOutFree, "######0.00")
            ' Saves the edited row through the pessimistically locked cursor before the cursor
            ' moves on.
            temprs.Update()

            ' Closing every recordset each iteration releases its locks before the next stock row
            ' opens new ones.
            RsOpening.Close()
            RsPurchase.Close()
            RsCredit.Close()
            RsSale.Close()
            RsSpare1.Close()
            RsProcessIn.Close()
            RsTransferIn.Close()
            RsRin.Close()
            RsHold.Close()
            RsProcessOut.Close()
            RsDebit.Close()
            RsBk.Close()
            RsChallan.Close()
            RsSpare2.Close()
            RsPack.Close()
            RsRelease.Close()
            RsRoutout.Close()
            RsToutReturn.Close()
            RsSaleReturn.Close()
            RsTSaleReturn.Close()
            RsPurReturn.Close()
            RsTPurReturn.Close()
            RsTinReturn.Close()
            RsInpno1.Close()
            RsOutpno1.Close()

            temprs.MoveNext()
        Loop
        ' The loop stops only when temprs reaches EOF.
        temprs.Close()
        Dim rscheck As New ADODB.Recordset

        Dim Dtstocks As New DataTable
        Dim da As OleDbDataAdapter

        Dtstocks = New DataTable
        ' The left join keeps stock rows that have no matching product, leaving Pname null for
        ' them. The aliases become the DataTable's column names.
        rjstr = "select stock.pno1 as Pno, product.pname as Pname, batchno as Batchno, quantity as Qty from stock left join Product on stock.pno1=product.pno1"

        rscheck.Open(rjstr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        da = New OleDbDataAdapter
        Dtstocks.TableName = "tbl"
        ' This OleDbDataAdapter.Fill overload copies the rows of an ADO recordset into the
        ' DataTable, so the recordset can be closed right after.
        da.Fill(Dtstocks, rscheck)
        rscheck.Close()

        If Dtstocks.Rows.Count > 0 Then
            ' The file name strips backslashes from Newmdb. For example, \abc gives
            ' abc_OPENINGSTATEMENT_CLOSING.xml inside WArea. An existing file is deleted before
            ' writing.
            If IO.File.Exists(WArea & "\" & Newmdb.Replace("\", "") & "_OPENINGSTATEMENT_CLOSING" & ".xml") Then
                IO.File.Delete(WArea & "\" & Newmdb.Replace("\", "") & "_OPENINGSTATEMENT_CLOSING" & ".xml")
            End If
            ' Writing the schema with the data lets the file be read back with its column types
            ' intact.
            Dtstocks.WriteXml(WArea & "\" & Newmdb.Replace("\", "") & "_OPENINGSTATEMENT_CLOSING" & ".xml", XmlWriteMode.WriteSchema)

        End If
        ' The old table is cleared and disposed. dtStockverify then refers to Dtstocks even when
        ' that table has no rows, so the table created just before is replaced at once.
        dtStockverify.Clear()
        dtStockverify.Dispose()
        dtStockverify = New DataTable
        dtStockverify = Dtstocks
        Exit Sub

        MsgBox(Err.Description, MsgBoxStyle.Information)
        ii2 = MsgBox("Would you like to proceed next ? ", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
        If ii2 = MsgBoxResult.No Then
            Exit Sub
        Else
            Resume Next
        End If
    End Sub
End Module
