' Closes a company's financial year: the current data file is copied to the next free pmsN file,
' the copy is registered as the default company in the pms master database, and G_Con is switched
' to it. The copy's opening figures are then rebuilt: opening stock, bill-wise outstanding rows
' and party balances, or account-wise balances. After that the year dates are swapped, every
' clearable table is emptied and the tables are linked. Work passes through shared state (G_Con,
' pmsG_con, file, Newmdb, the Mytable recordsets, dmFileContent, ClosingFlag) rather than through
' parameters, so the order of steps matters: every reopening of G_Con is followed by Dbopen before
' any Mytable recordset is used again. The run ends by writing two log files and a settings row,
' then always hides this page and shows closing page 4.
Imports ADODB
Imports System.Data.OleDb
Partial Public Class aspmsClosingPage3
    Inherits System.Windows.Forms.Form


#Region "***btnNext_Click***"

    ''' <summary>
    ''' Runs one whole closing pass. If fileRead(2) names a company file that already exists, the
    ''' new database is reopened and creation, stock, bill adjustment, clearing and linking are
    ''' skipped by the jump to Dok1. Otherwise the old file is copied to the next pmsN number and
    ''' the new copy is rebuilt. Under On Error Resume Next, a failing statement is passed over and
    ''' the next step runs on whatever state is left; a failed copy of the old file ends the run
    ''' instead.
    ''' </summary>
    Private Sub btnNext_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' NewName holds the company file name taken from fileRead(2). It stays Nothing when that
        ' entry is absent, and the link step after Dok1 tests for exactly that.
        Dim NewName As String
        ' k receives the new file number tt on a fresh closing and stays 0 when the run jumps
        ' straight to Dok1; the link step after Dok1 uses k = 0 to tell the two paths apart.
        Dim k As Integer
        ' Err.Number is read in only one place, the copy wait loop, so apart from the explicit
        ' Exit Sub statements nothing below stops the run when a database call fails.
        On Error Resume Next

        Dim NewComp As String
        Dim A() As String
        ' The resume check needs at least three entries in fileRead and a non-empty third one;
        ' with fewer entries control goes straight to a fresh closing at DD1.
        If fileRead.Length > 2 Then
            If fileRead(2) <> "" Then

                NewComp = fileRead(2).ToString
                A = Split(NewComp, "-")
                NewName = A(1).ToString.Trim
                ' The resume path is taken only when WArea plus that name plus the current
                ' extension already exists on disk; otherwise control falls through to a fresh
                ' closing.
                If (System.IO.File.Exists(WArea & NewName & "." & databaseType)) Then
                    Constr = mpReturnDynamicConstr(NewName, databaseType)
                    ' The open connection is closed first because an ADO Connection cannot be
                    ' opened while it is already open.
                    If G_Con.State = ADODB.ObjectStateEnum.adStateOpen Then G_Con.Close()

                    file = WArea & NewName

                    G_Con.Open(Constr)
                    Dbopen()
                    ' Creation, stock, bill adjustment, year swap, table clearing and the first
                    ' linking are all skipped; k is still 0 when Dok1 is reached.
                    GoTo Dok1
                End If
            End If
        End If

