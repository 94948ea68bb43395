' Recomputes the quantity of every row in the stock table from the transaction tables of an OleDb
' database. A batch check runs first. The method then stops if stock has no rows; otherwise it
' sets every stock quantity to zero and runs 23 joined UPDATE statements over one shared open
' connection. Each UPDATE adds or subtracts the quantities of detail lines that match a stock row
' on pno1 and batchno and whose header row exists. The progress bar is refreshed before each step,
' and a True return from it ends the run; errors close the connection and progress bar and are
' raised again to the caller.
Imports System.Data.OleDb
Imports pmsClosing.pmsCompare



Imports pmsClosing.JK_Modprogress
Imports pmsClosing.JK_Utils2
Imports pmsClosing.JK_DisplayPicture

Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

#Region "stock related functions " '' comparision of stock table with purchase,sales,transfer in/out, credit/debit ,purchasereturn/salesreturn etc tables 
    ''' <summary>
    ''' conStr is used for the count query and for the shared connection, while the batch check at
    ''' the start is given Con.ConnectionString instead.
    ''' </summary>
    Public Sub StockLedgerProductCheck_Compare(ByVal conStr As String)

        ' Any runtime error jumps to err_Renanganbatch, which closes the connection and the
        ' progress bar and raises the error to the caller. No later step runs after a failed
        ' query.
        On Error GoTo err_Renanganbatch

        Dim sc As String
        ' ss is appended to every statement as a suffix; it is empty here, so each UPDATE runs
        ' over whole tables. Where a statement already ends in its own WHERE, ss.Replace("Where",
        ' " and ") turns a "Where" in the suffix into " and " so it joins that clause; the Replace
        ' is case-sensitive.
        Dim ss As String = ""
        ' cfname is appended to every progress-bar title.
        Dim cfname As String = " - All Products"

        ' The return values of this call and of those at 29 and 52 are ignored, so the first point
        ' where a True return can end the run is the check before the reset.
        JK_ReSetProgressbar("Stock Verification - All Products", "Checking Products", 0, 0, "Checking Missing Or Invalid Batches.")
        ' The batch check runs before the count and the reset, so whatever it does to stock is
        ' seen by both.
        Sk_AddMissedBatchWithoutMfg_151009_Compare(Con.ConnectionString)

        JK_ReSetProgressbar("Stock Verification" & cfname, "Checking STOCK", 0, 0, "Checking Batch(es) In STOCK Table. Verification Will No Be Executed If No Batch(es) Found In STOCK Table.")

        Dim dcD As New DataTable
        ' COUNT(*) returns exactly one row even on an empty table, with tot equal to 0.
        sc = "Select COUNT(*) As tot from stock " & ss
        Dim dcadd As New OleDbDataAdapter
        dcadd = New OleDbDataAdapter(sc, conStr)
        dcadd.Fill(dcD)
        dcadd.Dispose()

        If dcD.Rows.Count > 0 Then
            ' With no stock rows the method closes the progress bar and returns before sqlCon is
            ' opened, so no quantity is reset or changed.
            If dcD.Rows(0)("tot") = 0 Then
                JK_CloseProgressbar()
                Exit Sub
            End If
        End If
        ' Reached only when stock has at least one row.
        dcD.Dispose()


        ' noOfRows holds the rows affected by the latest UPDATE, and noOfRows2 sums those counts
        ' over all 23 steps.
        Dim noOfRows As Integer = 0
        Dim noOfRows2 As Integer = 0
        Dim cmd As New OleDbCommand()

        Dim tname As String = "OPENING STOCK"
        JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 0, 0, "Checking Batch(es) In " & tname & " Table...")

        ' sqlCon is the one connection shared by the reset and every later UPDATE; it is opened
        ' once here and closed on completion, on a True progress return or in the error handler.
        Dim sqlCon As New OleDbConnection
        sqlCon = New OleDbConnection
        sqlCon.ConnectionString = conStr
        sqlCon.Open()

        tname = "PRODUCT STOCK"
        ' A True return here comes before the reset, so ending now leaves stock quantities as they
        ' were.
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 0, 0, "Reseting " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Zeroing every row turns the later steps into a recomputation: each of them only adds or
        ' subtracts, so without this line the movements would be piled onto the old quantities.
        ' Batches with no matching lines end at 0. Because the later steps only add or subtract,
        ' their order does not change the final value, but all of them must run after this one.
        sc = "Update stock set quantity=0" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using

        ' proN counts steps against a total of 23; opening stock is step 1 and processing-out is
        ' step 23, so the bar ends full.
        Dim proN As Integer = 1
        tname = "OPENING STOCK"
        ' A True return from here on leaves quantities holding the zero reset plus only the steps
        ' already run.
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Opening rows add quantity plus quantityfree; an opening row whose pno1 and batchno have
        ' no stock row changes nothing, since the join is inner.
        sc = "Update stock inner join prodstockopening on stock.pno1=prodstockopening.pno1 and stock.batchno=prodstockopening.batchno  set stock.quantity=stock.quantity + prodstockopening.quantity+prodstockopening.quantityfree" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "PURCHASE"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Worked example: a batch with an opening quantity of 100 and free 0, one purchase line of
        ' qtybilled 50, qtyfree 5 and qtyrepl 0, and one sale line of 30, 2 and 0 ends at 0 + 100
        ' + 55 - 32 = 123. The join with purchase means a detail line whose sno has no header adds
        ' nothing.
        sc = "Update (stock inner join purchasedetail on stock.pno1=purchasedetail.pno1 and stock.batchno=purchasedetail.batchno )  inner join purchase On purchasedetail.sno=purchase.sno   Set stock.quantity=stock.quantity + purchasedetail.qtybilled+purchasedetail.qtyfree+PURCHASEDETAIL.qtyrepl" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "CREDIT"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Credit lines add only when their STATUS is 'F', and only when CREDITNO finds a CREDIT
        ' header.
        sc = "Update (stock inner join CREDITDETAIL on stock.pno1=CREDITDETAIL.pno1 and stock.batchno=CREDITDETAIL.batchno ) inner join CREDIT on CREDITDETAIL.CREDITNO=CREDIT.CREDITNO  set stock.quantity=stock.quantity + CREDITDETAIL.quantity+CREDITDETAIL.quantityfree WHERE [CREDITDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "TRANSFER-IN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Transfer-in adds the same three columns as purchase, keyed on sno to its header.
        sc = "Update (stock inner join TRANSFERINDETAIL on stock.pno1=TRANSFERINDETAIL.pno1 and stock.batchno=TRANSFERINDETAIL.batchno)  inner join TRANSFERIN On TRANSFERINDETAIL.sno=TRANSFERIN.sno   Set stock.quantity=stock.quantity + TRANSFERINDETAIL.qtybilled+TRANSFERINDETAIL.qtyfree+TRANSFERINDETAIL.qtyrepl" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "SURPLUS"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Surplus adds quantity plus freequantity; these tables spell the free column
        ' freequantity, unlike the credit-style tables.
        sc = "Update (stock inner join SURPLUSDETAIL on stock.pno1=SURPLUSDETAIL.pno1 and stock.batchno=SURPLUSDETAIL.batchno)  inner join SURPLUS On SURPLUSDETAIL.INVNO=SURPLUS.INVNO  Set stock.quantity=stock.quantity + SURPLUSDETAIL.quantity+SURPLUSDETAIL.freequantity" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "HOLD"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Hold subtracts, and release later adds the same two columns, so equal held and released
        ' amounts cancel out.
        sc = "Update (stock inner join HOLDDETAIL on stock.pno1=HOLDDETAIL.pno1 and stock.batchno=HOLDDETAIL.batchno)  inner join HOLD On HOLDDETAIL.INVNO=HOLD.INVNO  Set stock.quantity=stock.quantity - (HOLDDETAIL.quantity+HOLDDETAIL.freequantity)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "SALE"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' The parentheses make all three columns subtract: with stock at 100 and a line of 30, 2
        ' and 1 the result is 67, while without them free and replacement would be added, giving
        ' 73.
        sc = "Update (stock inner join SALEDETAIL on stock.pno1=SALEDETAIL.pno1 and stock.batchno=SALEDETAIL.batchno)  inner join SALE On SALEDETAIL.INVNO=SALE.INVNO  Set stock.quantity=stock.quantity - (SALEDETAIL.quantity+SALEDETAIL.freequantity+SALEDETAIL.repqty)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "SAMPLE"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Sample lines subtract exactly like sale lines.
        sc = "Update (stock inner join SAMPLEDETAIL on stock.pno1=SAMPLEDETAIL.pno1 and stock.batchno=SAMPLEDETAIL.batchno)  inner join SAMPLE On SAMPLEDETAIL.INVNO=SAMPLE.INVNO  Set stock.quantity=stock.quantity - (SAMPLEDETAIL.quantity+SAMPLEDETAIL.freequantity+SAMPLEDETAIL.repqty)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "TRANSFER-OUT"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Transfer-out lines subtract like sale lines, keyed on INVNO to their header.
        sc = "Update (stock inner join TRANSFEROUTDETAIL on stock.pno1=TRANSFEROUTDETAIL.pno1 and stock.batchno=TRANSFEROUTDETAIL.batchno)  inner join TRANSFEROUT On TRANSFEROUTDETAIL.INVNO=TRANSFEROUT.INVNO  Set stock.quantity=stock.quantity - (TRANSFEROUTDETAIL.quantity+TRANSFEROUTDETAIL.freequantity+TRANSFEROUTDETAIL.repqty)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "DEBIT"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Debit lines subtract only when STATUS is 'F'; the DEBIT header is matched on CREDITNO,
        ' not INVNO.
        sc = "Update (stock inner join DEBITDETAIL on stock.pno1=DEBITDETAIL.pno1 and stock.batchno=DEBITDETAIL.batchno ) inner join DEBIT on DEBITDETAIL.CREDITNO=DEBIT.CREDITNO  set stock.quantity=stock.quantity -( DEBITDETAIL.quantity+DEBITDETAIL.quantityfree) WHERE [DEBITDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "BREAKAGE"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Breakage subtracts quantity plus freequantity.
        sc = "Update (stock inner join BREAKAGEDETAIL on stock.pno1=BREAKAGEDETAIL.pno1 and stock.batchno=BREAKAGEDETAIL.batchno ) inner join BREAKAGE on BREAKAGEDETAIL.INVNO=BREAKAGE.INVNO  set stock.quantity=stock.quantity -(BREAKAGEDETAIL.quantity+BREAKAGEDETAIL.freequantity)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "SHORTAGE"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Shortage subtracts quantity plus freequantity.
        sc = "Update (stock inner join SHORTAGEDETAIL on stock.pno1=SHORTAGEDETAIL.pno1 and stock.batchno=SHORTAGEDETAIL.batchno ) inner join SHORTAGE on SHORTAGEDETAIL.INVNO=SHORTAGE.INVNO  set stock.quantity=stock.quantity -(SHORTAGEDETAIL.quantity+SHORTAGEDETAIL.freequantity)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "REPLACE-IN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Replace-in adds back only lines with STATUS 'F'.
        sc = "Update (stock inner join REPLACEINDETAIL on stock.pno1=REPLACEINDETAIL.pno1 and stock.batchno=REPLACEINDETAIL.batchno ) inner join REPLACEIN on REPLACEINDETAIL.CREDITNO=REPLACEIN.CREDITNO  set stock.quantity=stock.quantity + (REPLACEINDETAIL.quantity+REPLACEINDETAIL.quantityfree) WHERE [REPLACEINDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "REPLACE-OUT"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Replace-out subtracts every matching line, with no STATUS filter.
        sc = "Update (stock inner join REPLACEOUTDETAIL on stock.pno1=REPLACEOUTDETAIL.pno1 and stock.batchno=REPLACEOUTDETAIL.batchno ) inner join REPLACEOUT on REPLACEOUTDETAIL.INVNO=REPLACEOUT.INVNO  set stock.quantity=stock.quantity - (REPLACEOUTDETAIL.quantity+REPLACEOUTDETAIL.freequantity)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "RELEASE"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Release adds quantity plus freequantity, undoing what the hold step subtracted.
        sc = "Update (stock inner join RELEASEDETAIL on stock.pno1=RELEASEDETAIL.pno1 and stock.batchno=RELEASEDETAIL.batchno ) inner join RELEASE on RELEASEDETAIL.INVNO=RELEASE.INVNO  set stock.quantity=stock.quantity + (RELEASEDETAIL.quantity+RELEASEDETAIL.freequantity)" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "PACKING SLIP"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' The IIF keeps a zero or negative convqty from changing the amount. With quantity 10,
        ' free 2, rep 0 and convqty 4 the step subtracts 8; with convqty -3 it subtracts the full
        ' 12.
        sc = "Update (stock inner join PACKDETAIL on stock.pno1=PACKDETAIL.pno1 and stock.batchno=PACKDETAIL.batchno)  inner join PACK On PACKDETAIL.INVNO=PACK.INVNO  Set stock.quantity=stock.quantity - ((PACKDETAIL.quantity+PACKDETAIL.freequantity+PACKDETAIL.repqty)-IIF(PACKDETAIL.convqty>0,PACKDETAIL.convqty,0))" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "PURCHASE CHALLAN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Challan lines add the same way with the sign reversed: billed 20, free 2, repl 0 and
        ' convqty 5 add 17, and convqty 0 or below adds 22.
        sc = "Update (stock inner join CHALLANDETAIL on stock.pno1=CHALLANDETAIL.pno1 and stock.batchno=CHALLANDETAIL.batchno)  inner join CHALLAN On CHALLANDETAIL.SNO=CHALLAN.SNO  Set stock.quantity=stock.quantity + ((CHALLANDETAIL.qtybilled+CHALLANDETAIL.qtyfree+CHALLANDETAIL.qtyrepl)-IIF(CHALLANDETAIL.convqty>0,CHALLANDETAIL.convqty,0))" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "SALES RETURN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Sales-return lines add back only when STATUS is 'F' and their CREDITNO matches an INVNO
        ' in SALE; a return pointing at no sale changes nothing.
        sc = "Update (stock inner join SALESRETURNDETAIL on stock.pno1=SALESRETURNDETAIL.pno1 and stock.batchno=SALESRETURNDETAIL.batchno ) inner join SALE on SALE.INVNO=SALESRETURNDETAIL.CREDITNO  set stock.quantity=stock.quantity + SALESRETURNDETAIL.quantity+SALESRETURNDETAIL.quantityfree WHERE [SALESRETURNDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "TRANSFER-OUT RETURN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Transfer-out returns add back only when STATUS is 'F' and CREDITNO matches a TRANSFEROUT
        ' INVNO.
        sc = "Update (stock inner join TOUTRETURNDETAIL on stock.pno1=TOUTRETURNDETAIL.pno1 and stock.batchno=TOUTRETURNDETAIL.batchno ) inner join TRANSFEROUT on TRANSFEROUT.INVNO=TOUTRETURNDETAIL.CREDITNO  set stock.quantity=stock.quantity + TOUTRETURNDETAIL.quantity+TOUTRETURNDETAIL.quantityfree WHERE [TOUTRETURNDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows


        tname = "PURCHASE RETURN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Purchase returns subtract only when STATUS is 'F' and CREDITNO matches a PURCHASE SNO.
        sc = "Update (stock inner join PURRETURNDETAIL on stock.pno1=PURRETURNDETAIL.pno1 and stock.batchno=PURRETURNDETAIL.batchno ) inner join PURCHASE on PURRETURNDETAIL.CREDITNO=PURCHASE.SNO  set stock.quantity=stock.quantity -(PURRETURNDETAIL.quantity+PURRETURNDETAIL.quantityfree) WHERE [PURRETURNDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "TRANSFER-IN RETURN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Transfer-in returns subtract only when STATUS is 'F' and CREDITNO matches a TRANSFERIN
        ' SNO.
        sc = "Update (stock inner join TINRETURNDETAIL on stock.pno1=TINRETURNDETAIL.pno1 and stock.batchno=TINRETURNDETAIL.batchno ) inner join TRANSFERIN on TINRETURNDETAIL.CREDITNO=TRANSFERIN.SNO  set stock.quantity=stock.quantity -(TINRETURNDETAIL.quantity+TINRETURNDETAIL.quantityfree) WHERE [TINRETURNDETAIL].[STATUS]='F'" & ss.Replace("Where", " and ")
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "PROCESSING-IN"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Processing-in matches stock on inpno1 rather than pno1 and subtracts inpno1qty; the
        ' header join is on processingname.
        sc = "Update (stock inner join processingindetail on stock.pno1=processingindetail.inpno1 and stock.batchno=processingindetail.batchno ) inner join processing on processingindetail.processingname=processing.processingname  set stock.quantity=stock.quantity - processingindetail.inpno1qty" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        noOfRows2 += noOfRows

        tname = "PROCESSING-OUT"
        proN += 1
        If JK_ReSetProgressbar("Stock Verification" & cfname, "Working On " & tname, 23, proN, "Checking Batch(es) In " & tname & " Table...") = True Then
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            Exit Sub
        End If
        ' Processing-out matches on outpno1 and adds outpno1qty, so a processing row that takes 10
        ' from an input batch and gives 8 to an output batch moves them by -10 and +8.
        sc = "Update (stock inner join processingoutdetail on stock.pno1=processingoutdetail.outpno1 and stock.batchno=processingoutdetail.batchno ) inner join processing on processingoutdetail.processingname=processing.processingname  set stock.quantity=stock.quantity + processingoutdetail.outpno1qty" & ss
        Using cmd
            cmd = New OleDbCommand
            cmd.CommandText = sc
            cmd.Connection = sqlCon
            noOfRows = 0
            noOfRows = cmd.ExecuteNonQuery()
        End Using
        ' The connection is closed here, on a cancel or on an error; the earlier steps all share
        ' this one open connection.
        If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
        ' noOfRows still holds the processing-out count here, so the sum is complete even though
        ' the connection is already closed.
        noOfRows2 += noOfRows

        ' Forces a collection and blocks until finalizers of collected objects have run, before
        ' the method returns.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        ' Exit Sub keeps the success path from falling through into the error handler below.
        Exit Sub

err_Renanganbatch:
        ' The IsNot Nothing test is needed because an error in the batch check or the count query
        ' happens before sqlCon is assigned, while it is still Nothing.
        If sqlCon IsNot Nothing AndAlso sqlCon.State = ConnectionState.Open Then sqlCon.Close()
        JK_CloseProgressbar()
        ' Err.Raise raises a new error carrying the failed step's number, source and description,
        ' so the caller gets the message text but not the original exception object.
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub
#End Region

End Class
