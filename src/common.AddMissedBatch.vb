' Finds product and batch pairs that appear in opening stock or in twenty-one kinds of transaction
' detail tables, and adds a Stock record for each pair that the Stock table does not yet hold. One
' Access SQL statement, built from twenty-two grouped SELECTs joined by UNION, returns each
' candidate pair with a date, an expiry date and rates, sorted by product and batch. A single loop
' walks that result and looks each new pair up in Stock, inserting a record only when the lookup
' returns no rows. Both recordsets use one connection that is opened at the start and closed at
' the end.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports ADODB
Imports ADOX
Partial Module common
    Sub Sk_AddMissedBatchWithoutMfg_151009()
        ' Every runtime error is passed over from here to the end, including a failed connection
        ' open, a failed query or a failed field assignment. Execution resumes at the statement
        ' after the one that failed, and nothing tells the caller that anything went wrong.
        On Error Resume Next
        Dim i As Integer
        Dim strk, tstrkold, bm_code, sdate, batchno As String
        Dim rno As Integer
        ' The source query and every per-pair Stock lookup and insert run on this one connection,
        ' which stays open until the last statement.
        Dim conn As New ADODB.Connection
        conn.Open(ADOStrcnn)
        ' rs holds the unioned candidate rows for the whole run. strs is opened, used and closed
        ' again for each new product and batch pair.
        Dim rs As New ADODB.Recordset
        Dim strs As New ADODB.Recordset
        Dim strSql, strSql1, strSql2, strSql3, strSql4, strSql5, strSql6, strSql7, strSql8 As String
        Dim strSql9, strSql10, strSql11, strSql12, strSql13, strSql14, strSql15, strSql16, strSql17 As String
        Dim strSql18, strSql19, strSql20, strSql21, strSql22, strSql23, strSql24, strSql25, strSql26 As String
        Dim fqty As Single
        ' Opening stock is the only branch that reads instrate, traderate, discount, scheme and
        ' excise from its own table. It returns an empty string for sdate, so an opening-stock row
        ' never sets Entdate below. First() picks one value per group when a pair appears on
        ' several opening rows.
        strSql26 = "SELECT Prodstockopening.pno1 As Pno1,Prodstockopening.Batchno As Batchno," & _
                    "'' As sdate,First(Prodstockopening.Expdate) As Expdate,First(prodstockopening.Mrp) As mrp," & _
                    "First(prodstockopening.Purchaserate) As purchaserate,First(prodstockopening.Salerate) As salerate," & _
                    "First(prodstockopening.Netrate) As netrate, First(prodstockopening.instrate) as instrate," & _
                    "First(prodstockopening.traderate) as traderate, First(prodstockopening.discount) as discount," & _
                    "First(prodstockopening.scheme) as scheme, First(prodstockopening.excise) as excise " & _
                    "FROM prodstockopening" & _
                    " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Prodstockopening.Pno1 And Stock.batchno = Prodstockopening.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Prodstockopening.Pno1 And Stock.batchno = Prodstockopening.Batchno),0) = (0)" & _
                    " Group By Prodstockopening.pno1,Prodstockopening.Batchno"

        ' Purchase rows take the date from the purchase header joined on sno, and take expiry and
        ' all four rates from the detail line. The five extra columns are filled with constants so
        ' that every UNION branch has the same thirteen columns in the same order.
        strSql25 = "SELECT purchasedetail.pno1 As Pno1, purchasedetail.batchno As Batchno," & _
                     " First(purchase.sdate) AS sdate,First(Purchasedetail.Expdate) As Expdate, First(purchasedetail.mrp) AS mrp," & _
                     " First(purchasedetail.purchaserate) AS purchaserate," & _
                     " First(purchasedetail.salerate) AS salerate," & _
                     " First(purchasedetail.netrate) AS netrate," & _
                     "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                     "FROM purchase INNER JOIN purchasedetail ON purchase.sno = purchasedetail.sno" & _
                     " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purchasedetail.Pno1 And Stock.batchno = Purchasedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purchasedetail.Pno1 And Stock.batchno = Purchasedetail.Batchno),0) = (0)" & _
                     " GROUP BY purchasedetail.pno1,purchasedetail.batchno"
        ' Transfer-in rows follow the purchase pattern: the header date is joined on sno, and
        ' expiry and rates come from the detail line.
        strSql24 = "SELECT Transferindetail.pno1 As Pno1, Transferindetail.batchno As Batchno," & _
                     " First(Transferin.sdate) AS sdate,First(Transferindetail.Expdate) As Expdate," & _
                     " First(Transferindetail.mrp) AS mrp, First(Transferindetail.purchaserate) AS purchaserate," & _
                     " First(Transferindetail.salerate) AS salerate," & _
                     " First(Transferindetail.netrate) AS netrate," & _
                     "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                     "FROM Transferin INNER JOIN Transferindetail ON Transferin.sno = Transferindetail.sno" & _
                     " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferindetail.Pno1 And Stock.batchno = Transferindetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferindetail.Pno1 And Stock.batchno = Transferindetail.Batchno),0) = (0)" & _
                     " GROUP BY Transferindetail.pno1,Transferindetail.batchno"
        ' Challan rows also read their rates from the detail line, with the date taken from the
        ' challan header.
        strSql23 = "SELECT challandetail.pno1 As Pno1, challandetail.batchno As Batchno," & _
                   " First(challan.sdate) AS sdate,First(Challandetail.Expdate) As Expdate," & _
                   " First(challandetail.mrp) AS mrp, First(challandetail.purchaserate) AS purchaserate," & _
                   " First(challandetail.salerate) AS salerate," & _
                   " First(challandetail.netrate) AS netrate," & _
                   "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                   "FROM challan INNER JOIN challandetail ON challan.sno = challandetail.sno" & _
                   " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Challandetail.Pno1 And Stock.batchno = Challandetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Challandetail.Pno1 And Stock.batchno = Challandetail.Batchno),0) = (0)" & _
                   " GROUP BY challandetail.pno1, challandetail.batchno"
        ' From this branch on, mrp, purchaserate and salerate come from the product master joined
        ' on pno1, not from the transaction line. Netrate is the text '0', and only the expiry
        ' date comes from the detail row.
        strSql22 = "SELECT saledetail.pno1 As Pno1, saledetail.batchno As Batchno," & _
                   " First(sale.invdate) AS sdate,First(Saledetail.Expdate) As Expdate," & _
                   " First(product.mrp) AS mrp," & _
                   " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                   "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                   "FROM (sale INNER JOIN saledetail ON sale.invno = saledetail.invno) INNER JOIN product ON saledetail.pno1 = product.pno1" & _
                   " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Saledetail.Pno1 And Stock.batchno = Saledetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Saledetail.Pno1 And Stock.batchno = Saledetail.Batchno),0) = (0)" & _
                   " GROUP BY saledetail.pno1, saledetail.batchno"
        ' Transfer-out rows are joined to their header on invno and use invdate as sdate.
        strSql21 = "SELECT Transferoutdetail.pno1 As Pno1, Transferoutdetail.batchno As Batchno," & _
                  " First(Transferout.invdate) AS sdate,First(Transferoutdetail.Expdate) As Expdate," & _
                  " First(product.mrp) AS mrp," & _
                  " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM (Transferout INNER JOIN Transferoutdetail ON Transferout.invno = Transferoutdetail.invno) INNER JOIN product ON Transferoutdetail.pno1 = product.pno1" & _
                  " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferoutdetail.Pno1 And Stock.batchno = Transferoutdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferoutdetail.Pno1 And Stock.batchno = Transferoutdetail.Batchno),0) = (0)" & _
                  " GROUP BY Transferoutdetail.pno1, Transferoutdetail.batchno"
        ' Pack rows are joined on invno. Rates come from the product master.
        strSql20 = "SELECT Packdetail.pno1 As Pno1, Packdetail.batchno As Batchno," & _
                 " First(Pack.invdate) AS sdate,First(Packdetail.Expdate) As Expdate," & _
                 " First(product.mrp) AS mrp," & _
                 " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (Pack INNER JOIN Packdetail ON Pack.invno = Packdetail.invno) INNER JOIN product ON Packdetail.pno1 = product.pno1" & _
                 " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packdetail.Pno1 And Stock.batchno = Packdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packdetail.Pno1 And Stock.batchno = Packdetail.Batchno),0) = (0)" & _
                 " GROUP BY Packdetail.pno1, Packdetail.batchno"
        ' Sample rows follow the same pattern: the header date is joined on invno, and rates come
        ' from the product master.
        strSql19 = "SELECT Sampledetail.pno1 As Pno1, Sampledetail.batchno As Batchno," & _
                    " First(Sample.invdate) AS sdate,First(Sampledetail.Expdate) As Expdate," & _
                    " First(product.mrp) AS mrp," & _
                    " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                    "FROM (Sample INNER JOIN Sampledetail ON Sample.invno = Sampledetail.invno) INNER JOIN product ON Sampledetail.pno1 = product.pno1" & _
                    " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Sampledetail.Pno1 And Stock.batchno = Sampledetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Sampledetail.Pno1 And Stock.batchno = Sampledetail.Batchno),0) = (0)" & _
                    " GROUP BY Sampledetail.pno1, Sampledetail.batchno"
        ' Credit rows join header and detail on creditno and use creditdate as sdate.
        strSql18 = "SELECT creditdetail.pno1 As Pno1, creditdetail.batchno As Batchno," & _
                " First(credit.creditdate) AS sdate, First(creditdetail.expdate) AS Expdate," & _
                " First(product.mrp) AS mrp," & _
                " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (credit INNER JOIN creditdetail ON credit.creditno = creditdetail.creditno) INNER JOIN product ON creditdetail.pno1 = product.pno1" & _
                " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Creditdetail.Pno1 And Stock.batchno = Creditdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Creditdetail.Pno1 And Stock.batchno = Creditdetail.Batchno),0) = (0)" & _
                " GROUP BY creditdetail.pno1, creditdetail.batchno"
        ' Debit rows join on Creditno as well and also use a column named creditdate for the date.
        strSql17 = "SELECT Debitdetail.pno1 As Pno1, Debitdetail.batchno As Batchno," & _
                  " First(Debit.creditdate) AS sdate, First(Debitdetail.expdate) AS Expdate," & _
                  " First(product.mrp) AS mrp," & _
                  " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM (Debit INNER JOIN Debitdetail ON Debit.Creditno = Debitdetail.creditno) INNER JOIN product ON Debitdetail.pno1 = product.pno1" & _
                  " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Debitdetail.Pno1 And Stock.batchno = Debitdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Debitdetail.Pno1 And Stock.batchno = Debitdetail.Batchno),0) = (0)" & _
                  " GROUP BY Debitdetail.pno1, Debitdetail.batchno"
        ' Replace-in rows join on creditno and use creditdate as sdate.
        strSql16 = "SELECT replaceindetail.pno1 As Pno1, replaceindetail.batchno As Batchno," & _
                   " First(replacein.creditdate) AS sdate, First(replaceindetail.expdate) AS Expdate," & _
                   " First(product.mrp) AS mrp," & _
                   " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                   "FROM (replacein INNER JOIN replaceindetail ON replacein.creditno = replaceindetail.creditno) INNER JOIN product ON replaceindetail.pno1 = product.pno1" & _
                   " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceindetail.Pno1 And Stock.batchno = Replaceindetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceindetail.Pno1 And Stock.batchno = Replaceindetail.Batchno),0) = (0)" & _
                   " GROUP BY replaceindetail.pno1, replaceindetail.batchno"
        ' Replace-out rows join on invno and use invdate as sdate.
        strSql15 = "SELECT replaceoutdetail.pno1 As Pno1, replaceoutdetail.batchno As Batchno," & _
                   " First(replaceout.invdate) AS sdate, First(replaceoutdetail.expdate) AS Expdate," & _
                   " First(product.mrp) AS mrp," & _
                   " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                   "FROM (replaceout INNER JOIN replaceoutdetail ON replaceout.invno = replaceoutdetail.invno) INNER JOIN product ON replaceoutdetail.pno1 = product.pno1" & _
                   " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceoutdetail.Pno1 And Stock.batchno = Replaceoutdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceoutdetail.Pno1 And Stock.batchno = Replaceoutdetail.Batchno),0) = (0)" & _
                   " GROUP BY replaceoutdetail.pno1, replaceoutdetail.batchno"
        ' Shortage, surplus, breakage, hold and release rows all use the same invno join with the
        ' header, and take invdate as sdate.
        strSql14 = "SELECT Shortagedetail.pno1 As Pno1, Shortagedetail.batchno As Batchno," & _
                  " First(Shortage.invdate) AS sdate,First(Shortagedetail.Expdate) As Expdate," & _
                  " First(product.mrp) AS mrp," & _
                  " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM (Shortage INNER JOIN Shortagedetail ON Shortage.invno = Shortagedetail.invno) INNER JOIN product ON Shortagedetail.pno1 = product.pno1" & _
                  " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Shortagedetail.Pno1 And Stock.batchno = Shortagedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Shortagedetail.Pno1 And Stock.batchno = Shortagedetail.Batchno),0) = (0)" & _
                  " GROUP BY Shortagedetail.pno1, Shortagedetail.batchno"
        strSql13 = "SELECT Surplusdetail.pno1 As Pno1, Surplusdetail.batchno As Batchno," & _
                  " First(Surplus.invdate) AS sdate,First(Surplusdetail.Expdate) As Expdate," & _
                  " First(product.mrp) AS mrp," & _
                  " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM (Surplus INNER JOIN Surplusdetail ON Surplus.invno = Surplusdetail.invno) INNER JOIN product ON Surplusdetail.pno1 = product.pno1" & _
                  " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Surplusdetail.Pno1 And Stock.batchno = Surplusdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Surplusdetail.Pno1 And Stock.batchno = Surplusdetail.Batchno),0) = (0)" & _
                  " GROUP BY Surplusdetail.pno1, Surplusdetail.batchno"
        strSql12 = "SELECT Breakagedetail.pno1 As Pno1, Breakagedetail.batchno As Batchno," & _
                 " First(Breakage.invdate) AS sdate,First(Breakagedetail.Expdate) As Expdate," & _
                 " First(product.mrp) AS mrp," & _
                 " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (Breakage INNER JOIN Breakagedetail ON Breakage.invno = Breakagedetail.invno) INNER JOIN product ON Breakagedetail.pno1 = product.pno1" & _
                 " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Breakagedetail.Pno1 And Stock.batchno = Breakagedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Breakagedetail.Pno1 And Stock.batchno = Breakagedetail.Batchno),0) = (0)" & _
                 " GROUP BY Breakagedetail.pno1, Breakagedetail.batchno"
        strSql11 = "SELECT Holddetail.pno1 As Pno1, Holddetail.batchno As Batchno," & _
                 " First(Hold.invdate) AS sdate,First(Holddetail.Expdate) As Expdate," & _
                 " First(product.mrp) AS mrp," & _
                 " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (Hold INNER JOIN Holddetail ON Hold.invno = Holddetail.invno) INNER JOIN product ON Holddetail.pno1 = product.pno1" & _
                 " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Holddetail.Pno1 And Stock.batchno = Holddetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Holddetail.Pno1 And Stock.batchno = Holddetail.Batchno),0) = (0)" & _
                 " GROUP BY Holddetail.pno1, Holddetail.batchno"
        strSql10 = "SELECT Releasedetail.pno1 As Pno1, Releasedetail.batchno As Batchno," & _
                 " First(Release.invdate) AS sdate,First(Releasedetail.Expdate) As Expdate," & _
                 " First(product.mrp) AS mrp," & _
                 " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (Release INNER JOIN Releasedetail ON Release.invno = Releasedetail.invno) INNER JOIN product ON Releasedetail.pno1 = product.pno1" & _
                 " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Releasedetail.Pno1 And Stock.batchno = Releasedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Releasedetail.Pno1 And Stock.batchno = Releasedetail.Batchno),0) = (0)" & _
                 " GROUP BY Releasedetail.pno1, Releasedetail.batchno"
        ' Return detail rows have no header of their own here. Sales returns are joined to the
        ' sale header by matching salesreturndetail.creditno to sale.invno, and sdate is the
        ' original sale's invdate.
        strSql9 = "SELECT salesreturndetail.pno1 As Pno1, salesreturndetail.batchno As Batchno," & _
                " First(sale.invdate) AS sdate, First(salesreturndetail.expdate) AS Expdate," & _
                " First(product.mrp) AS mrp," & _
                " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (sale INNER JOIN salesreturndetail ON sale.invno = salesreturndetail.creditno) INNER JOIN product ON salesreturndetail.pno1 = product.pno1" & _
                " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Salesreturndetail.Pno1 And Stock.batchno = Salesreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Salesreturndetail.Pno1 And Stock.batchno = Salesreturndetail.Batchno),0) = (0)" & _
                " GROUP BY salesreturndetail.pno1, salesreturndetail.batchno"
        ' Transfer-out returns match toutreturndetail.creditno to transferout.invno and take the
        ' transfer-out date.
        strSql8 = "SELECT toutreturndetail.pno1 As Pno1, toutreturndetail.batchno As Batchno," & _
                 " First(transferout.invdate) AS sdate, First(toutreturndetail.expdate) AS Expdate," & _
                 " First(product.mrp) AS mrp," & _
                 " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (transferout INNER JOIN toutreturndetail ON transferout.invno = toutreturndetail.creditno) INNER JOIN product ON toutreturndetail.pno1 = product.pno1" & _
                 " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Toutreturndetail.Pno1 And Stock.batchno = Toutreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Toutreturndetail.Pno1 And Stock.batchno = Toutreturndetail.Batchno),0) = (0)" & _
                 " GROUP BY toutreturndetail.pno1, toutreturndetail.batchno"
        ' Transfer-in returns match TinReturnDetail.creditno to transferin.sno and take the
        ' transfer-in sdate.
        strSql7 = "SELECT TinReturnDetail.pno1 As Pno1, TinReturnDetail.batchno As Batchno," & _
               " First(transferin.sdate) AS sdate, First(TinReturnDetail.expdate) AS Expdate," & _
               " First(product.mrp) AS mrp," & _
               " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
               "FROM (transferin INNER JOIN TinReturnDetail ON transferin.sno = TinReturnDetail.creditno) INNER JOIN product ON TinReturnDetail.pno1 = product.pno1" & _
               " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Tinreturndetail.Pno1 And Stock.batchno = Tinreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Tinreturndetail.Pno1 And Stock.batchno = Tinreturndetail.Batchno),0) = (0)" & _
               " GROUP BY TinReturnDetail.pno1, TinReturnDetail.batchno"
        ' Purchase returns match PurReturnDetail.creditno to purchase.sno and take the purchase
        ' sdate.
        strSql6 = "SELECT PurReturnDetail.pno1 As Pno1, PurReturnDetail.batchno As Batchno," & _
                " First(purchase.sdate) AS sdate, First(PurReturnDetail.expdate) AS Expdate," & _
                " First(product.mrp) AS mrp," & _
                " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (purchase INNER JOIN PurReturnDetail ON purchase.sno = PurReturnDetail.creditno) INNER JOIN product ON PurReturnDetail.pno1 = product.pno1" & _
                " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purreturndetail.Pno1 And Stock.batchno = Purreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purreturndetail.Pno1 And Stock.batchno = Purreturndetail.Batchno),0) = (0)" & _
                " GROUP BY PurReturnDetail.pno1, PurReturnDetail.batchno"

        ' Pack returns match PackReturnDetail.creditno to pack.invno and take the pack invdate.
        strSql5 = "SELECT PackReturnDetail.pno1 As Pno1, PackReturnDetail.batchno As Batchno," & _
                 " First(pack.invdate) AS sdate, First(PackReturnDetail.expdate) AS Expdate," & _
                 " First(product.mrp) AS mrp," & _
                 " First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate," & _
                  "0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (pack INNER JOIN PackReturnDetail ON pack.invno = PackReturnDetail.creditno) INNER JOIN product ON PackReturnDetail.pno1 = product.pno1" & _
                 " Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packreturndetail.Pno1 And Stock.batchno = Packreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packreturndetail.Pno1 And Stock.batchno = Packreturndetail.Batchno),0) = (0)" & _
                 " GROUP BY PackReturnDetail.pno1, PackReturnDetail.batchno"
        ' The twenty-two branches run from strSql26 down to strSql5. Plain UNION drops only rows
        ' that match in all thirteen columns. A pair found in two sources with different dates or
        ' rates therefore comes back as several rows, and the loop collapses these rows by pair.
        ' Order By sorts on the aliases Pno1 and Batchno, which all branches share.
        strSql = "" & _
                strSql26 & " UNION " & strSql25 & " UNION " & strSql24 & " UNION " & strSql23 & " UNION " & strSql22 & " UNION " & strSql21 & " UNION " & strSql20 & " UNION " & strSql19 & " UNION " & strSql18 & " UNION " & strSql17 & " UNION " & strSql16 & " UNION " & strSql15 & _
                " UNION " & strSql14 & " UNION " & strSql13 & " UNION " & strSql12 & " UNION " & strSql11 & " UNION " & strSql10 & " UNION " & strSql9 & " UNION " & strSql8 & " UNION " & strSql7 & " UNION " & strSql6 & " UNION " & strSql5 & _
                " Order By Pno1,Batchno"
        ' A static cursor is opened so that RecordCount gives a real row count, which the test
        ' below depends on. On an empty result the loop is skipped altogether.
        rs.Open(strSql, conn, ADODB.CursorTypeEnum.adOpenStatic)
        Dim recCnt As Integer
        recCnt = rs.RecordCount
        If recCnt > 0 Then
            Do While rs.EOF = False
                ' Rows with an empty or null batch number are skipped and never added to Stock.
                If Not IsDBNull(rs.Fields("Batchno").Value) AndAlso rs.Fields("Batchno").Value <> "" Then
                    ' str1 and str2 are built fresh for each row. An empty Pno1 or Batchno gives
                    ' an empty string in the key instead of a leftover value from the previous
                    ' row.
                    Dim str1 As String
                    Dim str2 As String
                    If rs.Fields("Pno1").Value <> "" Then
                        str1 = rs.Fields("Pno1").Value
                    Else
                        str1 = ""
                    End If
                    If rs.Fields("Batchno").Value <> "" Then
                        str2 = rs.Fields("Batchno").Value
                    Else
                        str2 = ""
                    End If
                    ' The key is the product number, a separator and then the batch number, and it
                    ' is compared only with the key of the previous row. Because the result is
                    ' sorted on both fields, this handles each pair once. The first row seen for
                    ' the pair is the one used.
                    tstrkold = str1 & vbNullChar & str2
                    ' strk has no value before the first row. The key always contains vbNullChar,
                    ' so it never equals that empty starting value, and the first row always
                    ' reaches the Stock lookup.
                    If tstrkold <> strk Then
                        ' Pno1 goes through Val, so it is compared as a number, and text that does
                        ' not start with digits becomes 0. Batchno is trimmed on both sides, and
                        ' each single quote is doubled so the value stays inside the SQL literal.
                        ' For example, a batch of " A'1 " becomes 'A''1'. A pessimistic lock is
                        ' requested because a record may be added through this recordset.
                        strs.Open("Select * From Stock Where Pno1 = (" & Val(str1) & ") And Ltrim(Rtrim(Batchno)) = '" & Replace(LTrim(RTrim(str2)), "'", "''") & "'", conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                        ' recCnt is reused here for the Stock lookup count. Its earlier value was
                        ' needed only for the test before the loop, so overwriting it does not
                        ' affect the loop.
                        recCnt = strs.RecordCount
                        If recCnt = 0 Then
                            ' The new record gets the numeric product number. It also gets the
                            ' batch number exactly as the source row holds it, without the
                            ' trimming used in the lookup.
                            strs.AddNew()
                            strs.Fields("Pno1").Value = Val(str1)
                            strs.Fields("Batchno").Value = rs.Fields("Batchno").Value
                            ' Each optional column is copied only when the source value compares
                            ' unequal to the empty string, so empty columns keep the Stock table's
                            ' own defaults. If a comparison or an assignment raises an error, On
                            ' Error Resume Next skips just that statement and the remaining fields
                            ' are still tried.
                            If rs.Fields("Expdate").Value <> "" Then strs.Fields("Expdate").Value = rs.Fields("Expdate").Value
                            If rs.Fields("Mrp").Value <> "" Then strs.Fields("Mrp").Value = rs.Fields("Mrp").Value
                            If rs.Fields("Purchaserate").Value <> "" Then strs.Fields("Purchaserate").Value = rs.Fields("Purchaserate").Value
                            If rs.Fields("Salerate").Value <> "" Then strs.Fields("Salerate").Value = rs.Fields("Salerate").Value
                            If rs.Fields("Netrate").Value <> "" Then strs.Fields("Netrate").Value = rs.Fields("Netrate").Value
                            ' The source's transaction date is stored in Entdate. Opening-stock
                            ' rows carry an empty sdate, so they leave Entdate unset.
                            If rs.Fields("Sdate").Value <> "" Then strs.Fields("Entdate").Value = rs.Fields("Sdate").Value
                            If rs.Fields("instrate").Value <> "" Then strs.Fields("instrate").Value = rs.Fields("instrate").Value
                            If rs.Fields("traderate").Value <> "" Then strs.Fields("traderate").Value = rs.Fields("traderate").Value
                            If rs.Fields("discount").Value <> "" Then strs.Fields("discount").Value = rs.Fields("discount").Value
                            If rs.Fields("scheme").Value <> "" Then strs.Fields("scheme").Value = rs.Fields("scheme").Value
                            If rs.Fields("excise").Value <> "" Then strs.Fields("excise").Value = rs.Fields("excise").Value
                            ' Update writes the new record through strs. i counts how many records
                            ' were added during this run.
                            strs.Update() : i = i + 1
                        End If
                        ' strs is closed whether or not a record was added, so it can be reopened
                        ' with the next pair's query.
                        strs.Close()
                    End If
                    ' The key is stored after the lookup for this pair, whether or not the lookup
                    ' or insert succeeded. Later rows for the same pair are therefore skipped even
                    ' if the first attempt failed.
                    strk = str1 & vbNullChar & str2
                End If
                ' The loop moves forward one row at a time. Rows skipped for an empty batch still
                ' advance the cursor here.
                rs.MoveNext()
            Loop
        End If
        ' Both the source recordset and the shared connection are released only after every
        ' candidate row has been handled.
        rs.Close()
        conn.Close()
    End Sub

End Module
