' Works out one ledger account's total debits and credits from the start of the financial year to
' the day before a given date. It first reads the year start from the company table and the
' party's opening columns. It then sums the account's sales, purchases, transfers, credit and
' debit notes, and its detail lines in money, voucher, journal, footer and mjournal entries, all
' through ADO recordsets on the shared G_Con connection. A few fixed account codes also add totals
' taken over whole tables, not filtered by party. The result is a string "debits|PMS|credits" that
' the caller has to split; the net difference is not returned.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Module common

    ''' <summary>
    ''' Returns Nothing when acc has no party row. When cdtt is on or before the year start, it
    ''' returns the party's raw opening debit and credit. Otherwise it returns the two summed sides.
    ''' The showsale and showtout flags take part in the sums only when they equal 1 (or 0 in the
    ''' acc 3 branch).
    ''' </summary>
    Public Function ReturnBalance_Closing(ByVal acc As Integer, ByVal cdtt As Date, Optional ByVal showsale As Object = 1, Optional ByVal showtout As Object = 1) As Object
        ' A failing query or field read does not stop the function. The statement is skipped, so
        ' the variable it would have set keeps its earlier value, which is zero for these Doubles
        ' unless set before.
        On Error Resume Next

        Dim ptyp As Integer
        Dim fdt, tdt As Date
        Dim rs, rs1, rs2, rs8, rs9, rs10, rs11, rs12, rs13, rs14, rs15, rs16, rs18 As Recordset
        Dim rs24, rs25, rs26, rs27, rs28, rs29, rs30, rs31, rs32, rs33, rs34, rs35 As Recordset
        Dim srda As Double
        Dim qry, qr As String
        Dim balan, mtotot, vtotot, vfromtot, mftot As Double
        Dim mjtot, mjtotot, vjtot, vjtotot, jjtot, jjtotot As Double
        Dim ccr As Double = 0
        Dim ocr As Double = 0
        Dim ocb As Double = 0
        Dim crc, prc As Double
        Dim totpurdisc As Double
        Dim obr, obrin, obs, obb, obllpurdisc, obllsaledisc As Double
        Dim aa1, aa2, opstr As String
        rs = New Recordset
        rs1 = New Recordset
        rs2 = New Recordset
        rs8 = New Recordset
        rs9 = New Recordset
        rs10 = New Recordset
        rs11 = New Recordset
        rs12 = New Recordset
        rs13 = New Recordset
        rs14 = New Recordset
        rs15 = New Recordset
        rs16 = New Recordset
        rs18 = New Recordset
        rs24 = New Recordset
        rs25 = New Recordset
        rs26 = New Recordset
        rs27 = New Recordset
        rs28 = New Recordset
        rs29 = New Recordset
        rs30 = New Recordset
        rs31 = New Recordset
        rs32 = New Recordset
        rs33 = New Recordset
        rs34 = New Recordset
        rs35 = New Recordset
        balan = 0
        obllsaledisc = 0
        obr = 0
        qry = "select * from company"
        ' Only the current (first) row of company is read, so its yearfrom value sets the start of
        ' every date range below.
        rs.Open(qry, G_Con, CursorTypeEnum.adOpenStatic)
        ' The static cursor gives a true RecordCount, which the next check uses to detect an
        ' unknown party code.
        qr = "select * from party where pcode=" & acc
        rs1.Open(qr, G_Con, CursorTypeEnum.adOpenStatic)
        If rs1.RecordCount <= 0 Then
            CloseAdo(rs, rs1)
            Exit Function
        End If
        ptyp = rs1.Fields("accounttype").Value
        ' The range runs from yearfrom to cdtt minus one day, both ends inclusive under BETWEEN.
        ' For example, a year start of 1 April and cdtt of 10 April include documents dated 1 to 9
        ' April.
        fdt = cdtt.AddDays(-1)
        tdt = rs.Fields("yearfrom").Value
        ' The net opening goes on the debit side, so a credit opening lowers that side. Dropening
        ' 500 and cropening 200 give 300; cropening 700 gives -200.
        obr = rs1.Fields("dropening").Value - rs1.Fields("cropening").Value
        aa1 = rs1.Fields("dropening").Value
        aa2 = rs1.Fields("cropening").Value
        ' This is built from the raw opening columns before any stock value is added. For example,
        ' 500 and 200 give "500|PMS|200".
        opstr = aa1 & "|PMS|" & aa2
        If acc = 4 Then
            ' Values opening stock as (quantity + free quantity) times purchase rate over every
            ' prodstockopening row. For example, 10 + 2 units at 5.00 give 60.00.
            rs2.Open("Select sum((quantity+quantityfree) *purchaserate) As ss2 from prodstockopening ", G_Con, CursorTypeEnum.adOpenStatic)
            If IsNumeric(rs2.Fields("ss2").Value) Then
                ' Format rounds the sum to two decimals. Because Option Strict is off, the
                ' resulting string is converted back to a number when it is added to obr.
                obr = obr + Format(rs2.Fields("ss2").Value, "#########0.00")
            End If
        End If
        ' When cdtt falls on or before the year start there is nothing to sum, so the function
        ' returns the opening string built above.
        If tdt >= cdtt Then
            balan = obr
            ReturnBalance_Closing = opstr
            CloseAdo(rs, rs1, rs2)
            Exit Function
        End If


        ' Only accounts of type 1 or 2 collect their own documents, filtered by pcode. Other types
        ' skip straight to the fixed-code and money totals.
        If rs1.Fields("accounttype").Value = 1 Or rs1.Fields("accounttype").Value = 2 Then ''selecting purchase and sale


            ' With showsale not equal to 1, the sale total is not summed. The query below only
            ' yields a literal 0 for rows with invno '0'.
            If showsale = 1 Then
                If rs8.State = 1 Then rs8.Close()
                ' The date literal is written month-day-year, as Jet reads it: 5 April 2023
                ' becomes #04-05-2023#. Every query below repeats this pattern, so any change to
                ' it must be made in all of them.
                rs8.Open("Select sum(sale.gross) As billtot from sale where invdate between #" & Format(tdt, "MM-dd-yyyy") & "# And #" & Format(fdt, "MM-dd-yyyy") & "# And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
            Else
                If rs8.State = 1 Then rs8.Close()
                rs8.Open("Select 0 As billtot from sale where invno='0' and pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)

            End If
            'for transfer out
            If showtout = 1 Then
                If rs24.State = 1 Then rs24.Close()
                ' Transfer-outs count only when postinginaccount is true, which sales do not
                ' require.
                rs24.Open("select sum(transferout.gross) as billtot from transferout where invdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
            Else
                If rs24.State = 1 Then rs24.Close()
                rs24.Open("select 0 as billtot from transferout where invno='0'  and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)

            End If


            If rs9.State = 1 Then rs9.Close()
            If rs10.State = 1 Then rs10.Close()
            If rs11.State = 1 Then rs11.Close()
            If rs12.State = 1 Then rs12.Close()

            ' Purchase and transfer-in invoice amounts go to the credit side; the sale and
            ' transfer-out gross amounts above go to the debit side.
            rs9.Open("select sum(purchase.invamt) as purtot from purchase where sdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
            rs10.Open("select sum(transferin.invamt) as purtot from transferin where sdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
            ' Credit-note gross goes to the credit side as ccr, and debit-note gross (next query)
            ' goes to the debit side as prc. Both count only rows posted in accounts.
            rs11.Open("select sum(credit.gross) as purtot from credit where creditdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and pcode = " & LTrim(Str(acc)) & " and postinginaccount = true", G_Con, CursorTypeEnum.adOpenStatic)
            rs12.Open("select sum(debit.gross) as purtot from debit where creditdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)

            ' A SUM over no matching rows comes back as DBNull, so each total falls back to 0.
            ' Otherwise it is rounded to two decimals through Format.
            If IsDBNull(rs8.Fields("billtot").Value) Then
                obllsaledisc = 0
            Else
                obllsaledisc = Format(rs8.Fields("billtot").Value, "#########0.00")
            End If
            If IsDBNull(rs11.Fields("purtot").Value) Then
                ccr = 0
            Else
                ccr = Format(rs11.Fields("purtot").Value, "#########0.00")
            End If
            If IsDBNull(rs12.Fields("purtot").Value) Then
                prc = 0
            Else
                prc = Format(rs12.Fields("purtot").Value, "#########0.00")
            End If
            If IsDBNull(rs24.Fields("billtot").Value) Then
                srda = 0
            Else
                srda = Format(rs24.Fields("billtot").Value, "#########0.00")
            End If
            If IsDBNull(rs9.Fields("purtot").Value) Then
                obllpurdisc = 0
            Else
                obllpurdisc = Format(rs9.Fields("purtot").Value, "#########0.00")
            End If
            If IsDBNull(rs10.Fields("purtot").Value) Then
                totpurdisc = 0
            Else
                totpurdisc = Format(rs10.Fields("purtot").Value, "#########0.00")
            End If


        End If '' for purchase and sale
        ocr = 0
        obs = 0
        ' Accounts 2, 6, 7 and 3 take totals over the whole table rather than one party's rows.
        ' Each goes to a different side of the result.
        If acc = 2 Then
            If rs13.State = 1 Then rs13.Close()
            ' Adds purchase total plus excise and kot amounts, less product discount, over all
            ' purchases in the range. The result goes to the debit side as ocr.
            rs13.Open("select sum(purchase.total+purchase.exciseamt+purchase.kotamt-purchase.proddis) as puractot from purchase where sdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#", G_Con, CursorTypeEnum.adOpenStatic)
            If Not IsDBNull(rs13.Fields("puractot").Value) Then
                ocr = Format(rs13.Fields("puractot").Value, "#########0.00")
            End If
            If rs14.State = 1 Then rs14.Close()
            ' Unlike the purchase query, this one only counts posted transfer-ins; it feeds obrin
            ' on the debit side.
            rs14.Open("select sum(transferin.total+transferin.exciseamt+transferin.kotamt-transferin.proddis) as puractot from transferin where sdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, CursorTypeEnum.adOpenStatic)
            If Not IsDBNull(rs14.Fields("puractot").Value) Then
                obrin = Format(rs14.Fields("puractot").Value, "#########0.00")
            End If
        Else
            If acc = 6 Then
                If rs15.State = 1 Then rs15.Close()
                ' Debit-note amounts less their discount across all parties start ocb, a
                ' credit-side figure.
                rs15.Open("select sum(debit.amount-debit.lessdiscount) as puractot from debit where creditdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, CursorTypeEnum.adOpenStatic)
                If Not IsDBNull(rs15.Fields("puractot").Value) Then
                    ocb = Format(rs15.Fields("puractot").Value, "#########0.00")
                End If
                If rs15.State = 1 Then rs15.Close()
                ' The sign of the summed other adjustments is dropped, so ocb ends up as a
                ' positive credit-side figure. A non-null sum here is added to the debit-note
                ' total taken above.
                rs15.Open("select sum(purchase.otheradj) as puractot from purchase where sdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# ", G_Con, CursorTypeEnum.adOpenStatic)
                If Not IsDBNull(rs15.Fields("puractot").Value) Then
                    If rs15.Fields("puractot").Value > 0 Then
                        ocb = ocb + Format(rs15.Fields("puractot").Value, "#########0.00")
                    Else
                        ocb = ocb + Format(rs15.Fields("puractot").Value * (-1), "#########0.00")
                    End If
                End If

            Else
                If acc = 7 Then
                    If rs16.State = 1 Then rs16.Close()
                    ' Credit-note amounts less discount across all parties become crc, which is
                    ' added to the debit side.
                    rs16.Open("select sum(credit.amount - credit.lessdiscount) as saleactot from credit where creditdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true", G_Con, CursorTypeEnum.adOpenStatic)
                    If Not IsDBNull(rs16.Fields("saleactot").Value) Then
                        crc = Format(rs16.Fields("saleactot").Value, "#########0.00")
                    End If
                Else
                    If acc = 3 Then
                        '''sale opening  
                        If showsale = 0 Then
                            If rs18.State = 1 Then rs18.Close()
                            rs18.Open("select 0 as saleactot from sale where invdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#", G_Con, CursorTypeEnum.adOpenStatic)
                        Else
                            If rs18.State = 1 Then rs18.Close()
                            ' Sale total less product-wise discount over all sales goes to the
                            ' credit side as obs.
                            rs18.Open("select sum(sale.total-sale.prodwisediscount) as saleactot from sale where invdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#", G_Con, CursorTypeEnum.adOpenStatic)

                        End If
                        If Not IsDBNull(rs18.Fields("saleactot").Value) Then
                            obs = Format(rs18.Fields("saleactot").Value, "#########0.00")
                        End If

                        If showtout = 0 Then
                            If rs25.State = 1 Then rs25.Close()
                            rs25.Open("select 0 as saleactot from transferout where invdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, CursorTypeEnum.adOpenStatic)
                        Else
                            If rs25.State = 1 Then rs25.Close()
                            ' Posted transfer-out totals less product-wise discount become obb on
                            ' the credit side. A showtout of 0 gives only a literal zero instead.
                            rs25.Open("select sum(transferout.total-prodwisediscount) as saleactot from transferout where invdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, CursorTypeEnum.adOpenStatic)
                        End If
                        If Not IsDBNull(rs25.Fields("saleactot").Value) Then
                            obb = Format(rs25.Fields("saleactot").Value, "#########0.00")
                        End If
                    End If
                End If

            End If
        End If  '''end purchase
        ' ADO raises an error when Open is called on an open recordset, so each one is closed
        ' first if its State shows it open.
        If rs26.State = 1 Then rs26.Close()
        If rs27.State = 1 Then rs27.Close()
        If rs28.State = 1 Then rs28.Close()
        If rs29.State = 1 Then rs29.Close()
        If rs30.State = 1 Then rs30.Close()
        If rs31.State = 1 Then rs31.Close()
        If rs32.State = 1 Then rs32.Close()
        If rs33.State = 1 Then rs33.Close()
        If rs34.State = 1 Then rs34.Close()
        If rs35.State = 1 Then rs35.Close()
        ''' for money
        rs26 = New Recordset
        rs27 = New Recordset
        rs28 = New Recordset
        rs29 = New Recordset
        rs30 = New Recordset
        rs31 = New Recordset
        rs32 = New Recordset
        rs33 = New Recordset
        rs34 = New Recordset
        rs35 = New Recordset
        ' The left join is followed by a filter on the header date, so detail lines without a
        ' matching money header drop out. Money is bracketed so Jet reads it as a table name.
        rs26.Open("select sum(moneydetail.cramount) as mfromtot from moneydetail left join [money] on moneydetail.mno = [money].mno where ([money].mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and moneydetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs27.Open("select sum(moneydetail.dramount) as mtotot from moneydetail left join [money] on moneydetail.mno = [money].mno  where ([money].mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and moneydetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs28.Open("select sum(voucherdetail.cramount) as vfromtot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucher.mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and voucherdetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs29.Open("select sum(voucherdetail.dramount) as vtotot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucher.mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and voucherdetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs30.Open("select sum(journaldetail.cramount) as vfromtot from journaldetail left join journal on journaldetail.mno = journal.mno where (journal.mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and journaldetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs31.Open("select sum(journaldetail.dramount) as vtotot from journaldetail left join journal on journaldetail.mno = journal.mno where (journal.mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and journaldetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)


        ' Footer detail rows carry their own mdate, so no header join is needed.
        rs32.Open("select sum(footerdetail.cramount) as vfromtot from footerdetail where (mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and footerdetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs33.Open("select sum(footerdetail.dramount) as vtotot from footerdetail where (mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and footerdetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)

        ' Mjournal credits feed vjtot and its debits feed vjtotot, while the footer sums feed
        ' mjtot and mjtotot.
        rs34.Open("select sum(mjournaldetail.cramount) as vfromtot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournal.mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and mjournaldetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        rs35.Open("select sum(mjournaldetail.dramount) as vtotot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournal.mdate between #" + Format(tdt, "MM-dd-yyyy") & "# and #" & Format(fdt, "MM-dd-yyyy") & "#) and mjournaldetail.pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic)
        ' Each detail sum uses the same DBNull-to-zero and two-decimal pattern as the document
        ' totals above.
        If IsDBNull(rs26.Fields("mfromtot").Value) Then
            mftot = 0
        Else
            mftot = Format(rs26.Fields("mfromtot").Value, "#########0.00")
        End If

        If IsDBNull(rs28.Fields("vfromtot").Value) Then
            vfromtot = 0
        Else
            vfromtot = Format(rs28.Fields("vfromtot").Value, "#########0.00")
        End If
        If IsDBNull(rs27.Fields("mtotot").Value) Then
            mtotot = 0
        Else
            mtotot = Format(rs27.Fields("mtotot").Value, "#########0.00")
        End If
        If IsDBNull(rs29.Fields("vtotot").Value) Then
            vtotot = 0
        Else
            vtotot = Format(rs29.Fields("vtotot").Value, "#########0.00")
        End If

        If IsDBNull(rs30.Fields("vfromtot").Value) Then
            jjtot = 0
        Else
            jjtot = Format(rs30.Fields("vfromtot").Value, "#########0.00")
        End If
        If IsDBNull(rs31.Fields("vtotot").Value) Then
            jjtotot = 0
        Else
            jjtotot = Format(rs31.Fields("vtotot").Value, "#########0.00")
        End If


        If IsDBNull(rs32.Fields("vfromtot").Value) Then
            mjtot = 0
        Else
            mjtot = Format(rs32.Fields("vfromtot").Value, "#########0.00")
        End If
        If IsDBNull(rs33.Fields("vtotot").Value) Then
            mjtotot = 0
        Else
            mjtotot = Format(rs33.Fields("vtotot").Value, "##########0.00")
        End If
        If IsDBNull(rs34.Fields("vfromtot").Value) Then
            vjtot = 0
        Else
            vjtot = Format(rs34.Fields("vfromtot").Value, "#########0.00")
        End If
        If IsDBNull(rs35.Fields("vtotot").Value) Then
            vjtotot = 0
        Else
            vjtotot = Format(rs35.Fields("vtotot").Value, "##########0.00")
        End If
        balan = Val(mtotot) + Val(vtotot) + Val(jjtotot) + Val(mjtotot) + Val(vjtotot) + Val(obllsaledisc) + Val(srda) + Val(obr) + Val(prc) + Val(ocr) + Val(obrin) + Val(crc) _
                             - (Val(mftot) + Val(vfromtot) + Val(jjtot) + Val(mjtot) + Val(vjtot) + Val(obllpurdisc) + Val(totpurdisc) + Val(obb) + Val(obs) + Val(ccr) + Val(ocb))
        aa1 = (aa2 = opstr) = ""
        ' The debit side adds every detail debit, sale and transfer-out gross, net opening, debit
        ' notes and the code-specific figures ocr, obrin and crc. Assigning the Double to a String
        ' field turns it into text.
        aa1 = (Val(mtotot) + Val(vtotot) + Val(jjtotot) + Val(mjtotot) + Val(vjtotot) + Val(obllsaledisc) + Val(srda) + Val(obr) + Val(prc) + Val(ocr) + Val(obrin) + Val(crc))
        ' The credit side adds every detail credit, purchase and transfer-in amounts, the acc 3
        ' sale and transfer figures, credit notes and ocb.
        aa2 = (Val(mftot) + Val(vfromtot) + Val(jjtot) + Val(mjtot) + Val(vjtot) + Val(obllpurdisc) + Val(totpurdisc) + Val(obb) + Val(obs) + Val(ccr) + Val(ocb))
        ' Both sides are joined with the |PMS| separator. For example, debits 1500.5 and credits
        ' 900 give "1500.5|PMS|900".
        opstr = aa1 & "|PMS|" & aa2
        ReturnBalance_Closing = opstr
        ' Every recordset is passed to CloseAdo, including those never opened on this path.
        CloseAdo(rs, rs1, rs2, rs8, rs9, rs10, rs11, rs12, rs13, rs14, rs15, rs16, rs18, rs24, rs25, rs26, rs27, rs28, rs29, rs30, rs31, rs32, rs33, rs34, rs35)

    End Function

End Module
