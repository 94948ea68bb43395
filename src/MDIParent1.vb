''' <summary>
''' Main window of a year-closing tool. On load it creates the closing pages, reads the license
''' number and the project type, and disables closing when enough new-year data already exists or
''' the company year has already moved on. Its buttons open closing, verification, comparison and
''' update screens against the shared connection G_Con, using globals such as licNo, closingFromYear
''' and openingSource. Maintenance first purges fixed-period pack and voucher rows through
''' checkAndDelete. Exit and FormClosing close G_Con and pmsCon, then either end the application or
''' close only this window, depending on openingSource.
''' </summary>
Public Class MDIParent1
    Public pmsLicenseNo As String
    Public pmsLicenseValidUpto As Date
    Private Sub MDIParent1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' On Error Resume Next lets the second Close and the exit logic still run if closing the
        ' first connection fails, for example when it is already closed.
        G_Con.Close()
        pmsCon.Close()
        ' Application.Exit raises FormClosing again; .NET ignores the nested call, Mono recurses.
        If openingSource = 0 And e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If
    End Sub

    Private Sub MDIParent1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any failing step below is skipped silently, so a missing table or a bad date leaves the
        ' related button in its designer state instead of aborting the load.
        On Error Resume Next
        If LoginForm1JK IsNot Nothing Then
            LoginForm1JK.Dispose()
        End If

        ' Each closing page is created only once; btnClosing later replaces pmsClosingPage1 with a
        ' fresh instance, while the other pages are reused.
        If pmsClosingPage1 Is Nothing Then
            pmsClosingPage1 = New aspmsClosingPage1
        End If
        If pmsClosingPage2 Is Nothing Then
            pmsClosingPage2 = New aspmsClosingPage2
        End If
        If pmsClosingPage3 Is Nothing Then
            pmsClosingPage3 = New aspmsClosingPage3
        End If
        If pmsClosingPage4 Is Nothing Then
            pmsClosingPage4 = New aspmsClosingPage4
        End If
        If pmsClosingPage5 Is Nothing Then
            pmsClosingPage5 = New aspmsClosingPage5
        End If
        lblYear.Text = closingFromYear & " Closing Tool"
        Dim flag As Boolean
        ' asCheckData returns True when more than 100 sale or transfer-out invoices are dated on
        ' or after startClosingDate.
        flag = asCheckData()
        If flag = True Then
            btnClosing.Enabled = False
        End If
        rjstr = "select * from Company"
        Dim yearfrom As String
        Dim RS1JK As New ADODB.Recordset
        RS1JK.Open(rjstr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        If RS1JK.RecordCount > 0 Then
            ' The year is taken as the last four characters of the dd/MM/yyyy text. If that year
            ' is at or beyond closingFromYear, the company is already in the new year and closing
            ' stays disabled.
            yearfrom = Strings.Right(Format(RS1JK.Fields("yearfrom").Value, "dd/MM/yyyy"), 4)
            If Val(yearfrom) >= Val(closingFromYear) Then
                btnClosing.Enabled = False
            End If
        Else

        End If

        Dim mainClass As New PmsGuidSourceNet4.main
        mainClass.main(G_Con, LoginOperator)
        ' The license is looked up by the data name file & "." & databaseType. An empty or Nothing
        ' result becomes "DEMO", so the non-empty licNo checks in the buttons still pass.
        mainClass.GetLicNoForCloud(file & "." & databaseType, "")
        licNo = mainClass.getLicenceNo
        If licNo = "" Or licNo = Nothing Then
            licNo = "DEMO"
        End If
        Dim flgQTY As Boolean = False
        ' The presence of a QUANTITYSTRIP column in stock selects the project type: PMSR when it
        ' exists, PMSW when it does not.
        flgQTY = checkField("stock", "QUANTITYSTRIP", G_Con)
        If flgQTY = True Then
            asProjectType = "PMSR"
        Else
            asProjectType = "PMSW"
        End If

        pmsMDLBackGroundWorker.pmsMDIInterNetConnection(tssInternetConnection)
        ' Button2 copies btnClosing's final state, so either disabling check also blocks the
        ' alternative closing form.
        Button2.Enabled = btnClosing.Enabled
    End Sub

    ''' <summary>
    ''' Sales are checked first and transfers only when sales do not exceed the limit. For example,
    ''' 150 sales return True at once, while 40 sales and 120 transfers return True from the second
    ''' query.
    ''' </summary>
    Private Function asCheckData() As Boolean
        Dim flag As Boolean = False
        Dim startDt As String = startClosingDate
        Dim RS1JK As New ADODB.Recordset
        ' Jet-style #date# literal; startDt must be in a form the database engine parses as a
        ' date. A count query yields one row, so RecordCount is 1 and the test below is on the tot
        ' value.
        Dim tmpStr As String = "select count(invno) as tot from sale where invdate>=#" & startDt & "#"
        RS1JK.Open(tmpStr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        Dim ttlRecords As Integer = RS1JK.RecordCount
        If ttlRecords > 0 Then
            If RS1JK.Fields("tot").Value > 100 Then
                flag = True
            Else
                flag = False
            End If

        End If
        RS1JK.Close()
        If flag = True Then
            Return flag
        End If
        RS1JK = New ADODB.Recordset
        tmpStr = "select count(invno) as tot from transferout where invdate>=#" & startDt & "#"
        RS1JK.Open(tmpStr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        ttlRecords = RS1JK.RecordCount
        If ttlRecords > 0 Then
            If RS1JK.Fields("tot").Value > 100 Then
                flag = True
            Else
                flag = False
            End If

        End If
        RS1JK.Close()
        Return flag
    End Function

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next


    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        On Error Resume Next
        G_Con.Close()
        pms.pmsCon.Close()
        ' With openingSource 0 the whole application ends. Otherwise only this window and
        ' MDIParent1JK close, leaving the rest of the application running.
        If openingSource = 0 Then
            Application.Exit()
        Else
            Close()
            MDIParent1JK.Close()
        End If

    End Sub

    Private Sub btnClosing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosing.Click
        ' In VB, Nothing compares equal to "", so this condition holds only when licNo is
        ' non-empty.
        If licNo <> "" Or licNo <> Nothing Then
            pmsClosingPage1 = New aspmsClosingPage1
            pmsClosingPage1.Show()
        End If
    End Sub

    Private Sub btnMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaintenance.Click
        ' Runs before anything else in maintenance and deletes data immediately, with no
        ' confirmation.
        checkAndDelete()

        Dim rs1JK As ADODB.Recordset
        Dim showMain As Boolean
        Dim tmpStr As String
        Dim fldTaxes, fldItBelow, fldSdnCgstWb, fldAlc As Boolean
    End Sub
    Sub checkAndDelete()
        ' A State of 0 means closed; the connection is reopened so the queries below can run.
        If G_Con.State = 0 Then
            G_Con.Open()
        End If


        Dim tmpS As String = "Select yearfrom,yearto from Company"
        Dim rs1 As New ADODB.Recordset
        rs1.Open(tmpS, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
        ' The purge runs only when the company's yearfrom and yearto are both non-null and exactly
        ' match the two hard-coded dates.
        If rs1.RecordCount > 0 Then
            If Not IsDBNull(rs1.Fields("yearfrom").Value) Then
                If Not IsDBNull(rs1.Fields("yearto").Value) Then
                    If CDate(rs1.Fields("yearfrom").Value) = CDate("01/04/2025") Then
                        If CDate(rs1.Fields("yearto").Value) = CDate("31/03/2026") Then
                            ' packdetail must be deleted before pack, because its subquery finds
                            ' invno values in pack. Reversing the order would leave those detail
                            ' rows behind.
                            G_Con.Execute("delete from packdetail WHERE invno in (select invno from pack WHERE invdate between #04/01/2024# and #03/31/2025#)")
                            G_Con.Execute("delete from pack WHERE invdate between #04/01/2024# and #03/31/2025#")
                            G_Con.Execute("delete from voucherdetail WHERE mdate between #04/01/2024# and #03/31/2025#")
                            ' Removes voucherdetail rows whose mno has no parent voucher,
                            ' including rows outside the dated range.
                            G_Con.Execute("delete from voucherdetail WHERE mno not in (Select mno from voucher)")
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub btnVerification_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerification.Click

        Dim rs1JK As New ADODB.Recordset
        Dim newMaintanance As Boolean = False
        ' A parameter2 row with CLOSINGMAINTANANCE set to 1 selects pmsClosingPage5 instead of
        ' pmsClosingPage4.
        If licNo <> "" Or licNo <> Nothing Then
            Dim rsParamJK As New ADODB.Recordset
            rjstr = "select FieldName1, FieldValue1, FiledValue2 from parameter2 where FieldName1='CLOSINGMAINTANANCE' and FieldValue1=1"
            rsParamJK.Open(rjstr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            If rsParamJK.RecordCount > 0 Then
                newMaintanance = True
            Else
                newMaintanance = False
            End If
            rsParamJK.Close()
            rjstr = "select OldDataFile from company"
            Dim OldLIcNo As String = ""
            rs1JK.Open(rjstr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            If rs1JK.RecordCount > 0 Then
                If Not IsDBNull(rs1JK.Fields("OldDataFile").Value) Then
                    If rs1JK.Fields("OldDataFile").Value <> "" Then
                        OldLIcNo = rs1JK.Fields("OldDataFile").Value.ToString.Trim


                        ' OldDataFile names the previous company's data. The connection string is
                        ' built from WArea plus that trimmed name, and OnlyReport is set so the
                        ' opened page works in report mode.
                        PreConstr = mpReturnDynamicConstr(WArea & OldLIcNo, databaseType)
                        OnlyReport = True
                        hasGrossfield = checkField("openingbalance", "GROSS", G_Con)
                        If newMaintanance Then
                            pmsClosingPage5.Show()
                        Else
                            pmsClosingPage4.Show()
                        End If

                    Else
                        ' All three failure paths (empty, null, or no company row) clear
                        ' OnlyReport and show the same message.
                        OnlyReport = False
                        MessageBox.Show("Previous Company Not Found Please Select New Company !!!")
                    End If
                Else
                    OnlyReport = False
                    MessageBox.Show("Previous Company Not Found Please Select New Company !!!")
                End If
            Else
                OnlyReport = False
                MessageBox.Show("Previous Company Not Found Please Select New Company !!!")
            End If
        Else

        End If

    End Sub

    Private Sub btnRearrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRearrange.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If Panel1.Visible = True Then
            Panel1.Visible = False
            Button2.Visible = False
        End If
        Dbopen()
        Dim pycreated As Boolean = False
        Dim flag As Boolean = False
        ' The comparison form opens as a child of this window only when pmsPreviousCompany returns
        ' True.
        pycreated = pmsPreviousChk.pmsPreviousCompany()
        If pycreated Then
            Dim frm1 As New pmsCompare
            frm1.MdiParent = Me
            frm1.Show()
        End If
    End Sub

    Private Sub MenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToolStripMenuItem.Click

        If Panel1.Visible = False Then
            Panel1.Visible = True
            ' When the panel opens, focus goes to btnClosing if it is enabled, otherwise to
            ' btnMaintenance.
            If btnClosing.Enabled Then
                btnClosing.Focus()
            Else
                btnMaintenance.Focus()
            End If
        Else
            Panel1.Visible = False
        End If
    End Sub

    Private Sub btnUpdateSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateSales.Click
        Dim cls1 As New clsClosingMain
        Dim Ary1 As New ArrayList
        ' The returned list holds a status in element 0 and an affected-record count in element 1.
        ' Only "OK" and "FAILED" produce a message; any other status shows nothing.
        Ary1 = cls1.pmsUpdateFields("", "", "", True)
        If Ary1(0) = "OK" Then
            MsgBox("Update Sucessfull For Salesman/SeriesName/Gross." & vbCrLf & "Total Record Affected: " & Ary1(1).ToString, MsgBoxStyle.Information, "Opening Fields Updates")

        ElseIf Ary1(0) = "FAILED" Then
            MsgBox("No Updateable Records (Records Found Updated Allready) Found For Salesman/SeriesName/Gross." & vbCrLf & "Total Record Affected: " & Ary1(1).ToString, MsgBoxStyle.Information, "Opening Fields Updates")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Unlike btnClosing, this also rejects a licNo made only of whitespace.
        If String.IsNullOrWhiteSpace(licNo) = False Then
            Dim frm As New newclosingfrm
            frm.Show()
        End If
    End Sub
End Class