' DD1 is also the target of a jump near the end of the method, when a resumed run finds no saved
' stock statement; the whole fresh closing then runs from here.
DD1:
        ' dmFileContent collects the readable run log that is written to the _CLOSINGLOG_ file at
        ' the end.
        dmFileContent = dmFileContent + vbCrLf + "-------------------------------<Closing>--------------------------------"


        lblProg.Text = "Financial Year Closing Start..."
        lblProg.Update()
        pmsFileName = WArea & "\"


        ' At this point G_Con still points at the old year's file on a fresh run, so Dbopen works
        ' against the old data.
        Dbopen()
        Dim MsTable8 As ADODB.Recordset
        MsTable8 = New ADODB.Recordset
        Dim sqlstring As String


        ' State 0 is adStateClosed. The master connection is opened only if it is closed, and its
        ' connection string is built only if none is cached yet.
        If pmsG_con.State = 0 Then
            If pmsConstr = "" Then pmsConstr = mpReturnDynamicConstr("pms", databaseType)

            pmsG_con.Open(pmsConstr)

        End If

        ' Cursor 1 (keyset) with lock 2 (pessimistic) lets RecordCount be read and lets AddNew
        ' append the new company row below.
        MsTable8.Open("master", pmsG_con, 1, 2)

        ' The closing flag gates the fresh closing. When it is already True, the Else at the end
        ' of this block exits with nothing changed.
        If Mytable1000.Fields("closing").Value = False Then
            lblProg.Text = "Preparing New Company..."
            Application.DoEvents()
            lblProg.Update()

            Dim OldMdb, WorkPath, ComTitle As String
            ' file holds the path without extension, so the extension is added here to get the
            ' actual file that will be copied.
            OldMdb = file & "." & databaseType

            WorkPath = WArea
            ComTitle = LTrim(RTrim(Mytable1000.Fields("companyinfo").Value))
            ' YearTo becomes the two-digit closing year plus a dash, for example "24-" for a year
            ' ending in 2024; the bill-wise rows use it as part of every carried-over number.
            YearTo = Format(Mytable1000.Fields("yearto").Value, "yy") & "-"

            flag = 0
            aqq = ""
            rr = ComTitle


            If rr = "" Then
                Exit Sub
            End If


            ' The scan looks for a "(" immediately followed by a digit, because flag is reset on
            ' every other character. In "ABC Pharma (23-24)" the "(" is at 12 and the "2" at 13,
            ' so the loop exits with ii = 13.
            mm = Len(rr)
            For ii = 1 To mm
                aqq = Mid(rr, ii, 1)
                If IsNumeric(aqq) = True And flag = 1 Then
                    Exit For
                End If

                flag = 0
                If aqq = "(" Then flag = 1
            Next

            ' Continuing the example, Mid(rr, 1, 12) gives "ABC Pharma (". If the text ends in
            ' "(", flag is also 1, but ii is past the end and the whole text is kept.
            If flag = 1 Then
                ComTitle = Mid(rr, 1, ii - 1)
            End If


            Dim pp As String

            ' Any trailing "(" left by the cut is removed together with the spaces around it, so
            ' "ABC Pharma (" becomes "ABC Pharma".
            pp = Strings.Right(Trim(ComTitle), 1)

            Do While pp = "("

                ComTitle = Trim(Mid(ComTitle, 1, Len(ComTitle) - 1))
                pp = Strings.Right(Trim(ComTitle), 1)

            Loop
            ' An over-long name is cut from the original text rr, not from the stripped ComTitle,
            ' so the first 40 characters of the full title are kept.
            If Len(ComTitle) > 40 Then
                ComTitle = Mid(rr, 1, 40)
            End If

            ' tt ends as the highest number found in master.datafile. Mid from position 5 skips a
            ' four-character prefix such as "\PMS", so "\PMS12" gives 12; text that Val cannot
            ' read counts as 0.
            tt = 0

            If MsTable8.RecordCount > 0 Then
                MsTable8.MoveFirst()
                Do While Not MsTable8.EOF
                    xx = MsTable8.Fields("datafile").Value
                    xx1 = CInt(Val(Mid(xx, 5)))

                    If xx1 > tt Then
                        tt = xx1

                    End If


                    MsTable8.MoveNext()

                Loop
            Else
                ' An empty master table ends the run here, before the closing flag is set or any
                ' file is copied.
                Exit Sub
            End If


            ' The old year's range comes from the company row, and the new range comes from the
            ' two text boxes; all four are kept as dd/MM/yyyy strings.
            Fromdate = Format(Mytable1000.Fields("yearfrom").Value, "dd/MM/yyyy")
            ToDate = Format(Mytable1000.Fields("yearto").Value, "dd/MM/yyyy")
            fromdate1 = Format(CDate(txtNfinfromyear.Text), "dd/MM/yyyy")
            todate1 = Format(CDate(txtNfintoyear.Text), "dd/MM/yyyy")


            ' The new file number is one past the highest existing number. With \PMS3 and \PMS7 in
            ' master, tt becomes 8.
            tt = tt + 1

            k = tt
            ' Only for ACCDB data are the supporting databases processed for the new number, and
            ' their report is appended to the run log.
            If databaseType.ToUpper() = "ACCDB" Then
                Dim strCopy As String = ""
                strCopy = CopyAndDeleteSupportiveDatabases(Convert.ToInt16(tt))
                dmFileContent = dmFileContent & vbCrLf & "Other Data Base Work Continued" & vbCrLf & strCopy
            End If


            ' Str puts a leading space before a positive number, for example Str(8) = " 8", and
            ' the trims remove it. The result is "\pms8", which is later logged, stored in
            ' parameter2 and passed to DataForReturnBalance.
            Newmdb = "\pms" & LTrim(RTrim(Str(tt)))

            bbk1 = WorkPath & "\pms" & LTrim(RTrim(Str(tt))) & "." & databaseType


            bbk1New = WorkPath & "\pms" & LTrim(RTrim(Str(tt)))

            ' The flag is saved as True in the old data before the copy is made, so a later run
            ' that reads this row with the flag still set takes the exit branch.
            Mytable1000.Fields("closing").Value = True
            Mytable1000.Update()
            Dim pmsdate As Date
            pmsdate = Mytable1000.Fields("yearto").Value

            ' getoldMdb keeps only the last path segment with a backslash, so a file of
            ' C:\Data\pms7 gives "\pms7".
            Dim getMdb() As String = Split(file, "\")
            getoldMdb = "\" & getMdb(getMdb.Length() - 1)
            ' An existing target is reused rather than overwritten; File.Copy would raise an error
            ' if the target were already there.
            If (Not System.IO.File.Exists(bbk1)) Then
                System.IO.File.Copy(OldMdb, bbk1)
            End If
            ' Blocks, polling once a second, until the copy is present at bbk1. A copy that failed
            ' (a full disk, say) ends the run here with its error, before master is changed.
            While (Not System.IO.File.Exists(bbk1))
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Critical, "Financial Year Closing")
                    Exit Sub
                End If
                System.Threading.Thread.Sleep(1000)
            End While

            ' Every master row is cleared of the default mark before the new row is added with
            ' DefaultCompany True, which makes the new company the default.
            rjstr = "Update Master set DefaultCompany=false"
            pmsG_con.Execute(rjstr)

            ' The new master row is written only under this count test, which the earlier exit on
            ' an empty master already guarantees.
            If MsTable8.RecordCount > 0 Then
                MsTable8.MoveLast()
                MsTable8.AddNew()

                ' The year suffix uses the last two digits of each new-year date. With 01/04/2024
                ' to 31/03/2025, Str gives " 2024" and " 2025", the trims and Mid(…, 3, 2) give
                ' "24" and "25", and the name becomes "ABC Pharma (24-25)".
                ComTitle = ComTitle & " (" & Mid(LTrim(RTrim(Str(Year(fromdate1)))), 3, 2) & "-" & Mid(LTrim(RTrim(Str(Year(todate1)))), 3, 2) & ")"
                lblNewbranch.Text = ComTitle
                MsTable8.Fields("name").Value = ComTitle
                MsTable8.Fields("companyno").Value = tt
                ' datafile is stored as "\PMS8" in upper case while Newmdb is "\pms8"; the number
                ' scan above reads from position 5, so the case makes no difference to it.
                MsTable8.Fields("datafile").Value = "\PMS" & LTrim(RTrim(Str(tt)))
                MsTable8.Fields("appstyle").Value = 0
                MsTable8.Fields("DefaultCompany").Value = True
                MsTable8.Update()

            End If
            ' The old path is logged before file is moved on to the copy.
            dmFileContent = dmFileContent & vbCrLf & "Datafile : " & file & ""
            ' From here on, file names the new copy without extension, and every later use of file
            ' refers to it.
            file = bbk1New

            ' G_Con is still the old database here, so the old year records which number and file
            ' its closing produced: the NEXTCLOSING row is replaced by delete then insert, and a
            ' CLOSINGINFO row is added.
            rjstr = "delete * from Parameter2 where FieldName1='NEXTCLOSING'"
            G_Con.Execute(rjstr)
            rjstr = "insert into Parameter2(FieldName1, FIELDVALUE3, FiledUsedName) values('NEXTCLOSING','" & Replace(Newmdb, "'", "''") & "','" & tt & "')"
            G_Con.Execute(rjstr)
            ' Single quotes in the file names are doubled so that they stay inside the SQL string
            ' literals.
            rjstr = "insert into parameter2(FieldName1, FIELDVALUE3) values('CLOSINGINFO', 'COMPANYNO-" & tt & "||OLD-" & Replace(getoldMdb, "'", "''") & "||NEW-" & Replace(Newmdb, "'", "''") & "||DATE-" & Format(Now(), "dd/MM/yyyy") & "||TIME-" & Format(Now(), "hh:mm:ss tt") & "')"
            G_Con.Execute(rjstr)
            dmFileContent = dmFileContent + vbCrLf + "New Datafile : " & file + vbCrLf + "Database : " & getoldMdb + vbCrLf + "New Datebase : " & Newmdb & "" 'Write File Content


            ' Both the master recordset and the old connection are closed before G_Con is reopened
            ' on the copy.
            MsTable8.Close()
            G_Con.Close()

            ' The connection string is built from the full path held in file, so G_Con now opens
            ' the new pmsN copy.
            Constr = mpReturnDynamicConstr(file, databaseType)
            If G_Con.State = ObjectStateEnum.adStateOpen Then G_Con.Close()
            G_Con.Open(Constr)
            ' Dbopen runs again after the switch; every Mytable recordset used below is used only
            ' after this call.
            Dbopen()
            bbk1 = bbk1
            MsTable8 = New ADODB.Recordset


            ' Only the first company row of the copy is changed: it gets the new name, the
            ' new-year dates in Pyearfrom/Pyearto, the backup path and the old file name.
            MsTable8.Open("select * from company", G_Con, 3, 2)
            If MsTable8.RecordCount > 0 Then
                MsTable8.MoveFirst()
                MsTable8.Fields("companyinfo").Value = ComTitle
                MsTable8.Fields("Pyearfrom").Value = fromdate1
                MsTable8.Fields("Pyearto").Value = todate1
                MsTable8.Fields("BAckupPath").Value = pmsBackupPath
                MsTable8.Fields("OldDataFile").Value = getoldMdb
                MsTable8.Update()
            End If


            ' The copy inherited the old file's NEXTCLOSING and CLOSINGINFO rows. Both kinds are
            ' removed, and a single CLOSINGINFO row describing this closing is written.
            rjstr = "delete * from Parameter2 where FieldName1='NEXTCLOSING'"
            G_Con.Execute(rjstr)
            rjstr = "delete * from parameter2 where FieldName1='CLOSINGINFO'"
            G_Con.Execute(rjstr)
            rjstr = "insert into parameter2(FieldName1, FIELDVALUE3) values('CLOSINGINFO', 'COMPANYNO-" & tt & "||OLD-" & Replace(getoldMdb, "'", "''") & "||NEW-" & Replace(Newmdb, "'", "''") & "||DATE-" & Format(Now(), "dd/MM/yyyy") & "||TIME-" & Format(Now(), "hh:mm:ss tt") & "')"
            G_Con.Execute(rjstr)


            dmFileContent = dmFileContent + vbCrLf + "Company : " + ComTitle + vbCrLf + "Previous Year From : " + fromdate1 + vbCrLf + "Previous Year To : " + todate1 + vbCrLf + "Backup Path : " + destFileName + vbCrLf + "Previous Datefile : " + getoldMdb  'Write Previous Info

            ' TEMP in the copy is emptied and given one row holding the old file's full path,
            ' which the code below reads back to open the old database.
            sqlstring = "DELETE * FROM TEMP"
            G_Con.Execute(sqlstring)
            sqlstring = "iNSERT INTO TEMP (DSTRING) VALUES('" & Replace(OldMdb, "'", "''") & "')"
            G_Con.Execute(sqlstring)

            asFirstClosingStep = 1

            YearTo = Format(Mytable1000.Fields("yearto").Value, "yy") & "-"
            ' Stck is a string, "1" when current stock is confirmed and "2" when it must be
            ' verified; the later tests compare it with the number 2, relying on VB's conversion.
            If chkCurrentstock.Checked = True Then
                dmFileContent = dmFileContent + vbCrLf + "Current Stock Is Correct"
                Stck = "1"

            Else
                dmFileContent = dmFileContent & vbCrLf & "Current Stock Is Not Correct" & vbCrLf & "Stock Verification is being Processing."

                Stck = "2"
                lblProg.Text = "Stock Verification is being Processing..."
                Application.DoEvents()
                lblProg.Update()

            End If

            ' The stock check routine is chosen by project type. A type other than PMSW or PMSR
            ' runs neither routine, and the progress bar is visible only while a check runs.
            If Stck = 2 Then
                If asProjectType = "PMSW" Then
                    pbar.Visible = True
                    StockLedgerProductCheck()
                    pbar.Visible = False
                End If
                If asProjectType = "PMSR" Then
                    pbar.Visible = True
                    StockLedgerProductCheckPMSR()
                    pbar.Visible = False
                End If
            Else

            End If


            ' When stock is confirmed, prodstockopening is emptied and then refilled below from
            ' Mytable2; after a verification it is left as the check leaves it.
            If Stck <> 2 Then
                sql1 = "delete * from prodstockopening"
                G_Con.Execute(sql1)
            End If
            If Stck = 2 Then
            Else
                Dbopen()
                Dim cou As Integer
                Ff = 0
                cou = dtStockverify.Rows.Count
                Dim I As Integer
                I = 0

                ' Each Mytable2 row becomes one new Mytable319 row with the same batch, expiry,
                ' quantity, rate and tax fields.
                Mytable2.MoveFirst()
                Do While Mytable2.EOF = False

                    lblProg.Text = "Preparing Stock is being processed..."
                    Application.DoEvents()
                    lblProg.Update()
                    Mytable319.AddNew()
                    Mytable319.Fields("pno1").Value = Mytable2.Fields("pno1").Value
                    Mytable319.Fields("batchno").Value = Mytable2.Fields("batchno").Value
                    Mytable319.Fields("expdate").Value = Mytable2.Fields("expdate").Value
                    Mytable319.Fields("quantity").Value = Mytable2.Fields("quantity").Value
                    Mytable319.Fields("purchaserate").Value = Mytable2.Fields("purchaserate").Value
                    Mytable319.Fields("salerate").Value = Mytable2.Fields("salerate").Value
                    Mytable319.Fields("instrate").Value = Mytable2.Fields("instrate").Value
                    Mytable319.Fields("netrate").Value = Mytable2.Fields("netrate").Value
                    Mytable319.Fields("excise").Value = Mytable2.Fields("excise").Value
                    Mytable319.Fields("cstsuffered").Value = Mytable2.Fields("cstsuffered").Value
                    ' Only the discount is reformatted to two decimals on the way across; the
                    ' other values are copied as they are.
                    Mytable319.Fields("discount").Value = Format(Mytable2.Fields("discount").Value, "########0.00")
                    Mytable319.Fields("scheme").Value = Mytable2.Fields("scheme").Value
                    Mytable319.Fields("mrp").Value = Mytable2.Fields("mrp").Value
                    Mytable319.Fields("traderate").Value = Mytable2.Fields("traderate").Value
                    Mytable319.Fields("saletax").Value = Mytable2.Fields("saletax").Value
                    Mytable319.Fields("purchasetax").Value = Mytable2.Fields("purchasetax").Value
                    Mytable319.Fields("touttax").Value = Mytable2.Fields("touttax").Value
                    Mytable319.Fields("tintax").Value = Mytable2.Fields("tintax").Value

                    ' The strip and tablet quantities exist only for PMSR data, so they are copied
                    ' only for that project type.
                    If asProjectType = "PMSR" Then
                        Mytable319.Fields("QuantityStrip").Value = Mytable2.Fields("QuantityStrip").Value
                        Mytable319.Fields("QuantityTab").Value = Mytable2.Fields("QuantityTab").Value
                    End If
                    Mytable319.Update()
                    Mytable319.Update()

                    I = I + 1
                    Mytable2.MoveNext()
                Loop
            End If

            ' On the verification path Dbopen is called again here, after the stock check, before
            ' the recordsets are used.
            If Stck = 2 Then
                Dbopen()
            End If
            lblProg.Text = ""
            Application.DoEvents()
            lblProg.Update()

            Dim MS As Recordset
            MS = New Recordset
            ' The old file path saved in TEMP is read back from the copy.
            MS.Open("select dstring from temp", G_Con, 3, 2)
            g1 = MS.Fields("dstring").Value
            Dim Dconcld As New Connection
            Dim oldConstr As String
            ' The path is lowercased and "mdb" is replaced by the current extension, so
            ' "c:\data\pms7.mdb" becomes "c:\data\pms7.accdb" for ACCDB data.
            g1 = Replace(g1.ToLower(), "mdb", databaseType.ToLower())
            ' The provider follows the file type, ACE 12.0 for accdb and Jet 4.0 otherwise, and
            ' both use the database password in D_pwd.
            If databaseType.ToLower() = "accdb" Then

                oldConstr = ("Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" + g1 & ";Jet OLEDB:Database Password=" & D_pwd)
            Else
                oldConstr = ("Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" + g1 + ";" & "Persist Security Info=False;Jet OLEDB:Database Password=" & D_pwd)
            End If

            Dconcld.Open(oldConstr)


            ' d1 and d2 are the old year's start and end dates read from the old file. The balance
            ' routines below use d2 + 1 as the cut-off date and d1 to d2 as the period.
            oldfile.Open("SELECT * FROM [company]", Dconcld, 3, -1)
            d1 = oldfile.Fields("yearfrom").Value
            d2 = oldfile.Fields("yearto").Value
            ddd1 = Mytable1000.Fields("pyearfrom").Value
            ddd2 = Mytable1000.Fields("pyearto").Value

            ' The old connection is needed only for these reads and is closed immediately after
            ' them.
            Dconcld.Close()

        Else
            Exit Sub
        End If
