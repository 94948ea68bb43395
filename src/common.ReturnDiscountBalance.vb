' Computes a party's running balance over a date range. It adds the party's opening balance, its
' ledger debits and six discount sums, then subtracts its ledger credits and two transfer discount
' sums. Every figure comes from an ADODB recordset opened on the shared connection G_Con. The
' party row supplies the year start and the opening amounts. Each SUM query that matches no rows
' gives null, which is counted as zero. The result is then rounded to two decimals.
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Constants
Imports ADOX
Imports ADODB

Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.IO.File


Partial Module common
    ''' <summary>
    ''' acc is the party code, and cdtt and cdtt2 are the start and end of the range. With no
    ''' declared return type the function returns Object: Nothing when the party is missing, a
    ''' Double from the early exit, and the string from the final Format otherwise.
    ''' </summary>
    Public Function ReturnDiscountBalance(ByRef acc As Integer, ByRef cdtt As Date, ByRef cdtt2 As Date)
        ' With Resume Next, a runtime error in any query or field read does not stop the function,
        ' and execution continues at the following statement.
        On Error Resume Next
        Dim ob As Double
        Dim nb As Double
        Dim tsd As Double
        Dim tsad As Double
        Dim wd As Double
        Dim pd As Double
        Dim dndn As Double
        Dim cncn As Double
        Dim ddd As Double
        Dim ccc As Double
        Dim rin, ree, rga As New ADODB.Recordset
        Dim jin, jee, jga As New ADODB.Recordset
        Dim fin, fee, fga As New ADODB.Recordset
        Dim bin, bee, bga As New ADODB.Recordset
        Dim mfrom, mto As Integer
        Dim rfromtot, rtotot, mfromtot, mtotot, vfromtot, vtotot, jfromtot As Double
        Dim jtotot, ffromtot, ftotot, bfromtot, btotot As Double, vatyes, vatnot, ssc As Recordset
        Dim ssd As Recordset
        Dim ssw As Recordset
        Dim sst As Recordset
        Dim ssa As Recordset, ssb As Recordset
        Dim ssbb As Recordset, mfss As Recordset
        Dim mfas As Recordset
        Dim st As String, pr As New ADODB.Recordset
        Dim disc As Double, rec As Double, drbalforyear As Double
        Dim fdate As Date, tdate As Date, dt As Date
        ssc = New ADODB.Recordset
        ssd = New ADODB.Recordset
        ssw = New ADODB.Recordset
        sst = New ADODB.Recordset
        ssa = New ADODB.Recordset
        ssb = New ADODB.Recordset
        ssbb = New ADODB.Recordset
        mfss = New ADODB.Recordset
        mfas = New ADODB.Recordset
        rec = 0
        disc = 0
        drbalforyear = 0
        nb = 0
        ob = 0
        cncn = 0
        dndn = 0
        ccc = 0
        ddd = 0
        If pr.State = 1 Then pr.Close()
        ' The party code is concatenated straight into the SQL as an integer.
        st = "select * from party where pcode=" & acc
        ' Cursor type 3 is a static cursor, so RecordCount below holds the real row count rather
        ' than -1.
        pr.Open(st, G_Con, 3, -1)
        ' An unknown party code leaves the function before any return value is assigned.
        If pr.RecordCount <= 0 Then
            Exit Function
        End If
        tdate = cdtt2
        fdate = pr.Fields("yearfrom").Value
        ' The opening balance is debit minus credit. For example, a dropening of 500 and a
        ' cropening of 200 give 300.
        drbalforyear = Val(pr.Fields("dropening").Value) - Val(pr.Fields("cropening").Value)
        ' If the financial year starts after the end date, only the opening difference is returned
        ' and no transactions are read.
        If fdate > cdtt2 Then
            ReturnDiscountBalance = drbalforyear
            Exit Function
        Else
            ' The range start is replaced by cdtt, so yearfrom is used only for the check above,
            ' not as the start of the queries.
            fdate = cdtt
            Dim tns As String

            ' Both branches pick the same column, so tns is cashdiscount for every party.
            If acc = 9 Then
                tns = "cashdiscount"
            Else
                tns = "cashdiscount"
            End If

            ' These recordsets were just created, so the closes only guard against reopening an
            ' open recordset.
            If sst.State = 1 Then sst.Close()
            If ssd.State = 1 Then ssd.Close()
            If ssc.State = 1 Then ssc.Close()
            If ssb.State = 1 Then ssb.Close()
            If ssa.State = 1 Then ssa.Close()
            If ssw.State = 1 Then ssw.Close()
            ' The dates are written in the month-first form Access expects, so 5 March 2024
            ' becomes #03-05-2024#. Between includes both ends. Unlike the ledger queries below,
            ' these six discount sums are not filtered by pcode.
            sst.Open("Select sum(sale." & tns & ") As billtot from  sale where invdate " &
            "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "# " _
            , G_Con, 3, -1)
            ' Purchase and transferin rows use the cashdiscountamount column and the sdate field.
            ' Sale, transferout and wholesale use the tns column and invdate.
            ssd.Open("Select sum(purchase.cashdiscountamount) As billtot from  purchase where sdate " &
            "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "# " _
            , G_Con, 3, -1)

            ' Transfers and credits are counted only when postinginaccount is True. Sales,
            ' purchases and wholesale rows are counted whatever that flag says.
            ssc.Open("Select sum(transferout." & tns & ") As billtot from  transferout where invdate " &
            "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "# And postinginaccount = True" _
                                                   , G_Con, 3, -1)

            ssb.Open("Select sum(transferin.cashdiscountamount) As billtot from  transferin where sdate " &
            "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "# And postinginaccount = True" _
                                                   , G_Con, 3, -1)

            ssa.Open("Select sum(wholesale." & tns & ") As billtot from  wholesale where invdate " &
            "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#" _
                  , G_Con, 3, -1)
            ssw.Open("Select sum(credit.cashdiscountamt) As billtot from  credit where creditdate " &
            "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "# And postinginaccount = True" _
            , G_Con, 3, -1)

            ' SUM over no rows gives null, so each total falls back to zero. Otherwise Format
            ' rounds it to two decimals and the string converts back to Double, for example
            ' 1234.567 becomes 1234.57.
            If IsDBNull(sst.Fields("billtot").Value) Then
                disc = 0
            Else
                disc = Format(sst.Fields("billtot").Value, "#########0.00")
            End If
            If IsDBNull(ssa.Fields("billtot").Value) Then
                dndn = 0
            Else
                dndn = Format(ssa.Fields("billtot").Value, "#########0.00")
            End If
            If IsDBNull(ssc.Fields("billtot").Value) Then
                cncn = 0
            Else
                cncn = Format(ssc.Fields("billtot").Value, "##########0.00")
            End If
            If IsDBNull(ssw.Fields("billtot").Value) Then
                ddd = 0
            Else
                ddd = Format(ssw.Fields("billtot").Value, "##########0.00")
            End If
            If IsDBNull(ssd.Fields("billtot").Value) Then
                ccc = 0
            Else
                ccc = Format(ssd.Fields("billtot").Value, "#########0.00")
            End If
            If IsDBNull(ssb.Fields("billtot").Value) Then
                nb = 0
            Else
                nb = Format(ssb.Fields("billtot").Value, "#########0.00")
            End If

            ' These four totals are never given another value here, so they enter the final sum as
            ' zero.
            tsd = 0
            tsad = 0
            wd = 0
            pd = 0

            mfrom = 0
            mto = 0
            If mfss.State = 1 Then mfss.Close()
            If mfas.State = 1 Then mfas.Close()
            If rin.State = 1 Then rin.Close()
            If ree.State = 1 Then ree.Close()
            If rga.State = 1 Then rga.Close()
            If fin.State = 1 Then fin.Close()
            If fee.State = 1 Then fee.Close()
            If fga.State = 1 Then fga.Close()
            If jin.State = 1 Then jin.Close()
            If jee.State = 1 Then jee.Close()
            If jga.State = 1 Then jga.Close()

            ' Each ledger pair splits into a credit sum and a debit sum. The subquery picks the
            ' header numbers whose mdate falls in the range, and the outer query sums that party's
            ' detail lines. Str adds a leading space to a positive number, as in Str(9) = " 9",
            ' which LTrim removes.
            mfss.Open("Select sum(moneydetail.cramount) As mfromtot from  moneydetail where mno In (Select money.mno from  [money] where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                                                   , G_Con, 3, -1)

            mfas.Open("Select sum(moneydetail.dramount) As mtotot from  moneydetail where mno In (Select money.mno from  [money] where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                                                   , G_Con, 3, -1)

            ' The voucher, journal, footer and mjournal queries repeat the money pattern. In each,
            ' cramount feeds a "from" total that is subtracted and dramount feeds a "to" total
            ' that is added.
            rga.Open("Select sum(voucherdetail.cramount) As vfromtot from  voucherdetail where mno In (Select voucher.mno from  voucher where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)

            ree.Open("Select sum(voucherdetail.dramount) As vtotot from  voucherdetail where mno In (Select voucher.mno from  voucher where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)
            jga.Open("Select sum(journaldetail.cramount) As vfromtot from  journaldetail where mno In (Select journal.mno from  journal where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)

            jin.Open("Select sum(journaldetail.dramount) As vtotot from  journaldetail where mno In (Select journal.mno from  journal where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)

            ' The footer subquery reads mdate from footerdetail itself rather than from a separate
            ' header table.
            fga.Open("Select sum(footerdetail.cramount) As vfromtot from  footerdetail where mno In (Select footerdetail.mno from  footerdetail where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)
            fin.Open("Select sum(footerdetail.dramount) As vtotot from  footerdetail where mno In (Select footerdetail.mno from  footerdetail where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)
            bga.Open("Select sum(mjournaldetail.cramount) As vfromtot from  mjournaldetail where mno In (Select mjournal.mno from  mjournal where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)

            bin.Open("Select sum(mjournaldetail.dramount) As vtotot from  mjournaldetail where mno In (Select mjournal.mno from  mjournal where mdate " &
              "between #" & VB.Format(fdate, "MM-dd-yyyy") & "# And #" & VB.Format(tdate, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)) _
                             , G_Con, 3, -1)

            ' The money sums are read through the aliases mfromtot and mtotot, but they are stored
            ' in rfromtot and rtotot, which the final formula uses.
            If IsDBNull(mfss.Fields("mfromtot").Value) Then
                rfromtot = 0
            Else
                rfromtot = Format(mfss.Fields("mfromtot").Value, "#########0.00")
            End If
            If IsDBNull(rga.Fields("vfromtot").Value) Then
                vfromtot = 0
            Else
                vfromtot = Format(rga.Fields("vfromtot").Value, "##########0.00")
            End If
            If IsDBNull(mfas.Fields("mtotot").Value) Then
                rtotot = 0
            Else
                rtotot = Format(mfas.Fields("mtotot").Value, "#########0.00")
            End If
            If IsDBNull(ree.Fields("vtotot").Value) Then
                vtotot = 0
            Else
                vtotot = Format(ree.Fields("vtotot").Value, "#########0.00")
            End If
            ' The journal, footer and mjournal recordsets reuse the aliases vfromtot and vtotot.
            ' Each value is read from its own recordset, so the names do not clash.
            If IsDBNull(jga.Fields("vfromtot").Value) Then
                jfromtot = 0
            Else
                jfromtot = Format(jga.Fields("vfromtot").Value, "#########0.00")
            End If
            If IsDBNull(jin.Fields("vtotot").Value) Then
                jtotot = 0
            Else
                jtotot = Format(jin.Fields("vtotot").Value, "#########0.00")
            End If
            If IsDBNull(fga.Fields("vfromtot").Value) Then
                ffromtot = 0
            Else
                ffromtot = Format(fga.Fields("vfromtot").Value, "########0.00")
            End If
            If IsDBNull(fin.Fields("vtotot").Value) Then
                ftotot = 0
            Else
                ftotot = Format(fin.Fields("vtotot").Value, "#########0.00")
            End If

            If IsDBNull(bga.Fields("vfromtot").Value) Then
                bfromtot = 0
            Else
                bfromtot = Format(bga.Fields("vfromtot").Value, "#########0.00")
            End If
            If IsDBNull(bin.Fields("vtotot").Value) Then
                btotot = 0
            Else
                btotot = Format(bin.Fields("vtotot").Value, "#########0.00")
            End If

            ' The sum adds the debits, the opening balance and the discounts from sale (disc),
            ' wholesale (dndn), credit (ddd) and purchase (ccc). It subtracts the credits,
            ' transferout (cncn) and transferin (nb) discounts, and ob, which stays zero. For
            ' example, an opening of 300, debits of 1000, a sale discount of 50, credits of 400
            ' and a transferout discount of 20 give 930.
            ReturnDiscountBalance = Val(rtotot) + Val(vtotot) + Val(jtotot) + Val(ftotot) + Val(btotot) + Val(drbalforyear) _
            + Val(tsd) + Val(disc) + Val(dndn) + Val(ddd) + Val(ccc) - (Val(rfromtot) + Val(vfromtot) + Val(jfromtot) + Val(ffromtot) + Val(bfromtot) + Val(tsad) + Val(pd) + Val(wd) + Val(cncn) + Val(nb) + Val(ob))
            ' Format returns a string, so the Object return value becomes text such as "930.00"
            ' rather than a number.
            ReturnDiscountBalance = Format(ReturnDiscountBalance, "#########0.00")
        End If
    End Function
End Module
