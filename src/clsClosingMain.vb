' Copies missing salesperson, bill series and gross values into the current year's openingbalance
' rows from the matching sale, transfer-out, credit, money, journal and voucher records of the
' previous year's data file, and also opens the closing and compare windows. The two open methods
' set shared globals (file paths, database type, operator) and open the database before showing a
' form. pmsUpdateFields reads the current company row to find the old data file and reaches that
' file from each SQL statement through a bracketed external-database reference. It then runs a
' series of UPDATE ... INNER JOIN statements through asRunQuery on one connection. The progress
' bar is shown once, relabelled between steps and closed after the last update.
Imports System
Imports System.Linq
Imports System.Text
Imports System.Data.OleDb
''' <summary>
''' The class declares no fields; every value it reads or sets lives in shared globals such as
''' [file], databaseType, WArea and ADOStrcnn.
''' </summary>
Public Class clsClosingMain
    Sub New()
    End Sub
    ''' <summary>
    ''' Sets the globals the rest of the application reads, opens the database through Dbopen1 and
    ''' shows a new MDIParent1 as pms.MDIParent1JK. Main runs before [file] and File2 are assigned,
    ''' so any value it leaves in those is replaced by the arguments.
    ''' </summary>
    Public Sub pmsOpenClosingProject(ByVal pmsFile As String, ByVal pmsFile2 As String, ByVal UserName As String)
        openingSource = 1
        Main()
        [file] = pmsFile
        File2 = pmsFile2
        ' Either database file in the application folder selects "accdb"; when neither exists,
        ' databaseType keeps whatever value it already held.
        If Dir(My.Application.Info.DirectoryPath + "\Local.accdb") <> "" Then
            databaseType = "accdb"
        ElseIf Dir(My.Application.Info.DirectoryPath + "\pms.accdb") <> "" Then
            databaseType = "accdb"
        End If

        LoginOperator = UserName
        Dbopen1()
        ' Each call creates a fresh MDIParent1 and overwrites the reference kept in
        ' pms.MDIParent1JK; TopMost False lets other windows come in front of it.
        pms.MDIParent1JK = New MDIParent1
        pms.MDIParent1JK.TopMost = False
        pms.MDIParent1JK.Show()
    End Sub
    ''' <summary>
    ''' Same setup as pmsOpenClosingProject, but it also runs Dbopen and
    ''' pmsPreviousChk.pmsPreviousCompany, and shows the compare window only when that finds the
    ''' previous year's file.
    ''' </summary>
    Public Sub pmsOpenCompare(ByVal pmsFile As String, ByVal pmsFile2 As String, ByVal UserName As String, ByVal callerFormMdi As Form)
        openingSource = 1
        Main()
        [file] = pmsFile
        File2 = pmsFile2
        If Dir(My.Application.Info.DirectoryPath + "\Local.accdb") <> "" Then
            databaseType = "accdb"
        ElseIf Dir(My.Application.Info.DirectoryPath + "\pms.accdb") <> "" Then
            databaseType = "accdb"
        End If

        LoginOperator = UserName
        Dbopen1()
        ' Unlike the closing path, both Dbopen1 and Dbopen run before the previous-company check.
        Dbopen()
        ' When the check returns False, no window opens and this method reports nothing itself.
        If pmsPreviousChk.pmsPreviousCompany() Then
            Dim objCompare As New pmsCompare
            objCompare.Show()
        End If

    End Sub
    ''' <summary>
    ''' Returns a two-item list of strings, a status and then a row count. "1","0" means the company
    ''' table is empty, "2","0" means its OldDataFile is blank, and otherwise it holds "OK" with the
    ''' total rows changed, or "FAILED" when every UPDATE changed nothing. Empty optional arguments
    ''' leave the matching globals ([file], databaseType, WArea) as they are, so a caller can rely
    ''' on values set earlier by the open methods.
    ''' </summary>
    Public Function pmsUpdateFields(Optional DataFile As String = "", Optional AppPath As String = "", Optional dbType As String = "", Optional showAlert As Boolean = True) As ArrayList

        Dim ds As DataTable = New DataTable()
        Dim ds2 As DataTable = New DataTable()
        Dim mda As OleDbDataAdapter = New OleDbDataAdapter()
        Dim arr As ArrayList = New ArrayList
        Dim query As String

        If DataFile <> "" Then
            [file] = DataFile
        End If
        If dbType <> "" Then
            databaseType = dbType
        End If
        ' Counts backslashes in the path; with two or more, only the text after the last one is
        ' kept, e.g. "C:\firms\abc.accdb" becomes "abc.accdb". With zero or one backslash the
        ' whole string is passed on unchanged.
        Dim cntChr As Integer = (From c In [file] Where c = "\").Count
        Dim fileName As String = ""
        If cntChr > 1 Then
            fileName = [file].Substring([file].LastIndexOf("\") + 1, [file].Length - [file].LastIndexOf("\") - 1)

        Else
            fileName = [file]

        End If

        If AppPath <> "" Then
            WArea = AppPath
        End If

        query = "Select * from company"
        Dim cn As New OleDbConnection
        ' The connection string is built from the bare file name and databaseType; a newly created
        ' connection is Closed, so this branch always opens it.
        ADOStrcnn = mpReturnDynamicConstr(fileName, databaseType)
        If cn.State = ConnectionState.Closed Then
            cn = New OleDbConnection(ADOStrcnn)
            cn.Open()
        End If

        mda = New OleDbDataAdapter(query, cn)
        mda.Fill(ds)
        mda.Dispose()

        ' Only the first company row is used; an empty table ends the method early with the
        ' connection closed.
        If ds.Rows.Count = 0 Then
            cn.Close()
            If showAlert = True Then
                MsgBox("No Firm Found. Please Create Firm First Then Start This Utility.")
            End If
            arr.Add("1")
            arr.Add("0")
            Return arr

        End If

        Dim oldDbPath As String = ds.Rows(0).Item("OldDataFile").ToString
        If oldDbPath.Trim = "" Then
            cn.Close()
            If showAlert = True Then
                MsgBox("Old Data File Name Is Missing Selected Branch. Can Not Be Proceeded.")
            End If
            arr.Add("2")
            arr.Add("0")
            Return arr
        End If
        ' WArea is joined to the stored name with no separator added, and the file extension is
        ' appended below.
        oldDbPath = WArea & oldDbPath
        Dim dbName As String = ""


        ' The bracketed [; PWD=...;DATABASE=...] form lets Access SQL on the current connection
        ' read tables in the old file, opened with the password in D_pwd. The extension follows
        ' databaseType, and any value other than ACCDB gives .mdb.
        If databaseType.ToUpper() = "ACCDB" Then
            dbName = "[; PWD=" & D_pwd & ";DATABASE=" & oldDbPath & ".accdb]"
        Else
            dbName = "[; PWD=" & D_pwd & ";DATABASE=" & oldDbPath & ".mdb]"

        End If

        query = "Select * from " & dbName + ".[company]"
        mda = New OleDbDataAdapter(query, cn)
        mda.Fill(ds2)
        ' Two-digit year of the old file's yearto; for example, a date in 2023 gives "23". It
        ' forms the document-number prefixes below, such as "S23-".
        Dim prevYear As String = Format(ds2.Rows(0).Item("yearto"), "yy")
        Dim prevYearSpan As String
        Dim tmppreQuery As String
        Dim sb As New System.Text.StringBuilder
        Dim effAsql As Integer = 0
        Dim lngRows As Long = 0

        'Sale-S
        prevYearSpan = "S" & prevYear & "-"


        ' JK_ShowProgressbar opens the bar once; later steps only relabel it through
        ' JK_ReSetProgressbar, and JK_CloseProgressbar ends it after the last update.
        JK_ShowProgressbar("CLOSING", "SALE", , , , "Updating SalesPerson From Previous Year")
        ' With prefix "S23-" (four characters), an openingbalance row whose no1 is "S23-105"
        ' passes left(no1,4), and mid(no1,5) yields "105", which is joined to sale.invno. Only
        ' rows whose salespersonno is null or 0 are filled, and only from a previous value above
        ' 0, so running the utility again never overwrites values already present.
        query = "update openingbalance as a inner join " & dbName & _
       ".[sale] as b on  mid(a.no1,5,len(a.no1))=b.invno set a.salespersonno=b.salespersonno " & _
            " where left(a.no1,4)='" & prevYearSpan & _
       "' and [a.type]='Distribution'  " & _
       " And iif(a.salespersonno Is null,0,a.salespersonno)=0" & _
       " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        ' Each statement's affected-row count is added to lngRows, which decides OK or FAILED at
        ' the end.
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        JK_ReSetProgressbar("CLOSING", "SALE", , , "Updating BillSeries From Previous Year", -1)
        query = "update openingbalance as a inner join " & dbName & _
                ".[sale] as b on  mid(a.no1,5,len(a.no1))=b.invno set a.seriesname=b.seriesname " & _
                  " where left(a.no1,4)='" & prevYearSpan & _
                 "' and [a.type]='Distribution' " & _
                 " And iif(a.seriesname Is null,'',a.seriesname)='' and iif(b.seriesname is null,'',b.seriesname)<>''"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        ' Gross is filled only where the current value is null or 0; this statement puts no
        ' condition on b.gross, so a null or zero previous gross can be copied in.
        query = "update openingbalance As a inner join " & dbName & _
                ".[sale] As b On  mid(a.no1,5,len(a.no1))=b.invno Set a.gross=b.gross where left(a.no1,4)='" & prevYearSpan & _
                "' and [a.type]='Distribution' and iif(a.gross is null,0,a.gross)=0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        'Sale-E
        'TransferOut-S 
        prevYearSpan = "ST" & prevYear & "-"
        JK_ReSetProgressbar("CLOSING", "TRANSFEROUT", , , "Updating SalesPerson From Previous Year", -1)
        ' "ST" plus the year and dash is five characters, so the prefix test takes five and the
        ' invoice number starts at position 6.
        query = "update openingbalance as a inner join " & dbName & _
            ".[TRANSFEROUT] as b on  mid(a.no1,6,len(a.no1))=b.invno set a.salespersonno=b.salespersonno " & _
                 " where left(a.no1,5)='" & prevYearSpan & _
            "' and [a.type]='Distribution'  " & _
            " And iif(a.salespersonno Is null,0,a.salespersonno)=0" & _
            " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        JK_ReSetProgressbar("CLOSING", "TRANSFEROUT", , , "Updating BillSeries From Previous Year", -1)
        query = "update openingbalance as a inner join " & dbName & _
            ".[TRANSFEROUT] as b on  mid(a.no1,6,len(a.no1))=b.invno set a.seriesname=b.seriesname " & _
            " where left(a.no1,5)='" & prevYearSpan & _
            "' and [a.type]='Distribution' " & _
            " And iif(a.seriesname Is null,'',a.seriesname)='' and iif(b.seriesname is null,'',b.seriesname)<>''"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql

        JK_ReSetProgressbar("CLOSING", "TRANSFEROUT", , , "Updating Gross From Previous Year", -1)
        query = "update openingbalance as a inner join " & dbName & _
            ".[TRANSFEROUT] as b on  mid(a.no1,6,len(a.no1))=b.invno set a.gross=b.gross" & _
            " where left(a.no1,5)='" & prevYearSpan & _
            "' and [a.type]='Distribution'" & _
            " and iif(a.gross is null,0,a.gross)=0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        'TransferOut-E 
        'CN-S 
        prevYearSpan = "C" & prevYear & "-"
        JK_ReSetProgressbar("CLOSING", "CREDIT NOTE", , , "Updating SalesPerson From Previous Year", -1)
        ' Credit notes join on creditno instead of invno and match openingbalance rows of type
        ' Credit.
        query = "update openingbalance as a inner join " & dbName & _
            ".[Credit] as b on  mid(a.no1,5,len(a.no1))=b.creditno set a.salespersonno=b.salespersonno " & _
                " where left(a.no1,4)='" & prevYearSpan & _
            "' and [a.type]='Credit'  " & _
            " And iif(a.salespersonno Is null,0,a.salespersonno)=0" & _
            " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        query = "update openingbalance as a inner join " & dbName & _
          ".[Credit] as b on  mid(a.no1,5,len(a.no1))=b.creditno set a.SERIESNAME=b.SERIESNAME" & _
                " where left(a.no1,4)='" & prevYearSpan & _
          "' and [a.type]='Credit'  " & _
          " And iif(a.SERIESNAME Is null,'',a.SERIESNAME)=''" & _
          " And iif(b.SERIESNAME Is null,'',b.SERIESNAME)<>''"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql

        JK_ReSetProgressbar("CLOSING", "CREDIT NOTE", , , "Updating Gross From Previous Year", -1)
        query = "update openingbalance as a inner join " & dbName & _
            ".[Credit] as b on  mid(a.no1,5,len(a.no1))=b.creditno set a.gross=b.gross" & _
                " where left(a.no1,4)='" & prevYearSpan & _
            "' and [a.type]='Credit'" & _
            " and iif(a.gross is null,0,a.gross)=0"

        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        'CN-E 
        'MONEY-S
        prevYearSpan = "M" & prevYear & "-"

        JK_ReSetProgressbar("CLOSING", "MONEY RECEIPT", , , "Updating SalesPerson From Previous Year", -1)
        ' Money receipts join on MNO and update only salesperson, for rows of type Credit.
        query = "update openingbalance as a inner join " & dbName & _
            ".[MONEY] as b on  mid(a.no1,5,len(a.no1))=b.MNO set a.SalesPersonNo=b.SalesPersonNo " & _
                " where left(a.no1,4)='" & prevYearSpan & _
            "' and [a.type]='Credit' " & _
            " And iif(a.SalesPersonNo Is null,0,a.SalesPersonNo)=0" & _
            " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        'MONEY-E 
        'JOURNAL-S 
        prevYearSpan = "JC" & prevYear & "-"
        JK_ReSetProgressbar("CLOSING", "JOURNAL (CR)", , , "Updating SalesPerson From Previous Year", -1)
        ' Journal prefixes "JC" and "JD" are five characters with the year and dash, like "ST", so
        ' both journal steps use left 5 and mid from 6 against JOURNAL.MNO.
        query = "update openingbalance as a inner join " & dbName & _
            ".[JOURNAL] as b on  mid(a.no1,6,len(a.no1))=b.MNO set a.SalesPersonNo=b.SalesPersonNo " & _
                " where left(a.no1,5)='" & prevYearSpan & _
                "' and [a.type]='Credit'  " & _
                 " And iif(a.SalesPersonNo Is null,0,a.SalesPersonNo)=0" & _
                 " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        prevYearSpan = "JD" & prevYear & "-"
        JK_ReSetProgressbar("CLOSING", "JOURNAL (DR)", , , "Updating SalesPerson From Previous Year", -1)
        query = "update openingbalance as a inner join " & dbName & _
            ".[JOURNAL] as b on  mid(a.no1,6,len(a.no1))=b.MNO set a.SalesPersonNo=b.SalesPersonNo " & _
                " where left(a.no1,5)='" & prevYearSpan & _
                "' and [a.type]='Credit' " & _
                  " And iif(a.SalesPersonNo Is null,0,a.SalesPersonNo)=0" & _
                   " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        'JOURNAL-E
        'Voucher-S

        prevYearSpan = "VH" & prevYear & "-"
        JK_ReSetProgressbar("CLOSING", "VOUCHER", , , "Updating SalesPerson From Previous Year", -1)
        ' Voucher rows, prefix "VH" plus year, are matched like journals but against
        ' openingbalance rows of type Distribution.
        query = "update openingbalance as a inner join " & dbName & _
           ".[VOUCHER] as b on  mid(a.no1,6,len(a.no1))=b.MNO set a.SalesPersonNo=b.SalesPersonNo " & _
            " where left(a.no1,5)='" & prevYearSpan & _
            "' and [a.type]='Distribution' " & _
           " And iif(a.SalesPersonNo Is null,0,a.SalesPersonNo)=0" & _
           " And iif(b.salespersonno Is null,0,b.salespersonno)>0"
        effAsql = 0
        effAsql = asRunQuery(query, cn)
        lngRows = lngRows + effAsql
        'Voucher-E
        JK_CloseProgressbar()

        ' The connection opened at the start is closed on this path as well as on both early
        ' returns.
        cn.Close()
        ' If every matched row was already filled, all updates return 0, lngRows stays 0 and the
        ' status becomes FAILED.
        If lngRows > 0 Then
            arr.Add("OK")
        Else
            arr.Add("FAILED")
        End If

        arr.Add(lngRows.ToString())

        Return arr
    End Function
    ''' <summary>
    ''' Runs one statement on the caller's open connection and returns ExecuteNonQuery's
    ''' affected-row count; Using disposes only the command, leaving the connection open for the
    ''' next update.
    ''' </summary>
    Private Function asRunQuery(ByVal query As String, ByVal con As OleDb.OleDbConnection) As Integer
        Dim ra = 0
        Using cmd As New OleDb.OleDbCommand()

            cmd.CommandText = query
            cmd.Connection = con
            ra = cmd.ExecuteNonQuery
        End Using
        Return ra
    End Function

End Class
