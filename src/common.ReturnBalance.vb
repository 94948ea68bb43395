' Computes an account's balance as it stands at the start of a given day, covering the company's
' year start through the previous day. ReturnBalance first reads the party's opening amounts.
' Depending on the account type and a few fixed account codes, it then totals sales, transfers,
' purchases, credit and debit notes, and the money, voucher, journal, footer and mjournal detail
' rows over that range. Each total comes from its own ADO recordset on the shared G_Con
' connection, and a null total counts as zero. The totals are then combined into one signed
' figure, and every recordset is passed to CloseAdo before returning.
Partial Module common
    ''' <summary>
    ''' acc is the party's pcode and cdtt is the day whose opening balance is wanted. showsale and
    ''' showtout default to 1, which includes sales and transfer-out figures; any other value
    ''' replaces those queries with ones that yield zero. The function has no As clause, so it
    ''' returns Object. For a pcode with no party row, ReturnBalance is never assigned and the
    ''' caller gets Nothing.
    ''' </summary>
    Function ReturnBalance(ByVal acc As Integer, ByVal cdtt As Date, Optional ByVal showsale As Object = 1, Optional ByVal showtout As Object = 1)
        ' Any failing query or field read is skipped rather than raised. The variable that line
        ' would have set keeps its previous value, which is 0 for every total below, so a broken
        ' query silently contributes nothing.
        On Error Resume Next
        Dim rdopen As ADODB.Recordset = New ADODB.Recordset
        Dim rif As ADODB.Recordset = New ADODB.Recordset
        Dim rid As ADODB.Recordset = New ADODB.Recordset
        Dim rdpur As ADODB.Recordset = New ADODB.Recordset
        Dim rdtrin As ADODB.Recordset = New ADODB.Recordset
        Dim rdcr As ADODB.Recordset = New ADODB.Recordset
        Dim rddr As ADODB.Recordset = New ADODB.Recordset
        Dim ril As ADODB.Recordset = New ADODB.Recordset
        Dim rim As ADODB.Recordset = New ADODB.Recordset
        Dim rideb As ADODB.Recordset = New ADODB.Recordset
        Dim ricr As ADODB.Recordset = New ADODB.Recordset
        Dim risale As ADODB.Recordset = New ADODB.Recordset
        Dim ritout As ADODB.Recordset = New ADODB.Recordset
        Dim rin As ADODB.Recordset = New ADODB.Recordset
        Dim rio As ADODB.Recordset = New ADODB.Recordset
        Dim rdvoufrom As ADODB.Recordset = New ADODB.Recordset
        Dim rdvouto As ADODB.Recordset = New ADODB.Recordset
        Dim rdjoufrom As ADODB.Recordset = New ADODB.Recordset
        Dim rdjouto As ADODB.Recordset = New ADODB.Recordset
        Dim rdfootfrom As ADODB.Recordset = New ADODB.Recordset
        Dim rdfootto As ADODB.Recordset = New ADODB.Recordset
        Dim rdmjfrom As ADODB.Recordset = New ADODB.Recordset
        Dim rdcom As ADODB.Recordset = New ADODB.Recordset
        Dim rdmjto As ADODB.Recordset = New ADODB.Recordset
        Dim rdpart As ADODB.Recordset = New ADODB.Recordset
        Dim sqlst As String
        Dim dtfm, dttm As Date
        Dim balot As Double = 0
        Dim billboottot As Double = 0
        Dim straccmo As Double = 0
        Dim purtot As Double
        Dim tinpurtot As Double
        Dim puractot As Double
        Dim tinactot As Double
        Dim crcrd As Double
        Dim drdeb As Double
        Dim debactot As Double
        Dim crsaleactot As Double
        Dim billoutboottot As Double
        Dim billsaleactot As Double
        Dim billoutsaleactot As Double

        Dim mfromtot1 As Double
        Dim mtotot1 As Double
        Dim vfromtot1 As Double
        Dim vtotot1 As Double
        Dim jfromtot1 As Double
        Dim jtotot1 As Double
        Dim footerfromtot1 As Double
        Dim footertotot1 As Double
        Dim mjfromtot1 As Double
        Dim mjtotot1 As Double
        sqlst = "Select * from company"
        ' Cursor type 3 is a static cursor, which gives the RecordCount tested below. Only the
        ' first company row's yearfrom is read.
        rdcom.Open(sqlst, G_Con, 3, -1)
        sqlst = "Select * from party where pcode=" & acc
        rdpart.Open(sqlst, G_Con, 3, -1)
        ' An unknown pcode skips all calculation and falls straight through to the cleanup at the
        ' end.
        If rdpart.RecordCount > 0 Then
            Dim ff As Integer = rdpart.Fields("accounttype").Value
            ' The range stops the day before cdtt, so entries dated on cdtt itself are excluded. A
            ' call for some day therefore returns the balance as of the previous evening.
            dttm = cdtt.AddDays(-1)
            dtfm = rdcom.Fields("yearfrom").Value

            ' The starting point is the party's debit opening minus its credit opening. For
            ' example, dropening 500 and cropening 200 give 300.
            straccmo = rdpart.Fields("dropening").Value - rdpart.Fields("cropening").Value
            ' Account code 4 also carries the opening stock value. This is (quantity plus free
            ' quantity) times purchase rate, summed over prodstockopening.
            If acc = 4 Then
                rdopen.Open("Select sum((quantity+quantityfree) *purchaserate) As ss2 from prodstockopening ", G_Con, 3, -1)
                If IsNumeric(rdopen.Fields("ss2").Value) Then
                    ' Format rounds the sum to two decimals as a string, and VB converts it back
                    ' to a number when adding it to straccmo.
                    straccmo = straccmo + Format(rdopen.Fields("ss2").Value, "#########0.00")
                End If

            End If
            ' If the year start is on or after cdtt, there is no range to total. The opening
            ' amount alone is returned.
            If CDate(dtfm) >= CDate(cdtt) Then
                balot = straccmo
                ReturnBalance = balot
                CloseAdo(rdopen, rif, rid, rdpur, rdtrin, rdcr, rddr, ril, rim, rideb, ricr, risale, ritout, rin, rio, rdvoufrom, rdvouto, rdjoufrom, rdjouto, rdfootfrom, rdfootto, rdmjfrom, rdcom, rdmjto, rdpart)
                Exit Function
            End If

            ' Party-specific document totals are computed only for account types 1 and 2. For
            ' other types, billboottot, purtot, crcrd and the rest stay 0 in the final formula.
            If rdpart.Fields("accounttype").Value = 1 Or rdpart.Fields("accounttype").Value = 2 Then
                'for bills booking
                If showsale = 1 Then
                    If rif.State = 1 Then rif.Close()
                    ' Each # literal is the date written mm-dd-yyyy, month first as Jet reads it.
                    rif.Open("Select sum(sale.gross) As billtot from sale where invdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# And #" & Format(CDate(dttm), "MM-dd-yyyy") & "# And pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
                Else
                    If rif.State = 1 Then rif.Close()
                    ' This query selects a constant 0 instead of a sum. When it finds no row,
                    ' reading billtot errors, the error is skipped, and billboottot keeps 0.
                    rif.Open("Select 0 As billtot from sale where invno='0' and pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
                End If
                If showtout = 1 Then
                    If rid.State = 1 Then rid.Close()
                    ' Transfers out count only when flagged postinginaccount; the same flag
                    ' filters transfers in and credit and debit notes below.
                    rid.Open("select sum(transferout.gross) as billtot from transferout where invdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

                Else
                    If rid.State = 1 Then rid.Close()
                    rid.Open("select 0 as billtot from transferout where invno='0'  and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
                End If

                ' Each recordset is closed before reuse because opening an already open ADO
                ' recordset fails. Under Resume Next, that failure would leave the old result in
                ' place.
                If rdpur.State = 1 Then rdpur.Close()
                If rdtrin.State = 1 Then rdtrin.Close()
                If rdcr.State = 1 Then rdcr.Close()
                If rddr.State = 1 Then rddr.Close()

                'get purchase total
                rdpur.Open("select sum(purchase.invamt) as purtot from purchase where sdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
                rdtrin.Open("select sum(transferin.invamt) as purtot from transferin where sdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

                rdcr.Open("select sum(credit.gross) as purtot from credit where creditdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and pcode = " & LTrim(Str(acc)) & " and postinginaccount = true", G_Con, 3, -1)
                rddr.Open("select sum(debit.gross) as purtot from debit where creditdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true and pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

                ' SUM over no matching rows yields Null, which is mapped to 0 here and for each
                ' total below. A non-null total is rounded to two decimals.
                If IsDBNull(rif.Fields("billtot").Value) Then
                    billboottot = 0
                Else
                    billboottot = Format(rif.Fields("billtot").Value, "#########0.00")
                End If
                If IsDBNull(rdcr.Fields("purtot").Value) Then
                    crcrd = 0
                Else
                    crcrd = Format(rdcr.Fields("purtot").Value, "#########0.00")
                End If
                If IsDBNull(rddr.Fields("purtot").Value) Then
                    drdeb = 0
                Else
                    drdeb = Format(rddr.Fields("purtot").Value, "#########0.00")
                End If
                If IsDBNull(rid.Fields("billtot").Value) Then
                    billoutboottot = 0
                Else
                    billoutboottot = Format(rid.Fields("billtot").Value, "#########0.00")
                End If

                If IsDBNull(rdpur.Fields("purtot").Value) Then
                    purtot = 0
                Else
                    purtot = Format(rdpur.Fields("purtot").Value, "#########0.00")
                End If

                If IsDBNull(rdtrin.Fields("purtot").Value) Then
                    tinpurtot = 0
                Else
                    tinpurtot = Format(rdtrin.Fields("purtot").Value, "#########0.00")
                End If
            End If
            ' These two are zeroed so that only the matching system-account branch below
            ' contributes to them.
            puractot = 0
            billsaleactot = 0

            ' Codes 2, 6, 7 and 3 get totals across all parties, since these queries have no pcode
            ' filter. Code 2 sums purchase and posted transfer-in values as total plus excise plus
            ' kotamt minus product discount.
            If acc = 2 Then
                If ril.State = 1 Then ril.Close()
                ril.Open("select sum(purchase.total+purchase.exciseamt+purchase.kotamt-purchase.proddis) as puractot from purchase where sdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#", G_Con, 3, -1)
                If IsDBNull(ril.Fields("puractot").Value) = False Then puractot = Format(ril.Fields("puractot").Value, "#########0.00")

                If rim.State = 1 Then rim.Close()
                rim.Open("select sum(transferin.total+transferin.exciseamt+transferin.kotamt-transferin.proddis) as puractot from transferin where sdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, 3, -1)
                If IsDBNull(rim.Fields("puractot").Value) = False Then tinactot = Format(rim.Fields("puractot").Value, "#########0.00")
            ElseIf acc = 6 Then
                If rideb.State = 1 Then rideb.Close()
                ' For code 6, posted debit notes contribute amount less discount. Purchase
                ' otheradj is then added to that.
                rideb.Open("select sum(debit.amount-debit.lessdiscount) as puractot from debit where creditdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, 3, -1)
                If IsDBNull(rideb.Fields("puractot").Value) = False Then debactot = Format(rideb.Fields("puractot").Value, "#########0.00")

                If rideb.State = 1 Then rideb.Close()
                rideb.Open("select sum(purchase.otheradj) as puractot from purchase where sdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# ", G_Con, 3, -1)
                If IsDBNull(rideb.Fields("puractot").Value) = False Then
                    ' The summed otheradj is added as its absolute value, so a net of -50 adds 50
                    ' just like a net of +50.
                    If rideb.Fields("puractot").Value > 0 Then
                        debactot = debactot + Format(rideb.Fields("puractot").Value, "#########0.00")
                    Else
                        debactot = debactot + Format(rideb.Fields("puractot").Value * -1, "#########0.00")
                    End If
                End If

            ElseIf acc = 7 Then
                If ricr.State = 1 Then ricr.Close()
                ' For code 7, posted credit notes contribute amount less discount.
                ricr.Open("select sum(credit.amount - credit.lessdiscount) as saleactot from credit where creditdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true", G_Con, 3, -1)
                If IsDBNull(ricr.Fields("saleactot").Value) = False Then crsaleactot = Format(ricr.Fields("saleactot").Value, "#########0.00")

            ElseIf acc = 3 Then
                ' For code 3, the sales figure is total less product-wise discount unless showsale
                ' is 0. In that case the constant-zero query is used, and billsaleactot stays 0.
                If showsale = 0 Then
                    If risale.State = 1 Then risale.Close()
                    risale.Open("select 0 as saleactot from sale where invdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#", G_Con, 3, -1)
                Else
                    If risale.State = 1 Then risale.Close()
                    risale.Open("select sum(sale.total-sale.prodwisediscount) as saleactot from sale where invdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#", G_Con, 3, -1)
                End If
                If IsDBNull(risale.Fields("saleactot").Value) = False Then billsaleactot = Format(risale.Fields("saleactot").Value, "#########0.00")

                ' Transfers out follow the same pattern, gated on showtout being 0.
                If showtout = 0 Then
                    If ritout.State = 1 Then ritout.Close()
                    ritout.Open("select 0 as saleactot from transferout where invdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, 3, -1)
                Else
                    If ritout.State = 1 Then ritout.Close()
                    ritout.Open("select sum(transferout.total-prodwisediscount) as saleactot from transferout where invdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "# and postinginaccount = true ", G_Con, 3, -1)
                End If
                If IsDBNull(ritout.Fields("saleactot").Value) = False Then billoutsaleactot = Format(ritout.Fields("saleactot").Value, "#########0.00")
            End If

            ' These ten recordsets are closed and replaced with fresh objects so that none carries
            ' state from an earlier open.
            If rin.State = 1 Then rin.Close()
            If rio.State = 1 Then rio.Close()
            If rdvoufrom.State = 1 Then rdvoufrom.Close()
            If rdvouto.State = 1 Then rdvouto.Close()
            If rdjoufrom.State = 1 Then rdjoufrom.Close()
            If rdjouto.State = 1 Then rdjouto.Close()
            If rdfootfrom.State = 1 Then rdfootfrom.Close()
            If rdfootto.State = 1 Then rdfootto.Close()
            If rdmjfrom.State = 1 Then rdmjfrom.Close()
            If rdmjto.State = 1 Then rdmjto.Close()
            rin = New ADODB.Recordset
            rio = New ADODB.Recordset
            rdvoufrom = New ADODB.Recordset
            rdvouto = New ADODB.Recordset
            rdjoufrom = New ADODB.Recordset
            rdjouto = New ADODB.Recordset
            rdfootfrom = New ADODB.Recordset
            rdfootto = New ADODB.Recordset
            rdmjfrom = New ADODB.Recordset
            rdmjto = New ADODB.Recordset


            'get from money
            rin.Open("select sum(moneydetail.cramount) as mfromtot from moneydetail left join [money] on moneydetail.mno = [money].mno where ([money].mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and moneydetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
            rio.Open("select sum(moneydetail.dramount) as mtotot from moneydetail left join [money] on moneydetail.mno = [money].mno  where ([money].mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and moneydetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

            'get from voucher debit
            rdvoufrom.Open("select sum(voucherdetail.cramount) as vfromtot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucher.mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and voucherdetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
            'get from voucher credit
            rdvouto.Open("select sum(voucherdetail.dramount) as vtotot from voucherdetail left join voucher on voucherdetail.mno = voucher.mno where (voucher.mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and voucherdetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

            'get from journal
            rdjoufrom.Open("select sum(journaldetail.cramount) as vfromtot from journaldetail left join journal on journaldetail.mno = journal.mno where (journal.mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and journaldetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
            rdjouto.Open("select sum(journaldetail.dramount) as vtotot from journaldetail left join journal on journaldetail.mno = journal.mno where (journal.mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and journaldetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

            'get from footer
            rdfootfrom.Open("select sum(footerdetail.cramount) as vfromtot from footerdetail where (mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and footerdetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
            'get from footer credit
            rdfootto.Open("select sum(footerdetail.dramount) as vtotot from footerdetail where (mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and footerdetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

            Dim t1 As Object = G_Con.OpenSchema(ADODB.SchemaEnum.adSchemaTables).GetRows(, , "TABLE_NAME")
            ' The mjournal detail tables follow the same cramount and dramount pattern as the
            ' journal queries.
            rdmjfrom.Open("select sum(mjournaldetail.cramount) as vfromtot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournal.mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and mjournaldetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)
            rdmjto.Open("select sum(mjournaldetail.dramount) as vtotot from mjournaldetail left join mjournal on mjournaldetail.mno = mjournal.mno where (mjournal.mdate between #" & Format(CDate(dtfm), "MM-dd-yyyy") & "# and #" & Format(CDate(dttm), "MM-dd-yyyy") & "#) and mjournaldetail.pcode = " & LTrim(Str(acc)), G_Con, 3, -1)

            ' Each of the ten ledger totals is null-checked and rounded the same way as the
            ' document totals above.
            If IsDBNull(rin.Fields("mfromtot").Value) Then
                mfromtot1 = 0
            Else
                mfromtot1 = Format(rin.Fields("mfromtot").Value, "#########0.00")
            End If
            If IsDBNull(rdvoufrom.Fields("vfromtot").Value) Then
                vfromtot1 = 0
            Else
                vfromtot1 = Format(rdvoufrom.Fields("vfromtot").Value, "#########0.00")
            End If

            If IsDBNull(rio.Fields("mtotot").Value) Then
                mtotot1 = 0
            Else
                mtotot1 = Format(rio.Fields("mtotot").Value, "#########0.00")
            End If
            If IsDBNull(rdvouto.Fields("vtotot").Value) Then
                vtotot1 = 0
            Else
                vtotot1 = Format(rdvouto.Fields("vtotot").Value, "#########0.00")
            End If

            If IsDBNull(rdjoufrom.Fields("vfromtot").Value) Then
                jfromtot1 = 0
            Else
                jfromtot1 = Format(rdjoufrom.Fields("vfromtot").Value, "#########0.00")
            End If
            If IsDBNull(rdjouto.Fields("vtotot").Value) Then
                jtotot1 = 0
            Else
                jtotot1 = Format(rdjouto.Fields("vtotot").Value, "#########0.00")
            End If

            If IsDBNull(rdfootfrom.Fields("vfromtot").Value) Then
                footerfromtot1 = 0
            Else
                footerfromtot1 = Format(rdfootfrom.Fields("vfromtot").Value, "#########0.00")
            End If
            If IsDBNull(rdfootto.Fields("vtotot").Value) Then
                footertotot1 = 0
            Else
                footertotot1 = Format(rdfootto.Fields("vtotot").Value, "##########0.00")
            End If
            If IsDBNull(rdmjfrom.Fields("vfromtot").Value) Then
                mjfromtot1 = 0
            Else
                mjfromtot1 = Format(rdmjfrom.Fields("vfromtot").Value, "#########0.00")
            End If
            If IsDBNull(rdmjto.Fields("vtotot").Value) Then
                mjtotot1 = 0
            Else
                mjtotot1 = Format(rdmjto.Fields("vtotot").Value, "##########0.00")
            End If

            ' Opening, dramount totals, sales, transfers out, debit notes and the code 2 and 7
            ' totals are added. Cramount totals, purchases, transfers in, credit notes and the
            ' code 3 and 6 totals are subtracted. For example, an opening of 300, sales of 1000
            ' and money cramount of 400 give 900.
            balot = Val(mtotot1) + Val(vtotot1) + Val(jtotot1) + Val(footertotot1) + Val(mjtotot1) + Val(billboottot) + Val(billoutboottot) + Val(straccmo) + Val(drdeb) + Val(puractot) + Val(tinactot) + Val(crsaleactot) - (Val(mfromtot1) + Val(vfromtot1) + Val(jfromtot1) + Val(footerfromtot1) + Val(mjfromtot1) + Val(purtot) + Val(tinpurtot) + Val(billoutsaleactot) + Val(billsaleactot) + Val(crcrd) + Val(debactot))
            ReturnBalance = balot
        End If
        ' Both exits pass all 25 recordsets to CloseAdo. A recordset added to this function must
        ' be added to both calls.
        CloseAdo(rdopen, rif, rid, rdpur, rdtrin, rdcr, rddr, ril, rim, rideb, ricr, risale, ritout, rin, rio, rdvoufrom, rdvouto, rdjoufrom, rdjouto, rdfootfrom, rdfootto, rdmjfrom, rdcom, rdmjto, rdpart)
    End Function
End Module
