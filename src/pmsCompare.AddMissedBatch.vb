' Adds a Stock row for each product and batch pair that appears in opening stock or in any of the
' transaction detail tables but is not yet in Stock. One SELECT is built per source table, grouped
' by Pno1 and Batchno with First() picking a single value for each other column. The SELECTs are
' joined with UNION into one query sorted by Pno1 and Batchno, and the result is walked row by
' row. For each new pair, Stock is queried again with a trimmed batch match, and a row is added
' only when nothing matches; non-empty dates and rates are copied across. One connection, opened
' from the passed string at the start and closed at the end, serves both recordsets.
Partial Public Class pmsCompare
    Inherits Form

    Public Sub Sk_AddMissedBatchWithoutMfg_151009_Compare(ByVal strCon As String)
        ' With On Error Resume Next, any failing statement is passed over and execution goes on
        ' with the next one. This covers a failed query, a missing column or a value that cannot
        ' be converted. A Stock row may then be written with some fields unset, or not written at
        ' all, while the loop carries on with the next pair.
        On Error Resume Next
        ' Code1 counts the Stock rows this call adds. As an Integer local it starts at zero and is
        ' raised once after each successful Update.
        Dim Code1 As Integer
        Dim strbatch As String
        Dim strpno1 As String
        ' a holds the complete union query. c holds the key of the current row and b the key of
        ' the last row handled. b starts as Nothing, which VB compares equal to "". c always
        ' contains vbNullChar and so is never "", which means the first usable row always counts
        ' as a new pair.
        Dim a, b, c As String
        ' rcount is used twice: first for the row count of the union query, then for the number of
        ' matching Stock rows for the current pair.
        Dim rcount As Integer
        Dim strsql As String
        Dim strsql1 As String
        Dim strsql2 As String
        Dim strsql3 As String
        Dim strsql4 As String
        Dim strsql5 As String
        Dim strsql6 As String
        Dim strsql7 As String
        Dim strsql8 As String
        Dim strsql9 As String
        Dim strsql10 As String
        Dim strsql11 As String
        Dim strsql12 As String
        Dim strsql13 As String
        Dim strsql14 As String
        Dim strsql15 As String
        Dim strsql16 As String
        Dim strsql17 As String
        Dim strsql18 As String
        Dim strsql22 As String
        Dim strsql23 As String
        Dim strsql24 As String
        ' Both recordsets below run on this single connection, so it has to stay open until Rs3
        ' has been fully walked.
        Dim cnn1 As New ADODB.Connection
        cnn1.Open(strCon)
        Dim Rs3 As New ADODB.Recordset
        Dim Rs4 As New ADODB.Recordset

        ' Opening stock is the only source that supplies real instrate, traderate, discount,
        ' scheme and excise values. It returns '' for sdate because the table has no document
        ' header to take a date from. All the SELECTs return the same thirteen columns in the same
        ' order, Pno1 through excise, which UNION needs in order to line them up.
        strsql24 = "SELECT Prodstockopening.pno1 As Pno1,Prodstockopening.Batchno As Batchno,'' As sdate,First(Prodstockopening.Expdate) As Expdate,First(prodstockopening.Mrp) As mrp,First(prodstockopening.Purchaserate) As purchaserate,First(prodstockopening.Salerate) As salerate,First(prodstockopening.Netrate) As netrate, First(prodstockopening.instrate) as instrate,First(prodstockopening.traderate) as traderate, First(prodstockopening.discount) as discount,First(prodstockopening.scheme) as scheme, First(prodstockopening.excise) as excise FROM prodstockopening Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Prodstockopening.Pno1 And Stock.batchno = Prodstockopening.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Prodstockopening.Pno1 And Stock.batchno = Prodstockopening.Batchno),0) = (0) Group By Prodstockopening.pno1,Prodstockopening.Batchno"

        ' Purchase rows take their date from the purchase header joined on sno, and their mrp,
        ' purchase, sale and net rates from the detail line itself. The five extra columns are
        ' padded with 0 or '' to match the opening-stock layout.
        strsql18 = "SELECT purchasedetail.pno1 As Pno1, purchasedetail.batchno As Batchno, First(purchase.sdate) AS sdate,First(Purchasedetail.Expdate) As Expdate, First(purchasedetail.mrp) AS mrp, First(purchasedetail.purchaserate) AS purchaserate, First(purchasedetail.salerate) AS salerate, First(purchasedetail.netrate) AS netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM purchase INNER JOIN purchasedetail ON purchase.sno = purchasedetail.sno Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purchasedetail.Pno1 And Stock.batchno = Purchasedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purchasedetail.Pno1 And Stock.batchno = Purchasedetail.Batchno),0) = (0) GROUP BY purchasedetail.pno1,purchasedetail.batchno"

        ' Transfer-in rows follow the purchase pattern: header date through sno, and rates from
        ' the detail line.
        strsql17 = "SELECT Transferindetail.pno1 As Pno1, Transferindetail.batchno As Batchno, First(Transferin.sdate) AS sdate,First(Transferindetail.Expdate) As Expdate, First(Transferindetail.mrp) AS mrp, First(Transferindetail.purchaserate) AS purchaserate, First(Transferindetail.salerate) AS salerate, First(Transferindetail.netrate) AS netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM Transferin INNER JOIN Transferindetail ON Transferin.sno = Transferindetail.sno Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferindetail.Pno1 And Stock.batchno = Transferindetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferindetail.Pno1 And Stock.batchno = Transferindetail.Batchno),0) = (0) GROUP BY Transferindetail.pno1,Transferindetail.batchno"

        ' Challan rows follow the same pattern, with the header joined on sno and rates read from
        ' the challan detail line.
        strsql16 = "SELECT challandetail.pno1 As Pno1, challandetail.batchno As Batchno, First(challan.sdate) AS sdate,First(Challandetail.Expdate) As Expdate, First(challandetail.mrp) AS mrp, First(challandetail.purchaserate) AS purchaserate, First(challandetail.salerate) AS salerate, First(challandetail.netrate) AS netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM challan INNER JOIN challandetail ON challan.sno = challandetail.sno Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Challandetail.Pno1 And Stock.batchno = Challandetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Challandetail.Pno1 And Stock.batchno = Challandetail.Batchno),0) = (0) GROUP BY challandetail.pno1, challandetail.batchno"

        ' Sale rows join on invno and take mrp, purchase and sale rates from the product master
        ' rather than from the sale line. netrate is the text '0', so it is never empty and later
        ' sets Netrate to zero in any Stock row it creates.
        strsql15 = "SELECT saledetail.pno1 As Pno1, saledetail.batchno As Batchno, First(sale.invdate) AS sdate,First(Saledetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                  "FROM (sale INNER JOIN saledetail ON sale.invno = saledetail.invno) INNER JOIN product ON saledetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Saledetail.Pno1 And Stock.batchno = Saledetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Saledetail.Pno1 And Stock.batchno = Saledetail.Batchno),0) = (0) GROUP BY saledetail.pno1, saledetail.batchno"

        ' Transfer-out follows the sale pattern: invno join, invdate as the date, and rates from
        ' product.
        strsql14 = "SELECT Transferoutdetail.pno1 As Pno1, Transferoutdetail.batchno As Batchno, First(Transferout.invdate) AS sdate,First(Transferoutdetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
              "FROM (Transferout INNER JOIN Transferoutdetail ON Transferout.invno = Transferoutdetail.invno) INNER JOIN product ON Transferoutdetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferoutdetail.Pno1 And Stock.batchno = Transferoutdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Transferoutdetail.Pno1 And Stock.batchno = Transferoutdetail.Batchno),0) = (0) GROUP BY Transferoutdetail.pno1, Transferoutdetail.batchno"

        ' Pack rows use the same invno and product-master pattern as sales.
        strsql13 = "SELECT Packdetail.pno1 As Pno1, Packdetail.batchno As Batchno, First(Pack.invdate) AS sdate,First(Packdetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
              "FROM (Pack INNER JOIN Packdetail ON Pack.invno = Packdetail.invno) INNER JOIN product ON Packdetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packdetail.Pno1 And Stock.batchno = Packdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packdetail.Pno1 And Stock.batchno = Packdetail.Batchno),0) = (0) GROUP BY Packdetail.pno1, Packdetail.batchno"

        ' Sample rows use the same invno and product-master pattern as sales.
        strsql12 = "SELECT Sampledetail.pno1 As Pno1, Sampledetail.batchno As Batchno, First(Sample.invdate) AS sdate,First(Sampledetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
              "FROM (Sample INNER JOIN Sampledetail ON Sample.invno = Sampledetail.invno) INNER JOIN product ON Sampledetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Sampledetail.Pno1 And Stock.batchno = Sampledetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Sampledetail.Pno1 And Stock.batchno = Sampledetail.Batchno),0) = (0) GROUP BY Sampledetail.pno1, Sampledetail.batchno"

        ' Credit rows join header and detail on creditno and use creditdate as the date. Rates
        ' again come from product.
        strsql11 = "SELECT creditdetail.pno1 As Pno1, creditdetail.batchno As Batchno, First(credit.creditdate) AS sdate, First(creditdetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (credit INNER JOIN creditdetail ON credit.creditno = creditdetail.creditno) INNER JOIN product ON creditdetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Creditdetail.Pno1 And Stock.batchno = Creditdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Creditdetail.Pno1 And Stock.batchno = Creditdetail.Batchno),0) = (0) GROUP BY creditdetail.pno1, creditdetail.batchno"

        ' Debit rows join on creditno and read the date from Debit.creditdate, with rates from
        ' product.
        strsql10 = "SELECT Debitdetail.pno1 As Pno1, Debitdetail.batchno As Batchno, First(Debit.creditdate) AS sdate, First(Debitdetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (Debit INNER JOIN Debitdetail ON Debit.Creditno = Debitdetail.creditno) INNER JOIN product ON Debitdetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Debitdetail.Pno1 And Stock.batchno = Debitdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Debitdetail.Pno1 And Stock.batchno = Debitdetail.Batchno),0) = (0) GROUP BY Debitdetail.pno1, Debitdetail.batchno"

        ' Replace-in rows use the creditno join and creditdate, like credit and debit.
        strsql9 = "SELECT replaceindetail.pno1 As Pno1, replaceindetail.batchno As Batchno, First(replacein.creditdate) AS sdate, First(replaceindetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (replacein INNER JOIN replaceindetail ON replacein.creditno = replaceindetail.creditno) INNER JOIN product ON replaceindetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceindetail.Pno1 And Stock.batchno = Replaceindetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceindetail.Pno1 And Stock.batchno = Replaceindetail.Batchno),0) = (0) GROUP BY replaceindetail.pno1, replaceindetail.batchno"

        ' Replace-out rows use the invno join and invdate, like sales.
        strsql8 = "SELECT replaceoutdetail.pno1 As Pno1, replaceoutdetail.batchno As Batchno, First(replaceout.invdate) AS sdate, First(replaceoutdetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
               "FROM (replaceout INNER JOIN replaceoutdetail ON replaceout.invno = replaceoutdetail.invno) INNER JOIN product ON replaceoutdetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceoutdetail.Pno1 And Stock.batchno = Replaceoutdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Replaceoutdetail.Pno1 And Stock.batchno = Replaceoutdetail.Batchno),0) = (0) GROUP BY replaceoutdetail.pno1, replaceoutdetail.batchno"

        ' Shortage here, and surplus, breakage, hold and release below, all repeat the sale shape.
        ' Each uses its own header and detail tables joined on invno, the header invdate and
        ' product-master rates.
        strsql7 = "SELECT Shortagedetail.pno1 As Pno1, Shortagedetail.batchno As Batchno, First(Shortage.invdate) AS sdate,First(Shortagedetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                 "FROM (Shortage INNER JOIN Shortagedetail ON Shortage.invno = Shortagedetail.invno) INNER JOIN product ON Shortagedetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Shortagedetail.Pno1 And Stock.batchno = Shortagedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Shortagedetail.Pno1 And Stock.batchno = Shortagedetail.Batchno),0) = (0) GROUP BY Shortagedetail.pno1, Shortagedetail.batchno"

        strsql6 = "SELECT Surplusdetail.pno1 As Pno1, Surplusdetail.batchno As Batchno, First(Surplus.invdate) AS sdate,First(Surplusdetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (Surplus INNER JOIN Surplusdetail ON Surplus.invno = Surplusdetail.invno) INNER JOIN product ON Surplusdetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Surplusdetail.Pno1 And Stock.batchno = Surplusdetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Surplusdetail.Pno1 And Stock.batchno = Surplusdetail.Batchno),0) = (0) GROUP BY Surplusdetail.pno1, Surplusdetail.batchno"


        strsql5 = "SELECT Breakagedetail.pno1 As Pno1, Breakagedetail.batchno As Batchno, First(Breakage.invdate) AS sdate,First(Breakagedetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (Breakage INNER JOIN Breakagedetail ON Breakage.invno = Breakagedetail.invno) INNER JOIN product ON Breakagedetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Breakagedetail.Pno1 And Stock.batchno = Breakagedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Breakagedetail.Pno1 And Stock.batchno = Breakagedetail.Batchno),0) = (0) GROUP BY Breakagedetail.pno1, Breakagedetail.batchno"

        strsql4 = "SELECT Holddetail.pno1 As Pno1, Holddetail.batchno As Batchno, First(Hold.invdate) AS sdate,First(Holddetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (Hold INNER JOIN Holddetail ON Hold.invno = Holddetail.invno) INNER JOIN product ON Holddetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Holddetail.Pno1 And Stock.batchno = Holddetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Holddetail.Pno1 And Stock.batchno = Holddetail.Batchno),0) = (0) GROUP BY Holddetail.pno1, Holddetail.batchno"

        strsql3 = "SELECT Releasedetail.pno1 As Pno1, Releasedetail.batchno As Batchno, First(Release.invdate) AS sdate,First(Releasedetail.Expdate) As Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (Release INNER JOIN Releasedetail ON Release.invno = Releasedetail.invno) INNER JOIN product ON Releasedetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Releasedetail.Pno1 And Stock.batchno = Releasedetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Releasedetail.Pno1 And Stock.batchno = Releasedetail.Batchno),0) = (0) GROUP BY Releasedetail.pno1, Releasedetail.batchno"

        ' Sales-return lines are matched to a sale header whose invno equals the return line's
        ' creditno, so the date taken is that sale invoice's date.
        strsql2 = "SELECT salesreturndetail.pno1 As Pno1, salesreturndetail.batchno As Batchno, First(sale.invdate) AS sdate, First(salesreturndetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (sale INNER JOIN salesreturndetail ON sale.invno = salesreturndetail.creditno) INNER JOIN product ON salesreturndetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Salesreturndetail.Pno1 And Stock.batchno = Salesreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Salesreturndetail.Pno1 And Stock.batchno = Salesreturndetail.Batchno),0) = (0) GROUP BY salesreturndetail.pno1, salesreturndetail.batchno"

        ' Transfer-out return lines are matched to a transfer-out header whose invno equals the
        ' line's creditno.
        strsql1 = "SELECT toutreturndetail.pno1 As Pno1, toutreturndetail.batchno As Batchno, First(transferout.invdate) AS sdate, First(toutreturndetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (transferout INNER JOIN toutreturndetail ON transferout.invno = toutreturndetail.creditno) INNER JOIN product ON toutreturndetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Toutreturndetail.Pno1 And Stock.batchno = Toutreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Toutreturndetail.Pno1 And Stock.batchno = Toutreturndetail.Batchno),0) = (0) GROUP BY toutreturndetail.pno1, toutreturndetail.batchno"

        ' Transfer-in return lines are matched to a transfer-in header whose sno equals the line's
        ' creditno, and take that header's sdate.
        strsql = "SELECT TinReturnDetail.pno1 As Pno1, TinReturnDetail.batchno As Batchno, First(transferin.sdate) AS sdate, First(TinReturnDetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (transferin INNER JOIN TinReturnDetail ON transferin.sno = TinReturnDetail.creditno) INNER JOIN product ON TinReturnDetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Tinreturndetail.Pno1 And Stock.batchno = Tinreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Tinreturndetail.Pno1 And Stock.batchno = Tinreturndetail.Batchno),0) = (0) GROUP BY TinReturnDetail.pno1, TinReturnDetail.batchno"

        ' Purchase-return lines are matched to a purchase header whose sno equals the line's
        ' creditno.
        strsql22 = "SELECT PurReturnDetail.pno1 As Pno1, PurReturnDetail.batchno As Batchno, First(purchase.sdate) AS sdate, First(PurReturnDetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (purchase INNER JOIN PurReturnDetail ON purchase.sno = PurReturnDetail.creditno) INNER JOIN product ON PurReturnDetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purreturndetail.Pno1 And Stock.batchno = Purreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Purreturndetail.Pno1 And Stock.batchno = Purreturndetail.Batchno),0) = (0) GROUP BY PurReturnDetail.pno1, PurReturnDetail.batchno"

        ' Pack-return lines are matched to a pack header whose invno equals the line's creditno.
        strsql23 = "SELECT PackReturnDetail.pno1 As Pno1, PackReturnDetail.batchno As Batchno, First(pack.invdate) AS sdate, First(PackReturnDetail.expdate) AS Expdate, First(product.mrp) AS mrp, First(product.purchaserate) AS purchaserate, First(product.salerate) AS salerate,'0' As netrate,0 as instrate,0 as traderate,0 as discount,'' as scheme,0 as excise " & _
                "FROM (pack INNER JOIN PackReturnDetail ON pack.invno = PackReturnDetail.creditno) INNER JOIN product ON PackReturnDetail.pno1 = product.pno1 Where iif((Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packreturndetail.Pno1 And Stock.batchno = Packreturndetail.Batchno)<>null,(Select Count(Stock.Pno1) From Stock Where Stock.Pno1 = Packreturndetail.Pno1 And Stock.batchno = Packreturndetail.Batchno),0) = (0) GROUP BY PackReturnDetail.pno1, PackReturnDetail.batchno"

        ' UNION drops only rows that are identical in all thirteen columns. The same pair arriving
        ' from two sources with a different date or rate therefore stays as two rows. Order By
        ' Pno1,Batchno places such rows next to each other, which the b and c key check depends
        ' on. Rows that tie on the pair have no set order, so which source's values reach Stock is
        ' not fixed.
        a = strsql24 & " UNION " & strsql18 & " UNION " & strsql17 & " UNION " & strsql16 & " UNION " & strsql15 & " UNION " & strsql14 & " UNION " & strsql13 & " UNION " & strsql12 & " UNION " & strsql11 & " UNION " & strsql10 & " UNION " & strsql9 & " UNION " & strsql8 & " UNION " & strsql7 & " UNION " & strsql6 & " UNION " & strsql5 & " UNION " & strsql4 & " UNION " & strsql3 & " UNION " & strsql2 & " UNION " & strsql1 & " UNION " & strsql & " UNION " & strsql22 & " UNION " & strsql23 & " Order By Pno1,Batchno"

        ' A static cursor is used so that RecordCount returns the real number of rows; an ADO
        ' forward-only cursor reports -1.
        Rs3.Open(a, cnn1, ADODB.CursorTypeEnum.adOpenStatic)
        rcount = Rs3.RecordCount
        ' When the union returns no rows, the loop is skipped, but the recordset and connection
        ' are still closed below.
        If rcount > 0 Then

            While Rs3.EOF = False
                ' Rows with a null or empty batch are skipped entirely and leave b unchanged.
                ' AndAlso stops evaluation after IsDBNull, so the comparison with "" never sees
                ' DBNull.
                If Not IsDBNull(Rs3.Fields("Batchno").Value) AndAlso Rs3.Fields("Batchno").Value <> "" Then
                    ' The product number is turned into text here so it can be used in the key and
                    ' later passed through Val.
                    If Rs3.Fields("Pno1").Value <> "" Then
                        strpno1 = Rs3.Fields("Pno1").Value
                    Else
                        strpno1 = ""
                    End If
                    If Rs3.Fields("Batchno").Value <> "" Then
                        strbatch = Rs3.Fields("Batchno").Value
                    Else
                        strbatch = ""
                    End If
                    ' The key is Pno1 text, a separator, then the batch, so different pairs never
                    ' give the same key.
                    c = strpno1 & vbNullChar & strbatch
                    ' For example, if pair 12/B7 arrives from both purchase and sale, the first
                    ' row gives c = "12" & vbNullChar & "B7", which differs from b, so it is
                    ' checked. The second row produces the same key and goes straight on, without
                    ' querying Stock again.
                    If c <> b Then

                        ' Val turns the product text into a number: "12" gives 12, and text that
                        ' does not start with a digit gives 0. The batch is trimmed on both sides,
                        ' so a stored "B7 " matches "B7". Single quotes are doubled, so batch A'1
                        ' is sent as 'A''1'.
                        Rs4.Open("Select * From Stock Where Pno1 = (" & Val(strpno1) & ") And Ltrim(Rtrim(Batchno)) = '" & Replace(LTrim(RTrim(strbatch)), "'", "''") & "'", cnn1, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                        rcount = Rs4.RecordCount
                        ' This lookup, not the union query, is what decides whether a Stock row is
                        ' added. A pair that already has any matching row is left alone.
                        If rcount = 0 Then
                            Rs4.AddNew()
                            Rs4.Fields("Pno1").Value = Val(strpno1)
                            ' The batch is stored exactly as the source row holds it, without
                            ' trimming. The lookup above compares trimmed values.
                            Rs4.Fields("Batchno").Value = Rs3.Fields("Batchno").Value
                            ' Each optional value is copied only when it is not empty; otherwise
                            ' the Stock column keeps whatever the table gives a new row. For
                            ' instance, an opening-stock pair has sdate '', so Entdate stays
                            ' unset.
                            If Rs3.Fields("Expdate").Value <> "" Then
                                Rs4.Fields("Expdate").Value = Rs3.Fields("Expdate").Value
                            End If
                            If Rs3.Fields("Mrp").Value <> "" Then
                                Rs4.Fields("Mrp").Value = Rs3.Fields("Mrp").Value
                            End If
                            If Rs3.Fields("Purchaserate").Value <> "" Then
                                Rs4.Fields("Purchaserate").Value = Rs3.Fields("Purchaserate").Value
                            End If
                            If Rs3.Fields("Salerate").Value <> "" Then
                                Rs4.Fields("Salerate").Value = Rs3.Fields("Salerate").Value
                            End If
                            If Rs3.Fields("Netrate").Value <> "" Then
                                Rs4.Fields("Netrate").Value = Rs3.Fields("Netrate").Value
                            End If
                            ' The source date column, sdate, is written to the Stock column named
                            ' Entdate.
                            If Rs3.Fields("Sdate").Value <> "" Then
                                Rs4.Fields("Entdate").Value = Rs3.Fields("Sdate").Value
                            End If
                            If Rs3.Fields("instrate").Value <> "" Then
                                Rs4.Fields("instrate").Value = Rs3.Fields("instrate").Value
                            End If
                            If Rs3.Fields("traderate").Value <> "" Then
                                Rs4.Fields("traderate").Value = Rs3.Fields("traderate").Value
                            End If
                            If Rs3.Fields("discount").Value <> "" Then
                                Rs4.Fields("discount").Value = Rs3.Fields("discount").Value
                            End If
                            If Rs3.Fields("scheme").Value <> "" Then
                                Rs4.Fields("scheme").Value = Rs3.Fields("scheme").Value
                            End If
                            If Rs3.Fields("excise").Value <> "" Then
                                Rs4.Fields("excise").Value = Rs3.Fields("excise").Value
                            End If
                            ' Update writes the new row through Rs4, and only then is the added
                            ' count raised.
                            Rs4.Update()
                            Code1 = Code1 + 1
                        End If
                        ' Rs4 is closed after every lookup, whether or not a row was added, so it
                        ' can be opened again for the next new pair.
                        Rs4.Close()

                    End If
                    ' b is set even when no row was inserted, so later rows of the same pair are
                    ' skipped instead of being checked again.
                    b = strpno1 & vbNullChar & strbatch
                End If
                ' MoveNext runs for every row, including skipped ones, so the loop always advances
                ' toward EOF.
                Rs3.MoveNext()

            End While

        End If
        ' The recordset is closed before the connection it depends on.
        Rs3.Close()
        cnn1.Close()
    End Sub
End Class
