' Works out an account's balance as it stood at the start of a given date, from its opening
' figures plus postings dated between the company's year start and the previous day. The one
' function reads the company and party rows first. It then sums party-level trade documents for
' account types 1 and 2, and company-wide document totals for account codes 2, 3, 6 and 7. It also
' sums the credit and debit sides of five ledger tables for any account, all through the shared
' connection G_Con. Every sum is rounded to two decimals and folded into one signed figure, with
' debits added and credits subtracted.
Partial Module common

    ''' <summary>
    ''' Returns Nothing when no party row has pcode acc, the opening figure when cdtt is on or
    ''' before yearfrom, and otherwise the computed Double. showsale and showtout are tested against
    ''' 1 in the party branch but against 0 in the acc 3 branch, so a value such as 2 suppresses the
    ''' sum in the first and includes it in the second.
    ''' </summary>
    Public Function ReturnBalance_050320(ByVal acc As Integer, ByVal cdtt As Date, _
            Optional ByVal showsale As Object = 1, Optional ByVal showtout As Object = 1) As Object
        ' Any failing query or field read is skipped silently, so the total it would have filled
        ' keeps its starting value of zero and the function still returns a figure.
        On Error Resume Next
        Dim closbal As Double, openbal As Double
        Dim dtf As Date, dtt As Date, qrystr As String
        Dim rstopening As New ADODB.Recordset
        Dim rstpuramt As New ADODB.Recordset
        Dim rsttinamt As New ADODB.Recordset
        Dim rstcreditamt As New ADODB.Recordset
        Dim rstdebitamt As New ADODB.Recordset
        Dim rstsaleamt As New ADODB.Recordset
        Dim rsttoutamt As New ADODB.Recordset

        Dim rstparty As New ADODB.Recordset
        Dim ptype As Integer

        Dim rstsale As New ADODB.Recordset
        Dim rstTout As New ADODB.Recordset
        Dim rstpurchase As New ADODB.Recordset
        Dim rsttin As New ADODB.Recordset
        Dim rstcredit As New ADODB.Recordset
        Dim rstdebit As New ADODB.Recordset

        Dim rstmfrom As New ADODB.Recordset
        Dim rstmto As New ADODB.Recordset
        Dim rstvfrom As New ADODB.Recordset
        Dim rstvto As New ADODB.Recordset
        Dim rstjfrom As New ADODB.Recordset
        Dim rstjto As New ADODB.Recordset
        Dim rstffrom As New ADODB.Recordset
        Dim rstfto As New ADODB.Recordset
        Dim rstmjfrom As New ADODB.Recordset
        Dim rstmjto As New ADODB.Recordset

        Dim salereturn As Double, subcramt As Double, subdramt As Double
        Dim mfromtot As Double, mtotot As Double, vfromtot As Double, vtotot As Double, voucherfooteramt As Double, journalfooteramt As Double, mjournalfooteramt As Double
        Dim debitamt As Double, creditamt As Double, purchaseamt As Double, transferinamt As Double
        Dim saleretamt As Double, transferoutamt As Double, salesaleamt As Double, transfersaleamt As Double
        Dim purchaseacamt As Double, transferinacamt As Double, debitacamt As Double, creditacamt As Double
        Dim opdramt As Double, opcramt As Double, cldramt As Double, clcramt As Double

        Dim rstcomp As New ADODB.Recordset

        opdramt = 0
        opcramt = 0
        cldramt = 0
        clcramt = 0
        closbal = 0
        salesaleamt = 0
        openbal = 0

        qrystr = "select * from company"
        ' Only the current, first row of the company table is read below, for its yearfrom.
        rstcomp.Open(qrystr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ' acc is an Integer, so the concatenated filter is always a plain number.
        qrystr = "select * from party where pcode=" & acc
        rstparty.Open(qrystr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ' A static cursor reports a true row count, so an unknown pcode ends here with the Object
        ' result still Nothing.
        If rstparty.RecordCount <= 0 Then Exit Function

        ptype = rstparty.Fields("accounttype").Value

        ' The window runs from the year start to the day before cdtt, so postings dated on cdtt
        ' itself are left out and the result is the balance brought forward into that day.
        dtt = cdtt.AddDays(-1)
        dtf = CDate(rstcomp.Fields("yearfrom").Value)

        ' Opening debit minus opening credit: dropening 1500 and cropening 500 start the balance
        ' at 1000.
        openbal = rstparty.Fields("dropening").Value - rstparty.Fields("cropening").Value

        ' Account code 4 also takes the opening stock value, each row's paid plus free quantity at
        ' purchase rate, e.g. (10 + 2) × 5.00 = 60.00, summed over all rows.
        If acc = 4 Then
            rstopening.Open("Select sum((quantity+quantityfree) *purchaserate) As ss2 from prodstockopening ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If IsNumeric(rstopening.Fields("ss2").Value) Then
                ' Format returns a two-decimal string that is converted back to a number on
                ' addition, so 1234.567 is added as 1234.57.
                openbal = openbal + Format(rstopening.Fields("ss2").Value, "#########0.00")
            End If
        End If

        ' With cdtt on or before the year start there is no day to sum, so the opening figure is
        ' returned and no further query runs.
        If dtf >= cdtt Then
            closbal = openbal
            ReturnBalance_050320 = closbal
            Exit Function
        End If

        ' Party-level trade documents count only for account types 1 and 2; for any other type
        ' these six totals stay zero in the final sum.
        If rstparty.Fields("accounttype").Value = 1 Or rstparty.Fields("accounttype").Value = 2 Then

            If showsale = 1 Then
                If rstsale.State = 1 Then rstsale.Close()
                ' Jet reads date literals month first, so every dated query in this function
                ' writes its dates as #mm-dd-yyyy#.
                rstsale.Open("Select sum(sale.gross) As billtot from sale where invdate between #" & Format(dtf, "MM-dd-yyyy") & "# And #" & Format(dtt, "MM-dd-yyyy") & "# And pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            Else
                If rstsale.State = 1 Then rstsale.Close()
                ' With the flag off a constant 0 is selected instead of the sum; if no row
                ' matches, the field read fails under On Error Resume Next and salesaleamt keeps
                ' its initial zero, so sales add nothing either way.
                rstsale.Open("Select 0 As billtot from sale where invno='0' and pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            End If

            If showtout = 1 Then
                If rstTout.State = 1 Then rstTout.Close()
                ' Transfers out count only when postinginaccount is true, as do transfers in,
                ' credit notes and debit notes below; purchases carry no such filter.
                rstTout.Open("select sum(transferout.gross) as billtot from transferout where invdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            Else
                If rstTout.State = 1 Then rstTout.Close()
                rstTout.Open("select 0 as billtot from transferout where invno='0'  and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            End If

            If rstpurchase.State = 1 Then rstpurchase.Close()
            If rsttin.State = 1 Then rsttin.Close()
            If rstcredit.State = 1 Then rstcredit.Close()
            If rstdebit.State = 1 Then rstdebit.Close()

            ' Purchases and transfers in are summed on invamt by sdate, credit and debit notes on
            ' gross by creditdate. All four reuse the alias purtot, so each figure must be read
            ' from its own recordset.
            rstpurchase.Open("select sum(purchase.invamt) as purtot from purchase where sdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            rsttin.Open("select sum(transferin.invamt) as purtot from transferin where sdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

            rstcredit.Open("select sum(credit.gross) as purtot from credit where creditdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and pcode = " & LTrim(Str(acc)) & " and postinginaccount = true", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            rstdebit.Open("select sum(debit.gross) as purtot from debit where creditdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

            ' A SUM over no matching rows comes back NULL and is stored as 0; otherwise the value
            ' is rounded to two decimals through Format before landing in a Double.
            If IsDBNull(rstsale.Fields("billtot").Value) Then
                salesaleamt = 0
            Else
                salesaleamt = Format(rstsale.Fields("billtot").Value, "#########0.00")
            End If

            If IsDBNull(rstcredit.Fields("purtot").Value) Then
                creditamt = 0
            Else
                creditamt = Format(rstcredit.Fields("purtot").Value, "#########0.00")
            End If

            If IsDBNull(rstdebit.Fields("purtot").Value) Then
                debitamt = 0
            Else
                debitamt = Format(rstdebit.Fields("purtot").Value, "#########0.00")
            End If

            If IsDBNull(rstTout.Fields("billtot").Value) Then
                transfersaleamt = 0
            Else
                transfersaleamt = Format(rstTout.Fields("billtot").Value, "#########0.00")
            End If

            If IsDBNull(rstpurchase.Fields("purtot").Value) Then
                purchaseamt = 0
            Else
                purchaseamt = Format(rstpurchase.Fields("purtot").Value, "#########0.00")
            End If

            If IsDBNull(rsttin.Fields("purtot").Value) Then
                transferinamt = 0
            Else
                transferinamt = Format(rsttin.Fields("purtot").Value, "#########0.00")
            End If

        End If

        ' For account codes 2, 6, 7 and 3 the queries below have no pcode filter, so they total
        ' every matching document in the window. These totals come on top of the party-level
        ' figures above.
        purchaseacamt = 0
        saleretamt = 0
        If acc = 2 Then
            If rstpuramt.State = 1 Then rstpuramt.Close()
            ' Net purchase value is total plus exciseamt and kotamt less proddis, e.g. 1000 + 50 +
            ' 20 − 30 = 1040; it goes on the added side of the final sum.
            rstpuramt.Open("select sum(purchase.total+purchase.exciseamt+purchase.kotamt-purchase.proddis) as puractot from purchase where sdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If Not IsDBNull(rstpuramt.Fields("puractot").Value) Then
                purchaseacamt = Format(rstpuramt.Fields("puractot").Value, "#########0.00")
            End If

            If rsttinamt.State = 1 Then rsttinamt.Close()
            rsttinamt.Open("select sum(transferin.total+transferin.exciseamt+transferin.kotamt-transferin.proddis) as puractot from transferin where sdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            ' Posted transfers in use the same net formula and are likewise added.
            If Not IsDBNull(rsttinamt.Fields("puractot").Value) Then transferinacamt = Format(rsttinamt.Fields("puractot").Value, "#########0.00")
        ElseIf acc = 6 Then

            If rstdebitamt.State = 1 Then rstdebitamt.Close()
            ' Posted debit notes net of lessdiscount; debitacamt is subtracted in the final sum.
            rstdebitamt.Open("select sum(debit.amount-debit.lessdiscount) as puractot from debit where creditdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If Not IsDBNull(rstdebitamt.Fields("puractot").Value) Then debitacamt = Format(rstdebitamt.Fields("puractot").Value, "#########0.00")

            If rstdebitamt.State = 1 Then rstdebitamt.Close()
            ' When this sum is not null it is added to the debit-note figure above, taken as a
            ' positive value. A total of -40 and a total of 40 both subtract 40.
            rstdebitamt.Open("select sum(purchase.otheradj) as puractot from purchase where sdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If Not IsDBNull(rstdebitamt.Fields("puractot").Value) Then
                If rstdebitamt.Fields("puractot").Value > 0 Then
                    debitacamt = debitacamt + Format(rstdebitamt.Fields("puractot").Value, "#########0.00")
                Else
                    debitacamt = debitacamt + Format(rstdebitamt.Fields("puractot").Value * -1, "#########0.00")
                End If
            End If

        ElseIf acc = 7 Then

            If rstcreditamt.State = 1 Then rstcreditamt.Close()
            ' Posted credit notes net of lessdiscount, e.g. 500 − 25 = 475. Unlike the party-level
            ' creditamt, which is subtracted, creditacamt is added.
            rstcreditamt.Open("select sum(credit.amount - credit.lessdiscount) as saleactot from credit where creditdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If Not IsDBNull(rstcreditamt.Fields("saleactot").Value) Then
                creditacamt = Format(rstcreditamt.Fields("saleactot").Value, "#########0.00")
            End If

        ElseIf acc = 3 Then

            ' Only an explicit 0 suppresses the sales total here, the reverse of the test in the
            ' party branch.
            If showsale = 0 Then
                If rstsaleamt.State = 1 Then rstsaleamt.Close()
                rstsaleamt.Open("select 0 as saleactot from sale where invdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            Else
                If rstsaleamt.State = 1 Then rstsaleamt.Close()
                rstsaleamt.Open("select sum(sale.total-sale.prodwisediscount) as saleactot from sale where invdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            End If
            If Not IsDBNull(rstsaleamt.Fields("saleactot").Value) Then
                ' saleretamt receives the net sales total, total less prodwisediscount, and is
                ' subtracted in the final sum.
                saleretamt = Format(rstsaleamt.Fields("saleactot").Value, "#########0.00")
            End If

            If showtout = 0 Then
                If rsttoutamt.State = 1 Then rsttoutamt.Close()
                rsttoutamt.Open("select 0 as saleactot from transferout where invdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            Else
                If rsttoutamt.State = 1 Then rsttoutamt.Close()
                ' prodwisediscount is unqualified, but transferout is the only table in the FROM
                ' clause, so it is read from there. The result goes into salereturn, which is also
                ' subtracted.
                rsttoutamt.Open("select sum(transferout.total-prodwisediscount) as saleactot from transferout where invdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            End If

            If Not IsDBNull(rsttoutamt.Fields("saleactot").Value) Then
                salereturn = Format(rsttoutamt.Fields("saleactot").Value, "#########0.00")
            End If

        End If

        If rstmfrom.State = 1 Then rstmfrom.Close()
        If rstmto.State = 1 Then rstmto.Close()
        If rstvfrom.State = 1 Then rstvfrom.Close()
        If rstvto.State = 1 Then rstvto.Close()
        If rstjfrom.State = 1 Then rstjfrom.Close()
        If rstjto.State = 1 Then rstjto.Close()

        If rstffrom.State = 1 Then rstffrom.Close()
        If rstfto.State = 1 Then rstfto.Close()
        If rstmjfrom.State = 1 Then rstmjfrom.Close()
        If rstmjto.State = 1 Then rstmjto.Close()

        rstmfrom = New ADODB.Recordset
        rstmto = New ADODB.Recordset
        rstvfrom = New ADODB.Recordset
        rstvto = New ADODB.Recordset
        rstjfrom = New ADODB.Recordset
        rstjto = New ADODB.Recordset
        rstffrom = New ADODB.Recordset
        rstfto = New ADODB.Recordset
        rstmjfrom = New ADODB.Recordset
        rstmjto = New ADODB.Recordset


        ' Each ledger pair sums the credit and debit columns for this party over header dates in
        ' the window. Testing the joined header's mdate in WHERE drops detail rows with no header,
        ' so the left join acts like an inner join.
        rstmfrom.Open("select sum(moneydetail.cramount) as mfromtot from moneydetail left join [money] on moneydetail.mno = [money].mno where ([money].mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and moneydetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        rstmto.Open("select sum(moneydetail.dramount) as mtotot from moneydetail left join [money] on moneydetail.mno = [money].mno  where ([money].mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and moneydetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        rstvfrom.Open("select sum(voucherdetail.cramount) as vfromtot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucher.mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and voucherdetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        rstvto.Open("select sum(voucherdetail.dramount) as vtotot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucher.mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and voucherdetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ' The journal, footer and mjournal queries reuse the aliases vfromtot and vtotot, so the
        ' field names read below follow the alias, not the table.
        rstjfrom.Open("select sum(journaldetail.cramount) as vfromtot from journaldetail left join journal on journaldetail.mno = journal.mno where (journal.mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and journaldetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        rstjto.Open("select sum(journaldetail.dramount) as vtotot from journaldetail left join journal on journaldetail.mno = journal.mno where (journal.mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and journaldetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        ' footerdetail carries its own mdate, so it is filtered without a join.
        rstffrom.Open("select sum(footerdetail.cramount) as vfromtot from footerdetail where (mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and footerdetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        rstfto.Open("select sum(footerdetail.dramount) as vtotot from footerdetail where (mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and footerdetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

        rstmjfrom.Open("select sum(mjournaldetail.cramount) as vfromtot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournal.mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and mjournaldetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
        rstmjto.Open("select sum(mjournaldetail.dramount) as vtotot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournal.mdate between #" & Format(dtf, "MM-dd-yyyy") & "# and #" & Format(dtt, "MM-dd-yyyy") & "#) and mjournaldetail.pcode = " & LTrim(Str(acc)), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)


        ' Credit sums land in mfromtot, vfromtot, subcramt, voucherfooteramt and
        ' mjournalfooteramt, and debit sums in mtotot, vtotot, subdramt, journalfooteramt and
        ' transferoutamt. The variable names do not follow the tables, so the final formula
        ' depends on this pairing.
        If IsDBNull(rstmfrom.Fields("mfromtot").Value) Then
            mfromtot = 0
        Else
            mfromtot = Format(rstmfrom.Fields("mfromtot").Value, "#########0.00")
        End If

        If IsDBNull(rstvfrom.Fields("vfromtot").Value) Then
            vfromtot = 0
        Else
            vfromtot = Format(rstvfrom.Fields("vfromtot").Value, "#########0.00")
        End If

        If IsDBNull(rstmto.Fields("mtotot").Value) Then
            mtotot = 0
        Else
            mtotot = Format(rstmto.Fields("mtotot").Value, "#########0.00")
        End If

        If IsDBNull(rstvto.Fields("vtotot").Value) Then
            vtotot = 0
        Else
            vtotot = Format(rstvto.Fields("vtotot").Value, "#########0.00")
        End If

        If IsDBNull(rstjfrom.Fields("vfromtot").Value) Then
            subcramt = 0
        Else
            subcramt = Format(rstjfrom.Fields("vfromtot").Value, "#########0.00")
        End If

        If IsDBNull(rstjto.Fields("vtotot").Value) Then
            subdramt = 0
        Else
            subdramt = Format(rstjto.Fields("vtotot").Value, "#########0.00")
        End If

        If IsDBNull(rstffrom.Fields("vfromtot").Value) Then
            voucherfooteramt = 0
        Else
            voucherfooteramt = Format(rstffrom.Fields("vfromtot").Value, "#########0.00")
        End If

        If IsDBNull(rstfto.Fields("vtotot").Value) Then
            journalfooteramt = 0
        Else
            ' The extra # in this mask only adds an optional digit place and leaves the
            ' two-decimal rounding unchanged.
            journalfooteramt = Format(rstfto.Fields("vtotot").Value, "##########0.00")
        End If

        If IsDBNull(rstmjfrom.Fields("vfromtot").Value) Then
            mjournalfooteramt = 0
        Else
            mjournalfooteramt = Format(rstmjfrom.Fields("vfromtot").Value, "#########0.00")
        End If

        If IsDBNull(rstmjto.Fields("vtotot").Value) Then
            transferoutamt = 0
        Else
            transferoutamt = Format(rstmjto.Fields("vtotot").Value, "##########0.00")
        End If

        ' Added side: the five ledger debit sums, party sales and transfers out, the opening
        ' figure, party debit notes and the company-wide purchase, transfer-in and credit-note
        ' totals. Subtracted side: the five ledger credit sums, party purchases, transfers in and
        ' credit notes, and the company-wide sales, transfer-out and debit-note totals. E.g.
        ' opening 1000 plus sales 2000 less money credits 1800 gives 1200.
        closbal = Val(CStr(mtotot)) + Val(CStr(vtotot)) + Val(CStr(subdramt)) + Val(CStr(journalfooteramt)) + Val(CStr(transferoutamt)) + Val(CStr(salesaleamt)) + Val(CStr(transfersaleamt)) + Val(CStr(openbal)) + Val(CStr(debitamt)) + Val(CStr(purchaseacamt)) + Val(CStr(transferinacamt)) + Val(CStr(creditacamt)) - _
        (Val(CStr(mfromtot)) + Val(CStr(vfromtot)) + Val(CStr(subcramt)) + Val(CStr(voucherfooteramt)) + Val(CStr(mjournalfooteramt)) + Val(CStr(purchaseamt)) + Val(CStr(transferinamt)) + Val(CStr(salereturn)) + Val(CStr(saleretamt)) + Val(CStr(creditamt)) + Val(CStr(debitacamt)))

        ' A positive result is a net debit balance and a negative one a net credit balance, on the
        ' same sign rule as the opening figure.
        ReturnBalance_050320 = closbal
    End Function

End Module
