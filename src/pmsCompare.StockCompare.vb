' Builds a comparison grid of batch stock between the previous year's closing stock and the
' current year's opening stock, read through two OleDb connections. StockCompareInformation runs
' three queries in turn, and each one appends rows to a single in-memory DataTable: batches whose
' values differ, batches only on the closing side, and batches only on the opening side. While the
' rows are built, any field that differs gets a "<r>" marker. After the table is sorted and bound
' to dgStock, a pass over the grid removes each marker and turns it into a cell colour and a
' status symbol. That pass has to run after binding because it edits grid cells, not the
' DataTable.
Imports System.Data.OleDb
Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form


#Region "Fields"


#End Region

#Region " Methods "

    ''' <summary>
    ''' Fills dgStock with three kinds of rows. MODIFY rows are batches present in both years whose
    ''' values differ. ADD rows are batches in the previous year's closing stock with no opening
    ''' row. DELETE rows are opening batches of the current year with no previous closing stock.
    ''' prevDBFilePath is given without its extension, because the query below appends databaseType.
    ''' </summary>
    Public Sub StockCompareInformation(ByVal PrevConnection As OleDbConnection, curCon As OleDbConnection, prevDBFilePath As String)
        ' Any failing statement is skipped and the next one runs, so a failed Fill, a bad cast or
        ' a missing cell leaves the grid partly filled and raises no exception.
        On Error Resume Next

        ' dt gathers the rows from all three passes. dt1 holds the raw result of whichever query
        ' ran last and is replaced before each new Fill.
        Dim dt As New DataTable, dt1 As DataTable
        Dim dt2 As System.Data.DataTable

        dt.Clear()
        ' Bound grid columns follow this order, and the sizing code at the end addresses columns
        ' by index. Inserting or reordering a column here shifts which columns get those widths
        ' and that alignment.
        dt.Columns.Add("Code")
        dt.Columns.Add("Product Name")
        dt.Columns.Add("Batch No")
        dt.Columns.Add("Notes")
        dt.Columns.Add("CL Qty")
        dt.Columns.Add("OP Qty")
        dt.Columns.Add("CL ExpDate")
        dt.Columns.Add("OP ExpDate")
        dt.Columns.Add("CL SaleRate")
        dt.Columns.Add("OP SaleRate")
        dt.Columns.Add("CL PurRate")
        dt.Columns.Add("OP PurRate")
        dt.Columns.Add("CL MRP")
        dt.Columns.Add("OP MRP")
        dt.Columns.Add("CL InstRate")
        dt.Columns.Add("OP InstRate")
        dt.Columns.Add("CL NetRate")
        dt.Columns.Add("OP NetRate")
        dt.Columns.Add("CL TradeRate")
        dt.Columns.Add("OP TradeRate")
        dt.Columns.Add("TP")
        dt.Columns.Add("Stock")
        dt.Columns.Add("OP QtyFree")


        Dim query As String
        query = "Select p.pno1, product.pname, p.batchno As c_batchno, p.quantity As c_quantity, p.expdate As c_expdate, p.salerate As c_salerate, " & _
                    " p.purchaserate As c_purchaserate, p.mrp As c_mrp, p.instrate As c_instrate, p.netrate As c_netrate, " & _
                    " p.traderate As c_traderate, c.batchno As o_batchno, c.quantity + c.quantityfree As o_quantity, c.expdate As o_expdate, c.salerate As o_salerate, " & _
                    " c.purchaserate As o_purchaserate, c.mrp As o_mrp, c.instrate As o_instrate, c.netrate As o_netrate, " & _
                    " c.traderate As o_traderate, oStock.Quantity As CurrentStock, 'M' as tp,0 as tot,c.quantityfree as o_QtyFree " & _
                    " from ((stock as p left join " & _
                    " " & asReturnQueryConnection() & ".[prodstockopening] as c on p.pno1=c.pno1 and p.batchno=c.batchno) left join product on p.pno1=product.pno1) " & _
                    " left join " & asReturnQueryConnection() & ".[stock] as oStock on c.pno1=ostock.pno1 and c.batchno=ostock.batchno" & _
                    " where (p.quantity<>(c.quantity+c.quantityfree))" & _
                    " OR (p.expdate<>c.expdate)" & _
                    " OR (p.salerate<>c.salerate)" & _
                    " OR (p.purchaserate<>c.purchaserate)" & _
                    " OR  (p.mrp<>c.mrp) " & _
                    " Or (p.instrate<>c.instrate)" & _
                    " Or (p.netrate<>c.netrate)" & _
                    " Or (p.traderate<> c.traderate)"

        ' The inner join keeps only batches present on both sides, matched on pno1 and batchno.
        ' The last left join adds that batch's current stock as CurrentStock. The opening quantity
        ' includes free quantity. Both quantities are formatted to at most five decimals and read
        ' back with val, so noise beyond that is ignored: 10.000000001 and 10 both become 10 and
        ' produce no row. In SQL, a NULL on either side makes that comparison unknown, so a NULL
        ' field alone never selects a row.
        query = "select p.pno1, product.pname, p.batchno as c_batchno,p.quantity as c_quantity, p.expdate as c_expdate,p.salerate as c_salerate, " & _
                    " p.purchaserate as c_purchaserate, p.mrp as c_mrp, p.instrate as c_instrate, p.netrate as c_netrate, " & _
                    " p.traderate as c_traderate, c.batchno as o_batchno, c.quantity+c.quantityfree as o_quantity, " & _
                    " c.expdate as o_expdate,c.salerate as o_salerate, " & _
                    " c.purchaserate as o_purchaserate, c.mrp as o_mrp, " & _
                    " c.instrate as o_instrate,c.netrate as o_netrate, " & _
                    " c.traderate as o_traderate, oStock.Quantity as CurrentStock, 'M' as tp,0 as tot,c.quantityfree as o_QtyFree " & _
                    " from ((stock as p inner join " & _
                    " " & asReturnQueryConnection() & ".[prodstockopening] as c on p.pno1=c.pno1 and p.batchno=c.batchno) left join product on p.pno1=product.pno1) " & _
                    " left join " & asReturnQueryConnection() & ".[stock] as oStock on c.pno1=ostock.pno1 and c.batchno=ostock.batchno" & _
                    " where " & _
                    " (val(format(p.quantity,'########0.0####'))<>val(format(c.quantity+c.quantityfree,'########0.0####')))" & _
                    " OR (p.expdate<>c.expdate)" & _
                    " OR (p.salerate<>c.salerate)" & _
                    " OR (p.purchaserate<>c.purchaserate)" & _
                    " OR  (p.mrp<>c.mrp) " & _
                    " Or (p.instrate<>c.instrate)" & _
                    " Or (p.netrate<>c.netrate)" & _
                    " Or (p.traderate<> c.traderate)"


        Dim DtaOP As New OleDbDataAdapter

        dt1 = New DataTable
        ' Runs on the previous year's connection. The tables qualified with the
        ' asReturnQueryConnection() prefix are the opening-stock side of the join.
        DtaOP = New OleDbDataAdapter(query, PrevConnection)
        DtaOP.Fill(dt1)
        DtaOP.Dispose()
        Dim note As String = ""
        Dim r As DataRow
        Dim currQty As Double = 0
        Dim currQty1 As Double = 0
        Dim curStock As Double = 0
        Dim noteOPQty As String = ""
        Dim rows() As DataRow
        Dim dtView As DataView

        ' Each selected batch becomes one MODIFY row. Every closing-side value is paired with its
        ' opening-side value so the grid can show both.
        For Each dRow As DataRow In dt1.Rows
            note = ""
            noteOPQty = ""
            r = dt.NewRow
            dt.Rows.Add(r)

            r("Code") = dRow("pno1")
            r("Product Name") = dRow("pname")
            r("Batch No") = dRow("c_batchno")
            r("CL Qty") = dRow("c_quantity")
            r("OP Qty") = dRow("o_quantity")
            ' Expiry text is filled only when the closing date exists. A batch with no closing
            ' expiry leaves both expiry cells empty.
            If Not IsDBNull(dRow("c_expdate")) Then
                r("CL ExpDate") = Format(dRow("c_expdate"), "MM/yyyy")
                r("OP ExpDate") = Format(dRow("o_expdate"), "MM/yyyy")
            End If
            ' DBNull.ToString gives an empty string and Val of that is 0, so a missing rate shows
            ' as 0 rather than failing.
            r("CL SaleRate") = Val(dRow("c_salerate").ToString())
            r("OP SaleRate") = Val(dRow("o_salerate").ToString())
            r("CL PurRate") = Val(dRow("c_purchaserate").ToString())
            r("OP PurRate") = Val(dRow("o_purchaserate").ToString())
            r("CL MRP") = Val(dRow("c_mrp").ToString())
            r("OP MRP") = Val(dRow("o_mrp").ToString())
            r("CL InstRate") = Val(dRow("c_instrate").ToString())
            r("OP InstRate") = Val(dRow("o_instrate").ToString())
            r("CL NetRate") = Val(dRow("c_netrate").ToString())
            r("OP NetRate") = Val(dRow("o_netrate").ToString())
            r("CL TradeRate") = Val(dRow("c_traderate").ToString())
            r("OP TradeRate") = Val(dRow("o_traderate").ToString())


            ' Rounding to five places matches the query's tolerance: 5.000001 and 5 both round to
            ' 5 and are not flagged. The "<r>" marker goes only on the closing cell, but the
            ' display pass colours both the CL and OP cells. note collects each differing field's
            ' label, separated by commas, for example "Quantity, SaleRate".
            If Math.Round(CDbl(dRow("c_quantity")), 5) <> Math.Round(CDbl(dRow("o_quantity")), 5) Then
                r("CL Qty") = r("CL Qty") & "<r>"
                If note = "" Then
                    note = "Quantity"
                Else
                    note = note + ", " + "Quantity"
                End If
            End If
            ' Both dates must exist before they are compared. The comparison uses full dates, so
            ' two dates in the same month are flagged even though both display the same MM/yyyy
            ' text.
            If Not IsDBNull(dRow("c_expdate")) AndAlso Not IsDBNull(dRow("o_expdate")) AndAlso CDate(dRow("c_expdate")) <> CDate(dRow("o_expdate")) Then
                r("CL ExpDate") = r("CL ExpDate") & "<r>"
                If note = "" Then
                    note = "ExpDate"
                Else
                    note = note + ", " + "ExpDate"
                End If
            End If
            ' Rates are compared after Val, so a NULL rate on one side and 0 on the other count as
            ' equal and are not flagged.
            If Val(dRow("c_salerate").ToString()) <> Val(dRow("o_salerate").ToString()) Then
                r("CL SaleRate") = r("CL SaleRate") & "<r>"
                If note = "" Then
                    note = "SaleRate"
                Else
                    note = note + ", " + "SaleRate"
                End If
            End If
            If Val(dRow("c_purchaserate").ToString()) <> Val(dRow("o_purchaserate").ToString()) Then
                r("CL PurRate") = r("CL PurRate") & "<r>"
                If note = "" Then
                    note = "PurRate"
                Else
                    note = note + ", " + "PurRate"
                End If
            End If
            If Val(dRow("c_mrp").ToString()) <> Val(dRow("o_mrp").ToString()) Then
                r("CL MRP") = r("CL MRP") & "<r>"
                If note = "" Then
                    note = "MRP"
                Else
                    note = note + ", " + "MRP"
                End If
            End If
            If Val(dRow("c_instrate").ToString()) <> Val(dRow("o_instrate").ToString()) Then
                r("CL InstRate") = r("CL InstRate") & "<r>"
                If note = "" Then
                    note = "InstRate"
                Else
                    note = note + ", " + "InstRate"
                End If
            End If
            If Val(dRow("c_netrate").ToString()) <> Val(dRow("o_netrate").ToString()) Then
                r("CL NetRate") = r("CL NetRate") & "<r>"
                If note = "" Then
                    note = "NetRate"
                Else
                    note = note + ", " + "NetRate"
                End If
            End If
            If Val(dRow("c_traderate").ToString()) <> Val(dRow("o_traderate").ToString()) Then
                r("CL TradeRate") = r("CL TradeRate") & "<r>"
                If note = "" Then
                    note = "TradeRate"
                Else
                    note = note + ", " + "TradeRate"
                End If
            End If
            ' currQty is the closing quantity, currQty1 the opening quantity including free units,
            ' and curStock the batch's current stock, taken as 0 when no stock row joined.
            currQty = dRow("c_quantity")
            currQty1 = dRow("o_quantity")
            curStock = If(IsDBNull(dRow("CurrentStock")), 0, CDbl(dRow("CurrentStock")))
            ' The first branch that matches sets the note. Closing 10, opening 8, stock 8: update.
            ' Closing 10, opening 12, stock 11: stock exceeds closing, so update. Closing 10,
            ' opening 12, stock 5: not updated, and the "<r>" marker later turns the note red.
            ' Closing 10, opening 8, stock 0: update. Otherwise the note names the mismatching
            ' fields, or stays empty if note is empty.
            If currQty1 = curStock And currQty <> currQty1 Then
                noteOPQty = "Opening And Stock Will Be Updated."
            Else
                If curStock > currQty Then
                    noteOPQty = "Opening And Stock Will Be Updated."
                Else
                    If curStock < currQty And currQty1 > currQty Then
                        noteOPQty = "Opening And Stock Will Not Be Updated As More Quantity Sold Than Opening Quantity." & "<r>"
                    Else
                        If curStock = 0 And currQty1 < currQty Then
                            noteOPQty = "Opening And Stock Will Be Updated."
                        Else
                            If Not note = "" Then
                                noteOPQty = "Opening And Stock Will Be Updated. " & note.Replace("<r>", "") & " Mismatching."
                            End If
                        End If
                    End If
                End If
            End If
            r("Notes") = noteOPQty
            ' "tp" finds the "TP" column because DataTable column lookup falls back to a
            ' case-insensitive match. "o_qtyfree" below finds the o_QtyFree alias the same way.
            r("tp") = "MODIFY"
            ' Stock is stored as text, and "OP QtyFree" is set only on MODIFY rows.
            r("Stock") = curStock.ToString()
            r("OP QtyFree") = dRow("o_qtyfree").ToString()
        Next
        'trial2
        query = "select p.pno1, product.pname, p.batchno as c_batchno,p.quantity as c_quantity, p.expdate as c_expdate,p.salerate as c_salerate,  " & _
                    " p.purchaserate as c_purchaserate, p.mrp as c_mrp, p.instrate as c_instrate, p.netrate as c_netrate, " & _
                    " p.traderate as c_traderate, '' as o_batchno, 0 as o_quantity, 0 as o_expdate,0 as o_salerate, " & _
                    " 0 as o_purchaserate,0 as o_mrp, " & _
                    " 0 as o_instrate,0 as o_netrate,  " & _
                    " 0 as o_traderate, 0 as CurrentStock,'N' as tp, count(c.batchno) as tot  " & _
                    " from ((stock as p left join " & _
                    " " & asReturnQueryConnection() & ".[prodstockopening] as c on p.pno1=c.pno1 And p.batchno=c.batchno) left join product on p.pno1=product.pno1) " & _
                    " group by " & _
                    " p.pno1, product.pname, p.batchno ,p.quantity, p.expdate,p.salerate, " & _
                    " p.purchaserate, p.mrp, p.instrate, p.netrate, " & _
                    " p.traderate"
        ' The ADD query left joins each previous-year closing batch to the opening table and
        ' groups by the closing batch's fields. COUNT(c.batchno) skips NULLs, so tot is 0 exactly
        ' when no opening row matched. The constant '' and 0 columns only give the result the same
        ' shape as the MODIFY query.
        DtaOP = New OleDbDataAdapter(query, PrevConnection)
        ' A fresh table is needed because filling the old one would merge the new rows into the
        ' previous pass's result.
        dt1.Dispose()
        dt1 = New DataTable
        DtaOP.Fill(dt1)
        DtaOP.Dispose()
        ' The tot=0 filter is applied in memory after the fill, not in the SQL. tp='N' holds for
        ' every row, since the query returns it as a constant.
        rows = dt1.Select("tp='N' and tot=0", "")

        ' ADD rows show closing values with two decimals (12.5 becomes "12.50") and "NA" on the
        ' opening side. Their stock is always "0".
        For Each rRow As DataRow In rows
            r = dt.NewRow
            dt.Rows.Add(r)

            r("Code") = rRow("pno1")
            r("Product Name") = rRow("pname")
            r("Batch No") = rRow("c_batchno")
            r("CL Qty") = Format(rRow("c_quantity"), "########0.00")
            r("OP Qty") = "NA"
            If Not IsDBNull(rRow("c_expdate")) Then
                r("CL ExpDate") = Format(rRow("c_expdate"), "MM/yyyy")
                r("OP ExpDate") = "NA"
            End If
            r("CL SaleRate") = Format(Val(rRow("c_salerate").ToString()), "########0.00")
            r("OP SaleRate") = "NA"
            r("CL PurRate") = Format(Val(rRow("c_purchaserate").ToString()), "########0.00")

            r("OP PurRate") = "NA"


            r("CL MRP") = Format(Val(rRow("c_mrp").ToString()), "########0.00")
            r("OP MRP") = "NA"
            r("CL InstRate") = Format(Val(rRow("c_instrate").ToString()), "########0.00")
            r("OP InstRate") = "NA"
            r("CL NetRate") = Format(Val(rRow("c_netrate").ToString()), "########0.00")
            r("OP NetRate") = "NA"
            r("CL TradeRate") = Format(Val(rRow("c_traderate").ToString()), "########0.00")
            r("OP TradeRate") = "NA"
            r("Notes") = "New Batch Found In Previous Year And Will Be Added To New Year Data."
            r("tp") = "ADD"
            r("Stock") = "0"
        Next


        'TRAIL 3

        query = "select p.pno1, product.pname, p.batchno as c_batchno,p.quantity as c_quantity, p.expdate as c_expdate," & _
                    "p.salerate as c_salerate,  " & _
                    " p.purchaserate as c_purchaserate, p.mrp as c_mrp, p.instrate as c_instrate, p.netrate as c_netrate, " & _
                    " p.traderate as c_traderate, '' as o_batchno, 0 as o_quantity, 0 as o_expdate,0 as o_salerate, " & _
                    " 0 as o_purchaserate,0 as o_mrp, " & _
                    " 0 as o_instrate,0 as o_netrate,  " & _
                    " 0 as o_traderate, stock.quantity as CurrentStock,'N' as tp, count(c.batchno) as tot  " & _
                    " from ((PRODSTOCKOPENING as p left join  " & _
                    " [; PWD=" & common.D_pwd & ";DATABASE=" & prevDBFilePath & "." & databaseType & "].[STOCK] as c on p.pno1=c.pno1 And p.batchno=c.batchno) left join product on p.pno1=product.pno1) " & _
                    " left join stock on p.pno1=stock.pno1 and p.batchno=stock.batchno" & _
                    " where p.quantity>0 group by " & _
                    " p.pno1, product.pname, p.batchno ,p.quantity, p.expdate,p.salerate, " & _
                    " p.purchaserate, p.mrp, p.instrate, p.netrate, " & _
                    " p.traderate, stock.quantity"

        ' Runs on the current year's connection. The previous year's file is opened inline with
        ' common.D_pwd and prevDBFilePath plus "." and databaseType.
        DtaOP = New OleDbDataAdapter(query, curCon)
        ' This query keeps only opening batches with quantity above zero, so a zero-quantity
        ' opening batch never becomes a DELETE row. The local stock join supplies CurrentStock.
        dt1.Dispose()
        dt1 = New DataTable
        DtaOP.Fill(dt1)
        DtaOP.Dispose()
        ' Here tot=0 keeps opening batches that have no matching STOCK row in the previous year's
        ' file.
        rows = dt1.Select("tp='N' and tot=0", "")

        ' DELETE rows mirror ADD rows: opening values are shown with two decimals and the closing
        ' side reads "NA".
        For Each rRow As DataRow In rows


            r = dt.NewRow
            dt.Rows.Add(r)

            r("Code") = rRow("pno1")
            r("Product Name") = rRow("pname")
            r("Batch No") = rRow("c_batchno")
            r("CL Qty") = "NA"
            r("OP Qty") = Format(rRow("c_quantity"), "########0.00")
            If Not IsDBNull(rRow("c_expdate")) Then
                r("CL ExpDate") = "NA"
                r("OP ExpDate") = Format(rRow("c_expdate"), "MM/yyyy")
            End If
            r("CL SaleRate") = "NA"
            r("OP SaleRate") = Format(Val(rRow("c_salerate").ToString()), "########0.00")
            r("CL PurRate") = "NA"

            r("OP PurRate") = Format(Val(rRow("c_purchaserate").ToString()), "########0.00")


            r("CL MRP") = "NA"
            r("OP MRP") = Format(Val(rRow("c_mrp").ToString()), "########0.00")
            r("CL InstRate") = "NA"
            r("OP InstRate") = Format(Val(rRow("c_instrate").ToString()), "########0.00")
            r("CL NetRate") = "NA"
            r("OP NetRate") = Format(Val(rRow("c_netrate").ToString()), "########0.00")
            r("CL TradeRate") = "NA"
            r("OP TradeRate") = Format(Val(rRow("c_traderate").ToString()), "########0.00")

            r("tp") = "DELETE"

            ' Opening quantity equal to current stock means the batch has not been used, so it is
            ' marked for deletion. Opening 20 with stock 20 is deleted. Opening 20 with stock 15
            ' is kept, and its "<r>" marker turns the note red. A missing CurrentStock becomes 0
            ' through Val, so that batch is kept as well.
            If rRow("c_quantity") = Val(rRow("CurrentStock").ToString()) Then
                r("Notes") = " It Will Be Deleted From Current Year." & vbNewLine & "Stock Found In Current Year But Missing In Previous Year."
            Else
                r("Notes") = "It Will Not Be Deleted From Current Year As It Has Been Used In Entry." & vbNewLine & "Stock Found In Current Year But Missing In Previous Year. " & "<r>"
            End If
            r("Stock") = rRow("CurrentStock").ToString()
        Next

        ' The DataView sort mixes MODIFY, ADD and DELETE rows by code, then batch. ToTable copies
        ' the rows in that order. The brackets are needed because "Batch No" contains a space.
        dt2 = New System.Data.DataTable
        dtView = New System.Data.DataView(dt)
        dtView.Sort = "Code asc, [Batch No] asc"
        dt2 = dtView.ToTable()

        ' A data-bound DataGridView throws if Rows.Clear is called while bound, so the grid is
        ' unbound first.
        dgStock.DataSource = Nothing
        dgStock.Rows.Clear()
        dgStock.DataSource = dt2


        Dim iCount As Integer
        ' This marker pass works on the bound cells. For each field, "<r>" is removed from the
        ' text and the CL and OP pair is shaded with that field's colour. Because the grid is
        ' bound, the cleaned text also replaces the value in dt2.
        For iCount = 0 To dgStock.RowCount - 1

                If dgStock.Rows(iCount).Cells("CL Qty").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL Qty").Value = dgStock.Rows(iCount).Cells("CL Qty").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL Qty").Style.BackColor = Color.FromArgb(192, 64, 0)
                    dgStock.Rows(iCount).Cells("OP Qty").Style.BackColor = Color.FromArgb(192, 64, 0)
                End If

                If dgStock.Rows(iCount).Cells("CL ExpDate").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL ExpDate").Value = dgStock.Rows(iCount).Cells("CL ExpDate").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL ExpDate").Style.BackColor = Color.FromArgb(255, 192, 192)
                    dgStock.Rows(iCount).Cells("OP ExpDate").Style.BackColor = Color.FromArgb(255, 192, 192)
                End If

                If dgStock.Rows(iCount).Cells("CL SaleRate").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL SaleRate").Value = dgStock.Rows(iCount).Cells("CL SaleRate").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL SaleRate").Style.BackColor = Color.FromArgb(255, 224, 192)
                    dgStock.Rows(iCount).Cells("OP SaleRate").Style.BackColor = Color.FromArgb(255, 224, 192)
                End If


                If dgStock.Rows(iCount).Cells("CL PurRate").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL PurRate").Value = dgStock.Rows(iCount).Cells("CL PurRate").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL PurRate").Style.BackColor = Color.FromArgb(255, 255, 192)
                    dgStock.Rows(iCount).Cells("OP PurRate").Style.BackColor = Color.FromArgb(255, 255, 192)
                End If


                If dgStock.Rows(iCount).Cells("CL MRP").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL MRP").Value = dgStock.Rows(iCount).Cells("CL MRP").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL MRP").Style.BackColor = Color.FromArgb(192, 255, 192)
                    dgStock.Rows(iCount).Cells("OP MRP").Style.BackColor = Color.FromArgb(192, 255, 192)
                End If

                If dgStock.Rows(iCount).Cells("CL InstRate").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL InstRate").Value = dgStock.Rows(iCount).Cells("CL InstRate").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL InstRate").Style.BackColor = Color.FromArgb(192, 255, 255)
                    dgStock.Rows(iCount).Cells("OP InstRate").Style.BackColor = Color.FromArgb(192, 255, 255)
                End If


                If dgStock.Rows(iCount).Cells("CL NetRate").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL NetRate").Value = dgStock.Rows(iCount).Cells("CL NetRate").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL NetRate").Style.BackColor = Color.FromArgb(192, 192, 255)
                    dgStock.Rows(iCount).Cells("OP NetRate").Style.BackColor = Color.FromArgb(192, 192, 255)
                End If


                If dgStock.Rows(iCount).Cells("CL TradeRate").Value.ToString.Contains("<r>") Then
                    dgStock.Rows(iCount).Cells("CL TradeRate").Value = dgStock.Rows(iCount).Cells("CL TradeRate").Value.ToString.Replace("<r>", "")
                    dgStock.Rows(iCount).Cells("CL TradeRate").Style.BackColor = Color.Wheat
                    dgStock.Rows(iCount).Cells("OP TradeRate").Style.BackColor = Color.Wheat
                End If


                ' The cell at index 1 gets a status symbol. "X" (Tag "1") marks a row whose note
                ' carries the marker, "+" an ADD row, "<-" a DELETE row, and "->" (Tag "0") any
                ' other row. A MODIFY row with a red note shows "X", not "->".
                dgStock.Rows(iCount).Cells(1).Value = Nothing
            If dgStock.Rows(iCount).Cells("Notes").Value.ToString.Contains("<r>") Then
                dgStock.Rows(iCount).Cells("Notes").Value = dgStock.Rows(iCount).Cells("Notes").Value.ToString.Replace("<r>", "")
                dgStock.Rows(iCount).Cells("Notes").Style.BackColor = Color.Red
                dgStock.Rows(iCount).Cells(1).Value = "X"
                dgStock.Rows(iCount).Cells(1).Tag = "1"
            Else
                If dgStock.Rows(iCount).Cells("TP").Value = "ADD" Then
                    dgStock.Rows(iCount).Cells(1).Value = "+"
                Else
                    If dgStock.Rows(iCount).Cells("TP").Value = "DELETE" Then
                        dgStock.Rows(iCount).Cells(1).Value = "<-"
                    Else
                        dgStock.Rows(iCount).Cells(1).Value = "->"
                        dgStock.Rows(iCount).Cells(1).Tag = "0"
                    End If
                End If
            End If
        Next
        ' Columns 6 through 21 size to their displayed cells and align right.
        For iCount = 6 To 21
            dgStock.Columns(iCount).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            dgStock.Columns(iCount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' Columns 2 to 5 get fixed widths. These indexes refer to positions in the grid, not to
        ' names.
        dgStock.Columns(2).Width = 65
        dgStock.Columns(3).Width = 150
        dgStock.Columns(4).Width = 90
        dgStock.Columns(5).Width = 300

    End Sub

#End Region

End Class