PP1:
        ' AA selects the adjustment mode, and later checks override earlier ones: party only gives
        ' 1, company only gives 2, both give 3, and account-wise gives 4 whatever else is checked.
        ' With no box checked AA stays 0, and no opening balances are rebuilt.
        AA = 0
        dmFileContent = dmFileContent + vbCrLf + "Bill Adjustment Status - "
        If chkbwoparty.Checked = True Then
            AA = 1
            dmFileContent = dmFileContent + vbCrLf + "Bill Wise Opening(Party)"
        End If
        If chkbwocompany.Checked = True Then
            AA = 2
            dmFileContent = dmFileContent + vbCrLf + "Bill Wise Opening(Supplier/Company)"
        End If

        If chkbwoparty.Checked = True And chkbwocompany.Checked = True Then
            AA = 3
            dmFileContent = dmFileContent + vbCrLf + "Both, Bill Wise Opening(Party) and Bill Wise Opening(Supplier/Company)"  'Write File in File Content Text
        End If
        If chkacwiseclosing.Checked = True Then
            AA = 4
            dmFileContent = dmFileContent + vbCrLf + "Account Wise Closing Balance."
        End If
        If AA < 1 And AA > 4 Then
            GoTo PP1
        End If
        lblProg.Text = "Bill Adjustment is being processed..."
        Application.DoEvents()
        lblProg.Update()

        Dim billwisecr, billwise, billwisedetail, billwisedetail1 As String
        Dim candidate As String
        Dim na, naa As String
        Dim po As String
        ' Modes 1 to 3 work bill by bill: the carried-over bill rows in Mytable323 are trimmed,
        ' and new rows are added for each unpaid document of the old year.
        If AA = 1 Or AA = 2 Or AA = 3 Then

            CrAmount = 0
            drAmount = 0

            lblProg.Text = "Bill Adjustment is being processed [Opening Balance]..."
            Application.DoEvents()
            lblProg.Update()

            ' Each existing row is settled against its paid amount. A debit row is handled on
            ' dramount, and a row with no debit is handled on cramount.
            If Mytable323.RecordCount > 0 Then
                Mytable323.MoveFirst()
                Do While Mytable323.EOF = False

                    'BILL REF TO DELETE /STARTED
                    If CBool(Mytable323.Fields("PCODE").Value = 1993) Then
                        candidate = ""
                    End If

                    'IF RECORD IS OF DEBIT
                    If CBool(Mytable323.Fields("dramount").Value > 0) Then

                        ' A fully paid row is deleted, so only open amounts move into the new
                        ' year.
                        If CBool(Mytable323.Fields("dramount").Value = Mytable323.Fields("paid").Value) Then
                            Mytable323.Delete()
                        Else
                            ' A partly paid row keeps only its outstanding part, with paid reset
                            ' to 0. For example, dramount 1000 with paid 400 becomes dramount 600,
                            ' paid 0 and gross 600. A row whose amount is below paid is left
                            ' unchanged.
                            If CBool(Mytable323.Fields("dramount").Value > Mytable323.Fields("paid").Value) Then
                                Mytable323.Fields("dramount").Value = Format(RoundedValueFromParaMeter(Mytable323.Fields("dramount").Value - Mytable323.Fields("paid").Value), "########0.00")
                                drAmount = drAmount + (Mytable323.Fields("dramount").Value - Mytable323.Fields("paid").Value)
                                Mytable323.Fields("paid").Value = "0"
                                Mytable323.Fields("gross").Value = Format(Mytable323.Fields("dramount").Value, "########0.00")
                                Mytable323.UpdateBatch()
                                Mytable323.UpdateBatch()
                            End If
                        End If
                    Else
                        'RECORD IS OF CREDIT
                        If CBool(Mytable323.Fields("cramount").Value > 0) Then

                            If CBool(Mytable323.Fields("cramount").Value = Mytable323.Fields("paid").Value) Then

                                Mytable323.Delete()
                            Else
                                If CBool(Mytable323.Fields("cramount").Value > Mytable323.Fields("paid").Value) Then
                                    Mytable323.Fields("cramount").Value = Format(RoundedValueFromParaMeter(Mytable323.Fields("cramount").Value - Mytable323.Fields("paid").Value), "########0.00")
                                    CrAmount = CrAmount + (Mytable323.Fields("cramount").Value - Mytable323.Fields("paid").Value)
                                    Mytable323.Fields("paid").Value = "0"
                                    Mytable323.Fields("gross").Value = Format(Mytable323.Fields("cramount").Value, "########0.00")
                                    Mytable323.UpdateBatch()
                                    Mytable323.UpdateBatch()
                                End If
                            End If
                        End If
                    End If


                    Mytable323.MoveNext()
                Loop

            Else

            End If

            'BILL REF TO DELETE /FINISHED
            billwise = ""
            billwisecr = ""

            ' Sale invoices are taken only in party modes 1 and 3.
            If AA = 1 Or AA = 3 Then
                lblProg.Text = "Bill Adjustment is being processed [Sale Invoice]..."
                Application.DoEvents()
                lblProg.Update()

                If Mytable5.RecordCount > 0 Then
                    Mytable5.MoveFirst()

                    If Mytable5.RecordCount > 0 Then
                        Mytable5.MoveFirst()
                    Else

                    End If
                    'INSERT DATA IN OP-BILL
                    Do While Mytable5.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(Mytable5.Fields("pcode").Value = 1993) Then
                            billwisedetail = ""
                        End If

                        ' Any sale with gross above paid is carried over whatever its posting
                        ' flag. Its party is marked billwisedetail = 1, and a Distribution row is
                        ' added.
                        If CBool(Mytable5.Fields("gross").Value > Mytable5.Fields("paid").Value) Then

                            billwise = "Update party set billwisedetail=1 where pcode=" & Mytable5.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0
                            ' The carried number is "S" plus YearTo plus the invoice number, so
                            ' invoice 152 of a year ending in 2024 becomes "S24-152".
                            za1 = "S" & YearTo & Mytable5.Fields("invno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Distribution"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = Mytable5.Fields("pcode").Value
                            Mytable323.Fields("date").Value = Mytable5.Fields("invdate").Value
                            Mytable323.Fields("duedate").Value = Mytable5.Fields("duedate").Value
                            ' The debit is the unpaid part rounded by RoundedValueFromParaMeter
                            ' and formatted to two decimals; gross keeps the full invoice gross.
                            Mytable323.Fields("dramount").Value = Format(RoundedValueFromParaMeter(Mytable5.Fields("gross").Value - Mytable5.Fields("paid").Value), "########0.00")
                            drAmount = drAmount + (Mytable5.Fields("gross").Value - Mytable5.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = Mytable5.Fields("remarks").Value + " No.:" + Mytable5.Fields("invno").Value
                            Mytable323.Fields("SalesPersonNo").Value = Mytable5.Fields("SalesPersonNo").Value
                            Mytable323.Fields("gross").Value = Mytable5.Fields("gross").Value
                            Mytable323.Fields("SeriesName").Value = Mytable5.Fields("SeriesName").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If
                        Mytable5.MoveNext()
                    Loop




                End If
            End If


            ' TOUT invoices are handled the same way but are prefixed "ST".
            If AA = 1 Or AA = 3 Then
                lblProg.Text = "Bill Adjustment is being processed [TOUT Invoice]..."
                Application.DoEvents()
                lblProg.Update()

                If Mytable1101.RecordCount > 0 Then
                    Mytable1101.MoveFirst()
                    If Mytable1101.RecordCount > 0 Then
                        Mytable1101.MoveFirst()
                    End If
                    Do While Mytable1101.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(Mytable1101.Fields("pcode").Value = 1993) Then
                            billwisedetail = ""
                        End If

                        ' Unlike sales, a TOUT invoice is carried over only when postinginaccount
                        ' is True.
                        If CBool(Mytable1101.Fields("gross").Value > Mytable1101.Fields("paid").Value And Mytable1101.Fields("postinginaccount").Value = True) Then
                            billwise = "Update party set billwisedetail=1 where pcode=" & Mytable1101.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0
                            za1 = "ST" & YearTo & Mytable1101.Fields("invno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Distribution"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = Mytable1101.Fields("pcode").Value
                            Mytable323.Fields("date").Value = Mytable1101.Fields("invdate").Value
                            ' The due date is copied only when it is not null; otherwise the new
                            ' row keeps its default.
                            If IsDBNull(Mytable1101.Fields("duedate").Value) = False Then
                                Mytable323.Fields("duedate").Value = Mytable1101.Fields("duedate").Value
                            End If


                            Mytable323.Fields("dramount").Value = Format(RoundedValueFromParaMeter(Mytable1101.Fields("gross").Value - Mytable1101.Fields("paid").Value), "########0.00")
                            drAmount = drAmount + (Mytable1101.Fields("gross").Value - Mytable1101.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = Mytable1101.Fields("remarks").Value + " No.:" + Mytable1101.Fields("invno").Value
                            Mytable323.Fields("SalesPersonNo").Value = Mytable1101.Fields("salespersonno").Value
                            Mytable323.Fields("gross").Value = Mytable1101.Fields("gross").Value
                            Mytable323.Fields("SeriesName").Value = Mytable1101.Fields("SeriesName").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If

                        Mytable1101.MoveNext()
                    Loop



                Else

                End If
            End If

            ' Credit notes turn into Credit rows on the cramount side, numbered "C" plus YearTo
            ' plus creditno.
            If AA = 1 Or AA = 3 Then

                lblProg.Text = "Bill Adjustment is being processed [Credit Note Invoice]..."
                Application.DoEvents()
                lblProg.Update()

                If Mytable18.RecordCount > 0 Then
                    Mytable18.MoveFirst()

                    If Mytable18.RecordCount > 0 Then
                        Mytable18.MoveFirst()
                    Else

                    End If
                    Do While Mytable18.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(Mytable18.Fields("pcode").Value = 1993) Then
                            billwisecr = ""
                        End If

                        ' As with TOUT, only credit notes that are posted in accounts and still
                        ' unpaid are carried over.
                        If CBool(Mytable18.Fields("gross").Value > Mytable18.Fields("paid").Value And Mytable18.Fields("postinginaccount").Value = True) Then
                            billwise = "Update party set billwisedetail=1 where pcode=" & Mytable18.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "C" & YearTo & Mytable18.Fields("creditno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Credit"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = Mytable18.Fields("pcode").Value
                            Mytable323.Fields("date").Value = Mytable18.Fields("creditdate").Value
                            Mytable323.Fields("cramount").Value = Format(RoundedValueFromParaMeter(Mytable18.Fields("gross").Value - Mytable18.Fields("paid").Value), "########0.00")
                            CrAmount = CrAmount + (Mytable18.Fields("gross").Value - Mytable18.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = Mytable18.Fields("remarks").Value + " No.:" + Mytable18.Fields("creditno").Value
                            Mytable323.Fields("gross").Value = Mytable18.Fields("gross").Value
                            Mytable323.Fields("SeriesName").Value = Mytable18.Fields("SeriesName").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If

                        Mytable18.MoveNext()

                    Loop

                Else

                End If
            End If


            If AA = 1 Or AA = 3 Then
                'Moneyreceipt
                lblProg.Text = "Bill Adjustment is being processed [Money Receipt]..."
                Application.DoEvents()
                lblProg.Update()

                mty = New Recordset
                ' Receipt lines with a credit amount are read together with the salesperson from
                ' their header; each unpaid line becomes a Credit row numbered "M" plus YearTo
                ' plus mno, with no narration.
                mty.Open("select moneydetail.*,[money].SalesPersonNo from [money] inner join moneydetail on [money].mno=moneydetail.mno where cramount>0 ORDER BY PCODE", G_Con, 3, 2)
                If mty.RecordCount > 0 Then
                    mty.MoveFirst()
                    If mty.RecordCount > 0 Then
                        mty.MoveFirst()
                    Else

                    End If

                    Do While mty.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(mty.Fields("pcode").Value = 1993) Then
                            billwisecr = ""
                        End If

                        If CBool(mty.Fields("cramount").Value > mty.Fields("paid").Value) Then


                            billwise = "Update party set billwisedetail=1 where pcode=" & mty.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "M" & YearTo & mty.Fields("mno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Credit"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = mty.Fields("pcode").Value
                            Mytable323.Fields("date").Value = mty.Fields("mdate").Value
                            Mytable323.Fields("cramount").Value = Format(RoundedValueFromParaMeter(mty.Fields("cramount").Value - mty.Fields("paid").Value), "########0.00")
                            CrAmount = CrAmount + (mty.Fields("cramount").Value - mty.Fields("paid").Value)
                            Mytable323.Fields("gross").Value = mty.Fields("cramount").Value
                            Mytable323.Fields("SalesPersonNo").Value = mty.Fields("SalesPersonNo").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If

                        mty.MoveNext()
                    Loop


                Else

                End If

                mty.Close()
            End If


            'for Journal


            If AA = 1 Or AA = 2 Or AA = 3 Then
                ' Journal lines are processed in all three bill-wise modes, not only in party
                ' modes.
                lblProg.Text = "Bill Adjustment is being processed [Journal Cr]..."
                Application.DoEvents()
                lblProg.Update()

                mty = New Recordset
                ' Only credit lines of parties whose accounttype is 1 or 2 are read; unpaid ones
                ' become Credit rows numbered "JC" plus YearTo plus mno.
                mty.Open("select journaldetail.*,JOURNAL.SALESPERSONNO from JOURNAL INNER JOIN  journaldetail ON JOURNAL.MNO=JOURNALDETAIL.MNO where (cramount>0 and (pcode in (select party.pcode from party   where (accounttype=1 or accounttype=2))))", G_Con, 3, 2)
                If mty.RecordCount > 0 Then
                    mty.MoveFirst()
                    If mty.RecordCount > 0 Then
                        mty.MoveFirst()
                    Else

                    End If

                    Do While mty.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(mty.Fields("pcode").Value = 1993) Then
                            billwisecr = ""
                        End If

                        If CBool(mty.Fields("cramount").Value > mty.Fields("paid").Value) Then

                            billwise = "Update party set billwisedetail=1 where pcode=" & mty.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "JC" & YearTo & mty.Fields("mno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Credit"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = mty.Fields("pcode").Value
                            Mytable323.Fields("date").Value = mty.Fields("mdate").Value
                            Mytable323.Fields("cramount").Value = Format(RoundedValueFromParaMeter(mty.Fields("cramount").Value - mty.Fields("paid").Value), "########0.00")

                            CrAmount = CrAmount + (mty.Fields("cramount").Value - mty.Fields("paid").Value)
                            Mytable323.Fields("gross").Value = mty.Fields("cramount").Value
                            Mytable323.Fields("SALESPERSONNO").Value = mty.Fields("SALESPERSONNO").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If

                        mty.MoveNext()
                    Loop


                Else

                End If

                mty.Close()
            End If

            If AA = 1 Or AA = 2 Or AA = 3 Then
                lblProg.Text = "Bill Adjustment is being processed [Journal Dr]..."
                Application.DoEvents()
                lblProg.Update()

                mty = New Recordset
                ' This reads the debit side under the same account type filter; unpaid lines
                ' become Distribution rows numbered "JD".
                mty.Open("select journaldetail.*,JOURNAL.SALESPERSONNO from JOURNAL INNER JOIN  journaldetail ON JOURNAL.MNO=JOURNALDETAIL.MNO where (dramount>0 and (pcode in (select party.pcode from party where (accounttype=1 or accounttype=2))))", G_Con, 3, 2)
                If mty.RecordCount > 0 Then
                    mty.MoveFirst()
                    If mty.RecordCount > 0 Then
                        mty.MoveFirst()
                    Else

                    End If

                    Do While mty.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(mty.Fields("pcode").Value = 1993) Then
                            billwisedetail = ""
                        End If

                        If CBool(mty.Fields("dramount").Value > mty.Fields("paid").Value) Then

                            billwise = "Update party set billwisedetail=1 where pcode=" & mty.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "JD" & YearTo & mty.Fields("mno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Distribution"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = mty.Fields("pcode").Value
                            Mytable323.Fields("date").Value = mty.Fields("mdate").Value
                            Mytable323.Fields("dramount").Value = Format(RoundedValueFromParaMeter(mty.Fields("dramount").Value - mty.Fields("paid").Value), "########0.00")
                            drAmount = drAmount + (mty.Fields("dramount").Value - mty.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = "No.:" + mty.Fields("mno").Value
                            Mytable323.Fields("gross").Value = mty.Fields("dramount").Value
                            Mytable323.Fields("SALESPERSONNO").Value = mty.Fields("SALESPERSONNO").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If

                        mty.MoveNext()
                    Loop


                Else

                End If

                mty.Close()

                'Voucher
                lblProg.Text = "Bill Adjustment is being processed [Voucher]..."
                ' The voucher step sits inside the same mode 1 to 3 block, so it also runs for
                ' every bill-wise mode.
                Application.DoEvents()
                lblProg.Update()

                mty = New Recordset
                ' Voucher debit lines of type 1 or 2 parties become Distribution rows numbered
                ' "VH" plus YearTo plus mno, with the amount outstanding after paid.
                mty.Open("select voucherdetail.* from voucherdetail where (dramount>0 and (pcode in (select party.pcode from party where (accounttype=1 or accounttype=2))))", G_Con, 3, 2)
                If mty.RecordCount > 0 Then
                    mty.MoveFirst()
                    If mty.RecordCount > 0 Then
                        mty.MoveFirst()
                    Else

                    End If

                    Do While mty.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(mty.Fields("pcode").Value = 1993) Then
                            billwisedetail = ""
                        End If

                        If CBool(mty.Fields("dramount").Value > mty.Fields("paid").Value) Then

                            billwise = "Update party set billwisedetail=1 where pcode=" & mty.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "VH" & YearTo & mty.Fields("mno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Distribution"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = mty.Fields("pcode").Value
                            Mytable323.Fields("date").Value = mty.Fields("mdate").Value
                            Mytable323.Fields("dramount").Value = Format(RoundedValueFromParaMeter(mty.Fields("dramount").Value - mty.Fields("paid").Value), "########0.00")
                            drAmount = drAmount + (mty.Fields("dramount").Value - mty.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = "No.:" + mty.Fields("mno").Value
                            Mytable323.Fields("gross").Value = mty.Fields("dramount").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If

                        mty.MoveNext()
                    Loop


                Else

                End If

                mty.Close()

            End If

            ' Purchase invoices are taken only in company modes 2 and 3.
            If AA = 2 Or AA = 3 Then

                'Purchase
                lblProg.Text = "Bill Adjustment is being processed [Purchase Invoice]..."
                Application.DoEvents()
                lblProg.Update()
                If Mytable.RecordCount > 0 Then
                    Mytable.MoveFirst()
                    If Mytable.RecordCount > 0 Then
                        Mytable.MoveFirst()
                    Else

                    End If
                    Do While Mytable.EOF = False
                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(Mytable.Fields("pcode").Value = 1993) Then
                            billwisecr = ""
                        End If

                        If CBool(Mytable.Fields("gross").Value > Mytable.Fields("paid").Value) Then
                            billwise = "Update party set billwisedetail=1 where pcode=" & Mytable.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0
                            ' Purchase rows are numbered "B" plus YearTo plus the purchase sno and
                            ' are written as credits of type Purchase.
                            za1 = "B" & YearTo & Mytable.Fields("sno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Purchase"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = Mytable.Fields("pcode").Value
                            Mytable323.Fields("date").Value = Mytable.Fields("invdate").Value
                            Mytable323.Fields("duedate").Value = Mytable.Fields("duedate").Value
                            ' The outstanding credit is invamt minus paid, and gross stores
                            ' invamt.
                            Mytable323.Fields("cramount").Value = Format(RoundedValueFromParaMeter(Mytable.Fields("invamt").Value - Mytable.Fields("paid").Value), "########0.00")
                            CrAmount = CrAmount + (Mytable.Fields("invamt").Value - Mytable.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = Mytable.Fields("remarks").Value + "No.:" + Mytable.Fields("sno").Value
                            Mytable323.Fields("gross").Value = Mytable.Fields("invamt").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()
                        End If
                        Mytable.MoveNext()

                    Loop

                Else

                End If

            End If

            ' Purchase invoices read through Mytable1201 are treated like purchases but are
            ' prefixed "BT", and only those posted in accounts are carried over.
            If AA = 2 Or AA = 3 Then

                lblProg.Text = "Bill Adjustment is being processed [TIN]..."
                Application.DoEvents()
                lblProg.Update()
                If Mytable1201.RecordCount > 0 Then
                    Mytable1201.MoveFirst()
                    If Mytable1201.RecordCount > 0 Then
                        Mytable1201.MoveFirst()
                    Else

                    End If

                    Do While Mytable1201.EOF = False

                        'PARTY UNPAID WHICH IS TO BE CLEARED
                        If CBool(mty.Fields("pcode").Value = 1993) Then
                            billwisedetail1 = ""
                        End If

                        If CBool(Mytable1201.Fields("gross").Value > Mytable1201.Fields("paid").Value And Mytable1201.Fields("postinginaccount").Value = True) Then

                            billwise = "Update party set billwisedetail=1 where pcode=" & Mytable1201.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "BT" & YearTo & Mytable1201.Fields("sno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Purchase"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = Mytable1201.Fields("pcode").Value
                            Mytable323.Fields("date").Value = Mytable1201.Fields("invdate").Value
                            Mytable323.Fields("duedate").Value = Mytable1201.Fields("duedate").Value
                            Mytable323.Fields("cramount").Value = Format(RoundedValueFromParaMeter(Mytable1201.Fields("invamt").Value - Mytable1201.Fields("paid").Value), "########0.00")
                            CrAmount = CrAmount + (Mytable1201.Fields("invamt").Value - Mytable1201.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = Mytable1201.Fields("remarks").Value + "No.:" + Mytable1201.Fields("sno").Value
                            Mytable323.Fields("gross").Value = Mytable1201.Fields("invamt").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()

                        End If

                        Mytable1201.MoveNext()
                    Loop

                Else

                End If

            End If


            ' Debit notes are handled in company modes and become Debit rows numbered "D" plus
            ' YearTo plus creditno.
            If AA = 2 Or AA = 3 Then

                lblProg.Text = "Bill Adjustment is being processed [Debit Note]..."
                Application.DoEvents()
                lblProg.Update()
                If Mytable1300.RecordCount > 0 Then
                    Mytable1300.MoveFirst()
                    If Mytable1300.RecordCount > 0 Then
                        Mytable1300.MoveFirst()
                    Else

                    End If

                    Do While Mytable1300.EOF = False

                        ' A debit note needs both an unpaid amount and a True postinginaccount
                        ' flag to be carried over.
                        If CBool(Mytable1300.Fields("gross").Value > Mytable1300.Fields("paid").Value And Mytable1300.Fields("postinginaccount").Value = True) Then

                            billwise = "Update party set billwisedetail=1 where pcode=" & Mytable1300.Fields("pcode").Value
                            G_Con.Execute(billwise)
                            flag = 0

                            za1 = "D" & YearTo & Mytable1300.Fields("creditno").Value
                            Mytable323.AddNew()
                            Mytable323.Fields("type").Value = "Debit"
                            Mytable323.Fields("no1").Value = za1
                            Mytable323.Fields("pcode").Value = Mytable1300.Fields("pcode").Value
                            Mytable323.Fields("date").Value = Mytable1300.Fields("creditdate").Value
                            Mytable323.Fields("Dramount").Value = Format(RoundedValueFromParaMeter(Mytable1300.Fields("gross").Value - Mytable1300.Fields("paid").Value), "########0.00")
                            drAmount = drAmount + (Mytable1300.Fields("gross").Value - Mytable1300.Fields("paid").Value)
                            Mytable323.Fields("narration").Value = Mytable1300.Fields("remarks").Value + " No.:" + Mytable1300.Fields("creditno").Value
                            Mytable323.Fields("gross").Value = Mytable1300.Fields("gross").Value
                            Mytable323.UpdateBatch()
                            Mytable323.UpdateBatch()

                        End If

                        Mytable1300.MoveNext()
                    Loop


                Else

                End If

            End If


            ' After the bill rows are rebuilt, the opening fields of every type 1 or 2 party are
            ' recomputed from the openingbalance rows of that party.
            If Mytable3.RecordCount > 0 Then
                Mytable3.MoveFirst()



                lblProg.Text = "Bill Adjustment is being processed [Opng Updation]..."
                Application.DoEvents()
                lblProg.Update()
                Do While Mytable3.EOF = False

                    ' accounttype goes through Val, so a null or non-numeric value becomes 0; that
                    ' party is skipped by the jump to ddd1.
                    Dim accno As Integer = CInt(Val(Mytable3.Fields("accounttype").Value.ToString))
                    If Not (accno = 1 Or accno = 2) Then
                        GoTo ddd1
                    End If

                    ' Both totals are reset for each party, so each party's opening reflects only
                    ' its own rows.
                    drAmount = 0
                    CrAmount = 0
                    po = Mytable3.Fields("pcode").Value
                    If po = 1993 Then
                        candidate = ""
                    End If
                    mytemp321c = New Recordset
                    ' A static cursor sums the credits of this party. For example, rows of 500 and
                    ' 250 give cropening 750.00.
                    mytemp321c.Open("select sum(cramount) as qs from openingbalance where pcode=" & LTrim(RTrim(Str(po))), G_Con, 3, 3)
                    If (IsDBNull(mytemp321c.Fields("qs").Value)) Then

                    Else
                        CrAmount = Val(Format(RoundedValueFromParaMeter(mytemp321c.Fields("qs").Value), "########0.00"))
                    End If
                    ' Both branches write the same value. A null sum, meaning the party has no
                    ' rows, leaves the amount at 0, so the opening field is set to 0.00.
                    If CrAmount > 0 Then
                        Mytable3.Fields("cropening").Value = Format(CrAmount, "########0.00")
                        Mytable3.UpdateBatch()
                        Mytable3.UpdateBatch()
                    Else
                        Mytable3.Fields("cropening").Value = Format(CrAmount, "########0.00")
                        Mytable3.UpdateBatch()
                        Mytable3.UpdateBatch()
                    End If
                    mytemp321c.Close()

                    mytemp321d = New Recordset
                    mytemp321d.Open("select sum(dramount) as qs from openingbalance where pcode=" & LTrim(RTrim(Str(po))), G_Con, 3, 3)

                    If (IsDBNull(mytemp321d.Fields("qs").Value)) Then

                    Else
                        drAmount = Val(Format(RoundedValueFromParaMeter(mytemp321d.Fields("qs").Value), "########0.00"))

                    End If
                    If drAmount > 0 Then
                        Mytable3.Fields("dropening").Value = Format(drAmount, "########0.00")
                        Mytable3.UpdateBatch()
                        Mytable3.UpdateBatch()
                    Else
                        Mytable3.Fields("dropening").Value = Format(drAmount, "########0.00")
                        Mytable3.UpdateBatch()
                        Mytable3.UpdateBatch()
                    End If

                    mytemp321d.Close()
ddd1:
                    Mytable3.MoveNext()
                Loop

            End If
            ' The side not adjusted bill by bill is taken from the ledger instead: mode 1
            ' recomputes accounttype 2 accounts, mode 2 recomputes accounttype 1 accounts, and
            ' mode 3 skips this step because both sides already came from bill rows.
            partyclose = New Recordset
            If AA = 1 Then

                sqlstring = "select party.* from party where accounttype =2 order by pcode"
                lblProg.Text = "Bill Adjustment is being processed [Acc=2]..."
                Application.DoEvents()
                lblProg.Update()
            Else

                If AA = 2 Then

                    lblProg.Text = "Bill Adjustment is being processed [Acc=1]..."
                    Application.DoEvents()
                    lblProg.Update()
                    sqlstring = "select party.* from party where accounttype =1 order by pcode"
                Else

                    GoTo qqeer

                End If

            End If

            ' The open uses a static cursor with pessimistic locking, so the balances can be
            ' written back row by row.
            partyclose.Open(sqlstring, G_Con, 3, 2)


            If partyclose.RecordCount > 0 Then
                partyclose.MoveFirst()
            End If
            Do While partyclose.EOF = False


                PC = partyclose.Fields("pcode").Value
                If PC = 517 Then
                    na = ""
                End If
                ' The balance is taken as of the day after the old year ends, so a year ending
                ' 31/03/2024 uses 01/04/2024.
                balance = ReturnBalance(PC, d2.AddDays(+1), 1, 1)

                balance = RoundedValueFromParaMeter(balance)
                ' A zero or positive balance becomes the debit opening with the credit side
                ' cleared. A negative one is stored as a positive credit, so -1250.5 gives
                ' cropening 1250.50 and dropening 0.
                If balance >= 0 Then
                    partyclose.Fields("dropening").Value = (Val(Format(balance, "#########0.00")))
                    partyclose.Fields("cropening").Value = 0
                Else
                    If balance < 0 Then
                        partyclose.Fields("cropening").Value = Val(Format(balance * -1, "########0.00"))
                        partyclose.Fields("dropening").Value = 0
                    End If
                End If

                partyclose.UpdateBatch()
                partyclose.UpdateBatch()
                partyclose.MoveNext()

            Loop
            partyclose.Close()

' Every mode from 1 to 3 ends here, with balances for accounts whose group has accountbook 'B' or
' whose accounttype is group 30.
qqeer:
            lblProg.Text = "Bill Adjustment is being processed [Other Than 1/2]..."
            Application.DoEvents()
            lblProg.Update()

            partyclose = New Recordset
            partyclose.Open("select party.* from party where accounttype in (select groupaccount.groupaccno from groupaccount where accountbook = 'B' or groupaccno = 30 )", G_Con, 3, 2)
            If partyclose.RecordCount > 0 Then
                partyclose.MoveFirst()
            End If
            Do While partyclose.EOF = False


                PC = partyclose.Fields("pcode").Value

                If PC = 517 Then
                    naa = ""
                End If
                ' Types 1 and 2 were already set above, so they jump past the write to RRR.
                If partyclose.Fields("accounttype").Value = 1 Or partyclose.Fields("accounttype").Value = 2 Then
                    GoTo RRR
                ElseIf partyclose.Fields("accounttype").Value = 12 Or partyclose.Fields("accounttype").Value = 13 Then
                    ' Types 12 and 13 take the plain ledger balance at the cut-off date.
                    balance = ReturnBalance(PC, d2.AddDays(+1), 1, 1)
                Else
                    ' Type 20 always opens at zero. After that, pcodes 8, 9 and 10 use their own
                    ' routines over the old period d1 to d2, pcode 4 opens at zero, and every
                    ' other account uses the ledger balance.
                    If partyclose.Fields("accounttype").Value = 20 Then
                        balance = 0
                    Else

                        If PC = 8 Then
                            balance = ReturnRoundBalance(PC, d1, d2)
                        Else
                            If PC = 9 Then
                                balance = ReturnDiscountBalance(PC, d1, d2)
                            Else
                                If PC = 10 Then
                                    balance = ReturnFreightBalance(PC, d1, d2)
                                Else
                                    If PC = 4 Then
                                        balance = 0
                                    Else

                                        balance = ReturnBalance(PC, d2.AddDays(+1), 1, 1)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' The same sign rule as above splits the balance into debit and credit openings.
                balance = RoundedValueFromParaMeter(balance)
                If balance >= 0 Then
                    partyclose.Fields("dropening").Value = (Val(Format(balance, "#########0.00")))
                    partyclose.Fields("cropening").Value = 0
                Else
                    If balance < 0 Then
                        partyclose.Fields("cropening").Value = Val(Format(balance * -1, "########0.00"))
                        partyclose.Fields("dropening").Value = 0
                    End If
                End If


                partyclose.UpdateBatch()
                partyclose.UpdateBatch()
RRR:
                partyclose.MoveNext()

            Loop
            partyclose.Close()

        Else

            ' Mode 4 drops bill-wise detail and sets only each account's closing balance as its
            ' opening.
            If AA = 4 Then
                'Acc Wise Closing Start

                Dim tblReturn As New DataSet
                ' The balance data for the new file is loaded once, and each xReturnBalance call
                ' below reads from that DataSet.
                tblReturn = DataForReturnBalance(Newmdb)
                lblProg.Text = ""
                lblProg.Text = "Account Wise Closing Process Started...."
                lblProg.Update()
                Mytable3.Close()

                ' All bill rows are deleted in this mode, so the new year starts with no bill-wise
                ' opening entries.
                sql1 = "delete * from openingbalance"
                G_Con.Execute(sql1)

                balance = 0
                partyclose = New Recordset
                ' Type 1 and 2 accounts are done first, with the same sign rule and cut-off date
                ' as the ledger branch.
                partyclose.Open("Select party.* from party where accounttype=1 Or accounttype=2 ", G_Con, 3, 2)
                Dim count As Integer

                count = 0
                count = partyclose.RecordCount
                If count > 0 Then
                    partyclose.MoveFirst()
                End If
                Dim miCounter, Progress As Integer

                miCounter = 0
                Do While partyclose.EOF = False

                    miCounter = miCounter + 1

                    ' The percentage is rounded by Format. At 37 of 150, 3700 / 150 = 24.67, which
                    ' shows as 25%. With no rows the loop never runs, so count is never zero
                    ' inside it.
                    Progress = CInt(Val(Format(((miCounter * 100) / count), "###0")))
                    lblProg.Text = "Account Wise Closing Process Started....[" + miCounter.ToString + "/" + count.ToString + "    " + Progress.ToString + "%]"
                    lblProg.Update()
                    Dim candidat As String
                    PC = partyclose.Fields("pcode").Value
                    If PC = 3891 Or PC = 13085 Then
                        candidat = PC.ToString
                    End If

                    'Call Returnbalance with dataset as the DataForReturnBalance()
                    balance = xReturnBalance(tblReturn, PC, d2.AddDays(+1))

                    ' RoundedValueFromParaMeter rounds the balance before the sign test decides
                    ' which side it goes to.
                    balance = RoundedValueFromParaMeter(balance)
                    If balance >= 0 Then
                        partyclose.Fields("dropening").Value = Format(balance, "#########0.00")
                        partyclose.Fields("cropening").Value = 0
                    Else
                        If balance < 0 Then
                            partyclose.Fields("cropening").Value = Format(balance * -1, "########0.00")
                            partyclose.Fields("dropening").Value = 0
                        End If
                    End If


                    partyclose.Update()
                    partyclose.MoveNext()


                Loop


                partyclose.Close()

                ' Balance-sheet accounts are selected with a join ordered by pcode, and the type
                ' rules match those of the ledger branch, except that xReturnBalance replaces
                ' ReturnBalance.
                rjstr = "Select party.* from party inner join groupaccount on party.accounttype=groupaccount.groupaccno where groupaccount.accountbook = 'B' or groupaccount.groupaccno = 30 order by party.pcode"


                partyclose1 = New Recordset
                partyclose1.Open(rjstr, G_Con, 3, 2)

                Dim countt As Integer
                countt = partyclose1.RecordCount
                If countt > 0 Then
                    partyclose1.MoveFirst()
                End If
                Do While partyclose1.EOF = False


                    PC = partyclose1.Fields("pcode").Value
                    ' Types 1 and 2 were set in the first loop and are skipped to qqqq without
                    ' being written again.
                    If partyclose1.Fields("accounttype").Value = 1 Or partyclose1.Fields("accounttype").Value = 2 Then
                        GoTo qqqq
                    ElseIf partyclose1.Fields("accounttype").Value = 12 Or partyclose1.Fields("accounttype").Value = 13 Then
                        balance = xReturnBalance(tblReturn, PC, d2.AddDays(+1))
                    Else
                        If partyclose1.Fields("accounttype").Value = 20 Then

                            balance = 0
                        Else

                            If PC = 8 Then
                                balance = ReturnRoundBalance(PC, d1, d2)
                            Else
                                If PC = 9 Then
                                    balance = ReturnDiscountBalance(PC, d1, d2)
                                Else
                                    If PC = 10 Then
                                        balance = ReturnFreightBalance(PC, d1, d2)
                                    Else
                                        If PC = 4 Then

                                            balance = 0
                                        Else
                                            balance = xReturnBalance(tblReturn, PC, d2.AddDays(+1))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' The same sign rule splits the balance: zero or positive goes to dropening,
                    ' negative goes to cropening as a positive number.
                    balance = RoundedValueFromParaMeter(balance)
                    If balance >= 0 Then
                        partyclose1.Fields("dropening").Value = Format(balance, "#########0.00")
                        partyclose1.Fields("cropening").Value = 0
                    Else
                        If balance < 0 Then
                            partyclose1.Fields("cropening").Value = Format(balance * -1, "########0.00")
                            partyclose1.Fields("dropening").Value = 0
                        End If
                    End If


                    partyclose1.Update()
qqqq:
                    partyclose1.MoveNext()


                Loop


                partyclose1.Close()

                'Acc Wise closing finish
            Else
            End If

        End If

        ' Every fresh run reaches this point, whatever the mode; a resumed run jumps past it to
        ' Dok1.
        lblProg.Text = "Preparing..."
        Application.DoEvents()
        lblProg.Update()


        ' The closing flag is cleared here, after the year dates are captured, so the company row
        ' is no longer marked as closing.
        Mytable1000.Fields("closing").Value = False

        d1 = Mytable1000.Fields("yearfrom").Value
        d2 = Mytable1000.Fields("yearto").Value

        ' The current and previous year pairs are exchanged. If pyearfrom/pyearto hold the new
        ' range and yearfrom/yearto the old one, the new year becomes current and the old year
        ' becomes the previous year.
        Mytable1000.Fields("yearfrom").Value = Mytable1000.Fields("pyearfrom").Value
        Mytable1000.Fields("yearto").Value = Mytable1000.Fields("pyearto").Value

        ' d1 and d2 are overwritten here with the pre-swap year dates, replacing the values read
        ' from the old file.
        Mytable1000.Fields("pyearfrom").Value = d1
        Mytable1000.Fields("pyearto").Value = d2

        Mytable1000.Update()

        lblProg.Text = "Data Cleaning..."
        Application.DoEvents()
        lblProg.Update()

        ' The ADO.NET connection reuses G_Con's OLE DB connection string only to list the schema,
        ' and it is closed straight away.
        Dim objOleDbConnection As New OleDbConnection
        objOleDbConnection.ConnectionString = G_Con.ConnectionString
        objOleDbConnection.Open()
        Dim dtTables As New DataTable
        dtTables = objOleDbConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
        objOleDbConnection.Close()

        Dim keepTables As New ArrayList
        keepTables = NotClearableTables()

        For Each dr As DataRow In dtTables.Rows

            ' Only rows typed "TABLE" are considered, so system tables, views and linked tables
            ' are never emptied.
            If dr("table_type").ToString() = "TABLE" Then
                b1 = dr("table_NAME").ToString().ToUpper()

                ' Names are compared in upper case, so a table is kept only if NotClearableTables
                ' holds its name in upper case. For example, "Sale" is checked as "SALE".
                If keepTables.IndexOf(b1.ToUpper()) = -1 Then

                    ' The brackets keep table names that contain spaces valid in the delete
                    ' statement.
                    s = "delete * from [" + b1 + "]"
                    G_Con.Execute(s)


                End If

            End If
        Next

        lblProg.Text = "Data Table Linking..."
        Application.DoEvents()
        lblProg.Update()


        Dim linkName As String = ""

        ' The link name follows the new file number, for example "pms8" when k is 8.
        linkName = "pms" + k.ToString().Trim()

        'Linking New Table
        mldLinkTables.LinkTables(linkName)

' Both paths meet here; on a resumed run k is still 0.
Dok1:


        ' This second linking runs only on a resumed run (k = 0) and only when fileTaxDB is blank.
        If k = 0 AndAlso mldLinkTables.fileTaxDB.Trim.Length = 0 Then
            Dim newLinkName As String = ""

            ' The link name is "pms" plus NewName with "\pms" removed, so "\pms5" gives "pms5".
            ' When NewName is Nothing, the last segment of file is used instead.
            If Not NewName Is Nothing Then
                newLinkName = "pms" + NewName.Replace("\pms", "").ToString().Trim()
            Else
                If Not file Is Nothing Then
                    newLinkName = file.Substring(file.LastIndexOf("\") + 1)
                End If
            End If


            'Linking Tables
            mldLinkTables.LinkTables(newLinkName)

        End If

        Dim Mytable333 As Recordset
        Mytable333 = New Recordset
        ' Every invoice, voucher, journal and note number from the headers and detail tables is
        ' gathered in one union; any row found after clearing decides the message shown at the
        ' end.
        rjstr = ("select invno as inv from sale union all select invno as inv from saledetail union all select sno as inv from purchase union all select sno as inv from purchasedetail union all select invno as inv from transferout union all select invno as inv from transferoutdetail union all  select sno as inv from transferin union all select sno as inv from transferindetail union all  select mno as inv from voucher union all select mno as inv from voucherdetail union all select mno as inv from journal union all select mno as inv from journaldetail union all select creditno as inv from credit union all select creditno as inv from creditdetail union all select creditno as inv from debit union all select creditno as inv from debitdetail")
        Mytable333.Open(rjstr, G_Con, 3, 2)

        dmFileContent = dmFileContent + vbCrLf + "------------------------------------------------------------------------"

        ' On a resumed run the company tag is taken from fileRead, and Newmdb is replaced by
        ' NewName for the stock file lookup.
        If fileRead.Length > 2 Then
            If fileRead(2) <> "" Then

                lblProg.Text = "Please Wait...."
                Application.DoEvents()
                lblProg.Update()
                ' ClosingFlag grows by ":PMS:3-" plus the file name on every path; this is the tag
                ' form the resume check splits on "-".
                ClosingFlag = ClosingFlag + ":PMS:3-" + NewName + ""
                Newmdb = NewName

                If chkCurrentstock.Checked = False Then

                    ' When stock was not confirmed and no verification rows are loaded yet, the
                    ' saved statement is read from XML.
                    If dtStockverify.Rows.Count = 0 Then

                        dtStockverify = New DataTable
                        dtStockverify.TableName = "tbl"
                        ' The file name is the work folder plus the name plus
                        ' "_OPENINGSTATEMENT_CLOSING.xml", so "pms5" reads
                        ' WArea\pms5_OPENINGSTATEMENT_CLOSING.xml.
                        If System.IO.File.Exists(WArea + "\" + Newmdb + "_OPENINGSTATEMENT_CLOSING.xml") Then

                            dtStockverify.ReadXml(WArea + "\" + Newmdb + "_OPENINGSTATEMENT_CLOSING.xml")
                        Else
                            ' A missing statement file sends control back to DD1, which runs the
                            ' full fresh closing.
                            GoTo DD1

                        End If
                    End If
                End If
                lblProg.Text = ""
                Application.DoEvents()
                lblProg.Update()
            Else
                ClosingFlag = ClosingFlag + ":PMS:3-" + Newmdb + ""
            End If
        Else
            ClosingFlag = ClosingFlag + ":PMS:3-" + Newmdb + ""
        End If

        ' The accumulated ClosingFlag replaces any earlier content of the file named by
        ' getoldMdbTemp plus "_CLOSINGLOG.txt".
        My.Computer.FileSystem.WriteAllText(getoldMdbTemp + "_CLOSINGLOG.txt", ClosingFlag, False)

        ' The name uses a relative path, stamped with the day and the 24-hour hour. Append is
        ' False, so a later run with the same stamp replaces the file.
        My.Computer.FileSystem.WriteAllText("_CLOSINGLOG_" & Format(Now(), "ddMMyyyyHH") & ".txt", dmFileContent, False)

        ' strLog records the four check boxes in a fixed order: current stock, party, company,
        ' account-wise. Each box adds "1|PMS|" or "0|PMS|", so stock plus account-wise only gives
        ' "1|PMS|0|PMS|0|PMS|1|PMS|".
        Dim strLog As String = ""
        If chkCurrentstock.Checked = True Then
            strLog = "1|PMS|"
        Else
            strLog = "0|PMS|"
        End If
        If chkbwoparty.Checked = True Then
            strLog = strLog + "1|PMS|"
        Else
            strLog = strLog + "0|PMS|"
        End If
        If chkbwocompany.Checked = True Then
            strLog = strLog + "1|PMS|"
        Else
            strLog = strLog + "0|PMS|"
        End If

        If chkacwiseclosing.Checked = True Then
            strLog = strLog + "1|PMS|"
        Else
            strLog = strLog + "0|PMS|"
        End If


        ' The settings row goes into the new file through G_Con. It is inserted without a delete,
        ' so each run adds another CLOSINGSETTINGLOG row.
        rjstr = ("insert into parameter2(FieldName1, FieldValue1, FiledValue2) values('CLOSINGSETTINGLOG',1,'" & strLog & "')")
        G_Con.Execute(rjstr)
        ' Linking with the previous year runs only when both AutoMode and Linkwithpy are set, and
        ' it uses the new company's connection.
        If AutoClosingData.AutoMode And AutoClosingData.Linkwithpy Then AutoClosingData.LinkWithPreviousYear(G_Con)

        ' Page 4 is created once and reused on later runs.
        If pmsClosingPage4 Is Nothing Then
            pmsClosingPage4 = New aspmsClosingPage4()
        End If

        ' Success or failure changes only the message and the pause; both branches hide this form
        ' and show page 4.
        If Mytable333.RecordCount > 0 Then

            ' Sleep blocks the UI thread, so the failure message stays on screen for five seconds
            ' before the page changes.
            lblProg.Text = "Financial Year Closing Can't Successed Proper.."
            Application.DoEvents()
            lblProg.Update()
            System.Threading.Thread.Sleep(5000)
            Me.Hide()
            pmsClosingPage4.Show()

        Else
            ' With no transaction numbers left, the success message is shown for one second before
            ' page 4 opens.
            lblProg.Text = "Financial Year Closing Successed..."
            Application.DoEvents()
            lblProg.Update()
            System.Threading.Thread.Sleep(1000)
            Me.Hide()
            pmsClosingPage4.Show()
        End If

    End Sub
#End Region


End Class
