' Works out an account's balance as of a date from a copy of the accounting database.
' DataForReturnBalance opens the database named by the file name, loads the party, company and
' opening-stock tables and the invoice, transfer, note and ledger-detail tables into one DataSet,
' then closes the connection. xReturnBalance reads only that DataSet, so one load can serve many
' balance queries. SumOf adds computed columns to the loaded tables, which keep them afterwards.
' Both routines carry on past errors statement by statement.
Imports ADODB
Imports System.Data.OleDb
Imports pmsIntegration
Partial Module common
#Region "Declarations"

#End Region
    Function DataForReturnBalance(ByVal fileName As String) As DataSet
        ' With Resume Next, a failed open or query skips only that statement. A table whose fill
        ' fails is still added, empty, and the caller gets whatever did load.
        On Error Resume Next
        Dim sqlstr As String
        Dim ds As New DataSet
        Dim cn As New OleDbConnection
        ' Backslashes are stripped from the file name before mpReturnDynamicConstr builds the
        ' connection string, using the module-level databaseType.
        cn.ConnectionString = mpReturnDynamicConstr(fileName.Replace("\", ""), databaseType)
        cn.Open()
        Dim dt As New DataTable

        Dim da As New OleDbDataAdapter

        ' Only the first company row is read later, for its yearfrom date.
        sqlstr = "Select * from company"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("company")
        da.Fill(ds.Tables("company"))
        da.Dispose()

        sqlstr = "Select pcode,dropening,cropening,accounttype from party"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("Party")
        da.Fill(ds.Tables("Party"))
        da.Dispose()
        sqlstr = "select quantity,quantityfree,purchaserate from prodstockopening"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("ProdStockOpening")
        da.Fill(ds.Tables("ProdStockOpening"))
        da.Dispose()

        sqlstr = "select invdate, pcode,gross,total,prodwisediscount from sale"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("sale")
        da.Fill(ds.Tables("sale"))
        da.Dispose()

        sqlstr = "select invdate, pcode,gross,postinginaccount,total,prodwisediscount from transferout"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("transferout")
        da.Fill(ds.Tables("transferout"))
        da.Dispose()

        ' Purchase and transfer-in dates are aliased to invdate, like the other date columns, so
        ' every transaction table shares one date column name.
        sqlstr = "select sdate as invdate, pcode,invamt,total,exciseamt,kotamt,proddis,otheradj from purchase"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("purchase")
        da.Fill(ds.Tables("purchase"))
        da.Dispose()
        sqlstr = "select sdate as invdate, pcode,invamt,postinginaccount,total,exciseamt,kotamt,proddis from transferin"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("transferin")
        da.Fill(ds.Tables("transferin"))
        da.Dispose()

        sqlstr = "select creditdate as invdate, pcode,gross,postinginaccount,amount,lessdiscount from credit"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("credit")
        da.Fill(ds.Tables("credit"))
        da.Dispose()

        sqlstr = "select creditdate as invdate, pcode,gross,postinginaccount,amount,lessdiscount from debit"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("debit")
        da.Fill(ds.Tables("debit"))
        da.Dispose()
        sqlstr = "select cramount,dramount,pcode,mdate as invdate from moneydetail"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("moneydetail")
        da.Fill(ds.Tables("moneydetail"))
        da.Dispose()

        sqlstr = "select cramount,dramount,pcode,mdate as invdate from voucherdetail"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("voucherdetail")
        da.Fill(ds.Tables("voucherdetail"))
        da.Dispose()

        sqlstr = "select cramount,dramount,pcode,mdate as invdate from journaldetail"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("journaldetail")
        da.Fill(ds.Tables("journaldetail"))
        da.Dispose()
        sqlstr = "select cramount,dramount,pcode,mdate as invdate from mjournaldetail"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("mjournaldetail")
        da.Fill(ds.Tables("mjournaldetail"))
        da.Dispose()
        sqlstr = "select cramount,dramount,pcode,mdate as invdate from footerdetail"
        da = New OleDbDataAdapter(sqlstr, cn)
        ds.Tables.Add("footerdetail")
        da.Fill(ds.Tables("footerdetail"))
        da.Dispose()
        ' The DataSet holds disconnected copies, so the connection can close before any balance is
        ' computed.
        cn.Close()
        DataForReturnBalance = ds
    End Function
    ''' <summary>
    ''' Returns 0 when the account has no party row. It returns the opening figure when cdtt falls
    ''' on or before the year start. Otherwise it returns the opening figure plus debit-side totals
    ''' minus credit-side totals.
    ''' </summary>
    Public Function xReturnBalance(ByVal ds As DataSet, ByVal acc As Integer, ByVal cdtt As Date) As Double
        ' Every failed statement is skipped. This is why Amt is reset to 0 before each sum: a
        ' failing sum then contributes 0 rather than the previous total.
        On Error GoTo LocalErr
        Dim atype As Integer
        Dim sdate, todate1 As Date
        Dim Sale, ClosingStock, FreeFromRte, TransferIn, TransferOut, DebitNote, CreditNote As Double
        Dim SalesSchRate, PurchaseSchRate, Purchase As Double
        Dim SaleVoucher, TransportCharge, AirCartage As Double
        Dim TaxRate, Retention, AverageRate As Double
        Dim Discount, BonusDiscount As Double
        Dim Voucher, PaymentAmount, InterestAmount, RetailDiscount, ReceiptAmount As Double

        Dim sql As String
        xReturnBalance = 0
        Sale = 0
        ClosingStock = 0
        Dim o As DataRow()

        ' Only the first matching party row is used.
        o = ds.Tables("Party").Select("pcode=" + acc.ToString)
        If o.Length = 0 Then
            Exit Function
        End If
        atype = CInt(o(0).Item("accounttype"))
        todate1 = cdtt.AddDays(-1)
        ' If the company table has no rows, the assignment is skipped and sdate keeps Date's
        ' default minimum value. The early return below is then never taken.
        sdate = ds.Tables("company").Rows(0)("yearfrom")
        ' Opening balance is debit opening minus credit opening, e.g. 1000 - 200 = 800.
        ClosingStock = CDbl(o(0)("dropening") - o(0)("cropening"))
        If acc = 4 Then
            ' The empty filter values every opening-stock row. The table was added as
            ' "ProdStockOpening"; DataSet name lookup ignores case when only one table matches.
            ClosingStock = ClosingStock + Val(SumOf(ds.Tables("prodstockopening"), "(quantity+quantityfree) *purchaserate", "").ToString)
        End If
        ' Any date up to the year start returns the opening figure alone.
        If sdate >= cdtt Then
            xReturnBalance = ClosingStock
            Exit Function
        End If
        Dim Amt As Double = 0
        sql = " invdate>#" & Format(sdate.AddDays(-1), "yyyy-MM-dd") & "# and invdate<#" & Format(todate1.AddDays(1), "yyyy-MM-dd") & "# "
        ' Trading totals apply only to account types 1 and 2. Transfers and notes count only rows
        ' flagged postinginaccount; all sums here filter by account, not by date.
        If o(0).Item("accounttype") = 1 Or o(0).Item("accounttype") = 2 Then
            ' Compute yields DBNull when no row matches. Its ToString is empty, and Val of an
            ' empty string is 0.
            Amt = Val(ds.Tables("sale").Compute("sum(gross)", "pcode=" + acc.ToString).ToString)
            Sale = Amt
            Amt = 0
            Amt = Val(ds.Tables("transferout").Compute("sum(gross)", "pcode=" + acc.ToString + " and postinginaccount = true").ToString)
            TransferOut = Amt
            Amt = 0
            Amt = Val(ds.Tables("purchase").Compute("sum(invamt)", "pcode=" + acc.ToString).ToString)
            Purchase = Amt
            Amt = 0
            Amt = Val(ds.Tables("transferin").Compute("sum(invamt)", "pcode=" + acc.ToString + " and postinginaccount = true").ToString)
            TransferIn = Amt
            Amt = 0
            Amt = Val(ds.Tables("credit").Compute("sum(gross)", "pcode=" + acc.ToString + " and postinginaccount = true").ToString)
            CreditNote = Amt
            Amt = 0
            Amt = Val(ds.Tables("debit").Compute("sum(gross)", "pcode=" + acc.ToString + " and postinginaccount = true").ToString)
            DebitNote = Amt
        End If
        TaxRate = 0
        AverageRate = 0
        ' Fixed account codes 2, 6, 7 and 3 add their own net-amount sums, using SumOf for
        ' multi-column expressions.
        If acc = 2 Then
            Amt = 0
            Amt = Val(SumOf(ds.Tables("purchase"), "(total+exciseamt+kotamt)-proddis", "pcode=2").ToString)
            TaxRate = Amt
            Amt = 0
            Amt = Val(SumOf(ds.Tables("transferin"), "(total+exciseamt+kotamt)-proddis", "pcode=2  and postinginaccount = true ").ToString)
            AirCartage = Amt
        ElseIf acc = 6 Then
            Amt = 0
            Amt = Val(SumOf(ds.Tables("debit"), "amount-lessdiscount", "pcode=6  and postinginaccount = true ").ToString)
            Discount = Amt
            Amt = 0
            Amt = Val(ds.Tables("purchase").Compute("sum(otheradj)", "pcode=6").ToString)
            ' Takes the absolute value of the adjustment sum, e.g. -150 becomes 150, before adding
            ' it to Discount.
            If Amt > 0 Then
            Else
                Amt = Amt * -1
            End If
            Discount = Discount + Amt

        ElseIf acc = 7 Then
            Amt = 0
            Amt = Val(SumOf(ds.Tables("credit"), "amount - lessdiscount", "pcode=7  and postinginaccount = true ").ToString)
            BonusDiscount = Amt
        ElseIf acc = 3 Then
            Amt = 0
            Amt = Val(SumOf(ds.Tables("sale"), "total-prodwisediscount", "pcode=3").ToString)
            AverageRate = Amt
            Amt = 0
            Amt = Val(SumOf(ds.Tables("transferout"), "total-prodwisediscount", "pcode=3  and postinginaccount = true ").ToString)
            RetailDiscount = Amt
        End If

        ' Ledger-detail credits and debits are summed for every account, whatever its type.
        Amt = 0
        Amt = Val(ds.Tables("moneydetail").Compute("sum(cramount)", "pcode=" + acc.ToString).ToString)
        ReceiptAmount = Amt
        Amt = 0
        Amt = Val(ds.Tables("moneydetail").Compute("sum(dramount)", "pcode=" + acc.ToString).ToString)
        PaymentAmount = Amt
        Amt = 0
        Amt = Val(ds.Tables("voucherdetail").Compute("sum(cramount)", "pcode=" + acc.ToString).ToString)
        InterestAmount = Amt
        Amt = 0
        Amt = Val(ds.Tables("voucherdetail").Compute("sum(dramount)", "pcode=" + acc.ToString).ToString)
        Voucher = Amt
        Amt = 0
        Amt = Val(ds.Tables("journaldetail").Compute("sum(cramount)", "pcode=" + acc.ToString).ToString)
        SaleVoucher = Amt
        Amt = 0
        Amt = Val(ds.Tables("journaldetail").Compute("sum(dramount)", "pcode=" + acc.ToString).ToString)
        TransportCharge = Amt
        Amt = 0
        Amt = Val(ds.Tables("footerdetail").Compute("sum(cramount)", "pcode=" + acc.ToString).ToString)
        Retention = Amt
        Amt = 0
        Amt = Val(ds.Tables("footerdetail").Compute("sum(dramount)", "pcode=" + acc.ToString).ToString)
        SalesSchRate = Amt
        Amt = 0
        Amt = Val(ds.Tables("mjournaldetail").Compute("sum(cramount)", "pcode=" + acc.ToString).ToString)
        PurchaseSchRate = Amt
        Amt = 0
        Amt = Val(ds.Tables("mjournaldetail").Compute("sum(dramount)", "pcode=" + acc.ToString).ToString)
        FreeFromRte = Amt

        ' Debit-side amounts add and credit-side amounts subtract. For example, an opening of 800
        ' with moneydetail debits of 300 and credits of 100, and nothing else, gives 800 + 300 -
        ' 100 = 1000.
        xReturnBalance = PaymentAmount + Voucher + TransportCharge + SalesSchRate + FreeFromRte + Sale + TransferOut + ClosingStock + DebitNote + TaxRate + AirCartage + BonusDiscount - (ReceiptAmount + InterestAmount + SaleVoucher + Retention + PurchaseSchRate + Purchase + TransferIn + RetailDiscount + AverageRate + CreditNote + Discount)
        Exit Function
LocalErr:
        ' Reached from any error. Execution resumes after the failing statement, so the result
        ' reflects whatever sums succeeded.
        Resume Next
    End Function

    ''' <summary>
    ''' The sum of an expression over the rows the filter selects. DataTable.Compute sums a single
    ''' column, so the expression is first given a column of its own, named after it.
    ''' </summary>
    Private Function SumOf(ByVal t As DataTable, ByVal expression As String, ByVal filter As String) As Object
        ' The column is named after its own expression text, so a later call with the same
        ' expression reuses it instead of adding a duplicate.
        If Not t.Columns.Contains(expression) Then t.Columns.Add(expression, GetType(Double), expression)
        ' The name is bracketed because it contains operators and spaces. A DBNull result means no
        ' row passed the filter.
        Return t.Compute("sum([" & expression & "])", filter)
    End Function

End Module
