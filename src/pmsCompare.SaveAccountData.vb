' Applies the user's selections from the previous-year comparison grid dg1 to the current company
' database, and records each change in a text log. Both functions open the shared OleDb connection
' Con if it is closed. They read the current and previous company records to build the log file
' name and the entry prefixes, then walk the checked grid rows in order. SaveAccountData works
' bill by bill, changing openingbalance rows and adjusting each party's opening totals, while
' SaveAccountData_Party sets party opening totals directly from the grid. Parties missing from the
' current database are copied from the previous-year database, and each function returns a count
' of the rows it acted on.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports ADODB
Imports pmsClosing.common

Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

#Region "pmsCompare"
    ''' <summary>
    ''' Handles each checked row of dg1 by the style code in its first cell's Tag (M, P, D or X),
    ''' queues up to two statements, runs them, and appends a narration to the log. The returned cnt
    ''' rises for every M and P row and for D rows with nothing paid, even when no statement ends up
    ''' queued.
    ''' </summary>
    Function SaveAccountData() As Integer
        ' Con is rebuilt from ADOStrcnn only when it is closed; an open connection is reused as it
        ' is, and every statement below runs on it.
        If Con.State = ConnectionState.Closed Then
            Con = New OleDbConnection(ADOStrcnn)
            Con.Open()
        End If

        Dim CurrCompCode, PrevCompYear, PrevDataFile, CurrentDataFile As String
        Dim Str As String = ""
        Dim SubStr As String = ""
        Dim StrParams As New List(Of Object)
        Dim SubStrParams As New List(Of Object)
        Dim dsTable As DataTable
        Dim dsAdapter As OleDbDataAdapter
        Dim fullPath As String = ""
        Dim prevPcom As String = ""
        Dim toPrevComYY As String

        ' Only the first row of the current company record is used, so the table must hold at
        ' least one row or Rows(0) throws.
        Str = "select * from [company]"
        dsTable = New DataTable
        dsAdapter = New OleDbDataAdapter(Str, Con)
        dsAdapter.Fill(dsTable)
        dsAdapter.Dispose()

        ' The file path used for the previous-year party table. "." and databaseType are appended where it is
        ' used.
        CurrentDataFile = WArea & Mytable1000.Fields("OldDataFile").Value.ToString.Trim
        ' Backslashes are removed so the previous data file name can sit inside the log file name
        ' below.
        prevPcom = dsTable.Rows(0)("olddatafile").ToString.Replace("\", "")

        ' Keeps the text after the last backslash of file, so X\Y\C01 gives C01; with no backslash
        ' LastIndexOf is -1 and the whole string is kept.
        CurrCompCode = file.Substring(file.LastIndexOf("\") + 1, file.Length - file.LastIndexOf("\") - 1)

        dsTable = New DataTable
        ' The previous-year connection belongs to pmsPreviousChk and is opened here if needed but
        ' not closed, so it stays open for its owner.
        If pmsPreviousChk.G_Con_PCom.State = ConnectionState.Closed Then
            pmsPreviousChk.G_Con_PCom.Open()
        End If
        dsAdapter = New OleDbDataAdapter("SELECT * FROM [COMPANY]", pmsPreviousChk.G_Con_PCom)
        dsAdapter.Fill(dsTable)
        ' Two-digit year of the previous company's yearto, so a year ending in 2024 gives 24; it
        ' becomes part of every opening entry number built in the loop.
        toPrevComYY = Format(dsTable.Rows(0).Item("yearto"), "yy")
        dsAdapter.Dispose()
        dsTable.Dispose()

        ' Both folder levels are created one after the other, so the log file can later be written
        ' without a missing-directory error.
        fullPath = Application.StartupPath & "\" & "OPERATION"
        If (Not System.IO.Directory.Exists(fullPath)) Then System.IO.Directory.CreateDirectory(fullPath)

        fullPath = Application.StartupPath & "\" & "OPERATION" & "\" & "Compare_PrevYear"
        If (Not System.IO.Directory.Exists(fullPath)) Then System.IO.Directory.CreateDirectory(fullPath)

        ' The log name joins the previous data file name, the current company code and a
        ' ddMMyyhhmm stamp. Because hh is the 12-hour clock and writes append, runs in the same
        ' minute share one file.
        fullPath = Application.StartupPath & "\" & "OPERATION" & "\" & "Compare_PrevYear" & "\" & "Compare_Accounts_" & prevPcom & "_" & CurrCompCode & "_" & Format(Now, "ddMMyyhhmm") & ".txt"


        Dim Style As String = ""
        Dim ComCl As Double = 0.0
        Dim CrClos As Double = 0.0
        Dim DiffClos As Double = 0.0
        Dim DiffOpng As Double = 0.0
        Dim DiffOpngPaid As Double = 0.0

        Dim smy As String = ""
        Dim nmy As String = ""
        Dim mycrDrValue As String = ""
        Dim mytype As String = ""
        Dim Myopening As String = ""
        Dim myaccountCode As String = ""
        Dim Myadj As String = ""
        Dim myEntryNo As String = ""

        Dim myDate As Date
        Dim myNarration As String = ""
        Dim cnt As Integer = 0
        Dim modStr As String = ""
        ' Rows whose checkbox cell is False are skipped. Every other row is read by fixed column
        ' index, so the column order in dg1 must match the indexes used here.
        For Each dgRow As DataGridViewRow In dg1.Rows
            If dgRow.Cells(0).Value = False Then
                Continue For
            Else
                myNarration = ""
                Style = dgRow.Cells(0).Tag
                ' Val reads leading numeric text and gives 0 for empty text, so blank amount cells
                ' count as zero.
                CrClos = Val(dgRow.Cells(6).Value.ToString)
                ComCl = Val(dgRow.Cells(7).Value.ToString)
                ' The outstanding amount is the closing gross minus column 7, e.g. 1000 - 300 =
                ' 700. It is then compared with the opening amount in column 8 and the paid amount
                ' in column 9.
                DiffClos = CrClos - ComCl
                DiffOpng = Val(dgRow.Cells(8).Value.ToString)
                DiffOpngPaid = Val(dgRow.Cells(9).Value.ToString)
                smy = dgRow.Cells(2).Value.ToString
                nmy = dgRow.Cells(3).Value.ToString
                Myadj = dgRow.Cells(11).Value.ToString
                ' Column 4 text is read as dd/MM/yyyy by position: characters 6-9 give the year,
                ' 3-4 the month and 0-1 the day, so 05/04/2024 becomes 5 April 2024. Other layouts
                ' give wrong dates or throw.
                myDate = New Date(Val(dgRow.Cells(4).Value.ToString.Substring(6, 4)), Val(dgRow.Cells(4).Value.ToString.Substring(3, 2)), Val(dgRow.Cells(4).Value.ToString.Substring(0, 2)))

                ' Maps the entry type to an entry number prefix, the openingbalance amount column,
                ' the party opening column and the openingbalance type. SALE, TRANSFEROUT, DEBIT,
                ' VOUCHER and JRL(DR) use the debit columns; CREDIT, PURCHASE, TRANSFERIN, MONEY
                ' and JRL(CR) use the credit columns.
                If smy = "SALE" Then
                    mycrDrValue = "S" & toPrevComYY & "-"
                    mytype = "dramount"
                    Myopening = "dropening"
                    myaccountCode = "Distribution"
                ElseIf smy = "TRANSFEROUT" Then
                    mycrDrValue = "ST" & toPrevComYY & "-"
                    mytype = "dramount"
                    Myopening = "dropening"
                    myaccountCode = "Distribution"

                ElseIf smy = "CREDIT" Then
                    mycrDrValue = "C" & toPrevComYY & "-"
                    mytype = "cramount"
                    Myopening = "cropening"
                    myaccountCode = "Credit"
                ElseIf smy = "DEBIT" Then
                    mycrDrValue = "D" & toPrevComYY & "-"
                    mytype = "dramount"
                    Myopening = "dropening"
                    myaccountCode = "Debit"
                ElseIf smy = "PURCHASE" Then
                    mycrDrValue = "B" & toPrevComYY & "-"
                    mytype = "cramount"
                    Myopening = "cropening"
                    myaccountCode = "Purchase"
                ElseIf smy = "TRANSFERIN" Then
                    mycrDrValue = "BT" & toPrevComYY & "-"
                    mytype = "cramount"
                    Myopening = "cropening"
                    myaccountCode = "Purchase"
                ElseIf smy = "MONEY" Then
                    mycrDrValue = "M" & toPrevComYY & "-"
                    mytype = "cramount"
                    Myopening = "cropening"
                    myaccountCode = "Credit"
                ElseIf smy = "VOUCHER" Then
                    mycrDrValue = "VH" & toPrevComYY & "-"
                    mytype = "dramount"
                    Myopening = "dropening"
                    myaccountCode = "Distribution"
                ElseIf smy = "JRL(CR)" Then
                    mycrDrValue = "JC" & toPrevComYY & "-"
                    mytype = "cramount"
                    Myopening = "cropening"
                    myaccountCode = "Credit"
                ElseIf smy = "JRL(DR)" Then
                    mycrDrValue = "JD" & toPrevComYY & "-"
                    mytype = "dramount"
                    Myopening = "dropening"
                    myaccountCode = "Distribution"
                End If

                ' For example, CREDIT with year 24 and number 15 gives C24-15, the no1 key used to
                ' find the opening row.
                myEntryNo = mycrDrValue & nmy
                Str = ""
                SubStr = ""
                ' These are declared outside the loop, so they are reset for each row; an empty
                ' Str or SubStr means that statement is not run.
                StrParams.Clear()
                SubStrParams.Clear()
                If Style = "M" Then
                    cnt += 1
                    ' Changes are made only when the outstanding differs from the opening amount
                    ' and nothing has been paid. The ElseIf is reached when the two are equal or a
                    ' payment exists, and it acts only if the outstanding has grown.
                    If Not (DiffClos = DiffOpng) And DiffOpngPaid = 0 Then
                        ' Zero outstanding removes the opening row; otherwise the row's amount
                        ' column is set to the outstanding.
                        If DiffClos = 0 Then
                            Str = "DELETE FROM OPENINGBALANCE where [type]=? and no1=?"
                            StrParams.Add(myaccountCode)
                            StrParams.Add(myEntryNo)
                            myNarration = cnt.ToString.PadLeft(4) & ".  OPNG MODIFY/DELETE> ENTRY: " & smy & ", OPNG NO: " & myEntryNo & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], Closing GROSS: " & CrClos.ToString & ", OUTSTANDING: " & DiffClos.ToString & ", OPNG AMT: " & DiffOpng.ToString & ", OPNG PAID: " & DiffOpngPaid.ToString & ", STATUS: THIS RECORDS HAS BEEN DELETE AS THERE IS NO OUTSTANDING REMANING."
                        Else
                            Str = "Update openingbalance Set " & mytype & "=" & DiffClos.ToString & " where [type]=? and no1=?"
                            StrParams.Add(myaccountCode)
                            StrParams.Add(myEntryNo)
                            myNarration = cnt.ToString.PadLeft(4) & ".  OPNG MODIFY> ENTRY: " & smy & ", OPNG NO: " & myEntryNo & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], Closing GROSS: " & CrClos.ToString & ", OUTSTANDING: " & (CrClos - ComCl).ToString & ", OPNG AMT: " & DiffOpng.ToString & ", OPNG PAID: " & DiffOpngPaid.ToString & ", STATUS: UPDATE " & mytype & " WITH " & DiffClos.ToString
                        End If
                        ' The party's opening column is shifted by the difference, so an old
                        ' opening of 500 and an outstanding of 300 give opening - 500 + 300, a
                        ' drop of 200. The amounts are written into the SQL text, and only pcode
                        ' is a parameter.
                        SubStr = "Update party set " & Myopening & "=(" & Myopening & "-" & DiffOpng & ")+" & DiffClos.ToString & " where pcode=?"
                        SubStrParams.Add(Val(Myadj))
                        myNarration = myNarration & vbCrLf & " ".PadLeft(7) & "ACCOUNT MODIFY> ENTRY: " & smy & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], " & Myopening & " UPDATE WITH " & DiffClos.ToString
                    ElseIf DiffClos > DiffOpng Then
                        Str = "Update openingbalance Set " & mytype & "=" & DiffClos.ToString & " where [type]=? and no1=?"
                        StrParams.Add(myaccountCode)
                        StrParams.Add(myEntryNo)
                        SubStr = "Update party set " & Myopening & "=(" & Myopening & "-" & DiffOpng & ")+" & DiffClos.ToString & " where pcode=?"
                        SubStrParams.Add(Val(Myadj))
                        myNarration = cnt.ToString.PadLeft(4) & ".  OPNG MODIFY> ENTRY: " & smy & ", OPNG NO: " & myEntryNo & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], Closing GROSS: " & CrClos.ToString & ", OUTSTANDING: " & (CrClos - ComCl).ToString & ", OPNG AMT: " & DiffOpng.ToString & ", OPNG PAID: " & DiffOpngPaid.ToString & ", STATUS: UPDATE " & mytype & " WITH " & DiffClos.ToString
                        myNarration = myNarration & vbCrLf & " ".PadLeft(7) & "ACCOUNT MODIFY> ENTRY: " & smy & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], " & Myopening & " UPDATE WITH " & DiffClos.ToString
                    End If
                ElseIf Style = "P" Then
                    cnt += 1
                    ' Adds a new opening row dated from column 4, written as an Access
                    ' #MM/dd/yyyy# literal. The amounts go into the text, while type, number,
                    ' narration and pcode fill the four placeholders in that order.
                    Str = "INSERT INTO OPENINGBALANCE([TYPE],NO1, [DATE]," & mytype & ",[NARRATION],PCODE,GROSS) " & " VALUES(?,?,#" & Format(myDate, "MM/dd/yyyy") & "#," & DiffClos.ToString & ",?,?," & CrClos.ToString & ")"
                    StrParams.Add(myaccountCode)
                    StrParams.Add(myEntryNo)
                    StrParams.Add("COMPARE. Entry No: " & nmy)
                    StrParams.Add(Val(Myadj))
                    ' Looks up the party in the current database to choose between adjusting its
                    ' opening and importing it.
                    SubStr = "Select * from party where pcode=?"
                    dsAdapter = New OleDbDataAdapter(SubStr, Con)
                    dsAdapter.SelectCommand.Parameters.AddWithValue("?", Val(Myadj))
                    dsTable = New DataTable
                    dsAdapter.Fill(dsTable)
                    dsAdapter.Dispose()

                    myNarration = cnt.ToString.PadLeft(4) & ".  OPNG ACCEPT> ENTRY: " & smy & ", OPNG NO: " & myEntryNo & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], Closing GROSS: " & CrClos.ToString & ", OUTSTANDING: " & DiffClos.ToString & ", OPNG AMT: " & DiffOpng.ToString & ", OPNG PAID: " & DiffOpngPaid.ToString & ", STATUS: UPDATE " & mytype & " WITH " & DiffClos.ToString

                    SubStr = ""
                    If dsTable.Rows.Count > 0 Then
                        SubStr = "Update party set " & Myopening & "=(" & Myopening & "-" & DiffOpng & ")+" & DiffClos.ToString & " where pcode=?"
                        SubStrParams.Add(Val(Myadj))
                        myNarration = myNarration & vbCrLf & " ".PadLeft(7) & "ACCOUNT MODIFY> ENTRY: " & smy & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], " & Myopening & " UPDATE WITH " & DiffClos.ToString
                    Else
                        ' Copies the party from the previous-year file through the bracketed
                        ' external-database table syntax. Only the opening column that matches the
                        ' entry side gets the amount; the other gets zero.
                        SubStr = "Insert into party (pcode, pname,address1,address2,city,[state],bstno, accounttype, dropening, cropening) Select pcode, pname,address1,address2,city,[state],bstno, accounttype, ?, ? from [; PWD=" & D_pwd & ";DATABASE=" & CurrentDataFile & "." & databaseType & "].[party] where pcode=?"
                        ' Parameters follow the placeholder order: the dropening value, the
                        ' cropening value, then pcode. A debit-side entry with an outstanding of
                        ' 700 passes 700 and 0.
                        SubStrParams.Add(IIf(Myopening = "dropening", DiffClos, 0))
                        SubStrParams.Add(IIf(Myopening = "cropening", DiffClos, 0))
                        SubStrParams.Add(Val(Myadj))
                        myNarration = myNarration & vbCrLf & " ".PadLeft(7) & "ACCOUNT ACCEPT> ENTRY: " & smy & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], THIS ACCOUNT WAS NOT EXISTS IN CURRENT DATABAS SO IT HAS BEEN IMPORTED FROM PREVIOUS YEAR AND UPDATE THE " & Myopening & " FIELD WITH " & DiffClos.ToString
                    End If
                    dsTable.Dispose()
                ElseIf Style = "D" Then
                    ' Deletion happens only when nothing of the opening has been paid; otherwise
                    ' the row is neither counted nor changed.
                    If DiffOpngPaid = 0 Then
                        cnt += 1
                        Str = "Delete from openingbalance where [no1]=? and [type]=? and pcode=?"
                        StrParams.Add(myEntryNo)
                        StrParams.Add(myaccountCode)
                        StrParams.Add(Val(Myadj))
                        ' Subtracts the full old opening amount from the party total, removing
                        ' what the deleted row contributed.
                        SubStr = "Update party set " & Myopening & "=(" & Myopening & "-" & DiffOpng & ") where pcode=?"
                        SubStrParams.Add(Val(Myadj))
                        myNarration = cnt.ToString.PadLeft(4) & ".  OPNG DELETE> ENTRY: " & smy & ", OPNG NO: " & myEntryNo & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], OPNG AMT: " & DiffOpng.ToString & ", OPNG PAID: " & DiffOpngPaid.ToString & ", STATUS: DELETED"
                        myNarration = myNarration & vbCrLf & " ".PadLeft(7) & "ACCOUNT MODIFY> ENTRY: " & smy & ", OPNG NO: " & myEntryNo & ", ACCOUNT: " & dgRow.Cells(5).Value.ToString & " [" & Myadj & "], FIELD" & Myopening & " UPDATED WITH AMOUNT " & DiffClos.ToString & "."
                    End If
                ElseIf Style = "X" Then
                    ' X rows are skipped before any statement or log text is produced.
                    Continue For
                End If


                ' The openingbalance statement runs only for the Bill Wise Closing style, while
                ' the party statement below runs for any style. OleDb placeholders are positional,
                ' so parameters are added in list order.
                If lblAccountStyle.Text = "Bill Wise Closing" AndAlso Str <> "" Then
                    Using sqlCmd As New OleDbCommand
                        sqlCmd.CommandText = Str
                        sqlCmd.Connection = Con
                        For Each prm As Object In StrParams
                            sqlCmd.Parameters.AddWithValue("?", prm)
                        Next
                        sqlCmd.ExecuteNonQuery()
                    End Using
                End If
                If SubStr <> "" Then
                    Using sqlCmd As New OleDbCommand
                        sqlCmd.CommandText = SubStr
                        sqlCmd.Connection = Con
                        For Each prm As Object In SubStrParams
                            sqlCmd.Parameters.AddWithValue("?", prm)
                        Next
                        sqlCmd.ExecuteNonQuery()
                    End Using
                End If
                ' Rows with no narration, such as M rows with no change, leave the log untouched.
                If myNarration <> "" Then
                    ' The heading is prefixed only when cnt is 1 at this point. It is written at
                    ' most once per run, and not at all if the first counted row had no narration.
                    If cnt = 1 Then
                        modStr = "ACCOUNT COMPARISION AND UPDATION IN CURRENT DATABASE FROM PREVIOUS DATABASE" & vbCrLf & "DATED: " & Format(Now, "dd/MM/yyyy hh:mm:ss tt")
                        modStr = modStr & vbCrLf & "====================================================================================================" & vbCrLf
                        myNarration = modStr & myNarration
                    End If
                    myNarration = vbCrLf & myNarration
                    ' Appends to the file and creates it on the first write.
                    My.Computer.FileSystem.WriteAllText(fullPath, myNarration, True)
                End If
            End If
        Next

        Return cnt

    End Function

    ''' <summary>
    ''' Sets each checked party's opening totals straight from dg1, importing parties missing from
    ''' the current database from the previous-year file, and logs one line per row. Returns the
    ''' number of checked rows.
    ''' </summary>
    Function SaveAccountData_Party() As Integer
        If Con.State = ConnectionState.Closed Then
            Con = New OleDbConnection(ADOStrcnn)
            Con.Open()
        End If

        Dim CurrCompCode, PrevCompYear, PrevDataFile, CurrentDataFile As String
        Dim Str As String = ""
        Dim SubStr As String = ""
        Dim dsTable As DataTable
        Dim dsAdapter As OleDbDataAdapter
        Dim fullPath As String = ""
        Dim prevPcom As String = ""
        Dim toPrevComYY As String

        Str = "select * from [company]"
        dsTable = New DataTable
        dsAdapter = New OleDbDataAdapter(Str, Con)
        dsAdapter.Fill(dsTable)
        dsAdapter.Dispose()

        CurrentDataFile = WArea & Mytable1000.Fields("OldDataFile").Value.ToString.Trim
        prevPcom = dsTable.Rows(0)("olddatafile").ToString.Replace("\", "")
        CurrCompCode = file.Substring(file.LastIndexOf("\") + 1, file.Length - file.LastIndexOf("\") - 1)

        dsTable = New DataTable
        If pmsPreviousChk.G_Con_PCom.State = ConnectionState.Closed Then
            pmsPreviousChk.G_Con_PCom.Open()
        End If
        dsAdapter = New OleDbDataAdapter("SELECT * FROM [COMPANY]", pmsPreviousChk.G_Con_PCom)
        dsAdapter.Fill(dsTable)
        toPrevComYY = Format(dsTable.Rows(0).Item("yearto"), "yy")
        dsAdapter.Dispose()
        dsTable.Dispose()

        fullPath = Application.StartupPath & "\" & "OPERATION"
        If (Not System.IO.Directory.Exists(fullPath)) Then System.IO.Directory.CreateDirectory(fullPath)

        fullPath = Application.StartupPath & "\" & "OPERATION" & "\" & "Compare_PrevYear"
        If (Not System.IO.Directory.Exists(fullPath)) Then System.IO.Directory.CreateDirectory(fullPath)

        fullPath = Application.StartupPath & "\" & "OPERATION" & "\" & "Compare_PrevYear" & "\" & "Compare_Accounts_" & prevPcom & "_" & CurrCompCode & "_" & Format(Now, "ddMMyyhhmm") & ".txt"

        ' The column headings are padded to the same widths as each row line, so the log reads as
        ' a table.
        Dim modStr As String = "Closing Style: Account Wise" & vbCrLf & "Sl".PadRight(7) & "Code".PadRight(8) & "Account Name".PadRight(50) & "Opening".PadLeft(13) & "Type".PadRight(6) & " ".PadRight(5) & "Status".PadRight(15)
        modStr = modStr & vbCrLf & "============================================================================================================================================"
        Dim modStrChild As String = ""
        Dim pcode As String
        Dim drVal, crVal As Double


        ' The whole party table is loaded once before the loop and used as a snapshot to decide
        ' between insert and update; parties inserted during the loop are not added to it.
        Dim dtreader As DataTable = New DataTable
        Str = "Select * from party"
        dsAdapter = New OleDbDataAdapter(Str, Con)
        dsAdapter.Fill(dtreader)
        dsAdapter.Dispose()

        Dim cnt As Integer
        For Each dgRow As DataGridViewRow In dg1.Rows
            If dgRow.Cells(0).Value = False Then
                Continue For
            Else
                cnt += 1
                pcode = dgRow.Cells(2).Value.ToString
                drVal = 0 : crVal = 0
                ' Column 5 holds the side. Cr puts column 4's amount in cropening, any other value
                ' puts it in dropening, and the other side stays 0.
                If dgRow.Cells(5).Value.ToString = "Cr" Then
                    crVal = Val(dgRow.Cells(4).Value.ToString)
                Else
                    drVal = Val(dgRow.Cells(4).Value.ToString)
                End If

                ' The filter is built from pcode without quotes, so it compares as a number; an
                ' empty code makes the filter expression invalid.
                Dim dr As DataRow() = dtreader.Select("pcode=" & pcode)
                If dr.Length = 0 Then
                    Str = "Insert into party (pcode, pname,address1,address2,city,[state],bstno, accounttype, dropening, cropening) " & _
                    " Select  pcode, pname,address1,address2,city,[state],bstno, accounttype, " & drVal.ToString & " As dropening," & crVal.ToString & " As cropening " & _
                    " from [; PWD=" & D_pwd & ";DATABASE=" & CurrentDataFile & "." & databaseType & "].[Party] where pcode=?"
                Else
                    ' Both opening columns are overwritten, not adjusted, so the grid amount
                    ' replaces any earlier opening.
                    Str = "Update party Set dropening=" & drVal.ToString & ", cropening=" & crVal.ToString & " where pcode=?"
                End If


                Using sqlCmd As New OleDbCommand
                    sqlCmd.CommandText = Str
                    sqlCmd.Connection = Con
                    ' Either statement has only one placeholder, the final pcode, passed as a
                    ' number through Val.
                    sqlCmd.Parameters.AddWithValue("?", Val(pcode))
                    sqlCmd.ExecuteNonQuery()
                End Using

                ' The first row is appended to the heading built above, so both are written
                ' together; later rows are written on their own.
                If cnt = 1 Then
                    modStr = modStr & vbCrLf & cnt.ToString.PadRight(7) & dgRow.Cells(2).Value.ToString.PadRight(8) & dgRow.Cells(3).Value.ToString.PadRight(50) & dgRow.Cells(4).Value.ToString.PadLeft(13) & dgRow.Cells(5).Value.ToString.PadLeft(6) & " ".PadRight(5) & IIf(dr.Length = 0, "NEW RECORDS ADDED", "UPDATED").ToString.PadRight(15) & vbCrLf
                Else
                    modStr = cnt.ToString.PadRight(7) & dgRow.Cells(2).Value.ToString.PadRight(8) & dgRow.Cells(3).Value.ToString.PadRight(50) & dgRow.Cells(4).Value.ToString.PadLeft(13) & dgRow.Cells(5).Value.ToString.PadLeft(6) & " ".PadRight(5) & IIf(dr.Length = 0, "NEW RECORDS ADDED", "UPDATED").ToString.PadRight(15) & vbCrLf
                End If

                ' Each row is appended at once, so rows already logged stay in the file if a later
                ' row fails.
                My.Computer.FileSystem.WriteAllText(fullPath, modStr, True)
                modStr = ""
            End If
        Next

        Return cnt

    End Function

#End Region


End Class
