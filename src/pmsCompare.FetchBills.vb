Imports System.Data.OleDb
Partial Public Class pmsCompare
    Inherits Form

    ''' <summary>
    ''' Builds comparison rows for money, voucher and journal entries in three passes and appends
    ''' them to dtMain. MODIFIED rows are entries whose previous-year outstanding differs from the
    ''' current opening. ADD rows are outstanding previous-year entries with no opening, and DELETE
    ''' rows are openings with no previous-year entry. The same dtMain is returned, so rows already
    ''' in it stay.
    ''' </summary>
    Public Function DataFetching_MONEY_VOUCHER_JOURNAL(ByRef dtMain As DataTable, ByVal tblName As String, ByVal invtype As String, ByVal PrevConnection As OleDbConnection, ByVal CurrentConnection As OleDbConnection, ByVal OpngPrefix As String, ByVal FromDate As Date, ByVal toDate As Date, ByVal prevDBFilePath As String) As DataTable
        Dim Str As String
        Dim SELECTQueryString As String = ""
        Dim AmountColumnName As String = ""
        Dim strDBTypePara As String = "" ''''''CR/DR

        ' The kind picks three values: the acctype literal matched in the previous-year table, the
        ' amount column read from both tables, and the openingbalance type. Any other invtype
        ' leaves all three empty.
        If invtype = "MONEY" Then
            SELECTQueryString = "'Cr'"
            AmountColumnName = "cramount"
            strDBTypePara = "Credit"
        ElseIf invtype = "VOUCHER" Then
            SELECTQueryString = "'Dr'"
            AmountColumnName = "dramount"
            strDBTypePara = "Distribution"
        ElseIf invtype = "JRL(CR)" Then
            SELECTQueryString = "'Cr'"
            AmountColumnName = "cramount"
            strDBTypePara = "Credit"
        ElseIf invtype = "JRL(DR)" Then
            SELECTQueryString = "'Dr'"
            AmountColumnName = "dramount"
            strDBTypePara = "Distribution"
        End If

        ' Opening numbers are the previous-year number with OpngPrefix in front, so the join
        ' builds that key from p.mno. The WHERE tests on b keep only rows that have a matching
        ' opening. That opening must have the same date and party, a date from FromDate to toDate,
        ' and an amount that differs from the previous outstanding. Access date literals between #
        ' signs are read month first, hence MM/dd/yyyy.
        Str = "Select p.MNO as p_invno,p.MDATE as p_invdate,party.pname, p." & AmountColumnName & "  as p_gross,p.paid as p_paid,0 as p_noitem,p." & AmountColumnName & "  as p_total, 0 as p_saletax,p.pcode as p_pcode, " & _
                " b.[no1] as b_invno,b.[date] as b_invdate, b." & AmountColumnName & "  as b_gross,b.paid as b_paid,0 as b_noitem,b.gross as b_total, 0 as b_saletax,b.pcode as b_pcode  " & _
                "  From (" & tblName & " As p left Join " & asReturnQueryConnection() & ".[openingbalance] as b on '" & OpngPrefix & "' +p.mno=b.[no1])  " & _
                "  left join party on p.pcode=party.pcode  where (p." & AmountColumnName & " -p.paid)<>b." & AmountColumnName & "  And b.[type]='" & strDBTypePara & "' and b.[date]=p.mdate and (b.[date] >=#" & Format(FromDate, "MM/dd/yyyy") & "# and  b.[date]<=#" & Format(toDate, "MM/dd/yyyy") & "#)   " & _
                "And (b.paid=0 Or b.paid<b." & AmountColumnName & "  Or (p." & AmountColumnName & " -p.paid)<>b." & AmountColumnName & " )  " & _
                "  And left(b.[no1]," & OpngPrefix.Trim.Length & ")='" & OpngPrefix & "' and p.acctype=" & SELECTQueryString & " and p.pcode=b.pcode"

        ' The first two queries run on the previous-company connection, whose tables form the p
        ' side of each join.
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(Str, pmsPreviousChk.G_Con_PCom)
        Dim dt As DataTable = New DataTable
        da.Fill(dt)
        da.Dispose()

        Dim PrevNetAmount As Double
        Dim CurrNetAmount As Double
        Dim CurrPaidNetAmount As Double

        For Each dr1 As DataRow In dt.Rows
            ' dtMain columns are: 0 kind, 1 number, 2 date as dd/MM/yyyy, 3 party name, 4 and 5
            ' previous amount and paid, 6 and 7 opening amount and paid, 8 status text, 9 party
            ' code, 10 action.
            dr = dtMain.NewRow
            dr(0) = invtype
            dr(1) = dr1.Item("p_invno")
            dr(2) = Format(CDate(dr1.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr(3) = dr1.Item("pname")
            ' Amounts are shown with two decimals, for example 1234.5 becomes "1234.50".
            dr(4) = Format(dr1.Item("p_gross"), "########0.00")
            dr(5) = Format(dr1.Item("p_paid"), "########0.00")
            dr(6) = Format(dr1.Item("b_gross"), "########0.00")
            dr(7) = Format(dr1.Item("b_paid"), "########0.00")
            ' The previous-year outstanding is amount minus paid, for example 1000 - 400 = 600. It
            ' is weighed against the opening amount and what has been paid against that opening.
            PrevNetAmount = dr1.Item("p_gross") - dr1.Item("p_paid")
            CurrNetAmount = dr1.Item("b_gross")
            CurrPaidNetAmount = dr1.Item("b_paid")
            ' The query drops rows whose outstanding equals the opening amount, so one branch
            ' always applies. With an outstanding of 300 against an opening of 500, paid 200 is
            ' valid, paid 500 leaves the opening fully adjusted, and paid 400 exceeds the
            ' outstanding. An outstanding of 600 against 500 is always valid.
            If PrevNetAmount > CurrNetAmount Then
                dr(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf PrevNetAmount < CurrNetAmount And CurrPaidNetAmount <= PrevNetAmount Then
                dr(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf PrevNetAmount < CurrNetAmount And CurrNetAmount - CurrPaidNetAmount = 0 Then
                dr(8) = "Entry Will Not Be Updated As It Is Fully Adjusted And Closing Is Less To Opening Amount.<r>"
            ElseIf PrevNetAmount < CurrNetAmount And PrevNetAmount < CurrPaidNetAmount Then
                dr(8) = "Entry Can Not Be updated As It Is Adjusted And Paid Is Greater To Prev Outstanding.<r>"
            End If
            dr(9) = dr1.Item("p_pcode")
            dr(10) = "MODIFIED"
            dtMain.Rows.Add(dr)
        Next dr1

        ' count(b.no1) counts only matched openings, so tot is 0 for previous-year entries that
        ' have no opening. Only entries with an unpaid balance, of the chosen acctype and for
        ' parties of accounttype 1 or 2 are grouped.
        Str = "Select p.mno as p_invno,p.mdate as p_invdate,PARTY.PNAME, p." & AmountColumnName & " as p_gross,p.paid as p_paid,0 as p_noitem,p." & AmountColumnName & " as p_total, 0 as p_saletax,p.pcode as p_pcode, count(b.no1) as tot " & _
            "From (" & tblName & " as p left join  " & asReturnQueryConnection() & ".[openingbalance] as b On '" & OpngPrefix & "'+p.mno=b.[no1])  LEFT JOIN PARTY ON P.PCODE=PARTY.PCODE " & _
            " where  P." & AmountColumnName & ">P.PAID and p.acctype=" & SELECTQueryString & " AND party.accounttype in (1,2)" & _
            " group by p.mno,p.mdate , p." & AmountColumnName & " ,p.paid ,p." & AmountColumnName & " ,p.pcode, party.pname"
        da = New OleDbDataAdapter(Str, pmsPreviousChk.G_Con_PCom)
        dt = New DataTable
        da.Fill(dt)
        da.Dispose()
        ' Selecting tot=0 keeps only the previous-year entries with no opening in the current
        ' year.
        Dim drNew() As DataRow = dt.Select("tot=0", "")
        For Each dr2 As DataRow In drNew
            ' Entries whose amount equals paid produce no row.
            If (dr2.Item("p_gross") - dr2.Item("p_paid")) <> 0 Then
                dr = dtMain.NewRow
                dr.Item(0) = invtype
                dr.Item(1) = dr2.Item("p_invno")
                dr(2) = Format(CDate(dr2.Item("p_invdate").ToString), "dd/MM/yyyy")
                dr.Item(3) = dr2.Item("pname")
                dr.Item(4) = Format(dr2.Item("p_gross"), "########0.00")
                dr.Item(5) = Format(dr2.Item("p_paid"), "########0.00")
                ' The opening columns stay empty because no opening exists yet.
                dr.Item(6) = ""
                dr.Item(7) = ""
                dr.Item(8) = "New Entry Found With Outstanding And Will Be Inserted In New Year."
                dr.Item(9) = dr2.Item("p_pcode")
                dr.Item(10) = "ADD"
                dtMain.Rows.Add(dr)
            End If
        Next dr2

        ' Runs the other way round, on the current connection: each prefixed opening is joined to
        ' the previous-year table, which is opened by file path. mid strips the prefix, so prefix
        ' "M24-" of length 4 turns "M24-105" into "105". Matching uses the prefix only, with no
        ' type or date-range test.
        Str = "SELECT mid(p.no1," & OpngPrefix.Trim.Length + 1 & ",len(p.no1)) AS p_invno, p.[date] AS p_invdate,party.pname, p." & AmountColumnName & " AS p_gross, p.paid AS p_paid, 0 AS p_noitem, p.gross AS p_total, 0 AS p_saletax, " & _
                " p.pcode AS p_pcode, count(b.mno) AS tot From (openingbalance As p LEFT Join [; PWD=" & common.D_pwd & ";DATABASE=" & prevDBFilePath & "." & databaseType & "].[" & tblName & "] AS b ON p.[no1]='" & OpngPrefix & "'+b.mno) left join party on p.pcode=party.pcode  WHERE left(p.no1," & OpngPrefix.Length & ")='" & OpngPrefix & "' " & _
                " GROUP BY p.no1, p.[date], p." & AmountColumnName & " , p.paid, p.gross, p.pcode, party.pname;"
        ' CurrentConnection must hold the current-year openingbalance and party tables named in
        ' this query.
        da = New OleDbDataAdapter(Str, CurrentConnection)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        da.Dispose()
        ' Openings with tot 0 have no previous-year entry under the stripped number.
        Dim drOld() As DataRow = dt.Select("tot=0", "")
        For Each dr2 As DataRow In drOld
            dr = dtMain.NewRow
            dr.Item(0) = invtype
            dr.Item(1) = dr2.Item("p_invno")
            dr.Item(2) = Format(CDate(dr2.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr.Item(3) = dr2.Item("pname")
            ' The previous-year columns stay empty, and the opening's own amount and paid fill
            ' columns 6 and 7.
            dr.Item(4) = ""
            dr.Item(5) = ""
            dr.Item(6) = Format(dr2.Item("p_gross"), "########0.00")
            dr.Item(7) = Format(dr2.Item("p_paid"), "########0.00")
            dr.Item(8) = "Entry Not Exists In Previous Year, This Will Be Removed From Opening Of Current Year."
            dr.Item(9) = dr2.Item("p_pcode")
            dr.Item(10) = "DELETE"
            dtMain.Rows.Add(dr)
        Next dr2
        ' New rows follow any rows already in dtMain, in MODIFIED, ADD, DELETE order.
        Return dtMain
    End Function

    ''' <summary>
    ''' Runs the same three passes as DataFetching_MONEY_VOUCHER_JOURNAL for invoice tables. These
    ''' use invno, invdate and gross, and their openings are of type Distribution held in dramount.
    ''' </summary>
    Public Function DataFetching_SALE_TOUT_PACK(ByRef dtMain As DataTable, ByVal tblName As String, ByVal invtype As String, ByVal PrevConnection As OleDbConnection, ByVal CurrentConnection As OleDbConnection, ByVal OpngPrefix As String, ByVal FromDate As Date, ByVal toDate As Date, ByVal prevDBFilePath As String) As DataTable

        ' Unlike the money query, this one needs no acctype or party-code match. The opening is
        ' found by prefixed invoice number, Distribution type, the same date and the date range.
        Dim Str As String = "Select p.invno as p_invno,p.invdate as p_invdate,party.pname, p.gross as p_gross,p.paid as p_paid,p.noitem as p_noitem,p.total as p_total,p.saletax as p_saletax,p.pcode as p_pcode, " & _
                " b.[no1] as b_invno,b.[date] as b_invdate, b.dramount as b_gross,b.paid as b_paid,0 as b_noitem,b.gross as b_total,b.taxamount as b_saletax,b.pcode as b_pcode " & _
                "  From (" & tblName & " As p left Join " & asReturnQueryConnection() & ".[openingbalance] as b on '" & OpngPrefix & "'+p.invno=b.[no1])  " & _
                " left join party on p.pcode=party.pcode " & _
                " where (p.gross-p.paid)<>b.dramount And b.[type]='Distribution' and b.[date]=p.invdate and (b.[date] >=#" & Format(FromDate, "MM/dd/yyyy") & "# and  b.[date]<=#" & Format(toDate, "MM/dd/yyyy") & "#)  " & _
                " and (b.paid=0 or b.paid<b.dramount or (p.gross-p.paid)<>b.dramount)  " & _
                " And left(b.[no1]," & OpngPrefix.Trim.Length & ")='" & OpngPrefix & "' "

        Dim da As OleDbDataAdapter = New OleDbDataAdapter(Str, pmsPreviousChk.G_Con_PCom)
        Dim dt As DataTable = New DataTable
        da.Fill(dt)
        da.Dispose()
        Dim PrevNetAmount As Double
        Dim CurrNetAmount As Double
        Dim CurrPaidNetAmount As Double
        For Each dr1 As DataRow In dt.Rows
            dr = dtMain.NewRow
            dr(0) = invtype
            dr(1) = dr1.Item("p_invno")
            dr(2) = Format(CDate(dr1.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr(3) = dr1.Item("pname")
            dr(4) = Format(dr1.Item("p_gross"), "########0.00")
            dr(5) = Format(dr1.Item("p_paid"), "########0.00")
            dr(6) = Format(dr1.Item("b_gross"), "########0.00")
            dr(7) = Format(dr1.Item("b_paid"), "########0.00")
            PrevNetAmount = dr1.Item("p_gross") - dr1.Item("p_paid")
            CurrNetAmount = dr1.Item("b_gross")
            CurrPaidNetAmount = dr1.Item("b_paid")
            ' Order matters because an outstanding of 0 is tested before the valid-update case. An
            ' outstanding of 0 against an opening of 500 with 100 paid gets the deletion text, yet
            ' column 10 still reads MODIFIED. With 500 paid, that test fails and the fully
            ' adjusted text applies instead.
            If PrevNetAmount > CurrNetAmount Then
                dr(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf PrevNetAmount = 0 And CurrNetAmount - CurrPaidNetAmount <> 0 Then
                dr(8) = "This Invoice Will Be Deleted From Opening As It Is Found Fully Adjusted In Previous Year"
            ElseIf PrevNetAmount < CurrNetAmount And CurrPaidNetAmount <= PrevNetAmount Then
                dr(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf PrevNetAmount < CurrNetAmount And CurrNetAmount - CurrPaidNetAmount = 0 Then
                dr(8) = "Entry Will Not Be Updated As It Is Fully Adjusted And Closing Is Less To Opening Amount.<r>"
            ElseIf PrevNetAmount < CurrNetAmount And PrevNetAmount < CurrPaidNetAmount Then
                dr(8) = "Entry Can Not Be updated As It Is Adjusted And Paid Is Greater To Prev Outstanding.<r>"
            End If
            dr(9) = dr1.Item("p_pcode")
            dr(10) = "MODIFIED"
            dtMain.Rows.Add(dr)
        Next dr1

        Str = "Select p.invno as p_invno,p.invdate as p_invdate,PARTY.PNAME, p.gross as p_gross,p.paid as p_paid,p.noitem as p_noitem,p.total as p_total, p.saletax as p_saletax,p.pcode as p_pcode, count(b.no1) as tot " & _
            "From (" & tblName & " as p left join  " & asReturnQueryConnection() & ".[openingbalance] as b On '" & OpngPrefix & "'+p.invno=b.[no1])  LEFT JOIN PARTY ON P.PCODE=PARTY.PCODE " & _
            " where  P.GROSS>P.PAID  And P.INVOICETYPE=2 " & _
            " group by p.invno,p.invdate , p.gross ,p.paid ,p.noitem ,p.total ,p.saletax ,p.pcode, party.pname"
        da = New OleDbDataAdapter(Str, pmsPreviousChk.G_Con_PCom)
        dt = New DataTable
        da.Fill(dt)
        da.Dispose()
        Dim drNew() As DataRow = dt.Select("tot=0", "")
        For Each dr2 As DataRow In drNew
            If (dr2.Item("p_gross") - dr2.Item("p_paid")) <> 0 Then
                dr = dtMain.NewRow
                dr.Item(0) = invtype
                dr.Item(1) = dr2.Item("p_invno")
                dr(2) = Format(CDate(dr2.Item("p_invdate").ToString), "dd/MM/yyyy")
                dr.Item(3) = dr2.Item("pname")
                dr.Item(4) = Format(dr2.Item("p_gross"), "########0.00")
                dr.Item(5) = Format(dr2.Item("p_paid"), "########0.00")
                dr.Item(6) = ""
                dr.Item(7) = ""
                dr.Item(8) = "New Entry Found With Outstanding And Will Be Inserted In New Year."
                dr.Item(9) = dr2.Item("p_pcode")
                dr.Item(10) = "ADD"
                dtMain.Rows.Add(dr)
            End If
        Next dr2

        ' Uses the same reverse check as the money method, but counts matches on b.invno and
        ' reports dramount as the opening amount.
        Str = "SELECT mid(p.no1," & OpngPrefix.Trim.Length + 1 & ",len(p.no1)) AS p_invno, p.[date] AS p_invdate,party.pname, p.dramount AS p_gross, p.paid AS p_paid, 0 AS p_noitem, p.gross AS p_total, 0 AS p_saletax, " & _
                " p.pcode AS p_pcode, count(b.invno) AS tot From (openingbalance As p LEFT Join [; PWD=" & common.D_pwd & ";DATABASE=" & prevDBFilePath & "." & databaseType & "].[" & tblName & "] AS b ON p.[no1]='" & OpngPrefix & "'+b.invno) left join party on p.pcode=party.pcode  WHERE left(p.no1," & OpngPrefix.Length & ")='" & OpngPrefix & "' " & _
                " GROUP BY p.no1, p.[date], p.dramount, p.paid, p.gross, p.pcode, party.pname;"
        da = New OleDbDataAdapter(Str, CurrentConnection)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        da.Dispose()
        Dim drOld() As DataRow = dt.Select("tot=0", "")
        For Each dr2 As DataRow In drOld
            dr = dtMain.NewRow
            dr.Item(0) = invtype
            dr.Item(1) = dr2.Item("p_invno")
            dr.Item(2) = Format(CDate(dr2.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr.Item(3) = dr2.Item("pname")
            dr.Item(4) = ""
            dr.Item(5) = ""
            dr.Item(6) = Format(dr2.Item("p_gross"), "########0.00")
            dr.Item(7) = Format(dr2.Item("p_paid"), "########0.00")
            dr.Item(8) = "Entry Not Exists In Previous Year, This Will Be Removed From Opening Of Current Year."
            dr.Item(9) = dr2.Item("p_pcode")
            dr.Item(10) = "DELETE"
            dtMain.Rows.Add(dr)
        Next dr2
        Return dtMain
    End Function
End Class
