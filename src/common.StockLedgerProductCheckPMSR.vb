' Recomputes the quantity of every product-batch row in the stock table from its transaction
' history, then exports the refreshed stock list. StockLedgerProductCheckPMSR walks the stock
' rows, and for each pno1 and batchno pair it uses OpenBatchRecordset to open one detail recordset
' per document type. It adds the inbound quantities, subtracts the outbound ones, and writes the
' net back to the row while updating the progress bar and label on pmsClosingPage3. After the loop
' it calls StockChangeAll and SK_RefreshStockProdQty, saves stock joined to product names as an
' XML file in WArea, and replaces the module-level dtStockverify with that table. Every query runs
' on the shared G_Con connection, which is opened here if it is closed.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.OleDb
Imports System.IO
Partial Module common

#Region "*************** Stock Quantity Verification ********************"
    'Stock-1
    Public Sub StockLedgerProductCheckPMSR()
        ' Any statement that raises is skipped and execution continues with the next one, so one
        ' bad row or query does not stop the run; the running totals keep whatever they held
        ' before the failing statement.
        On Error Resume Next

        ' All recordsets below, including those opened through OpenBatchRecordset, use G_Con, so
        ' it must be open before the first query.
        If G_Con.State = ADODB.ObjectStateEnum.adStateClosed Then
            G_Con.Open(ADOStrcnn)
        End If

        Dim PCode As Long
        ' Running totals for one product-batch, reset before each row is processed. StockQty is
        ' the net balance; the others split receipts and issues into billed, free and replacement
        ' parts.
        Dim QtyRec As Double = 0
        Dim QtyRec1 As Double = 0
        Dim QtyRepl As Double = 0
        Dim QtySold As Double = 0
        Dim QtySold1 As Double = 0
        Dim WStock As Double = 0
        Dim StockQty As Double = 0

        Dim TOpen1 As New ADODB.Recordset
        Dim tPurch1 As New ADODB.Recordset
        Dim tSales1 As New ADODB.Recordset
        Dim tSurp As New ADODB.Recordset
        Dim THold As New ADODB.Recordset
        Dim tchallan As New ADODB.Recordset
        Dim tTin As New ADODB.Recordset
        Dim tTinret As New ADODB.Recordset
        Dim tToutret As New ADODB.Recordset
        Dim tpurcret As New ADODB.Recordset

        Dim tsrt As New ADODB.Recordset
        Dim ttout As New ADODB.Recordset
        Dim treplin As New ADODB.Recordset
        Dim treplout As New ADODB.Recordset
        Dim tdebit As New ADODB.Recordset
        Dim tbrk As New ADODB.Recordset
        Dim tsample As New ADODB.Recordset
        Dim tshort As New ADODB.Recordset
        Dim tcred As New ADODB.Recordset
        Dim trelease As New ADODB.Recordset
        Dim tPack As New ADODB.Recordset

        Dim tssalret As New ADODB.Recordset
        Dim ttoutsalret As New ADODB.Recordset

        Dim TBatchno As String
        Dim sno As Integer
        Dim iQty As Double

        Dim tOpen As New ADODB.Recordset
        ' Cursor type 3 is a static cursor, so RecordCount is exact, and lock type 2 is
        ' pessimistic locking, so each row can be written back through Update inside the loop.
        tOpen.Open("select stock.* from stock ", G_Con, 3, 2)
        ' MoveFirst on an empty recordset raises an error, so it is called only when rows exist;
        ' the same guard is repeated for every recordset below.
        If (tOpen.RecordCount > 0) Then tOpen.MoveFirst()

        Dim tcost As Double
        ' Also used as the progress bar maximum. When it is zero the loop body never runs, so the
        ' percentage division below never divides by zero.
        Dim totalrecordcount As Integer = tOpen.RecordCount
        Dim totalnow As Long = 0
        pmsClosingPage3.pbar.Minimum = 0
        pmsClosingPage3.pbar.Maximum = totalrecordcount

        While Not tOpen.EOF
            totalnow = totalnow + 1
            pmsClosingPage3.pbar.Value = totalnow
            pmsClosingPage3.pbar.Update()
            Dim pr5 As Integer = 0
            ' Percentage of rows processed. For example, row 3 of 8 gives 37.5, and CInt rounds
            ' that to 38 because it rounds halves to the even integer.
            pr5 = CInt(totalnow * 100 / totalrecordcount)
            pmsClosingPage3.lblProg.Text = "Stock Verification is being Processing..." & totalnow.ToString & "/" & totalrecordcount & " [" & pr5.ToString & "%]"
            pmsClosingPage3.lblProg.Update()
            ' Each stock row is one product and batch pair, and together these two values key
            ' every detail query below.
            PCode = CLng(tOpen.Fields("pno1").Value)
            TBatchno = tOpen.Fields("batchno").Value
            tcost = 0
            sno = 1
            ' Fresh recordset objects are created for each row because the previous row's
            ' recordsets are closed at the end of the iteration.
            TOpen1 = New ADODB.Recordset
            tPurch1 = New ADODB.Recordset
            tcred = New ADODB.Recordset
            tTin = New ADODB.Recordset
            tSurp = New ADODB.Recordset
            THold = New ADODB.Recordset
            tSales1 = New ADODB.Recordset
            tsample = New ADODB.Recordset
            tToutret = New ADODB.Recordset
            tdebit = New ADODB.Recordset
            tbrk = New ADODB.Recordset
            tshort = New ADODB.Recordset
            treplin = New ADODB.Recordset
            treplout = New ADODB.Recordset
            trelease = New ADODB.Recordset
            tPack = New ADODB.Recordset
            tchallan = New ADODB.Recordset
            tssalret = New ADODB.Recordset
            ttoutsalret = New ADODB.Recordset

            ' Str puts a leading space before positive numbers (Str(123) gives " 123"), so the
            ' trims leave a clean number for the concatenated pno1 filter. The batch number is
            ' bound as a parameter instead.
            OpenBatchRecordset(TOpen1, "select prodstockopening.* from prodstockopening where (pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            ' Each detail query keeps only lines whose header document still exists, through the
            ' IN subquery on the header table, so orphaned detail lines do not count toward stock.
            OpenBatchRecordset(tPurch1, "select purchasedetail.* from purchasedetail where (sno in (select purchase.sno from purchase) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            ' Credit, debit, replace-in and the return queries also require status 'F', so lines
            ' with any other status are left out of the balance.
            OpenBatchRecordset(tcred, "select creditdetail.* from creditdetail where ((creditno in (select credit.creditno from credit ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno = ?))", TBatchno)
            OpenBatchRecordset(tTin, "select transferindetail.* from transferindetail where (sno in (select transferin.sno from transferin ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(tSurp, "select surplusdetail.* from surplusdetail where (invno in (select surplus.invno from surplus ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(THold, "select holddetail.* from holddetail where (invno in (select hold.invno from hold) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(tSales1, "select saledetail.* from saledetail where (invno in (select sale.invno from sale) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?) order by invno", TBatchno)
            OpenBatchRecordset(tsample, "select sampledetail.* from sampledetail where (invno in (select sample.invno from sample ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(tToutret, "select transferoutdetail.* from transferoutdetail where (invno in (select transferout.invno from transferout) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(tdebit, "select debitdetail.* from debitdetail where ((creditno in (select debit.creditno from debit ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno = ?))", TBatchno)
            OpenBatchRecordset(tbrk, "select breakagedetail.* from breakagedetail where (invno in (select breakage.invno from breakage ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(tshort, "select shortagedetail.* from shortagedetail where (invno in (select shortage.invno from shortage ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(treplin, "select replaceindetail.* from replaceindetail where ((creditno in (select replacein.creditno from replacein ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno = ?))", TBatchno)
            OpenBatchRecordset(treplout, "select replaceoutdetail.* from replaceoutdetail where (invno in (select replaceout.invno from replaceout) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?) order by invno", TBatchno)
            OpenBatchRecordset(trelease, "select releasedetail.* from releasedetail where (invno in (select release.invno from release ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            OpenBatchRecordset(tPack, "select packdetail.* from packdetail where (invno in (select pack.invno from pack ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?) order by invno", TBatchno)
            OpenBatchRecordset(tchallan, "select challandetail.* from challandetail where (sno in (select challan.sno from challan ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and batchno = ?)", TBatchno)
            ' Sales-return lines are matched to existing sale invoices through creditno against
            ' sale.invno, and transfer-out return lines are matched through creditno against
            ' transferout.invno.
            OpenBatchRecordset(tssalret, "select salesreturndetail.* from salesreturndetail where (creditno in (select sale.invno from sale) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno = ?) order by creditno", TBatchno)
            OpenBatchRecordset(ttoutsalret, "select toutreturndetail.* from toutreturndetail where (creditno in (select transferout.invno from transferout ) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno = ?) order by creditno", TBatchno)
            OpenBatchRecordset(tpurcret, "select purreturndetail.* from purreturndetail where (creditno in (select purchase.sno from purchase) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno=?) order by creditno", TBatchno)
            ' Transfer-in returns count only when the linked transferin header has postinginreport
            ' set to true.
            OpenBatchRecordset(tTinret, "select tinreturndetail.* from tinreturndetail where (creditno in (select transferin.sno from transferin where postinginreport=true) and pno1=" & LTrim(RTrim(Str(PCode))) & " and status='F' and batchno=?) order by creditno", TBatchno)
            If (TOpen1.RecordCount > 0) Then TOpen1.MoveFirst()
            If (tPurch1.RecordCount > 0) Then tPurch1.MoveFirst()
            If (tcred.RecordCount > 0) Then tcred.MoveFirst()
            If (tSales1.RecordCount > 0) Then tSales1.MoveFirst()
            If (tsample.RecordCount > 0) Then tsample.MoveFirst()
            If (tTin.RecordCount > 0) Then tTin.MoveFirst()
            If (tSurp.RecordCount > 0) Then tSurp.MoveFirst()
            If (THold.RecordCount > 0) Then THold.MoveFirst()
            If (tToutret.RecordCount > 0) Then tToutret.MoveFirst()
            If (tdebit.RecordCount > 0) Then tdebit.MoveFirst()
            If (tbrk.RecordCount > 0) Then tbrk.MoveFirst()
            If (tshort.RecordCount > 0) Then tshort.MoveFirst()
            If (treplin.RecordCount > 0) Then treplin.MoveFirst()
            If (treplout.RecordCount > 0) Then treplout.MoveFirst()
            If (trelease.RecordCount > 0) Then trelease.MoveFirst()
            If (tPack.RecordCount > 0) Then tPack.MoveFirst()
            If (tchallan.RecordCount > 0) Then tchallan.MoveFirst()
            If (tssalret.RecordCount > 0) Then tssalret.MoveFirst()
            If (ttoutsalret.RecordCount > 0) Then ttoutsalret.MoveFirst()

            ' All totals are reset here, so no value carries over from the previous stock row.
            StockQty = 0
            QtyRec = 0
            QtyRec1 = 0
            QtyRepl = 0
            QtySold = 0
            QtySold1 = 0
            WStock = 0
            While Not TOpen1.EOF
                ' Opening stock for the batch is the starting point, with billed and free quantity
                ' both counted.
                StockQty = StockQty + TOpen1.Fields("quantity").Value + TOpen1.Fields("quantityfree").Value
                QtyRec = QtyRec + TOpen1.Fields("quantity").Value
                QtyRec1 = QtyRec1 + TOpen1.Fields("quantityfree").Value
                TOpen1.MoveNext()
            End While
            If (tPurch1.RecordCount > 0) Then tPurch1.MoveFirst()
            While Not tPurch1.EOF
                ' Receipts (opening, purchase, credit, transfer in, surplus, replace in, release,
                ' challan and both return types) add to StockQty. Issues further down subtract
                ' from it. For example, opening 100, a purchase of 50 billed plus 5 free, and a
                ' sale of 30 + 2 free + 1 repqty leave 100 + 55 - 33 = 122.
                StockQty = StockQty + tPurch1.Fields("qtybilled").Value + tPurch1.Fields("qtyfree").Value + tPurch1.Fields("qtyrepl").Value
                QtyRec = QtyRec + tPurch1.Fields("qtybilled").Value
                QtyRec1 = QtyRec1 + tPurch1.Fields("qtyfree").Value
                QtyRepl = QtyRepl + tPurch1.Fields("qtyrepl").Value
                tPurch1.MoveNext()
            End While
            If (tcred.RecordCount > 0) Then tcred.MoveFirst()
            While Not tcred.EOF
                StockQty = StockQty + tcred.Fields("quantity").Value + tcred.Fields("quantityfree").Value
                QtyRec = QtyRec + tcred.Fields("quantity").Value
                QtyRec1 = QtyRec1 + tcred.Fields("quantityfree").Value
                tcred.MoveNext()
            End While

            If (tTin.RecordCount > 0) Then tTin.MoveFirst()
            While Not tTin.EOF
                ' iQty holds the whole transfer-in line, billed plus free plus replacement, before
                ' it is added to the balance.
                iQty = tTin.Fields("qtybilled").Value + tTin.Fields("qtyfree").Value + tTin.Fields("qtyrepl").Value
                StockQty += iQty

                QtyRec = QtyRec + tTin.Fields("qtybilled").Value
                QtyRec1 = QtyRec1 + tTin.Fields("qtyfree").Value
                QtyRepl = QtyRepl + tTin.Fields("qtyrepl").Value

                tTin.MoveNext()

            End While
            If (tSurp.RecordCount > 0) Then tSurp.MoveFirst()
            While Not tSurp.EOF
                QtyRec = QtyRec + tSurp.Fields("quantity").Value
                QtyRec1 = QtyRec1 + tSurp.Fields("freequantity").Value
                StockQty = StockQty + tSurp.Fields("quantity").Value + tSurp.Fields("freequantity").Value
                tSurp.MoveNext()
            End While
            If (treplin.RecordCount > 0) Then treplin.MoveFirst()
            While Not treplin.EOF
                Mytable3.Seek("=", Mytable4101.Fields("pcode").Value)
                QtyRec = QtyRec + treplin.Fields("quantity").Value
                QtyRec1 = QtyRec1 + treplin.Fields("quantityfree").Value
                StockQty = StockQty + treplin.Fields("quantity").Value + treplin.Fields("quantityfree").Value
                treplin.MoveNext()
            End While
            If (trelease.RecordCount > 0) Then trelease.MoveFirst()
            While Not trelease.EOF
                QtyRec = QtyRec + trelease.Fields("quantity").Value
                QtyRec1 = QtyRec1 + trelease.Fields("freequantity").Value
                StockQty = StockQty + trelease.Fields("quantity").Value + trelease.Fields("freequantity").Value
                trelease.MoveNext()
            End While

            '--------------------
            '  Challan
            '----------------
            If (tchallan.RecordCount > 0) Then tchallan.MoveFirst()
            While Not tchallan.EOF
                ' A challan line with a converted quantity contributes only its unconverted
                ' remainder. With billed 10, free 2, repl 1 and convqty 4, StockQty gains 13 - 4 =
                ' 9.
                If tchallan.Fields("convqty").Value > 0 Then
                    ' By the algebra of these three lines, each of QtyRec, QtyRec1 and QtyRepl
                    ' grows by the same net amount, billed + free + repl - convqty. In the example
                    ' above that is 9 for each.
                    QtyRec = QtyRec + tchallan.Fields("qtybilled").Value - (tchallan.Fields("convqty").Value - tchallan.Fields("qtyfree").Value - tchallan.Fields("qtyrepl").Value)
                    QtyRec1 = QtyRec1 + tchallan.Fields("qtyfree").Value - (tchallan.Fields("convqty").Value - tchallan.Fields("qtybilled").Value - tchallan.Fields("qtyrepl").Value)
                    QtyRepl = QtyRepl + tchallan.Fields("qtyrepl").Value - (tchallan.Fields("convqty").Value - tchallan.Fields("qtybilled").Value - tchallan.Fields("qtyfree").Value)
                    StockQty = StockQty + (tchallan.Fields("qtybilled").Value + tchallan.Fields("qtyfree").Value + tchallan.Fields("qtyrepl").Value - tchallan.Fields("convqty").Value)
                Else
                    ' A challan line with no conversion (convqty zero or negative) counts in full,
                    ' just like a purchase line.
                    StockQty = StockQty + tchallan.Fields("qtybilled").Value + tchallan.Fields("qtyfree").Value + tchallan.Fields("qtyrepl").Value
                    QtyRec = QtyRec + tchallan.Fields("qtybilled").Value
                    QtyRec1 = QtyRec1 + tchallan.Fields("qtyfree").Value
                    QtyRepl = QtyRepl + tchallan.Fields("qtyrepl").Value
                End If
                tchallan.MoveNext()
            End While

            If (tssalret.RecordCount > 0) Then tssalret.MoveFirst()
            While Not tssalret.EOF
                QtyRec = QtyRec + tssalret.Fields("quantity").Value
                QtyRec1 = QtyRec1 + tssalret.Fields("quantityfree").Value
                StockQty = StockQty + tssalret.Fields("quantity").Value + tssalret.Fields("quantityfree").Value
                tssalret.MoveNext()
            End While
            If (ttoutsalret.RecordCount > 0) Then ttoutsalret.MoveFirst()
            While Not ttoutsalret.EOF
                QtyRec = QtyRec + ttoutsalret.Fields("quantity").Value
                QtyRec1 = QtyRec1 + ttoutsalret.Fields("quantityfree").Value
                StockQty = StockQty + ttoutsalret.Fields("quantity").Value + ttoutsalret.Fields("quantityfree").Value
                ttoutsalret.MoveNext()
            End While
            If (treplout.RecordCount > 0) Then treplout.MoveFirst()
            ' Outbound documents begin here. Replace-out, sales, samples, transfer-out, debit,
            ' breakage, shortage, hold, pack, and both return-to-source types reduce StockQty.
            While Not treplout.EOF
                QtySold = QtySold + treplout.Fields("quantity").Value
                QtySold1 = QtySold1 + treplout.Fields("freequantity").Value
                StockQty = StockQty - treplout.Fields("quantity").Value - treplout.Fields("freequantity").Value
                treplout.MoveNext()
            End While
            If (tSales1.RecordCount > 0) Then tSales1.MoveFirst()
            While Not tSales1.EOF
                QtySold = QtySold + tSales1.Fields("quantity").Value
                QtySold1 = QtySold1 + tSales1.Fields("freequantity").Value
                WStock = WStock + tSales1.Fields("repqty").Value
                ' Sales, samples, transfer-out and unconverted pack lines also subtract repqty and
                ' accumulate it in WStock, besides the quantity and free quantity.
                StockQty = StockQty - tSales1.Fields("quantity").Value - tSales1.Fields("freequantity").Value - tSales1.Fields("repqty").Value
                tSales1.MoveNext()
            End While
            If (tsample.RecordCount > 0) Then tsample.MoveFirst()
            While Not tsample.EOF
                QtySold = QtySold + tsample.Fields("quantity").Value
                QtySold1 = QtySold1 + tsample.Fields("freequantity").Value
                WStock = WStock + tsample.Fields("repqty").Value
                StockQty = StockQty - tsample.Fields("quantity").Value - tsample.Fields("freequantity").Value - tsample.Fields("repqty").Value
                tsample.MoveNext()
            End While
            If (tToutret.RecordCount > 0) Then tToutret.MoveFirst()
            While Not tToutret.EOF
                QtySold = QtySold + tToutret.Fields("quantity").Value
                QtySold1 = QtySold1 + tToutret.Fields("freequantity").Value
                WStock = WStock + tToutret.Fields("repqty").Value
                StockQty = StockQty - tToutret.Fields("quantity").Value - tToutret.Fields("freequantity").Value - tToutret.Fields("repqty").Value
                tToutret.MoveNext()
            End While
            If (tdebit.RecordCount > 0) Then tdebit.MoveFirst()
            While Not tdebit.EOF

                Mytable1300.Seek("=", tdebit.Fields("creditno").Value)
                StockQty = StockQty - tdebit.Fields("quantity").Value - tdebit.Fields("quantityfree").Value

                QtySold = QtySold + tdebit.Fields("quantity").Value
                QtySold1 = QtySold1 + tdebit.Fields("quantityfree").Value

                tdebit.MoveNext()
            End While


            If (tbrk.RecordCount > 0) Then tbrk.MoveFirst()
            While Not tbrk.EOF
                QtySold = QtySold + tbrk.Fields("quantity").Value
                QtySold1 = QtySold1 + tbrk.Fields("freequantity").Value
                StockQty = StockQty - tbrk.Fields("quantity").Value - tbrk.Fields("freequantity").Value
                tbrk.MoveNext()
            End While

            If (tshort.RecordCount > 0) Then tshort.MoveFirst()
            While Not tshort.EOF
                QtySold = QtySold + tshort.Fields("quantity").Value
                QtySold1 = QtySold1 + tshort.Fields("freequantity").Value
                StockQty = StockQty - tshort.Fields("quantity").Value - tshort.Fields("freequantity").Value
                tshort.MoveNext()
            End While
            If (THold.RecordCount > 0) Then THold.MoveFirst()
            While Not THold.EOF
                QtySold = QtySold + THold.Fields("quantity").Value
                QtySold1 = QtySold1 + THold.Fields("freequantity").Value
                StockQty = StockQty - THold.Fields("quantity").Value - THold.Fields("freequantity").Value
                THold.MoveNext()
            End While

            If (tPack.RecordCount > 0) Then tPack.MoveFirst()
            While Not tPack.EOF
                ' For pack lines with a converted quantity, only the remainder beyond convqty is
                ' issued, and all of it goes to QtySold. For example, quantity 6, free 1, repqty 1
                ' and convqty 5 reduce StockQty by 3.
                If tPack.Fields("convqty").Value > 0 Then
                    QtySold = QtySold + ((tPack.Fields("quantity").Value + tPack.Fields("freequantity").Value + tPack.Fields("repqty").Value) - tPack.Fields("convqty").Value)
                    StockQty = StockQty - ((tPack.Fields("quantity").Value + tPack.Fields("freequantity").Value + tPack.Fields("repqty").Value) - tPack.Fields("convqty").Value)

                Else
                    ' Unconverted pack lines split the issue into sold, free and replacement
                    ' totals, as sales lines do.
                    QtySold = QtySold + tPack.Fields("quantity").Value
                    QtySold1 = QtySold1 + tPack.Fields("freequantity").Value
                    WStock = WStock + tPack.Fields("repqty").Value
                    StockQty = StockQty - tPack.Fields("quantity").Value - tPack.Fields("freequantity").Value - tPack.Fields("repqty").Value

                End If
                tPack.MoveNext()
            End While
            ' Purchase returns and transfer-in returns are issues, because goods leave the store
            ' back to their source.
            If (tpurcret.RecordCount > 0) Then tpurcret.MoveFirst()
            While Not tpurcret.EOF
                QtySold = QtySold + tpurcret.Fields("quantity").Value
                QtySold1 = QtySold1 + tpurcret.Fields("quantityfree").Value
                StockQty = StockQty - tpurcret.Fields("quantity").Value - tpurcret.Fields("quantityfree").Value
                tpurcret.MoveNext()
            End While

            If (tTinret.RecordCount > 0) Then tTinret.MoveFirst()
            While Not tTinret.EOF
                QtySold = QtySold + tTinret.Fields("quantity").Value
                QtySold1 = QtySold1 + tTinret.Fields("quantityfree").Value
                StockQty = StockQty - tTinret.Fields("quantity").Value - tTinret.Fields("quantityfree").Value
                tTinret.MoveNext()
            End While


            ' The balance is formatted with at least one decimal and at most seven: 12 becomes
            ' "12.0" and 3.25 stays "3.25". The string is converted when it is assigned to the
            ' numeric field.
            tOpen.Fields("quantity").Value = Format(StockQty, "##########0.0######")


            ' Update must come before MoveNext so that the recalculated quantity is saved on the
            ' current stock row.
            tOpen.Update()
            tOpen.MoveNext()
            ' Every detail recordset is closed here so the same variables can be reopened for the
            ' next product-batch.
            TOpen1.Close()
            tPurch1.Close()
            tcred.Close()
            tTin.Close()
            tSurp.Close()
            THold.Close()

            tSales1.Close()
            tsample.Close()
            tToutret.Close()
            tdebit.Close()
            tbrk.Close()
            tshort.Close()
            treplin.Close()
            treplout.Close()
            trelease.Close()
            tPack.Close()
            tchallan.Close()
            tssalret.Close()
            ttoutsalret.Close()
            tpurcret.Close()
            tTinret.Close()
        End While

        ' These run only after all stock rows have been recalculated, so they see the final
        ' quantities.
        StockChangeAll()
        SK_RefreshStockProdQty(0)

        Dim iTempRec As New ADODB.Recordset
        Dim SrecordtableTempRemoteStock As DataTable
        Dim objAdpOleDESA As OleDbDataAdapter

        SrecordtableTempRemoteStock = New DataTable

        SrecordtableTempRemoteStock = New DataTable
        ' The left join keeps stock rows that have no matching product, which are exported with an
        ' empty product name.
        rjstr = "select stock.pno1 as Pno, product.pname as Pname, batchno as Batchno, quantity as Qty from stock left join Product on stock.pno1=product.pno1"

        iTempRec.Open(rjstr, G_Con, 3, 2)
        objAdpOleDESA = New OleDbDataAdapter
        SrecordtableTempRemoteStock.TableName = "tbl"
        ' OleDbDataAdapter.Fill can read an ADODB recordset directly. This copies the stock
        ' snapshot into the DataTable named "tbl".
        objAdpOleDESA.Fill(SrecordtableTempRemoteStock, iTempRec)

        If SrecordtableTempRemoteStock.Rows.Count > 0 Then
            ' The file name is Newmdb with backslashes removed plus a fixed suffix. For example,
            ' "\shop1" gives "shop1_OPENINGSTATEMENT_CLOSING.xml". Any previous file is deleted
            ' first, so the export replaces it.
            If IO.File.Exists(WArea & "\" & Newmdb.Replace("\", "") & "_OPENINGSTATEMENT_CLOSING.xml") Then
                IO.File.Delete(WArea & "\" & Newmdb.Replace("\", "") & "_OPENINGSTATEMENT_CLOSING.xml")
            End If
            ' The schema is written with the data, so the file can be read back into a typed
            ' DataTable. Nothing is written when the stock table is empty.
            SrecordtableTempRemoteStock.WriteXml(WArea & "\" & Newmdb.Replace("\", "") & "_OPENINGSTATEMENT_CLOSING.xml", XmlWriteMode.WriteSchema)
        End If

        ' The old verification table is cleared and disposed, and dtStockverify is then pointed at
        ' the freshly filled table, so callers see the post-recalculation quantities.
        dtStockverify.Clear()
        dtStockverify.Dispose()
        dtStockverify = New DataTable
        dtStockverify = SrecordtableTempRemoteStock


    End Sub

    ''' <summary>
    ''' Opens rs on G_Con from a SQL text that holds exactly one ? placeholder, which is bound to
    ''' batchNo. The caller must pass a closed recordset, and it gets the recordset back open.
    ''' </summary>
    Private Sub OpenBatchRecordset(ByVal rs As ADODB.Recordset, ByVal sql As String, ByVal batchNo As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = G_Con
        cmd.CommandText = sql
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        ' The batch number is sent as a Unicode text parameter instead of being concatenated into
        ' the SQL. The size is at least 1, so an empty batch number still gets a positive
        ' parameter size.
        cmd.Parameters.Append(cmd.CreateParameter("batchno", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(batchNo)), batchNo))
        ' This uses the same cursor and lock settings as the stock recordset (static,
        ' pessimistic), so RecordCount is reliable for the MoveFirst guards in the caller.
        rs.Open(cmd, , 3, 2)
    End Sub

#End Region


End Module
