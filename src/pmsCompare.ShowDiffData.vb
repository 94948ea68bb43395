' Builds a comparison between the current data and a second data file, shown on two tabs:
' account-side rows in dg1, then stock checks in dgStock. pmsshowDiffData opens OldCon next to the
' shared G_Con_PCom. In row mode it passes one DtMain table through a fetch helper per entry type,
' each helper adding rows and returning the table. It then patches zero MRP and trade rates in
' OldCon's opening stock before comparing stocks, and closes both connections on success and on
' error. asPrepairAccountWise folds such a row table into one line per account, netting gross
' minus paid into debit and credit openings.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once both tabs are filled, or False after the error handler has shown the
    ''' message; the result is untyped, so callers get a boxed Boolean.
    ''' </summary>
    Function pmsshowDiffData()
        Dim Thrd As String
        ' Any statement that throws below jumps to the handler at the end, which reports the
        ' error, closes the progress bar and connections, and returns False.
        On Error GoTo pmsshowDiffData_Err
        ' DataSource is cleared before Rows.Clear because DataGridView throws when Rows.Clear is
        ' called on a data-bound grid.
        dg1.DataSource = Nothing
        dg1.Rows.Clear()

        dgStock.DataSource = Nothing
        dgStock.Rows.Clear()
        '----------------------------------------------------------------------------------------------------------------------------
        '                                  DATA FETCH
        '----------------------------------------------------------------------------------------------------------------------------
        TabPage1.Text = "Account Details. Preparing... Please Wait..."
        tc1.SelectedTab = TabPage1

        JK_ShowProgressbar("Previous Year Data Checking", "Preparing Accounts Records........", Nothing, 0, 0, "")
        ' If a failure happens before this assignment, OldCon is still Nothing when the handler
        ' runs, which is why the handler tests for Nothing before checking its state.
        Dim OldCon = New OleDbConnection()
        OldCon.ConnectionString = mpReturnDynamicConstr(file, common.databaseType)
        OldCon.Open()
        ' G_Con_PCom is opened only when it is closed, and both exit paths close it again if it is
        ' open.
        If G_Con_PCom.State = ConnectionState.Closed Then G_Con_PCom.Open()
        ' Thrd is the work area path joined with the trimmed OldDataFile value from Mytable1000's
        ' current record, and every fetch helper and the stock comparison receive it.
        Thrd = WArea + Mytable1000.Fields("OldDataFile").Value.ToString.Trim
        ' Account Wise Closing hands the whole account side to DataFetching_AccountWise, so DtMain
        ' and the dg1 column layout are skipped in that mode.
        If lblAccountStyle.Text = "Account Wise Closing" Then
            DataFetching_AccountWise()

        Else

            Dim trialno = 0, creno = 0, pno = 0, ptp = 0
            ' Column order matters: the grid widths below and asPrepairAccountWise find Type,
            ' Account Name, CL Gross and CL Paid by position 0, 3, 4 and 5.
            Dim DtMain As DataTable = New DataTable
            DtMain.Columns.Add("Type")
            DtMain.Columns.Add("Entry No")
            DtMain.Columns.Add("Date")
            DtMain.Columns.Add("Account Name")
            DtMain.Columns.Add("CL Gross")
            DtMain.Columns.Add("CL Paid")
            DtMain.Columns.Add("OP Gross")
            DtMain.Columns.Add("OP Paid")
            DtMain.Columns.Add("Notes")
            DtMain.Columns.Add("Pcode")
            DtMain.Columns.Add("Action")
            Dim dt As DataTable = New DataTable
            dt = pmsLoadDataTable("company", G_Con_PCom)
            ' Only the first company row is read, and an empty table sends control to the handler;
            ' a year-end in 2025 gives YearCode "25-", so the sale prefix Cd becomes "S25-".
            Dim YearCode As String = Format(dt.Rows(0)("yearto"), "yy-")
            Dim Yfrom As Date = dt.Rows(0)("yearfrom")
            Dim YTo As Date = dt.Rows(0)("yearto")

            '---------------------------------------------------------------
            Dim SfNm As String = "START: " + Format(Now, "hh:mm:ss fff tt")
            Dim Cd = "S" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "SALE", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "SALE START: " + Format(Now, "hh:mm:ss fff tt")
            ' Each helper returns the accumulated table and the result is assigned back. Rows
            ' therefore build up in this order: sale, transfer out, credit, debit, purchase,
            ' transfer in, money, voucher, then journal credit and debit. The third argument is
            ' the type label that asPrepairAccountWise filters on.
            DtMain = DataFetching_SALE_TOUT_PACK(DtMain, "SALE", "SALE", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "SALE END: " + Format(Now, "hh:mm:ss fff tt")
            '--------------------------------------------------------------------------------------
            Cd = "ST" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "TRANSFER OUT", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "TOUT START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_SALE_TOUT_PACK(DtMain, "transferout", "TRANSFEROUT", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "TOUT END: " + Format(Now, "hh:mm:ss fff tt")
            '--------------------------------------------------------------------------------------
            Cd = "C" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "CREDIT NOTE", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "CDT START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_CREDIT_DEBIT(DtMain, "credit", "CREDIT", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "CDT END: " + Format(Now, "hh:mm:ss fff tt")
            '----------------------------------------------------
            Cd = "D" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "DEBIT NOTE", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "DBT START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_CREDIT_DEBIT(DtMain, "debit", "DEBIT", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "DBT END: " + Format(Now, "hh:mm:ss fff tt")
            '------------------------------------------------------
            Cd = "B" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "PURCHASE", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "PUR START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_PUR_TIN_CHAL(DtMain, "purchase", "PURCHASE", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "PUR END: " + Format(Now, "hh:mm:ss fff tt")
            '------------
            Cd = "BT" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "TRANSFER IN", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "TIN START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_PUR_TIN_CHAL(DtMain, "TRANSFERIN", "TRANSFERIN", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "TIN END: " + Format(Now, "hh:mm:ss fff tt")
            '-------------
            Cd = "M" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "MOENY RECEIPT", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "MRT START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_MONEY_VOUCHER_JOURNAL(DtMain, "MONEYDETAIL", "MONEY", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "MRT END: " + Format(Now, "hh:mm:ss fff tt")
            '-------------
            Cd = "VH" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "VOUCHER", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "VHR START: " + Format(Now, "hh:mm:ss fff tt")
            DtMain = DataFetching_MONEY_VOUCHER_JOURNAL(DtMain, "VOUCHERDETAIL", "VOUCHER", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "VHR END: " + Format(Now, "hh:mm:ss fff tt")
            '-------------
            Cd = "JC" & YearCode
            JK_ReSetProgressbar("Previous Year Data Checking", "JOURNAL [CR]", 0, 0, "Please Wait While We Prepairing Records...", -1)
            SfNm += ControlChars.NewLine + "JRL START: " + Format(Now, "hh:mm:ss fff tt")
            ' JOURNALDETAIL is read twice, first with the JC prefix and JRL(CR) label, then with
            ' JD and JRL(DR), so credit and debit journal entries land on opposite sides.
            DtMain = DataFetching_MONEY_VOUCHER_JOURNAL(DtMain, "JOURNALDETAIL", "JRL(CR)", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            JK_ReSetProgressbar("Previous Year Data Checking", "JOURNAL [DR]", 0, 0, "Please Wait While We Prepairing Records...", -1)
            Cd = "JD" & YearCode
            DtMain = DataFetching_MONEY_VOUCHER_JOURNAL(DtMain, "JOURNALDETAIL", "JRL(DR)", G_Con_PCom, OldCon, Cd, Yfrom, YTo, Thrd)
            SfNm += ControlChars.NewLine + "JRL END: " + Format(Now, "hh:mm:ss fff tt")

            dg1.DataSource = DtMain
            If lblAccountStyle.Text <> "Account Wise Closing" Then
                ' Widths and alignment are set by column index, so inserting a column into DtMain
                ' shifts which column each setting reaches.
                dg1.Columns(4).Width = 75
                dg1.Columns(5).Width = 175
                dg1.Columns(6).Width = 85
                dg1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dg1.Columns(7).Width = 85
                dg1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dg1.Columns(8).Width = 85
                dg1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dg1.Columns(9).Width = 85
                dg1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dg1.Columns(10).Width = 440

            End If
        End If
        '----------------------------------------------------------------------------------------------------------------------------
        TabPage1.Text = "Account Details"
        TabPage2.Text = "Stock Details. Preparing... Please Wait..."
        tc1.SelectedTab = TabPage2
        JK_ReSetProgressbar("Previous Year Data Checking", "Checking Stock", 0, 0, "Mismatching Stocks Are Being Checked.....", -1)
        '--------------------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '                                  NEW CLOSING STOCK AS OP STOCK
        '-----------------------------------------------------------------------
        Dim Ssql = "Update prodstockopening inner join stock on prodstockopening.pno1=stock.pno1 " & _
        "And prodstockopening.batchno=stock.batchno set prodstockopening.mrp=stock.mrp " & _
        " where prodstockopening.mrp = 0 And stock.mrp > 0"
        Using Cmdkj As New OleDbCommand
            With Cmdkj
                .CommandText = Ssql
                .Connection = OldCon
                .ExecuteNonQuery()
            End With
        End Using

        ' Applies the same zero-fill rule to trade rate. Both updates run on OldCon before
        ' StockCompareInformation, which receives that same connection.
        Ssql = "Update prodstockopening inner join stock on prodstockopening.pno1=stock.pno1 " & _
        "And prodstockopening.batchno=stock.batchno set prodstockopening.traderate=stock.traderate " & _
        " where prodstockopening.traderate = 0 And stock.traderate > 0"

        Using Cmdkj1 As New OleDbCommand
            With Cmdkj1
                .CommandText = Ssql
                .Connection = OldCon
                .ExecuteNonQuery()
            End With
        End Using

        'SSS STYL SELECTED THEN STOCK LEDGER PRODUCT DATA CHECK ALSO
        If rbSSS.Checked Then
            ' The extra stock ledger product check runs only for the SSS style and gets the shared
            ' connection's string rather than the open connection.
            StockLedgerProductCheck_Compare(G_Con_PCom.ConnectionString)
        End If
        JK_ReSetProgressbar("Previous Year Data Checking", "Comparing Stocks...", 0, 0, "Mismatching Stocks Are Being Checked.....", -1)
        StockCompareInformation(G_Con_PCom, OldCon, Thrd)

        JK_CloseProgressbar()
        TabPage2.Text = "Stock Details"
        If G_Con_PCom.State = ConnectionState.Open Then G_Con_PCom.Close()
        If OldCon.State = ConnectionState.Open Then OldCon.Close()
        tc1.SelectedTab = TabPage1
        Return True
pmsshowDiffData_Err:
        ' The error text is read first, because the cleanup calls that follow could replace Err
        ' before it is shown.
        Dim ErrText As String = Err.Description
        JK_CloseProgressbar()
        If G_Con_PCom.State = ConnectionState.Open Then G_Con_PCom.Close()
        If OldCon IsNot Nothing AndAlso OldCon.State = ConnectionState.Open Then OldCon.Close()
        MessageBox.Show(Me, "Differences Could Not Be Found." + vbCrLf + vbCrLf + ErrText, "Data Comparision", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    End Function
    ''' <summary>
    ''' Produces one row per distinct pcode and account name pair, with Opening (DR) and Opening
    ''' (CR) as gross minus paid summed over the debit-side and credit-side entry types.
    ''' </summary>
    Function asPrepairAccountWise(ByVal dtmain As DataTable) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Code")
        dt.Columns.Add("Account Name")
        dt.Columns.Add("Opening (DR)")
        dt.Columns.Add("Opening (CR)")
        dt.Columns.Add("Notes")
        '----------------------------
        Dim DtTemp As New DataTable
        ' Clone copies only the schema, so columns 4 and 5 can still change to Double; DataTable
        ' refuses a type change once rows exist. The Double type makes Compute sum numbers rather
        ' than text.
        DtTemp = dtmain.Clone
        DtTemp.Columns(4).DataType = GetType(Double)
        DtTemp.Columns(5).DataType = GetType(Double)
        For Each dr As DataRow In dtmain.Rows
            DtTemp.ImportRow(dr)
        Next
        ' The renames give short names for the Compute expressions. The pcode column keeps its
        ' name, and the filter matches it without regard to case.
        DtTemp.Columns(0).ColumnName = "TP"
        DtTemp.Columns(3).ColumnName = "Party"
        DtTemp.Columns(4).ColumnName = "Gross"
        DtTemp.Columns(5).ColumnName = "Paid"
        Dim dtv As DataView = dtmain.DefaultView
        ' Distinct pairs come from dtmain's default view. One pcode stored under two different
        ' account names therefore yields two output rows.
        Dim dtacc As DataTable = dtv.ToTable(True, "pcode", "Account Name")
        Dim inP As String
        For Each DrConnames As DataRow In dtacc.Rows
            'DrSale
            Dim InGsale = 0.0
            ' SALE, TRANSFEROUT, DEBIT, VOUCHER and JRL(DR) rows count toward the debit opening.
            inP = "[pcode]='" & DrConnames("pcode") & "' and " & "([tp]='SALE' OR [TP]='TRANSFEROUT' OR TP='DEBIT' OR TP='VOUCHER' OR TP='JRL(DR)')"
            ' Compute returns DBNull when no row matches. Its ToString is empty and Val turns that
            ' into 0, so an account with no entries on one side gets 0 there.
            InGsale = Val(DtTemp.Compute("SUM(Gross)", inP).ToString)
            Dim InPsale = Val(DtTemp.Compute("SUM(Paid)", inP).ToString)
            '-------------------------------------------------------------
            Dim InGTp = 0.0
            ' CREDIT, PURCHASE, TRANSFERIN, MONEY and JRL(CR) rows count toward the credit
            ' opening.
            inP = "[pcode]='" & DrConnames("pcode") & "' and " & "([tp]='CREDIT' OR [TP]='PURCHASE' OR TP='TRANSFERIN' OR TP='MONEY' OR TP='JRL(CR)')"
            InGTp = Val(DtTemp.Compute("SUM(Gross)", inP).ToString)
            Dim InPTp = Val(DtTemp.Compute("SUM(Paid)", inP).ToString)
            '-----------------------------------------------------------
            Dim Dr = dt.NewRow()
            ' The row is added before it is filled; the values set afterwards still land in the
            ' table because Dr refers to the added row.
            dt.Rows.Add(Dr)
            Dr(0) = DrConnames("pcode")
            Dr(1) = DrConnames("Account Name")
            ' For example, SALE gross 1000 with 400 paid plus DEBIT gross 200 with 0 paid gives
            ' 1200 minus 400, an Opening (DR) of 800.
            Dr(2) = (InGsale - InPsale) 'DrAmt
            Dr(3) = (InGTp - InPTp) 'CRAmt
            ' The note repeats both computed amounts with the account name and code, so each grid
            ' row shows what would be written to the party table.
            Dr(4) = "In Party Table, " & "DrOpening=" & (InGsale - InPsale).ToString & ", " & _
            "CrOpening=" & (InGTp - InPTp).ToString & " Will Be Updated For Account Name: " & _
            DrConnames("Account Name").ToString & "[" & DrConnames("pcode") & "]"


        Next
        Return dt
    End Function
End Class
