' Compares previous-year outstanding transactions with the opening balance records and reports,
' for each one, whether its opening entry will be modified, added or deleted. Both functions make
' the same three passes in the same order. First they join previous-year rows to matching opening
' rows whose amounts differ. Next a grouped left join finds outstanding previous-year rows with no
' opening row. Last a reverse grouped join from the current openingbalance to the previous-year
' table finds opening rows with no source transaction. Every hit is appended to the caller's
' dtMain as an eleven-column row ending in a message, the party code and the action keyword
' MODIFIED, ADD or DELETE.
Imports System.Data.OleDb
Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the credit or debit comparison rows for tblName and appends them to dtMain, using
    ''' OpngPrefix + creditno as the key that links a previous-year document to its opening record.
    ''' </summary>
    Public Function DataFetching_CREDIT_DEBIT(ByRef dtMain As DataTable, ByVal tblName As String, ByVal invtype As String, ByVal PrevConnection As OleDb.OleDbConnection, ByVal CurrentConnection As OleDb.OleDbConnection, ByVal OpngPrefix As String, ByVal FromDate As Date, ByVal toDate As Date, ByVal prevDBFilePath As String) As DataTable
        Dim cmdtext As String
        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        Dim Fld As String
        ' The match ignores case, so "credit" also selects cramount; any other table name, debit
        ' included, reads the opening amount from dramount.
        If tblName.ToUpper = "CREDIT" Then
            Fld = "cramount"
        Else
            Fld = "dramount"
        End If

        ' The WHERE tests columns of b, so rows with no matching opening record drop out because
        ' NULL comparisons fail. Only rows with the same date, type equal to tblName, a date
        ' inside FromDate..toDate as Access #MM/dd/yyyy# literals and a differing amount stay.
        ' With prefix "OB", creditno "15" matches no1 "OB15".
        cmdtext = "Select p.creditno as p_invno,p.creditdate as p_invdate,party.pname, p.gross as p_gross,p.paid as p_paid,p.noofitem as p_noitem,p.amount as p_total," & _
                   "p.prodtax as p_saletax,p.pcode as p_pcode, " & _
                   " b.[no1] as b_invno,b.[date] as b_invdate, b." & Fld & " as b_gross,b.paid as b_paid,0 as b_noitem,b.gross as b_total,b.taxamount as b_saletax,b.pcode as b_pcode  " & _
                   " From (" & tblName & " As p left Join " & asReturnQueryConnection() & ".[openingbalance] as b on '" & OpngPrefix & "'+p.creditno=b.[no1])  " & _
                   " left join party on p.pcode=party.pcode " & _
                   " where (p.gross-p.paid)<>b." & Fld & " And b.[type]='" & tblName & "' and b.[date]=p.creditdate and (b.[date] >=#" & Format(FromDate, "MM/dd/yyyy") & "# and  b.[date]<=#" & Format(toDate, "MM/dd/yyyy") & "#) " & _
                   " and (b.paid=0 or b.paid<b." & Fld & " or (p.gross-p.paid)<>b." & Fld & ") " & _
                   " And left(b.[no1]," & OpngPrefix.Trim.Length & ")='" & OpngPrefix & "' "

        ' Runs on the shared pmsPreviousChk.G_Con_PCom connection, which must be open or openable,
        ' and not on either connection parameter.
        da = New OleDbDataAdapter(cmdtext, pmsPreviousChk.G_Con_PCom)
        dt = New DataTable
        da.Fill(dt)
        da.Dispose()
        Dim clsg, opng, paid As Double
        For Each d As DataRow In dt.Rows
            dr = dtMain.NewRow()
            dr.Item(0) = invtype
            dr.Item(1) = d.Item("p_invno")
            dr.Item(2) = Format(CDate(d.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr.Item(3) = d.Item("pname")
            ' Amounts become text with two decimals and no grouping, so 1234.5 shows as "1234.50".
            dr.Item(4) = Format(d.Item("p_gross"), "########0.00")
            dr.Item(5) = Format(d.Item("p_paid"), "########0.00")
            dr.Item(6) = Format(d.Item("b_gross"), "########0.00")
            dr.Item(7) = Format(d.Item("b_paid"), "########0.00")
            ' clsg is the previous-year outstanding, opng is the amount carried into opening, and
            ' paid is how much of that opening has already been adjusted.
            clsg = d.Item("p_gross") - d.Item("p_paid")
            opng = d.Item("b_gross")
            paid = d.Item("b_paid")
            ' The query has already dropped rows where clsg equals opng, so each row reaches one
            ' branch. For example, clsg 500, opng 800, paid 300 is valid. Paid 800 makes it fully
            ' adjusted. Paid 600 exceeds the outstanding.
            If clsg > opng Then
                dr.Item(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf clsg < opng And paid <= clsg Then
                dr.Item(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf clsg < opng And opng - paid = 0 Then
                dr.Item(8) = "Entry Will Not Be Updated As It Is Fully Adjusted And Closing Is Less To Opening Amount.<r>"
            ElseIf clsg < opng And clsg < paid Then
                dr.Item(8) = "Entry Can Not Be updated As It Is Adjusted And Paid Is Greater To Prev Outstanding.<r>"
            End If
            dr.Item(9) = d.Item("p_pcode")
            ' MODIFIED marks rows whose existing opening entry differs from the previous-year
            ' balance.
            dr.Item(10) = "MODIFIED"
            dtMain.Rows.Add(dr)
        Next

        '--------------------------------------------------------------MOVED----------------------------------------------------------

        cmdtext = "Select p.creditno as p_invno,p.creditdate as p_invdate,party.pname, p.gross as p_gross,p.paid as p_paid,p.noofitem as p_noitem,p.AMOUNT as p_total," & _
                  " p.prodtax as p_saletax,p.pcode as p_pcode, count(b.no1) as tot" & _
                  " From (" & tblName & " as p left join  " & asReturnQueryConnection() & ".[openingbalance] as b On '" & OpngPrefix & "'+p.creditno=b.[no1])" & _
                  " left join party on p.pcode=party.pcode " & _
                  " where  P.GROSS>P.PAID  group by p.creditno,p.creditdate , p.gross ,p.paid ,p.noofitem ,p.AMOUNT ,p.prodtax ,p.pcode,party.pname"

        ' Counts opening matches per previous-year document with gross above paid. COUNT skips
        ' NULLs, so tot is 0 exactly when the left join found no opening row. This pass applies no
        ' date or type filter.
        da = New OleDbDataAdapter(cmdtext, pmsPreviousChk.G_Con_PCom)
        dt = New DataTable
        da.Fill(dt)
        da.Dispose()
        Dim drs As DataRow()
        ' DataTable.Select keeps only the unmatched documents, which become ADD candidates.
        drs = dt.Select("tot=0", "")
        For Each d As DataRow In drs
            If (d.Item("p_gross") - d.Item("p_paid")) <> 0 Then
                dr = dtMain.NewRow()
                dr.Item(0) = invtype
                dr.Item(1) = d.Item("p_invno")
                dr.Item(2) = Format(CDate(d.Item("p_invdate").ToString), "dd/MM/yyyy")
                dr.Item(3) = d.Item("pname")
                dr.Item(4) = Format(d.Item("p_gross"), "########0.00")
                dr.Item(5) = Format(d.Item("p_paid"), "########0.00")
                ' Opening columns stay blank because no opening record exists yet.
                dr.Item(6) = ""
                dr.Item(7) = ""
                dr.Item(8) = "New Entry Found With Outstanding And Will Be Inserted In New Year."
                dr.Item(9) = d.Item("p_pcode")
                dr.Item(10) = "ADD"
                dtMain.Rows.Add(dr)
            End If
        Next

        ' Reverse check from the current year's openingbalance, reading the previous-year table
        ' through Access's inline [;PWD=...;DATABASE=file] syntax. The mid call strips the prefix,
        ' so prefix "OB" gives mid(no1,3,...) and "OB15" shows as "15". Only opening rows whose
        ' no1 starts with the prefix are read.
        cmdtext = "SELECT mid(p.no1," & OpngPrefix.Trim.Length + 1 & ",len(p.no1)) AS p_invno," & _
                  " p.[date] AS p_invdate,party.pname, p." & Fld & " AS p_gross," & _
                  " p.paid AS p_paid, 0 AS p_noitem, p.gross AS p_total, 0 AS p_saletax, " & _
                  " p.pcode AS p_pcode, count(b.creditno) AS tot" & _
                  " From (openingbalance As p LEFT Join [; PWD=" & common.D_pwd & ";DATABASE=" & prevDBFilePath & "." & databaseType & "].[" & tblName & "] AS b ON p.[no1]='" & OpngPrefix & "'+b.creditno)" & _
                  " left join party on p.pcode=party.pcode" & _
                  " WHERE left(p.no1," & OpngPrefix.Length & ")='" & OpngPrefix & "' " & _
                  " GROUP BY p.no1, p.[date], p." & Fld & ", p.paid, p.gross, p.pcode,party.pname;"
        ' Unlike the first two passes, this query runs on CurrentConnection because openingbalance
        ' is addressed there without a database qualifier.
        da = New OleDbDataAdapter(cmdtext, CurrentConnection)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        da.Dispose()
        Dim drss As DataRow()
        ' tot=0 means no previous-year document has this number, so the opening row is reported
        ' for DELETE with the previous-year columns left blank.
        drss = dt.Select("tot=0", "")
        For Each d As DataRow In drss
            dr = dtMain.NewRow()
            dr.Item(0) = invtype
            dr.Item(1) = d.Item("p_invno")
            dr.Item(2) = Format(CDate(d.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr.Item(3) = d.Item("pname")
            dr.Item(4) = ""
            dr.Item(5) = ""
            dr.Item(6) = Format(d.Item("p_gross"), "########0.00")
            dr.Item(7) = Format(d.Item("p_paid"), "########0.00")
            dr.Item(8) = "Entry Not Exists In Previous Year, This Will Be Removed From Opening Of Current Year."
            dr.Item(9) = d.Item("p_pcode")
            dr.Item(10) = "DELETE"
            dtMain.Rows.Add(dr)
        Next

        ' Returns the same table the caller passed in, now holding MODIFIED rows, then ADD rows,
        ' then DELETE rows.
        Return dtMain
    End Function
    ''' <summary>
    ''' Same three passes for tables keyed by sno. The first pass reads invamt, invdate and cramount
    ''' and always matches opening rows of type 'Purchase', whatever tblName is. The second pass
    ''' reads gross and sdate and keeps INVOICETYPE=2 only. The third pass compares cramount.
    ''' </summary>
    Public Function DataFetching_PUR_TIN_CHAL(ByRef dtMain As DataTable, ByVal tblName As String, ByVal invtype As String, ByVal PrevConnection As OleDb.OleDbConnection, ByVal CurrentConnection As OleDb.OleDbConnection, ByVal OpngPrefix As String, ByVal FromDate As Date, ByVal toDate As Date, ByVal prevDBFilePath As String) As DataTable
        Dim cmdtext As String
        Dim da As OleDbDataAdapter
        Dim dt As DataTable

        ' Outstanding here is invamt minus paid, compared with the opening cramount. Only dated,
        ' in-range, prefix-matched rows of type 'Purchase' survive the WHERE.
        cmdtext = "Select p.sno as p_invno,p.invdate as p_invdate,party.pname, p.invamt as p_gross,p.paid as p_paid,p.noitem as p_noitem,p.total as p_total," & _
                  "p.saletax as p_saletax,p.pcode as p_pcode, " & _
                  " b.[no1] as b_invno,b.[date] as b_invdate, b.cramount as b_gross,b.paid as b_paid,0 as b_noitem,b.gross as b_total,b.taxamount as b_saletax,b.pcode as b_pcode  " & _
                  " From (" & tblName & " As p left Join " & asReturnQueryConnection() & ".[openingbalance] as b on '" & OpngPrefix & "'+p.sno=b.[no1] ) " & _
                  " left join party on p.pcode=party.pcode" & _
                  " where (p.invamt-p.paid)<>b.cramount And b.[type]='Purchase' and b.[date]=p.invdate and (b.[date] >=#" & Format(FromDate, "MM/dd/yyyy") & "# and  b.[date]<=#" & Format(toDate, "MM/dd/yyyy") & "#) " & _
                  " and (b.paid=0 or b.paid<b.cramount or (p.invamt-p.paid)<>b.cramount) " & _
                  "  And left(b.[no1]," & OpngPrefix.Trim.Length & ")='" & OpngPrefix & "' "

        ' Uses the shared pmsPreviousChk.G_Con_PCom connection, as the credit and debit version
        ' does.
        da = New OleDbDataAdapter(cmdtext, pmsPreviousChk.G_Con_PCom)
        dt = New DataTable
        da.Fill(dt)
        da.Dispose()
        Dim clsg, opng, paid As Double
        For Each d As DataRow In dt.Rows
            dr = dtMain.NewRow()
            dr.Item(0) = invtype
            dr.Item(1) = d.Item("p_invno")
            dr.Item(2) = Format(CDate(d.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr.Item(3) = d.Item("pname")
            dr.Item(4) = Format(d.Item("p_gross"), "########0.00")
            dr.Item(5) = Format(d.Item("p_paid"), "########0.00")
            dr.Item(6) = Format(d.Item("b_gross"), "########0.00")
            dr.Item(7) = Format(d.Item("b_paid"), "########0.00")
            ' These values feed the same four-way classification as the credit and debit rows. For
            ' example, clsg 200, opng 100 takes the first branch and is reported valid.
            clsg = d.Item("p_gross") - d.Item("p_paid")
            opng = d.Item("b_gross")
            paid = d.Item("b_paid")
            If clsg > opng Then
                dr.Item(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf clsg < opng And paid <= clsg Then
                dr.Item(8) = "Entry Will Be Updated As It Is Found Valid."
            ElseIf clsg < opng And opng - paid = 0 Then
                dr.Item(8) = "Entry Will Not Be Updated As It Is Fully Adjusted And Closing Is Less To Opening Amount.<r>"
            ElseIf clsg < opng And clsg < paid Then
                dr.Item(8) = "Entry Can Not Be updated As It Is Adjusted And Paid Is Greater To Prev Outstanding.<r>"
            End If
            dr.Item(9) = d.Item("p_pcode")
            dr.Item(10) = "MODIFIED"
            dtMain.Rows.Add(dr)
        Next

        ' Unlike the first pass, outstanding here is gross above paid, the date comes from sdate,
        ' and only rows with INVOICETYPE=2 are considered.
        cmdtext = "Select p.sno as p_invno,p.sdate as p_invdate,party.pname, p.gross as p_gross,p.paid as p_paid,p.noitem as p_noitem,p.total as p_total," & _
                  " p.saletax as p_saletax,p.pcode as p_pcode, count(b.no1) as tot" & _
                  " From (" & tblName & " as p left join  " & asReturnQueryConnection() & ".[openingbalance] as b On '" & OpngPrefix & "'+p.sno=b.[no1])" & _
                  " left join party on p.pcode=party.pcode " & _
                  " where  P.GROSS>P.PAID  And P.INVOICETYPE=2 " & _
                  " group by p.sno,p.sdate , p.gross ,p.paid ,p.noitem ,p.total ,p.saletax ,p.pcode,party.pname"

        da = New OleDbDataAdapter(cmdtext, pmsPreviousChk.G_Con_PCom)
        dt = New DataTable
        da.Fill(dt)
        da.Dispose()
        Dim drs As DataRow()
        ' Rows with tot=0 have no opening record under OpngPrefix + sno.
        drs = dt.Select("tot=0", "")
        For Each d As DataRow In drs  '31/08/2015
            ' Only documents that still carry a non-zero balance are offered for insertion.
            If (d.Item("p_gross") - d.Item("p_paid")) <> 0 Then  '10/03/2017
                dr = dtMain.NewRow()
                dr.Item(0) = invtype
                dr.Item(1) = d.Item("p_invno")
                dr.Item(2) = Format(CDate(d.Item("p_invdate").ToString), "dd/MM/yyyy")
                dr.Item(3) = d.Item("pname")
                dr.Item(4) = Format(d.Item("p_gross"), "########0.00")
                dr.Item(5) = Format(d.Item("p_paid"), "########0.00")
                dr.Item(6) = ""
                dr.Item(7) = ""
                dr.Item(8) = "New Entry Found With Outstanding And Will Be Inserted In New Year."
                dr.Item(9) = d.Item("p_pcode")
                dr.Item(10) = "ADD"
                dtMain.Rows.Add(dr)
            End If
        Next

        ' Mirrors the credit and debit reverse check, reading cramount from openingbalance and
        ' joining on sno. An opening row counts as matched when at least one previous-year row has
        ' a non-null invno.
        cmdtext = "SELECT mid(p.no1," & OpngPrefix.Trim.Length + 1 & ",len(p.no1)) AS p_invno," & _
                  " p.[date] AS p_invdate,party.pname, p.cramount AS p_gross," & _
                  " p.paid AS p_paid, 0 AS p_noitem, p.gross AS p_total, 0 AS p_saletax, " & _
                  " p.pcode AS p_pcode, count(b.invno) AS tot" & _
                  " From (openingbalance As p LEFT Join [; PWD=" & common.D_pwd & ";DATABASE=" & prevDBFilePath & "." & databaseType & "].[" & tblName & "] AS b ON p.[no1]='" & OpngPrefix & "'+b.sno)" & _
                  " left join party on p.pcode=party.pcode " & _
                  " WHERE left(p.no1," & OpngPrefix.Length & ")='" & OpngPrefix & "' " & _
                  " GROUP BY p.no1, p.[date], p.cramount, p.paid, p.gross, p.pcode, party.pname;"
        ' Reads through CurrentConnection, where openingbalance lives.
        da = New OleDbDataAdapter(cmdtext, CurrentConnection)
        dt = New DataTable
        dt.Clear()
        da.Fill(dt)
        da.Dispose()
        Dim drss As DataRow()
        ' Unmatched opening rows become DELETE entries carrying only their opening amount and paid
        ' values.
        drss = dt.Select("tot=0", "")
        For Each d As DataRow In drss
            dr = dtMain.NewRow()
            dr.Item(0) = invtype
            dr.Item(1) = d.Item("p_invno")
            dr.Item(2) = Format(CDate(d.Item("p_invdate").ToString), "dd/MM/yyyy")
            dr.Item(3) = d.Item("pname")
            dr.Item(4) = ""
            dr.Item(5) = ""
            dr.Item(6) = Format(d.Item("p_gross"), "########0.00")
            dr.Item(7) = Format(d.Item("p_paid"), "########0.00")
            dr.Item(8) = "Entry Not Exists In Previous Year, This Will Be Removed From Opening Of Current Year."
            dr.Item(9) = d.Item("p_pcode")
            dr.Item(10) = "DELETE"
            dtMain.Rows.Add(dr)
        Next
        ' The caller gets back dtMain with this table's rows appended after any rows already in
        ' it.
        Return dtMain
    End Function
End Class
