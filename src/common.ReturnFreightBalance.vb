' Computes a freight balance for one party code over an inclusive date range. It adds the party's
' opening balance to freight totals from the trading tables and to that party's debit and credit
' postings in the ledger detail tables. Every query runs as an ADO recordset on the shared
' connection G_Con. Each sum is read, set to zero when Null, and rounded to two decimals before
' the final arithmetic. The company's year start decides whether any range totals are counted, and
' the recordsets opened so far are passed to CloseAdo at each of the three exits.
Option Strict Off
Option Explicit On
Imports ADODB
Imports ADOX

Partial Module common
    ''' <summary>
    ''' There is no As clause, so under Option Strict Off this returns Object: a two-decimal string
    ''' on the normal and early-year paths, and an unset value when acc matches no party. The ByRef
    ''' arguments are only read, never changed.
    ''' </summary>
    Public Function ReturnFreightBalance(ByRef acc As Integer, ByRef cdtt As Date, ByRef cdtt2 As Date)
        ' With Resume Next, a failing Open or field read does not reach the caller. Execution
        ' carries on at the following statement, so a broken query can leave its total at 0
        ' instead of signalling an error.
        On Error Resume Next
        Dim rsparty As New Recordset
        Dim chstr As String
        Dim fyearfrom As Date
        Dim cramount As Double
        Dim cramount1 As Double
        Dim rscompany As New Recordset
        Dim Rs6 As New Recordset
        Dim Rs7 As New Recordset
        Dim Rs1 As New Recordset
        Dim Rs2 As New Recordset
        Dim rsjournaltotal As New Recordset
        Dim mfromtot As Double
        Dim rsjournalfromtotal As New Recordset
        Dim rsamountdetailtotal As New Recordset
        Dim rsamountdetailtotalfrom As New Recordset
        Dim vfromtot As Double
        Dim vtotot As Double
        Dim mtotot As Double
        Dim acc1 As Integer
        Dim acc2 As Integer
        Dim result1 As Double
        Dim rsmjournalfromtot As New Recordset
        Dim rsmjournaltot As New Recordset
        Dim rsfooterfromtot As New Recordset
        Dim rsfootertot As New Recordset
        Dim vfooterfromtot As Double
        Dim vfootertot As Double
        Dim jfromtot As Double
        Dim jtotot As Double
        Dim mjfromtot As Double
        Dim mjtotot As Double
        Dim rstintot As New Recordset
        Dim rstouttot As New Recordset
        Dim rscredittot As New Recordset
        Dim rsdebittot As New Recordset
        Dim gcitot As New Recordset
        Dim stot As Double
        Dim ptot As Double
        Dim inttot As Double
        Dim outtot As Double
        Dim credittot As Double
        Dim debittot As Double
        Dim gcitot1 As Double
        Dim gcotot1 As Double
        Dim sfield As String
        Dim result2 As Double
        Dim result3 As Double
        Dim result4 As Double
        Dim result5 As Double
        Dim result6 As Double
        result6 = 0
        result5 = 0
        result4 = 0
        result3 = 0
        result2 = 0
        gcotot1 = 0
        gcitot1 = 0
        If rscompany.State = 1 Then rscompany.Close()
        ' Only the current, first company row is read, for its yearfrom value.
        chstr = "select * from company"
        rscompany.Open(chstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        If rsparty.State = 1 Then rsparty.Close()
        chstr = "select * from party where pcode=" & acc
        rsparty.Open(chstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' An unknown party code ends the function here, before any totals are queried, and the
        ' return value stays unset.
        If Not rsparty.RecordCount > 0 Then
            CloseAdo(rscompany, rsparty)
            Exit Function
        End If

        Dim cdate2 As Date = cdtt2
        fyearfrom = rscompany.Fields("yearfrom").Value
        ' The opening balance is debit minus credit. For example, dropening 500 and cropening 200
        ' give cramount 300.
        cramount = Val(rsparty.Fields("dropening").Value) - Val(rsparty.Fields("cropening").Value)

        Dim [cdate] As Date
        ' When the financial year starts after the end date, no range totals are counted and the
        ' opening balance alone is returned. Only cdtt2 is compared here, so a cdtt earlier than
        ' yearfrom is still used as the range start below.
        If fyearfrom > cdtt2 Then
            result1 = cramount
            ReturnFreightBalance = Format(result1, "#########0.00")
            CloseAdo(rscompany, rsparty)
            Exit Function
        End If
        [cdate] = cdtt
        ' Every trading-table query below reads the column named by sfield, while the credit and
        ' debit queries name their columns directly. The acc = 10 branch assigns the same name, so
        ' the column is the same for every party.
        sfield = "frieght"
        If acc = 10 Then
            sfield = "frieght"
        End If

        If Rs1.State = 1 Then Rs1.Close()
        If Rs2.State = 1 Then Rs2.Close()
        If rstouttot.State = 1 Then rstouttot.Close()
        If rstintot.State = 1 Then rstintot.Close()
        If gcitot.State = 1 Then gcitot.Close()
        If rscredittot.State = 1 Then rscredittot.Close()
        If rsdebittot.State = 1 Then rsdebittot.Close()
        ' The date literal is #MM-dd-yyyy#, which the database reads month first; any time part
        ' is dropped. This sale total, like purchase and wholesale, is not filtered by pcode, so
        ' it covers every row in the range.
        Rs1.Open("Select sum(sale." & sfield & ") As billtot from  sale where invdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "# ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' Purchase filters on sdate rather than invdate. Like transferin, its freight is later
        ' added to the balance, while sale, wholesale and transferout freight is subtracted.
        Rs2.Open("Select sum(purchase." & sfield & ") As billtot from  purchase where sdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "# ", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' Transfers, credits and debits count only rows whose postinginaccount is True; sale,
        ' purchase and wholesale have no such filter.
        rstouttot.Open("Select sum(transferout." & sfield & ") As billtot from  transferout where invdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        rstintot.Open("Select sum(transferin." & sfield & ") As billtot from  transferin where sdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        gcitot.Open("Select sum(wholesale." & sfield & ") As billtot from  wholesale where invdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' Credit notes contribute their freight column, which is added to the balance. Debit notes
        ' contribute otheradj, which is subtracted. Both filter on creditdate.
        rscredittot.Open("Select sum(credit.freight) As billtot from  credit where creditdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        rsdebittot.Open("Select sum(debit.otheradj) As billtot from  debit where creditdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "# And postinginaccount = True", G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        ' SUM over no matching rows yields Null, which is mapped to 0 here and in every block that
        ' follows.
        If IsDBNull(Rs1.Fields("billtot").Value) = True Then
            stot = 0
        Else
            ' Format produces a two-decimal string that is converted back to Double on assignment,
            ' so the sum is rounded to hundredths. For example, 1234.5 becomes "1234.50" and then
            ' 1234.5 again.
            stot = Format(Rs1.Fields("billtot").Value, "#########0.00")
        End If
        If IsDBNull(Rs2.Fields("billtot").Value) = True Then
            ptot = 0
        Else
            ptot = Format(Rs2.Fields("billtot").Value, "########0.00")
        End If
        If IsDBNull(rstintot.Fields("billtot").Value) = True Then
            inttot = 0
        Else
            inttot = Format(rstintot.Fields("billtot").Value, "##########0.00")
        End If
        If IsDBNull(rscredittot.Fields("billtot").Value) = True Then
            credittot = 0
        Else
            credittot = Format(rscredittot.Fields("billtot").Value, "##########0.00")
        End If
        If IsDBNull(rsdebittot.Fields("billtot").Value) = True Then
            debittot = 0
        Else
            debittot = Format(rsdebittot.Fields("billtot").Value, "##########0.00")
        End If
        If IsDBNull(gcitot.Fields("billtot").Value) = True Then
            gcitot1 = 0
        Else
            gcitot1 = Format(gcitot.Fields("billtot").Value, "#########0.00")
        End If
        If IsDBNull(rstouttot.Fields("billtot").Value) = True Then
            outtot = 0
        Else
            outtot = Format(rstouttot.Fields("billtot").Value, "#########0.00")
        End If

        acc1 = 0
        acc2 = 0
        If rsamountdetailtotal.State = 1 Then rsamountdetailtotal.Close()
        If rsamountdetailtotalfrom.State = 1 Then rsamountdetailtotalfrom.Close()
        If rsjournaltotal.State = 1 Then rsjournaltotal.Close()
        If rsjournalfromtotal.State = 1 Then rsjournalfromtotal.Close()
        If Rs7.State = 1 Then Rs7.Close()
        If Rs6.State = 1 Then Rs6.Close()
        If rsfooterfromtot.State = 1 Then rsfooterfromtot.Close()
        If rsfootertot.State = 1 Then rsfootertot.Close()

        If rsmjournalfromtot.State = 1 Then rsmjournalfromtot.Close()
        If rsmjournaltot.State = 1 Then rsmjournaltot.Close()

        ' Unlike the trading totals, the ledger queries are limited to this party through pcode.
        ' Each detail row is matched to its header by mno, and the header's mdate selects the
        ' range. The aliases do not follow the side: mfromtot holds the credit sum and mtotot the
        ' debit sum.
        rsamountdetailtotal.Open("Select sum(moneydetail.cramount) As mfromtot from  moneydetail where mno In (Select money.mno from  [money] where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        rsamountdetailtotalfrom.Open("Select sum(moneydetail.dramount) As mtotot from  moneydetail where mno In (Select money.mno from  [money] where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        ' Voucher and journal pairs follow the same pattern, with alias vfromtot holding the
        ' cramount sum and vtotot the dramount sum.
        rsjournaltotal.Open("Select sum(voucherdetail.cramount) As vfromtot from  voucherdetail where mno In (Select voucher.mno from  voucher where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        rsjournalfromtotal.Open("Select sum(voucherdetail.dramount) As vtotot from  voucherdetail where mno In (Select voucher.mno from  voucher where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        Rs7.Open("Select sum(journaldetail.cramount) As vfromtot from  journaldetail where mno In (Select journal.mno from  journal where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        Rs6.Open("Select sum(journaldetail.dramount) As vtotot from  journaldetail where mno In (Select journal.mno from  journal where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' footerdetail has no separate header table here. The subquery reads mno from footerdetail
        ' itself, filtered on that table's own mdate.
        rsfooterfromtot.Open("Select sum(footerdetail.cramount) As vfromtot from  footerdetail where mno In (Select footerdetail.mno from  footerdetail where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        rsfootertot.Open("Select sum(footerdetail.dramount) As vtotot from  footerdetail where mno In (Select footerdetail.mno from  footerdetail where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' The mjournal pair follows the header-and-detail pattern of voucher and journal.
        rsmjournalfromtot.Open("Select sum(mjournaldetail.cramount) As vfromtot from  mjournaldetail where mno In (Select mjournal.mno from  mjournal where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        rsmjournaltot.Open("Select sum(mjournaldetail.dramount) As vtotot from  mjournaldetail where mno In (Select mjournal.mno from  mjournal where mdate between #" & Format([cdate], "MM-dd-yyyy") & "# And #" & Format(cdate2, "MM-dd-yyyy") & "#) And pcode = " & LTrim(Str(acc)), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        ' Each ledger sum is Null-mapped and rounded like the trading totals. Which variable
        ' receives a value, not its alias, decides which side of result1 it lands on.
        If IsDBNull(rsamountdetailtotal.Fields("mfromtot").Value) = True Then
            mfromtot = 0
        Else
            mfromtot = Format(rsamountdetailtotal.Fields("mfromtot").Value, "##########0.00")
        End If

        If IsDBNull(rsjournaltotal.Fields("vfromtot").Value) = True Then
            vfromtot = 0
        Else
            vfromtot = Format(rsjournaltotal.Fields("vfromtot").Value, "#########0.00")
        End If
        If IsDBNull(rsamountdetailtotalfrom.Fields("mtotot").Value) = True Then
            mtotot = 0
        Else
            mtotot = Format(rsamountdetailtotalfrom.Fields("mtotot").Value, "#########0.00")
        End If

        If IsDBNull(rsjournalfromtotal.Fields("vtotot").Value) = True Then
            vtotot = 0
        Else
            vtotot = Format(rsjournalfromtotal.Fields("vtotot").Value, "##########0.00")
        End If
        If IsDBNull(Rs7.Fields("vfromtot").Value) = True Then
            jfromtot = 0
        Else
            jfromtot = Format(Rs7.Fields("vfromtot").Value, "##########0.00")
        End If
        If IsDBNull(Rs6.Fields("vtotot").Value) = True Then
            jtotot = 0
        Else
            jtotot = Format(Rs6.Fields("vtotot").Value, "##########0.00")
        End If

        If IsDBNull(rsfooterfromtot.Fields("vfromtot").Value) = True Then
            vfooterfromtot = 0
        Else
            vfooterfromtot = Format(rsfooterfromtot.Fields("vfromtot").Value, "##########0.00")
        End If
        If IsDBNull(rsfootertot.Fields("vtotot").Value) = True Then
            vfootertot = 0
        Else
            vfootertot = Format(rsfootertot.Fields("vtotot").Value, "#########0.00")
        End If
        If IsDBNull(rsmjournalfromtot.Fields("vfromtot").Value) = True Then
            mjfromtot = 0
        Else
            mjfromtot = Format(rsmjournalfromtot.Fields("vfromtot").Value, "#########0.00")
        End If
        If IsDBNull(rsmjournaltot.Fields("vtotot").Value) = True Then
            mjtotot = 0
        Else
            mjtotot = Format(rsmjournaltot.Fields("vtotot").Value, "#########0.00")
        End If
        ' Debit-side ledger amounts and inward freight raise the balance, while credit-side
        ' amounts and outward freight lower it. Worked case: opening 300, purchase freight 100,
        ' money debit 50, sale freight 40 and money credit 30 give 300 + 100 + 50 - (40 + 30) =
        ' 380. cramount1 is never assigned, so it adds 0.
        result1 = Val(mtotot) + Val(vtotot) + Val(jtotot) + Val(vfootertot) + Val(mjtotot) + Val(cramount) + Val(cramount1) + Val(ptot) + Val(inttot) + Val(credittot) - (Val(mfromtot) + Val(vfromtot) + Val(jfromtot) + Val(vfooterfromtot) + Val(mjfromtot) + Val(stot) + Val(gcitot1) + Val(outtot) + Val(debittot))
        ' The result is returned as text with at least one integer digit and exactly two decimals,
        ' such as "380.00". A negative balance keeps its minus sign, such as "-12.50".
        ReturnFreightBalance = Format(result1, "########0.00")
        ' This normal exit passes every recordset opened above to CloseAdo; the two early exits
        ' pass only rscompany and rsparty.
        CloseAdo(rscompany, rsparty, Rs1, Rs2, rstouttot, rstintot, gcitot, rscredittot, rsdebittot, rsamountdetailtotal, rsamountdetailtotalfrom, rsjournaltotal, rsjournalfromtotal, Rs7, Rs6, rsfooterfromtot, rsfootertot, rsmjournalfromtot, rsmjournaltot)

    End Function

End Module
