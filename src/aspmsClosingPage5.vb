' Shows the last page of the year-end closing wizard and lets the user check the closed data
' before finishing. Load fills the firm header, works out the next year's dates, reads report-only
' settings from parameter2 and decides which check links are shown. Clicking Label3, Label10 or
' Label13 compares stock or party balances between the database opened through PerG_Con and the
' one on G_Con (or a saved XML stock table), appends a "Verified" line to dmFileContent and shows
' the rows in a pmsfrmviewdetail grid. Finish appends a closing banner, writes dmFileContent to a
' log file and opens the next screen, while Cancel removes the temporary log and exits.
Imports ADODB
Public Class aspmsClosingPage5
    ''' <summary>
    ''' Flags for the four checks, taken from the CLOSINGSETTINGLOG settings row. They are set only
    ''' in report-only mode, and otherwise stay False, so the page-3 checkboxes alone decide which
    ''' checks show.
    ''' </summary>
    Dim chk1 As Boolean = False
    Dim chk2 As Boolean = False
    Dim chk3 As Boolean = False
    Dim chk4 As Boolean = False
    ''' <summary>
    ''' Set from the CLOSINGMAINTANANCE settings row in report-only mode. It is consulted when the
    ''' stock queries are built for PMSW.
    ''' </summary>
    Dim chkAddfreeQty As Boolean = False

    ''' <summary>
    ''' Recordsets shared by the click handlers; each handler reopens or recreates them before use
    ''' and closes them after reading.
    ''' </summary>
    Dim RsdCurComp As New ADODB.Recordset
    Dim RsdPreComp As New ADODB.Recordset
    Dim pmsCurComp As New ADODB.Recordset
    Dim pmsOldComp As New ADODB.Recordset
    Private Sub pmsClosingPage5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any error jumps to L0, whose Resume Next carries on with the statement after the one
        ' that failed, so the load fills in as much of the header as it can.
        On Error GoTo L0

        ' PerG_Con is opened from PreConstr. Every query whose year range is used in the "Closing
        ' Qty" or first "CR/Dr Amount" columns below goes through this connection, while the other
        ' side uses G_Con.
        PerG_Con = New ADODB.Connection
        If PerG_Con.State = ConnectionState.Open Then PerG_Con.Close()
        PerG_Con.Open(PreConstr)

        ' Dbopen is called before any field of Mytable1000 is read.
        Call Dbopen()

        If Mytable1000.RecordCount > 0 Then
            lblfirmname.Text = Mytable1000.Fields("name").Value
            lblFinfromyear.Text = Format(Mytable1000.Fields("yearfrom").Value, "dd/MM/yyyy")
            lblFintoyear.Text = Format(Mytable1000.Fields("yearto").Value, "dd/MM/yyyy")
            ' The new year starts one day after yearto and ends 12 months after yearto; a yearto
            ' of 31 March gives 1 April as the new start and 31 March one year later as the new
            ' end.
            txtNfinfromyear.Text = Format(DateAdd("d", 1, Mytable1000.Fields("yearto").Value), "dd/MM/yyyy")
            txtNfintoyear.Text = Format(DateAdd("M", 12, Mytable1000.Fields("yearto").Value), "dd/MM/yyyy")
            If Not IsDBNull(Mytable1000.Fields("bstno").Value) Then
                lblgstin.Text = Mytable1000.Fields("bstno").Value
            Else
                lblgstin.Text = ""
            End If

            Dim RsdState As New ADODB.Recordset
            If Not IsDBNull(Mytable1000.Fields("statecode").Value) Then

                ' Any single quote in the state code is doubled so that the literal inside the SQL
                ' string stays closed.
                rjstr = "select * from StateMaster where StateCode='" & Replace(Mytable1000.Fields("statecode").Value.ToString, "'", "''") & "'"
                RsdState.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
                If RsdState.RecordCount > 0 Then
                    lblstate.Text = RsdState.Fields("StateName").Value.ToString
                Else
                    lblstate.Text = ""
                End If
                RsdState.Close()
            Else
                lblstate.Text = ""
            End If
        Else
            lblfirmname.Text = ""
            lblFinfromyear.Text = ""
            lblFintoyear.Text = ""
            txtNfinfromyear.Text = ""
            txtNfintoyear.Text = ""
            lbllicno.Text = ""
            lblgstin.Text = ""
            lblstate.Text = ""
        End If

        ' These two labels are set after the If block, so they are filled whether or not
        ' Mytable1000 had a row.
        lbllicno.Text = licNo
        lbldblocation.Text = file

        ' A null closing field leaves both controls as they are. True marks the year as already
        ' closed.
        If Not IsDBNull(Mytable1000.Fields("closing").Value) Then
            If Mytable1000.Fields("closing").Value = True Then
                Label27.Visible = True
                lblNewbranch.Visible = True
                lblNewbranch.Text = "Financial Year Closed."
            Else
                Label27.Visible = False
                lblNewbranch.Visible = False
            End If
        End If

        ' Report-only mode hides Finish and turns Cancel into the Finish button, which exits the
        ' application without writing the log.
        If OnlyReport = True Then
            btnCancel.Text = "&Finish"
            btnFinish.Visible = False


            rjstr = "select * from parameter2 where Fieldname1='CLOSINGSETTINGLOG' and FieldValue1=1"
            Dim rsdNextReport As New ADODB.Recordset
            rsdNextReport.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            If rsdNextReport.RecordCount > 0 Then
                ' FiledValue2 holds four "|PMS|"-separated values, one per check in order;
                ' "1|PMS|0|PMS|1|PMS|0" sets chk1 and chk3 and clears chk2 and chk4.
                Dim arrClosingLogSetting As String() = Split(rsdNextReport.Fields("FiledValue2").Value.ToString.Trim, "|PMS|")
                If arrClosingLogSetting(0) = 1 Then
                    chk1 = True
                Else
                    chk1 = False
                End If
                If arrClosingLogSetting(1) = 1 Then
                    chk2 = True
                Else
                    chk2 = False
                End If
                If arrClosingLogSetting(2) = 1 Then
                    chk3 = True
                Else
                    chk3 = False
                End If
                If arrClosingLogSetting(3) = 1 Then
                    chk4 = True
                Else
                    chk4 = False
                End If

            End If

            Dim pmsRs As New ADODB.Recordset

            rjstr = "select FieldName1, FieldValue1, FiledValue2 from parameter2 where FieldName1='CLOSINGMAINTANANCE' and FieldValue1=1"
            pmsRs.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
            If pmsRs.RecordCount > 0 Then
                ' The setting is trimmed on both sides before it is compared with 1.
                If LTrim(RTrim(pmsRs.Fields("FiledValue2").Value)) = 1 Then
                    chkAddfreeQty = True
                Else
                    chkAddfreeQty = False
                End If
            End If
        Else
            btnFinish.Visible = True
            btnCancel.Text = "&Cancel"
        End If

        ' The party-balance link is offered when page 3 asked for it or when the saved setting
        ' chk2 is on.
        If pmsClosingPage3.chkbwoparty.Checked = True Or chk2 = True Then
            Label10.Visible = True
        Else
            Label10.Visible = False
        End If

        If pmsClosingPage3.chkbwocompany.Checked = True Or chk3 = True Then
            Label13.Visible = True
        Else
            Label13.Visible = False
        End If


        ' Account-wise closing overrides both balance links and hides them even if they were
        ' enabled above.
        If pmsClosingPage3.chkacwiseclosing.Checked = True Or chk4 = True Then
            Label10.Visible = False
            Label13.Visible = False
        End If
        ' Each verification handler below appends its own line under this heading, and
        ' btnFinish_Click writes the accumulated text to disk.
        dmFileContent = dmFileContent & vbNewLine & "-----------------------<Verifications of Records>-----------------------"
        ' In automatic mode the finish step runs straight from Load, without waiting for the user
        ' to click anything.
        If AutoClosingData.AutoMode = True Then
            btnFinish.PerformClick()
        End If


        Exit Sub
L0:
        Resume Next
    End Sub

    ''' <summary>
    ''' Builds the stock comparison. Each row lists a product and batch with its quantity from the
    ''' stock table on PerG_Con (or from the saved XML table), the matching quantity from
    ''' prodstockopening on G_Con, and their difference, with unequal pairs highlighted.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

        lblProg.Text = "Fetching Records, Please Wait..."
        Application.DoEvents()
        lblProg.Update()
        ' From here on an error is skipped and the next statement runs, so a failed query leaves
        ' empty tables rather than stopping the report.
        On Error Resume Next

        ' The "Verified" line is appended as soon as the handler runs, before any data is read.
        dmFileContent = dmFileContent & vbNewLine & "1. Compare Current Stock With Opening Stock Of Previous Financial Year : Verified"
        Dim preDate As String = ""
        Dim curDate As String = ""
        Label5.Text = "Fetching..."
        Application.DoEvents()
        Label5.Update()
        rjstr = "select * from Company"
        pmsCurComp.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If pmsCurComp.RecordCount > 0 Then

            ' The G_Con company's years label the opening-quantity column; a year range from year
            ' N to N+1 becomes "(N - N+1)".
            preDate = "(" & Format(pmsCurComp.Fields("yearfrom").Value, "yyyy") & " - " & Format(pmsCurComp.Fields("yearto").Value, "yyyy") & ")"

        End If
        pmsCurComp.Close()

        rjstr = "select * from Company"
        pmsOldComp.Open(rjstr, PerG_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If pmsOldComp.RecordCount > 0 Then

            ' The PerG_Con company's years label the closing-quantity column. Because both labels
            ' end up in column names, they must differ, or the two quantity columns in one table
            ' would collide.
            curDate = "(" & Format(pmsOldComp.Fields("yearfrom").Value, "yyyy") & " - " & Format(pmsOldComp.Fields("yearto").Value, "yyyy") & ")"

        End If
        pmsOldComp.Close()


        ' The detail form's grid is cleared and later bound to whichever DataTable is chosen
        ' below.
        Dim frmview As New pmsfrmviewdetail
        frmview.lbl.Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        frmview.lbl.Text = "Product Opening Stock (Comparison with Previous and Current Fin Year)."

        Dim i As Integer = 0
        frmview.dg.Rows().Clear()
        frmview.dg.Columns().Clear()


        ' dtReportView holds the PerG_Con side plus the filled-in opening quantity and the
        ' difference. dtReportView1 holds only the G_Con opening rows to match against.
        Dim dtReportView As New DataTable

        dtReportView.Columns.Add("Pno")
        dtReportView.Columns.Add("Pname")
        dtReportView.Columns.Add("BatchNo")
        dtReportView.Columns.Add("Closing Qty" & curDate & "")
        dtReportView.Columns.Add("Opening Qty" & preDate & "")
        dtReportView.Columns.Add("Difference")
        Dim r As DataRow

        Dim dtReportView1 As New DataTable

        dtReportView1.Columns.Add("Pno")
        dtReportView1.Columns.Add("Pname")
        dtReportView1.Columns.Add("BatchNo")
        dtReportView1.Columns.Add("Closing Qty" & curDate & "")
        dtReportView1.Columns.Add("Opening Qty" & preDate & "")
        RsdCurComp = New ADODB.Recordset
        RsdPreComp = New ADODB.Recordset
        ' PMSW counts free quantity in the opening figure as well, whereas PMSR counts quantity
        ' alone.
        If asProjectType = "PMSW" Then
            If chkAddfreeQty = True Then

                rjstr = "select a.pno1, b.pname, a.batchno, (a.quantity + a.quantityfree) as qtyCur from prodstockopening as a left join product as b on a.pno1=b.pno1 order by a.pno1"

            Else

                rjstr = "select a.pno1, b.pname, a.batchno, (a.quantity + a.quantityfree) as qtyCur from prodstockopening as a left join product as b on a.pno1=b.pno1 order by a.pno1"

            End If
        End If

        If asProjectType = "PMSR" Then

            rjstr = "select a.pno1, b.pname, a.batchno, a.quantity as qtyCur from prodstockopening as a left join product as b on a.pno1=b.pno1 order by a.pno1"

        End If
        RsdCurComp.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If RsdCurComp.RecordCount > 0 Then

        End If
        Dim selRow As Integer = 0
        Dim k, j As Object

        ' The live stock table is read only when page 3 asked for current stock or the saved chk1
        ' setting is on. Otherwise the earlier snapshot in dtStockverify is used.
        If pmsClosingPage3.chkCurrentstock.Checked = True Or chk1 = True Then

            If asProjectType = "PMSW" Then
                If chkAddfreeQty = True Then
                    rjstr = "select a.pno1, b.pname, a.batchno, (a.quantity) as PreQty from stock as a left join product as b on a.pno1=b.pno1 order by a.pno1"

                Else

                    rjstr = "select a.pno1, b.pname, a.batchno, (a.quantity) as PreQty from stock as a left join product as b on a.pno1=b.pno1 order by a.pno1"

                End If
            End If

            If asProjectType = "PMSR" Then

                rjstr = "select a.pno1, b.pname, a.batchno, a.quantity as PreQty from stock as a left join product as b on a.pno1=b.pno1 order by a.pno1"

            End If
            RsdPreComp.Open(rjstr, PerG_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

            If RsdPreComp.RecordCount > 0 Then
                RsdPreComp.MoveFirst()
                Do While Not RsdPreComp.EOF
                    r = dtReportView.NewRow()
                    r("Pno") = RsdPreComp.Fields("pno1").Value
                    r("Pname") = RsdPreComp.Fields("pname").Value
                    r("BatchNo") = RsdPreComp.Fields("batchno").Value
                    ' Val turns a null or blank quantity into 0.
                    r("Closing Qty" & curDate & "") = Val(RsdPreComp.Fields("PreQty").Value)
                    dtReportView.Rows.Add(r)
                    i = i + 1
                    RsdPreComp.MoveNext()
                Loop
                i = 0
                RsdPreComp.Close()
            Else
                RsdPreComp.Close()

            End If
            selRow = dtReportView.Rows.Count()
        Else
            rjstr = ""

            ' In report-only mode Newmdb is set to the last path segment of file; a file of
            ' "D:\data\shop.mdb" gives "shop.mdb", so the snapshot looked for is
            ' "shop.mdb_OPENINGSTATEMENT_CLOSING.xml" in WArea.
            If OnlyReport = True Then
                Dim mid As String() = Split(file, "\")
                Dim mids As String = mid(mid.Length - 1)
                Newmdb = mids.Replace("\", "")
            End If

            ' The snapshot is loaded from disk only when dtStockverify is still empty. When the
            ' file is missing the user is told and nothing is shown.
            If dtStockverify.Rows.Count = 0 Then
                dtStockverify = New DataTable
                dtStockverify.TableName = "tbl"

                If System.IO.File.Exists(WArea & "\" & Newmdb & "_OPENINGSTATEMENT_CLOSING.xml") Then
                    dtStockverify.ReadXml(WArea & "\" & Newmdb & "_OPENINGSTATEMENT_CLOSING.xml")
                Else
                    MessageBox.Show("Previous Records Not Found !!!")
                    Exit Sub
                End If

            End If

        End If


        ' Every prodstockopening row is copied into dtReportView1 so it can be matched by product
        ' and batch.
        If RsdCurComp.RecordCount > 0 Then
            RsdCurComp.MoveFirst()
            Do While Not RsdCurComp.EOF
                r = dtReportView1.NewRow()
                r("Pno") = RsdCurComp.Fields("pno1").Value
                r("Pname") = RsdCurComp.Fields("pname").Value
                r("BatchNo") = RsdCurComp.Fields("batchno").Value
                r("Opening Qty" & preDate & "") = Val(RsdCurComp.Fields("qtyCur").Value)
                dtReportView1.Rows.Add(r)
                i = i + 1
                RsdCurComp.MoveNext()
            Loop
            i = 0
            RsdCurComp.Close()
        Else
            RsdCurComp.Close()
        End If
        Dim SelectedRow1 As Integer = dtReportView1.Rows.Count
        If pmsClosingPage3.chkCurrentstock.Checked = True Or chk1 = True Then
            ' Nested scan: for each stock row, every opening row with the same product number
            ' (column 0) and batch (column 2) is checked. If several match, the last one wins, and
            ' a row with no match keeps an empty opening quantity and difference.
            For k = 0 To dtReportView.Rows.Count - 1
                Dim pno1 As String = dtReportView.Rows(k).Item(0).ToString()
                Dim batchno1 As String = dtReportView.Rows(k).Item(2).ToString()
                For j = 0 To dtReportView1.Rows.Count - 1
                    Dim pno2 As String = dtReportView1.Rows(j).Item(0).ToString()
                    Dim batchno2 As String = dtReportView1.Rows(j).Item(2).ToString()
                    If pno1 = pno2 And batchno1 = batchno2 Then
                        dtReportView.Rows(k).Item("Opening Qty" & preDate & "") = Val(dtReportView1.Rows(j).Item("Opening Qty" & preDate & ""))
                        Dim curQty As Double = Val(dtReportView.Rows(k).Item("Closing Qty" & curDate & ""))
                        Dim preQty As Double = Val(dtReportView1.Rows(j).Item("Opening Qty" & preDate & ""))
                        ' Difference is closing minus opening; 50 in stock against 45 opening
                        ' gives 5.
                        Dim diffQty As Double = Val(curQty) - Val(preQty)
                        dtReportView.Rows(k).Item("Difference") = diffQty
                    End If
                Next
            Next
            selRow = dtReportView.Rows.Count
            frmview.lbltotal.Text = dtReportView.Rows.Count
            frmview.dg.DataSource = dtReportView
        Else
            If pmsClosingPage3.chkCurrentstock.Checked = False Then
                ' The snapshot table must have a column named Qty, with product number at position
                ' 0 and batch at position 2. Qty is renamed so it takes the closing-quantity
                ' header.
                dtStockverify.Columns("Qty").ColumnName = "Closing Qty" & curDate & ""
                dtStockverify.Columns.Add("Opening Qty" & preDate & "")
                dtStockverify.Columns.Add("Difference")

                For k = 0 To dtStockverify.Rows.Count - 1
                    Dim pno1 As String = dtStockverify.Rows(k).Item(0).ToString()
                    Dim batchno1 As String = dtStockverify.Rows(k).Item(2).ToString()
                    For j = 0 To dtReportView1.Rows.Count - 1
                        Dim pno2 As String = dtReportView1.Rows(j).Item(0).ToString()
                        Dim batchno2 As String = dtReportView1.Rows(j).Item(2).ToString()
                        If pno1 = pno2 And batchno1 = batchno2 Then
                            dtStockverify.Rows(k).Item("Opening Qty" & preDate & "") = dtReportView1.Rows(j).Item("Opening Qty" & preDate & "")

                            ' The difference is computed here the same way as in the live-stock
                            ' branch, closing minus opening.
                            dtStockverify.Rows(k).Item("Difference") = Val(dtStockverify.Rows(k).Item("Closing Qty" & curDate & "")) - Val(dtStockverify.Rows(k).Item("Opening Qty" & preDate & ""))

                        End If
                    Next
                Next
                selRow = dtStockverify.Rows.Count
                frmview.lbltotal.Text = dtStockverify.Rows.Count
                frmview.dg.DataSource = dtStockverify

            End If
        End If

        frmview.dg.Columns(1).Width = 200

        ' Columns 3 and 4 are the closing and opening quantities. Both are passed through Val and
        ' compared, so an empty opening cell counts as 0 and is marked yellow unless the closing
        ' quantity is also 0.
        For R12 As Integer = 0 To frmview.dg.Rows.Count - 1
            Dim str1 As String = Val(frmview.dg.Item(3, R12).Value.ToString)
            Dim str2 As String = Val(frmview.dg.Item(4, R12).Value.ToString)

            If str1 <> str2 Then
                frmview.dg.Item(3, R12).Style.BackColor = Color.Yellow
                frmview.dg.Item(4, R12).Style.BackColor = Color.Yellow
            Else
                frmview.dg.Item(3, R12).Style.BackColor = Color.White
                frmview.dg.Item(4, R12).Style.BackColor = Color.White
            End If
        Next

        frmview.dg.Focus()
        Label5.Text = ""
        Application.DoEvents()
        Label5.Update()
        lblProg.Text = ""
        Application.DoEvents()
        lblProg.Update()

        frmview.dg.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        frmview.dg.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        frmview.dg.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        frmview.dg.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        frmview.dg.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        frmview.dg.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Dim tmpW1 As Long = 0
        ' The form is sized to the total width of all grid columns plus a 30-pixel margin.
        For wid As Integer = 0 To frmview.dg.ColumnCount - 1
            tmpW1 = tmpW1 + frmview.dg.Columns(wid).Width
        Next
        frmview.Width = tmpW1 + 30

        ' The dialog blocks until closed. It is then disposed, so frmview is not reused.
        frmview.ShowDialog()
        frmview.Dispose()
        frmview.Close()
    End Sub

    ''' <summary>
    ''' Lists each party with account type 1 from the PerG_Con database. For each one it shows the
    ''' two figures from ReturnBalance_Closing next to the summed opening-balance credit and debit
    ''' on G_Con, plus the two differences.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        On Error GoTo L0
        ' Without hasGrossfield the check stops at once and asks for RE-ARRANGE.
        If hasGrossfield = False Then
            MessageBox.Show("Please use RE-ARRANGE from PMSW")
            Exit Sub
        End If

        dmFileContent = dmFileContent & vbNewLine & "2. Compare Party’s Current Account Balance With Opening Account Balance Of Previous Financial Year : Verified"

        lblProg.Text = "Fetching Records, Please Wait..."
        Application.DoEvents()
        lblProg.Update()
        Label11.Text = "Fetching..."
        Application.DoEvents()
        Label11.Update()

        pmsCurComp = New ADODB.Recordset
        pmsOldComp = New ADODB.Recordset
        Dim preDate As String = ""
        Dim curDate As String = ""
        rjstr = "select * from Company"
        pmsCurComp.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If pmsCurComp.RecordCount > 0 Then

            preDate = "(" & Format(pmsCurComp.Fields("yearfrom").Value, "yyyy") & " - " & Format(pmsCurComp.Fields("yearto").Value, "yyyy") & ")"

        End If
        pmsCurComp.Close()

        rjstr = "select * from Company"
        pmsOldComp.Open(rjstr, PerG_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If pmsOldComp.RecordCount > 0 Then

            curDate = "(" & Format(pmsOldComp.Fields("yearfrom").Value, "yyyy") & " - " & Format(pmsOldComp.Fields("yearto").Value, "yyyy") & ")"
            ' YearTo becomes the two-digit end year followed by a dash, for example "24-". It is
            ' set before the party loop that calls ReturnBalance_Closing.
            YearTo = Format(pmsOldComp.Fields("yearto").Value, "yy") & "-"
        End If
        pmsOldComp.Close()

        RsdCurComp = New ADODB.Recordset
        RsdPreComp = New ADODB.Recordset

        Dim dtReportView As New DataTable


        dtReportView.Columns.Add("Pcode")
        dtReportView.Columns.Add("Pname")
        dtReportView.Columns.Add("CR Amount" & curDate & "")
        dtReportView.Columns.Add("Dr Amount" & curDate & "")
        dtReportView.Columns.Add("CR Amount" & preDate & "")
        dtReportView.Columns.Add("Dr Amount" & preDate & "")
        dtReportView.Columns.Add("Cr Diff")
        dtReportView.Columns.Add("Dr Diff")
        Dim r As DataRow

        Dim RsdParty1 As New ADODB.Recordset
        Dim pmsopenp As New ADODB.Recordset

        ' Parties come from the PerG_Con database, ordered by name.
        RsdParty1.Open("select pcode,pname from party where accounttype=1 order by pname", PerG_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        While Not RsdParty1.EOF
            r = dtReportView.NewRow
            Dim OpbalDr As Double = 0
            Dim opbalcr As Double = 0
            Dim cldr As Double = 0
            Dim clcr As Double = 0

            ' ReturnBalance_Closing's result is split on "|PMS|". Part 0 goes to the Dr Amount
            ' column and part 1 to the CR Amount column.
            Dim opBal As String = ReturnBalance_Closing(RsdParty1.Fields("pcode").Value.ToString, Date.Now, 1, 1)

            Dim arr1 As String() = Split(opBal, "|PMS|")
            ' A party whose debit and credit totals are both zero is skipped.
            If (arr1(0) = "0.00" Or arr1(0) = "0") And (arr1(1) = "0.00" Or arr1(1) = "0") Then
                RsdParty1.MoveNext()
            Else
                r(0) = RsdParty1.Fields("pcode").Value
                r(1) = RsdParty1.Fields("pname").Value
                ' Example: a result of "150.00|PMS|200.00" puts 200.00 in column 2 and 150.00 in
                ' column 3.
                r(2) = Format(Val(arr1(1)), "########0.00")
                OpbalDr = OpbalDr + Val(arr1(1))

                r(3) = Format(Val(arr1(0)), "########0.00")
                opbalcr = opbalcr + Val(arr1(0))
                If pmsopenp.State = ADODB.ObjectStateEnum.adStateOpen Then pmsopenp.Close()
                ' A SUM without GROUP BY returns one row even when the party has no opening
                ' entries. Its null sums become empty strings, which Val turns into 0.00.
                pmsopenp.Open("select sum(cramount) as cr,sum(dramount) as dr from openingbalance where pcode=" & Val(RsdParty1.Fields("pcode").Value.ToString), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If pmsopenp.RecordCount > 0 Then
                    r(4) = Format(Val(pmsopenp.Fields("cr").Value.ToString), "########0.00")
                    r(5) = Format(Val(pmsopenp.Fields("dr").Value.ToString), "########0.00")
                    clcr = clcr + Val(pmsopenp.Fields("cr").Value.ToString)
                    cldr = cldr + Val(pmsopenp.Fields("dr").Value.ToString)
                Else
                    r(4) = "0.00"
                    r(5) = "0.00"
                End If
                ' Cr Diff is column 2 minus the summed credit, and Dr Diff is column 3 minus the
                ' summed debit. With the example above and sums of cr 200 and dr 100, that gives 0
                ' and 50.
                r(6) = Val(OpbalDr) - Val(clcr)
                r(7) = Val(opbalcr) - Val(cldr)

                dtReportView.Rows.Add(r)

                RsdParty1.MoveNext()
            End If
        End While

        Dim frmview As New pmsfrmviewdetail
        frmview.lbl.Font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        frmview.lbl.Text = "Opening Balance Party (Comparison With Previous And Current Fin Year)."

        Dim i As Integer = 0
        frmview.dg.Rows().Clear()
        frmview.dg.Columns().Clear()

        Dim selRow As Integer = dtReportView.Rows.Count()

        selRow = dtReportView.Rows.Count()

        frmview.lbltotal.Text = dtReportView.Rows.Count
        frmview.dg.DataSource = dtReportView
        frmview.dg.Columns(1).Width = 200
        ' Column 0 holds pcode and is hidden, so only the name and amounts are shown.
        frmview.dg.Columns(0).Visible = False
        frmview.dg.Focus()
        Label11.Text = ""
        Application.DoEvents()
        Label11.Update()
        lblProg.Text = ""
        Application.DoEvents()
        lblProg.Update()
        frmview.dg.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim tmpW1 As Long = 0
        For wid As Integer = 0 To frmview.dg.ColumnCount - 1
            tmpW1 = tmpW1 + frmview.dg.Columns(wid).Width
        Next
        ' The form is sized to the total width of all grid columns plus a 30-pixel margin.
        frmview.Width = tmpW1 + 30

        frmview.ShowDialog()
        frmview.Dispose()
        frmview.Close()
        Exit Sub
' On any error the message is shown and both progress labels are cleared, so the page is not left
' showing "Fetching...".
L0:
        MessageBox.Show(Err.Description)
        lblProg.Text = ""
        Application.DoEvents()
        lblProg.Update()
        Label11.Text = ""
        Application.DoEvents()
        Label11.Update()
    End Sub

    ''' <summary>
    ''' Works the same way as Label10_Click but for parties with account type 2. It uses a smaller,
    ''' two-line header on the detail form.
    ''' </summary>
    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        On Error GoTo L0
        If hasGrossfield = False Then
            MessageBox.Show("Please use RE-ARRANGE from PMSW")
            Exit Sub
        End If

        ' As in the other checks, the "Verified" line is appended as soon as the handler runs.
        dmFileContent = dmFileContent & vbNewLine & "3. Compare Supplier's/Company’s Current Account Balance With Opening Account Balance Of Previous  Financial Year : Verified"

        lblProg.Text = "Fetching Records, Please Wait..."
        Application.DoEvents()
        lblProg.Update()
        Label14.Text = "Fetching..."
        Application.DoEvents()
        Label14.Update()

        pmsCurComp = New ADODB.Recordset
        pmsOldComp = New ADODB.Recordset
        Dim preDate As String = ""
        Dim curDate As String = ""
        rjstr = "select * from Company"
        pmsCurComp.Open(rjstr, G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If pmsCurComp.RecordCount > 0 Then

            preDate = "(" & Format(pmsCurComp.Fields("yearfrom").Value, "yyyy") & " - " & Format(pmsCurComp.Fields("yearto").Value, "yyyy") & ")"

        End If
        pmsCurComp.Close()

        rjstr = "select * from Company"
        pmsOldComp.Open(rjstr, PerG_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)
        If pmsOldComp.RecordCount > 0 Then

            curDate = "(" & Format(pmsOldComp.Fields("yearfrom").Value, "yyyy") & " - " & Format(pmsOldComp.Fields("yearto").Value, "yyyy") & ")"
            ' YearTo becomes the two-digit end year followed by a dash. It is set before
            ' ReturnBalance_Closing is called for each party.
            YearTo = Format(pmsOldComp.Fields("yearto").Value, "yy") & "-"
        End If
        pmsOldComp.Close()

        RsdCurComp = New ADODB.Recordset
        RsdPreComp = New ADODB.Recordset

        Dim dtReportView As New DataTable


        dtReportView.Columns.Add("Pcode")
        dtReportView.Columns.Add("Pname")
        dtReportView.Columns.Add("CR Amount" & curDate & "")
        dtReportView.Columns.Add("Dr Amount" & curDate & "")
        dtReportView.Columns.Add("CR Amount" & preDate & "")
        dtReportView.Columns.Add("Dr Amount" & preDate & "")
        dtReportView.Columns.Add("Cr Diff")
        dtReportView.Columns.Add("Dr Diff")
        Dim r As DataRow

        Dim RsdParty2 As New ADODB.Recordset
        Dim pmsopenp As New ADODB.Recordset

        RsdParty2.Open("select pcode,pname from party where accounttype=2 order by pname", PerG_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
        While Not RsdParty2.EOF
            r = dtReportView.NewRow
            Dim OpbalDr As Double = 0
            Dim opbalcr As Double = 0
            Dim cldr As Double = 0
            Dim clcr As Double = 0

            Dim opBal As String = ReturnBalance_Closing(RsdParty2.Fields("pcode").Value.ToString, Date.Now, 1, 1)

            Dim arr1 As String() = Split(opBal, "|PMS|")
            ' A party whose two figures are both zero, written as either "0" or "0.00", is skipped
            ' without adding a row.
            If (arr1(0) = "0.00" Or arr1(0) = "0") And (arr1(1) = "0.00" Or arr1(1) = "0") Then
                RsdParty2.MoveNext()
            Else
                r(0) = RsdParty2.Fields("pcode").Value
                r(1) = RsdParty2.Fields("pname").Value
                r(2) = Format(Val(arr1(1)), "########0.00")
                OpbalDr = OpbalDr + Val(arr1(1))

                r(3) = Format(Val(arr1(0)), "########0.00")
                opbalcr = opbalcr + Val(arr1(0))

                If pmsopenp.State = ADODB.ObjectStateEnum.adStateOpen Then pmsopenp.Close()
                pmsopenp.Open("select sum(cramount) as cr,sum(dramount) as dr from openingbalance where pcode=" & Val(RsdParty2.Fields("pcode").Value.ToString), G_Con, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                If pmsopenp.RecordCount > 0 Then
                    r(4) = Format(Val(pmsopenp.Fields("cr").Value.ToString), "########0.00")
                    r(5) = Format(Val(pmsopenp.Fields("dr").Value.ToString), "########0.00")
                    clcr = clcr + Val(pmsopenp.Fields("cr").Value.ToString)
                    cldr = cldr + Val(pmsopenp.Fields("dr").Value.ToString)
                Else
                    r(4) = "0.00"
                    r(5) = "0.00"
                End If

                ' Cr Diff is column 2 minus the summed credit, and Dr Diff is column 3 minus the
                ' summed debit, as in the party check.
                r(6) = Val(OpbalDr) - Val(clcr)
                r(7) = Val(opbalcr) - Val(cldr)
                dtReportView.Rows.Add(r)

                RsdParty2.MoveNext()
            End If
        End While

        Dim frmview As New pmsfrmviewdetail
        frmview.lbl.Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
        frmview.lbl.Text = "Opening Balance Company/Supplier (Comparison with Previous and" & vbNewLine & "Current Fin Year)."

        Dim i As Integer = 0
        frmview.dg.Rows().Clear()
        frmview.dg.Columns().Clear()

        Dim selRow As Integer = dtReportView.Rows.Count()

        selRow = dtReportView.Rows.Count()

        frmview.lbltotal.Text = dtReportView.Rows.Count
        frmview.dg.DataSource = dtReportView
        frmview.dg.Columns(1).Width = 200
        frmview.dg.Columns(0).Visible = False
        frmview.dg.Focus()
        Label14.Text = ""
        Application.DoEvents()
        Label14.Update()
        lblProg.Text = ""
        Application.DoEvents()
        lblProg.Update()
        frmview.dg.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmview.dg.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dim tmpW1 As Long = 0
        For wid As Integer = 0 To frmview.dg.ColumnCount - 1
            tmpW1 = tmpW1 + frmview.dg.Columns(wid).Width
        Next
        frmview.Width = tmpW1 + 30

        frmview.ShowDialog()
        frmview.Dispose()
        frmview.Close()
        Exit Sub
' Unlike Label10_Click, this handler clears the progress labels without showing the error.
L0:
        lblProg.Text = ""
        Application.DoEvents()
        lblProg.Update()
        Label14.Text = ""
        Application.DoEvents()
        Label14.Update()
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        On Error Resume Next
        ' The finish banner closes the section that Load opened in dmFileContent.
        dmFileContent = dmFileContent & vbNewLine & "------------------------------------------------------------------------" & vbNewLine & "-----------------------------< Finish >---------------------------------" & vbNewLine & "------------------------------------------------------------------------"


        ' ":PMS:5" is appended to ClosingFlag to record this page.
        ClosingFlag = ClosingFlag & ":PMS:5"

        ' The flag text is written to getOldMdbTemp plus "_CLOSINGLOG.txt", and that file is
        ' deleted straight afterwards, so no such file is left when this step completes.
        My.Computer.FileSystem.WriteAllText(getOldMdbTemp & "_CLOSINGLOG.txt", ClosingFlag, False)
        My.Computer.FileSystem.DeleteFile(getOldMdbTemp & "_CLOSINGLOG.txt")
        ' The log goes to the current directory. Its name uses a 24-hour "HH", so it is the file
        ' page 3 wrote in the same hour.
        My.Computer.FileSystem.WriteAllText("_CLOSINGLOG_" & Format(Now, "ddMMyyyyHH") & ".txt", dmFileContent, False)

        ' The form is hidden, not closed, while the next screen is shown (the thank-you page not
        ' modally: under Mono a modal loop takes its Application.Exit for itself).
        Me.Hide()

        ' Automatic runs go to the thank-you page, while manual runs open the feedback form
        ' modally. Both are owned by MDIParent1JK.
        If AutoClosingData.AutoMode = True Then
            Dim frm As New pmsThankupage
            frm.Owner = MDIParent1JK
            frm.Show()
        Else
            Dim pmsfrfeed As New pmsfrmfeedback
            pmsfrfeed.Owner = MDIParent1JK
            pmsfrfeed.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Cancel, which reads Finish in report-only mode, removes the temporary closing log and exits
    ''' the whole application, not just this page.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        On Error Resume Next
        My.Computer.FileSystem.DeleteFile(getOldMdbTemp & "_CLOSINGLOG.txt")
        Application.Exit()
    End Sub


End Class
