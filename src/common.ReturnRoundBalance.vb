' Computes an account balance for one party code over a date range, working from the party's
' opening balance through many summed queries on the shared G_Con connection. It reads the company
' year start and the party's opening debit and credit. It then sums rounded-off amounts from the
' bill tables, and debit and credit amounts for the party from the money, voucher, journal,
' mjournal and footer detail tables. Every total is rounded to two decimals and netted into one
' figure, which is returned as text.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module common
    Function ReturnRoundBalance(ByRef acc As Integer, ByRef cdtt As Date, ByRef cdtt2 As Date) As Object
        ' Under Resume Next, a query or field read that raises an error does not stop the
        ' function; execution moves to the next statement and any variable that was not assigned
        ' keeps its earlier value.
        On Error Resume Next
        Dim vto, mdramount, mcramount, vfrom, mfrom, vcramount, vdramount2, vdramount, vcramount2, vsalesd As Double
        Dim rs1, rs2, rsdr, rsmdr, rsval, rsjod, rsmjo, rsish, rs4, rs3 As New ADODB.Recordset
        Dim totaar, ssval As Integer
        Dim tfamt, tacom, tsb, tsb2, ticom, cRTBalSale, cRTBal, bOwn, bpurbil As Double
        Dim re1, pur1, rsOwn, rstinf, rstind, rspmain, rsvois, rspma1, rsbl As New ADODB.Recordset
        Dim roundtype, sql1 As String
        Dim trcdiabal, bclbil As Double
        Dim dd, ff, cty As Date
        Dim ProductTotal As Double
        bclbil = 0
        trcdiabal = 0
        ' State 1 is adStateOpen, so a recordset is closed only if it is already open; the same
        ' guard comes before every Open below.
        If rspma1.State = 1 Then rspma1.Close()
        sql1 = "select * from company"
        ' Cursor type 3 is a static cursor, which fills RecordCount so the party check below can
        ' test it.
        rspma1.Open(sql1, G_Con, 3, -1)
        If rsvois.State = 1 Then rsvois.Close()
        sql1 = "select * from party where pcode=" & acc
        rsvois.Open(sql1, G_Con, 3, -1)
        ' With no party row, the function exits without assigning a result, so the caller gets
        ' Nothing rather than a number.
        If rsvois.RecordCount <= 0 Then Exit Function
        ff = cdtt2
        cty = CDate(rspma1.Fields("yearfrom").Value)
        ' The opening balance is debit minus credit; for example, dropening 500 and cropening 200
        ' give 300, and this value is added on the debit side of the final sum.
        trcdiabal = Val(rsvois.Fields("dropening").Value) - Val(rsvois.Fields("cropening").Value)
        ' If the financial year starts after the range end, only the opening balance is returned,
        ' as an unformatted Double; for example, 300 comes back rather than "300.00".
        If cty > cdtt2 Then
            ReturnRoundBalance = trcdiabal
            Exit Function
        End If
        dd = cdtt
        ' When acc is 8, roundtype is set to the roundedoff column, which every bill, transfer,
        ' credit and debit query below sums.
        If acc = 8 Then
            roundtype = "roundedoff"
        End If
        If rsbl.State = 1 Then rsbl.Close()
        If rspmain.State = 1 Then rspmain.Close()
        If rstind.State = 1 Then rstind.Close()
        If rstinf.State = 1 Then rstinf.Close()
        If rsOwn.State = 1 Then rsOwn.Close()
        ' Each date is written as an MM-dd-yyyy literal, month first as Jet reads it.
        rsbl.Open("Select sum(sale." & roundtype & ") As billtot from  sale where invdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "# ", G_Con, 3, -1)
        rspmain.Open("Select sum(purchase." & roundtype & ") As billtot from  purchase where sdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "# ", G_Con, 3, -1)
        ' Transfers out and in are summed only when postinginaccount is True; sale, purchase and
        ' wholesale are summed over the whole date range.
        rstind.Open("Select sum(transferout." & roundtype & ") As billtot from  transferout where invdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, 3, -1)
        rstinf.Open("Select sum(transferin." & roundtype & ") As billtot from  transferin where sdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, 3, -1)
        rsOwn.Open("Select sum(wholesale." & roundtype & ") As billtot from  wholesale where invdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#", G_Con, 3, -1)
        If acc = 8 Then
            roundtype = "roundedoff"
        End If
        If pur1.State = 1 Then pur1.Close()
        If re1.State = 1 Then re1.Close()
        ' Credit and debit documents are filtered on their creditdate column, again only where
        ' postinginaccount is True.
        pur1.Open("Select sum(credit." & roundtype & ") As purtot from  credit where creditdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, 3, -1)
        re1.Open("Select sum(debit." & roundtype & ") As purtot from  debit where creditdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, 3, -1)
        ' Format to two decimals, then CDbl, rounds each sum; for example, 1234.567 becomes
        ' "1234.57" and then 1234.57. A NULL sum, meaning no matching rows, counts as 0.
        If IsDBNull(rsbl.Fields("billtot").Value) = True Then bclbil = 0 Else bclbil = CDbl(Format(rsbl.Fields("billtot").Value, "#########0.00"))
        If IsDBNull(rspmain.Fields("billtot").Value) = True Then bpurbil = 0 Else bpurbil = CDbl(Format(rspmain.Fields("billtot").Value, "##########0.00"))
        bOwn = 0
        If IsDBNull(rsOwn.Fields("billtot").Value) = True Then
            bOwn = 0
        Else
            bOwn = CDbl(Format(rsOwn.Fields("billtot").Value, "#########0.00"))
        End If
        cRTBal = 0
        If IsDBNull(pur1.Fields("purtot").Value) = True Then
            cRTBal = 0
        Else
            cRTBal = CDbl(Format(pur1.Fields("purtot").Value, "##########0.00"))
        End If
        cRTBalSale = 0
        If IsDBNull(re1.Fields("purtot").Value) = True Then
            cRTBalSale = 0
        Else
            cRTBalSale = CDbl(Format(re1.Fields("purtot").Value, "##########0.00"))
        End If
        ' ticom, tacom and tfamt are set to zero and never reassigned, so their terms in the final
        ' sum add nothing.
        ticom = 0
        If IsDBNull(rstind.Fields("billtot").Value) = True Then
            tsb2 = 0
        Else
            tsb2 = CDbl(Format(rstind.Fields("billtot").Value, "##########0.00"))
        End If
        If IsDBNull(rstinf.Fields("billtot").Value) = True Then
            tsb = 0
        Else
            tsb = CDbl(Format(rstinf.Fields("billtot").Value, "#########0.00"))
        End If
        tacom = 0
        tfamt = 0
        ssval = 0
        totaar = 0
        If rs3.State = 1 Then rs3.Close()
        If rs4.State = 1 Then rs4.Close()
        If rsish.State = 1 Then rsish.Close()
        If rsmjo.State = 1 Then rsmjo.Close()
        If rsjod.State = 1 Then rsjod.Close()
        If rsval.State = 1 Then rsval.Close()
        If rsmdr.State = 1 Then rsmdr.Close()
        If rsdr.State = 1 Then rsdr.Close()
        If rs2.State = 1 Then rs2.Close()
        If rs1.State = 1 Then rs1.Close()
        ' Detail rows are chosen by parent mno within the date range and by this party's pcode;
        ' Str puts a leading space before a positive number, which LTrim strips.
        rs3.Open("Select sum(moneydetail.cramount) As mfromtot from  moneydetail where mno In (Select money.mno from  money where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rs4.Open("Select sum(moneydetail.dramount) As mtotot from  moneydetail where mno In (Select money.mno from  money where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rsish.Open("Select sum(voucherdetail.cramount) As vfromtot from  voucherdetail where mno In (Select voucher.mno from  voucher where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rsmjo.Open("Select sum(voucherdetail.dramount) As vtotot from  voucherdetail where mno In (Select voucher.mno from  voucher where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rsjod.Open("Select sum(journaldetail.cramount) As vfromtot from  journaldetail where mno In (Select journal.mno from  journal where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rsval.Open("Select sum(journaldetail.dramount) As vtotot from  journaldetail where mno In (Select journal.mno from  journal where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rsmdr.Open("Select sum(mjournaldetail.cramount) As vfromtot from  mjournaldetail where mno In (Select mjournal.mno from  mjournal where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rsdr.Open("Select sum(mjournaldetail.dramount) As vtotot from  mjournaldetail where mno In (Select mjournal.mno from  mjournal where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        ' The footer queries select mno from footerdetail itself, filtering on its own mdate
        ' column, rather than from a separate header table.
        rs2.Open("Select sum(footerdetail.cramount) As vfromtot from  footerdetail where mno In (Select footerdetail.mno from  footerdetail where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        rs1.Open("Select sum(footerdetail.dramount) As vtotot from  footerdetail where mno In (Select footerdetail.mno from  footerdetail where mdate between #" & Format(dd, "MM-dd-yyyy") & "# And #" & Format(ff, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
        ' Each detail sum is stored under its own variable; for example, the journal debit total
        ' goes into mcramount and the voucher credit total into vcramount2.
        If IsDBNull(rs3.Fields("mfromtot").Value) = True Then
            vsalesd = 0
        Else
            vsalesd = CDbl(Format(rs3.Fields("mfromtot").Value, "##########0.00"))
        End If
        If IsDBNull(rsish.Fields("vfromtot").Value) = True Then
            vcramount2 = 0
        Else
            vcramount2 = CDbl(Format(rsish.Fields("vfromtot").Value, "#########0.00"))
        End If
        If IsDBNull(rs4.Fields("mtotot").Value) = True Then
            vdramount = 0
        Else
            vdramount = CDbl(Format(rs4.Fields("mtotot").Value, "##########0.00"))
        End If
        If IsDBNull(rsmjo.Fields("vtotot").Value) = True Then
            vdramount2 = 0
        Else
            vdramount2 = CDbl(Format(rsmjo.Fields("vtotot").Value, "#########0.00"))
        End If
        If IsDBNull(rsjod.Fields("vfromtot").Value) = True Then
            vcramount = 0
        Else
            vcramount = CDbl(Format(rsjod.Fields("vfromtot").Value, "#########0.00"))
        End If
        If IsDBNull(rsmdr.Fields("vfromtot").Value) = True Then
            mfrom = 0
        Else
            mfrom = CDbl(Format(rsmdr.Fields("vfromtot").Value, "#########0.00"))
        End If
        If IsDBNull(rs2.Fields("vfromtot").Value) = True Then
            vfrom = 0
        Else
            vfrom = CDbl(Format(rs2.Fields("vfromtot").Value, "#########0.00"))
        End If
        If IsDBNull(rsval.Fields("vtotot").Value) = True Then
            mcramount = 0
        Else
            mcramount = CDbl(Format(rsval.Fields("vtotot").Value, "##########0.00"))
        End If
        If IsDBNull(rsdr.Fields("vtotot").Value) = True Then
            mdramount = 0
        Else
            mdramount = CDbl(Format(rsdr.Fields("vtotot").Value, "#########0.00"))
        End If
        If IsDBNull(rs1.Fields("vtotot").Value) = True Then
            vto = 0
        Else
            vto = CDbl(Format(rs1.Fields("vtotot").Value, "#########0.00"))
        End If
        ' The debit side is detail debits, opening balance, credit-note total, purchase total and
        ' transfer-in total; the credit side is detail credits, sale, wholesale, transfer-out and
        ' debit-note totals. For example, an opening of 300 plus money debits of 100, less money
        ' credits of 50 and a sale total of 0.25, gives 349.75.
        ProductTotal = Val(vdramount) + Val(vdramount2) + Val(mcramount) + Val(mdramount) + Val(vto) + Val(tacom) + Val(tfamt) + Val(trcdiabal) + Val(cRTBal) + Val(bpurbil) + Val(tsb) - (Val(vsalesd) + Val(vcramount2) + Val(vcramount) + Val(mfrom) + Val(vfrom) + Val(bclbil) + Val(bOwn) + Val(tsb2) + Val(ticom) + Val(cRTBalSale))
        ' Format returns a String, so the main path gives the caller text such as "349.75", while
        ' the early exits return Nothing or a Double.
        ReturnRoundBalance = Format(ProductTotal, "#########0.00")
        Exit Function

    End Function
End Module
