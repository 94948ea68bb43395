' Keeps stock quantities and their strip and tablet split in step, and rebuilds the working
' database by copying its user tables into a fresh copy of a template file. StockChangeAll and
' SK_RefreshStockProdQty walk the stock rows through G_Con. They convert between a decimal
' quantity in strips and whole strip plus loose tablet counts, using the product's pack1 times
' pack2 as tablets per strip. CopyDb and JK_Copymaster share one copy loop: list the source tables
' from the schema, skip system tables, and fill only target tables that are still empty with an
' INSERT ... SELECT that reads the source file directly. CopyDb closes pms.pmsCon and G_Con before
' swapping the files and calls Dbopen at the end.
Imports System.IO
Imports System.Data.Odbc
Imports System.Math
Imports ADODB
Imports Microsoft.Win32

Partial Module common


#Region "MyZoom--30/5/2011"
#End Region

    ''' <summary>
    ''' Splits each stock quantity into whole strips and leftover tablets. The whole part of
    ''' quantity goes to quantitystrip, and the fraction times pack1*pack2 goes to quantitytab. Any
    ''' fraction that would give less than one tablet counts as one. Example: quantity 2.02 with a
    ''' pack of 10 gives 2 strips and 0.2 tablets, stored as 1. Rows whose pno1 has no match in
    ''' Mytable8 are left untouched.
    ''' </summary>
    Public Sub StockChangeAll()
        ' Errors do not stop the walk: execution goes on at the next statement, so a failure on
        ' one row does not end the later rows.
        On Error Resume Next

        Dim Mytable10 As New ADODB.Recordset
        Dim xpno1 As Integer
        Dim xpack1, xpack2
        With Mytable10
            ' Cursor type 3 and lock type 2 are ADO's static cursor with pessimistic locking; the
            ' rows are read in pno1 order.
            .Open("select stock.* from stock  order by pno1", G_Con, 3, 2)
            ' Seek looks rows up through the current index, so Product1 is set once before the
            ' loop and each stock row is matched on its pno1.
            Mytable8.Index = "Product1"
            If .RecordCount > 0 Then
                .MoveFirst()
                While Not .EOF
                    Dim xqty5 As Double
                    xpno1 = .Fields("pno1").Value
                    Mytable8.Seek("=", xpno1)
                    If CObj(Mytable8).NoMatch = False Then
                        xpack1 = Mytable8.Fields("pack1").Value
                        xpack2 = Mytable8.Fields("pack2").Value
                        ' A pack size that is not set leaves xpack 0 for this row.
                        Dim xpack As Integer = 0
                        xqty5 = .Fields("quantity").Value
                        Dim xtempqty As Double, xstripqty As Double, xtabqty As Double
                        ' Int rounds down, so a quantity of 3.3 gives 3 whole strips and a
                        ' fraction of about 0.3.
                        xtempqty = Int(xqty5)
                        xstripqty = xqty5 - xtempqty
                        xpack = xpack1 * xpack2
                        ' Rounded to five decimals, so 3.3 - 3 = 0.2999... of a strip of 10 is 3
                        ' tablets.
                        xtabqty = Round(xstripqty * xpack, 5)
                        ' Values of one or more are cut to whole tablets, so 2.7 tablets become 2;
                        ' zero stays zero.
                        If xtabqty > 0 And xtabqty < 1 Then
                            xtabqty = 1
                        Else
                            xtabqty = Int(xtabqty)
                        End If

                        CObj(Mytable10).Edit()
                        .Fields("quantitystrip").Value = xtempqty
                        .Fields("quantitytab").Value = xtabqty

                        .Update()
                    End If
                    .MoveNext()
                End While
            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs in one of two directions over every stock row joined to its product. With P_Type above
    ''' zero, it rebuilds Quantity from the strip and tablet counts. With zero (the default) or
    ''' below, it splits Quantity into whole strips and loose tablets. Rows whose pack1*pack2 is not
    ''' above zero are left unchanged.
    ''' </summary>
    Function SK_RefreshStockProdQty(Optional ByVal P_Type As Long = Nothing) ' Type=0 For Tab , Type Anyvalue then strip tab

        ' Errors are passed over and the next statement runs, so one bad row does not end the
        ' walk.
        On Error Resume Next

        Dim lP_Pack1 As Integer
        Dim lP_Pack2 As Integer
        Dim lP_TotalQty As Double
        Dim lP_Strip As Double
        Dim lP_Tab As Double
        Dim lP_PackedQty As Double
        Dim lP_PackedStrip As Double
        Dim lp_PackedTab As Double
        Dim lP_Quantity As Double

        Dim stock1 As New ADODB.Recordset

        With stock1
            ' Cursor type 2 and lock type 2 open a dynamic, pessimistic cursor; the aliases Qty,
            ' StripQty and TabQty are written back to the Stock columns they name.
            .Open("Select Product.Pack1 As Pack1,Product.Pack2 As Pack2,Stock.Quantity As Qty,Stock.QuantityStrip As StripQty,Stock.QuantityTab As TabQty From Stock INNER JOIN Product On Stock.Pno1 = Product.Pno1", G_Con, 2, 2)

            Do While Not .EOF
                ' Each field is checked through ToString, so a null or blank value becomes 0
                ' instead of a failed conversion.
                If .Fields("Pack1").Value.ToString <> "" Then
                    lP_Pack1 = .Fields("Pack1").Value
                Else
                    lP_Pack1 = 0
                End If
                If .Fields("Pack2").Value.ToString <> "" Then
                    lP_Pack2 = .Fields("Pack2").Value
                Else
                    lP_Pack2 = 0
                End If
                If .Fields("Qty").Value.ToString <> "" Then
                    lP_TotalQty = .Fields("Qty").Value
                Else
                    lP_TotalQty = 0
                End If
                If .Fields("StripQty").Value.ToString <> "" Then
                    lP_Strip = .Fields("StripQty").Value
                Else
                    lP_Strip = 0
                End If
                If .Fields("TabQty").Value.ToString <> "" Then
                    lP_Tab = .Fields("TabQty").Value
                Else
                    lP_Tab = 0
                End If

                lP_PackedQty = CDbl(lP_Pack1) * CDbl(lP_Pack2)

                ' A zero or missing pack size would divide by zero below, so such rows are not
                ' touched.
                If CDbl(lP_PackedQty) > 0 Then


                    If P_Type > 0 Then

                        ' The rebuild turns strips into tablets and back into a decimal of strips:
                        ' 3 strips and 5 tablets with a pack of 10 are 3*10+5 = 35 tablets, and
                        ' 35/10 stores 3.50.
                        lP_PackedStrip = CDbl(lP_Pack1) * CDbl(lP_Pack2)
                        lp_PackedTab = CDbl(lP_Strip) * CDbl(lP_PackedStrip)
                        lP_Quantity = CDbl(lP_Tab) + CDbl(lp_PackedTab)
                        lP_TotalQty = CDbl(lP_Quantity) / CDbl(lP_PackedStrip)

                        ' The format keeps two to four decimals, so 3.5 is stored as 3.50 and one
                        ' third as 0.3333.
                        .Fields("Qty").Value = Format(Val(lP_TotalQty), "########0.00##")

                    Else

                        lP_PackedQty = lP_Pack1 * lP_Pack2

                        ' This is the reverse split. 3.5 * 10 = 35 tablets; 35 Mod 10 = 5 loose
                        ' tablets; Fix(35 / 10) = 3 strips. The tablets are rounded to five decimals, so
                        ' 59.3333333 strips of 3 are 178 tablets and not 177.9999999.
                        lp_PackedTab = Round(CDbl(lP_TotalQty) * CDbl(lP_PackedQty), 5)
                        lP_Tab = lp_PackedTab Mod lP_PackedQty
                        lP_Tab = Fix(lP_Tab)
                        lP_Strip = CDbl(lp_PackedTab) / CDbl(lP_PackedQty)
                        lP_Strip = Fix(lP_Strip)


                        .Fields("StripQty").Value = Val(lP_Strip)

                        .Fields("TabQty").Value = Val(lP_Tab)

                    End If
                    ' Writes the current row's changed fields back before moving on.
                    stock1.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                    stock1.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                End If
                .MoveNext()
            Loop
            .Close()
        End With
    End Function


    ''' <summary>
    ''' Rebuilds the working database file in several steps. It copies a template to blank and backs
    ''' up the live file. It then copies each user table that has rows into the empty template
    ''' tables, swaps the files and reopens. Only a server may run it; a node is refused with a
    ''' message.
    ''' </summary>
    Public Sub CopyDb()

        On Error GoTo errhand

        Dim FileExist As Boolean

        FileExist = False


        If pms.RunFromNode = True Then
            MsgBox("Re-Arrange Is Not allowed at Node." & vbCr & "Please run Re-Arrange at Server.", MsgBoxStyle.Information, "PMS: Re-Arrange")

            Exit Sub

        End If

        Dim oldcon As New ADODB.Connection
        Dim oldfilename As String

        Dim s As String
        Dim sql As String
        Dim NoRec1, NoRec2 As Integer
        Dim TN As String

        ' file is the live database path without its extension; in this sub the extension is
        ' always appended from databaseType.
        oldfilename = file
        Dim sOldDBPath As String = ""
        Dim sNewDBPath As String = ""
        Dim newcon1 As New ADODB.Connection
        Dim oldcon1 As New ADODB.Connection

        If asProjectType = "PMSW" Then
            ' The template for the project type must exist, as it becomes the new empty database;
            ' any other project type skips this check.
            If Dir(WArea & "\st_pmsw." & databaseType) = "" Then
                MsgBox("Cannot Re-Arrange File", MsgBoxStyle.SystemModal + _
                                                    MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        If asProjectType = "PMSR" Then
            If Dir(WArea & "\st_pmsr." & databaseType) = "" Then
                MsgBox("Cannot Re-Arrange File", MsgBoxStyle.SystemModal + _
                                                    MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        Dim fso As New IWshRuntimeLibrary.FileSystemObject


        If asProjectType = "PMSW" Then
            fso.CopyFile(WArea & "\st_pmsw." & databaseType, WArea & "\blank." & databaseType, True)
        End If
        If asProjectType = "PMSR" Then
            fso.CopyFile(WArea & "\st_pmsr." & databaseType, WArea & "\blank." & databaseType, True)
        End If

        Dim newfilepath1, newfilepath3 As String

        newfilepath1 = WArea & "\blank"
        ' The backup name is year, month, day, hour and minute with no zero padding and no
        ' separators, so a month of 5, day of 3, hour of 9 and minute of 5 each add a single
        ' digit.
        newfilepath3 = WArea & "\" & LTrim(Str(Year(Today))) & LTrim(Str(Month(Today))) & LTrim(Str(DateAndTime.Day(Today))) & LTrim(Str(Hour(TimeOfDay()))) & LTrim(Str(Minute(TimeOfDay()))) & ".Old"
        ' The live file is copied to the .Old name before any change, so this copy survives a
        ' later failure. If the live file is missing, sOldDBPath stays empty and opening it below
        ' fails into the error handler.
        If fso.FileExists(oldfilename & "." & databaseType) Then
            FileExist = True
            fso.CopyFile(oldfilename & "." & databaseType, newfilepath3, True)
            sOldDBPath = mpReturnDynamicConstr(file, databaseType)
        Else
            If fso.FileExists(oldfilename & "." & databaseType) Then
                FileExist = False
                fso.CopyFile(oldfilename & "." & databaseType, newfilepath3, True)
                sOldDBPath = mpReturnDynamicConstr(file, databaseType)

            End If
        End If

        sNewDBPath = mpReturnDynamicConstr(newfilepath1, databaseType)
        oldcon = New ADODB.Connection
        NoRec1 = 0
        NoRec2 = 0

        TN = ""
        s = ""

        oldcon1 = New ADODB.Connection
        oldcon1.Open(sOldDBPath)
        newcon1 = New ADODB.Connection
        newcon1.Open(sNewDBPath)


        Dim rsOldFiles As New ADODB.Recordset
        ' The table list comes from the ADO schema of the old file, so tables are copied in the
        ' order the provider lists them.
        rsOldFiles = oldcon1.OpenSchema(ADODB.SchemaEnum.adSchemaTables)
        rsOldFiles.MoveFirst()
        Dim strLogFilePath As String = Application.StartupPath & "\Operation\ClosingCopyDBQueryErrorFile_temp.txt"
        ' The log is cleared first, so it lists only the statements of this run. Its folder is
        ' made when missing, as the compare makes its own.
        System.IO.Directory.CreateDirectory(Application.StartupPath & "\Operation")
        If System.IO.File.Exists(strLogFilePath) = True Then
            System.IO.File.Delete(strLogFilePath)
        End If

        While Not rsOldFiles.EOF
            TN = rsOldFiles.Fields("TABLE_NAME").Value

            If UCase(TN) = UCase("MSysACEs") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysModules") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysObjects") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysQueries") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysRelationships") Then
                rsOldFiles.MoveNext()
                Continue While
            End If

            ' Besides the five named system tables skipped above, any name starting MSys and the
            ' Conversion Errors table are passed over, so only user tables are copied.
            If UCase(Left(TN, 4)) <> "MSYS" And UCase(TN) <> "CONVERSION ERRORS" Then

                Dim nrs As New ADODB.Recordset
                Dim oOldTableData As New ADODB.Recordset

                TN = "[" & TN & "]"
                oOldTableData.Open(TN, oldcon1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                nrs.Open(TN, newcon1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                NoRec1 = 0
                NoRec1 = Val(oOldTableData.RecordCount)
                NoRec2 = 0
                NoRec2 = Val(nrs.RecordCount)

                ' A table is filled only when the old one has rows and the new one is empty, so
                ' tables already holding rows in the template keep those rows and get no
                ' duplicates.
                If NoRec1 > 0 And NoRec2 = 0 Then
                    ' The INSERT runs on the new connection and reads the old file by path and
                    ' password rather than through oldcon1; the log line written after it leaves
                    ' the password out.
                    sql = "INSERT INTO " & TN & " SELECT * FROM [MS Access;Database=" & file & "." & databaseType & ";pwd=" & D_pwd & "]." & TN & " aa"

                    newcon1.Execute(sql)

                    My.Computer.FileSystem.WriteAllText(strLogFilePath, "INSERT INTO " & TN & " SELECT * FROM [MS Access;Database=" & file & "." & databaseType & "]." & TN & " aa" & vbNewLine, True)

                End If
                oOldTableData.Close()
                nrs.Close()

            End If
            rsOldFiles.MoveNext()
        End While
        ' Every connection to the live file, including pms.pmsCon and G_Con, is closed before the
        ' files are renamed.
        newcon1.Close()
        oldcon1.Close()
        pms.pmsCon.Close()
        G_Con.Close()

        If Dir(WArea & "\*.ldb") <> "" Then
            Kill(WArea & "\*.ldb")
        End If

        If Dir(WArea & "\*.lmdb") <> "" Then
            Kill(WArea & "\*.lmdb")
        End If

        If Dir(WArea & "\*.laccdb") <> "" Then
            Kill(WArea & "\*.laccdb")
        End If

        ' The live file is renamed to its timestamped .bak name and the filled blank copy takes
        ' its place; from here the new file is the live one.
        Rename(file & "." & databaseType, file & LTrim(Str(Year(Today))) & LTrim(Str(Month(Today))) & LTrim(Str(DateAndTime.Day(Today))) & LTrim(Str(Hour(TimeOfDay()))) & LTrim(Str(Minute(TimeOfDay()))) & ".bak") ' Old
        Rename(WArea & "\blank." & databaseType, file & "." & databaseType) ' New

        If asProjectType = "PMSW" Then
            ' When both the template and the start file exist, start is renamed with its own
            ' last-modified date as ddMMyy, keeping each start file under its modification day.
            If fso.FileExists(WArea & "\st_pmsw." & databaseType) And fso.FileExists(WArea & "\start." & databaseType) Then
                Dim fo As IWshRuntimeLibrary.File
                fo = fso.GetFile(WArea & "\start." & databaseType)
                Dim startupDate As Date
                startupDate = fo.DateLastModified
                fo = Nothing
                Dim newFilename As String
                newFilename = "start" & Format((startupDate), "ddMMyy") & "." & databaseType
                Rename(WArea & "\start." & databaseType, WArea & "\" & newFilename)

            End If

        End If

        If asProjectType = "PMSR" Then
            If fso.FileExists(WArea & "\st_pmsr." & databaseType) And fso.FileExists(WArea & "\start." & databaseType) Then
                Dim fo As IWshRuntimeLibrary.File
                fo = fso.GetFile(WArea & "\start." & databaseType)
                Dim startupDate As Date
                startupDate = fo.DateLastModified
                fo = Nothing
                Dim newFilename As String
                newFilename = "start" & Format((startupDate), "ddMMyy") & "." & databaseType
                Rename(WArea & "\start." & databaseType, WArea & "\" & newFilename)

            End If


        End If

        fso = Nothing

        pmsClosingPage1.lblProg.Text = "Database Copied."
        pmsClosingPage1.lblProg.Update()

        ' Dbopen is called only after all connections were closed and the files swapped.
        Call Dbopen()

        Exit Sub

errhand:

        ' For these two error numbers, VerPass(0) is called and Resume re-runs the statement that
        ' failed. Any other error shows its description and ends the sub, leaving the files as
        ' they were at that point.
        Select Case Err.Number

            Case -2147217843
                Call VerPass(0)
                Resume
            Case 3031
                Call VerPass(0)
                Resume
            Case Else
                MsgBox(Err.Description, , "Copy DataBase")

                ' The log path is set only once both files are open, so an earlier failure logs nothing.
                If strLogFilePath <> "" Then My.Computer.FileSystem.WriteAllText(strLogFilePath, "****Error" + vbNewLine + "============" + vbNewLine + Err.Description, True)
        End Select
    End Sub

    ''' <summary>
    ''' Copies every user table with rows from sfile into the matching empty tables of dfile. It
    ''' uses the same skip rules and INSERT as CopyDb, but makes no backups, renames or reopening.
    ''' </summary>
    Public Sub JK_Copymaster(ByVal sfile As String, ByVal dfile As String)
        On Error GoTo errhand

        Dim oOldTableNoOfRec As Integer = 0, noOfRecNewTable As Integer = 0
        Dim TN As String = "", sql As String = "", sFileName As String = ""
        Dim sLogMsg As String = "", sOldDBPath As String = "", sNewDBPath As String = ""

        ' The log name is the upper-cased part after the last backslash with the extension
        ' removed: C:\Data\master.mdb with databaseType mdb gives MASTER.
        sFileName = UCase(sfile.Substring(sfile.LastIndexOf("\") + 1))
        sFileName = Replace(sFileName, "." & databaseType.ToUpper(), "")
        sLogMsg = sLogMsg & vbNewLine & " Copydb Error For : " & sFileName & " " & Format(Now, "dd/MM/yyyy hh:mm:ss")
        sOldDBPath = mpReturnDynamicConstr(sfile, databaseType)
        sNewDBPath = mpReturnDynamicConstr(dfile, databaseType)

        Dim oldcon1, newcon1 As New ADODB.Connection

        oldcon1 = New ADODB.Connection
        newcon1 = New ADODB.Connection
        oldcon1.Open(sOldDBPath)
        newcon1.Open(sNewDBPath)

        Dim rsOldFiles As New ADODB.Recordset
        rsOldFiles = oldcon1.OpenSchema(ADODB.SchemaEnum.adSchemaTables)

        rsOldFiles.MoveFirst()
        While Not rsOldFiles.EOF

            TN = rsOldFiles.Fields("TABLE_NAME").Value

            If UCase(TN) = UCase("MSysACEs") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysModules") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysObjects") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysQueries") Then
                rsOldFiles.MoveNext()
                Continue While
            End If
            If UCase(TN) = UCase("MSysRelationships") Then
                rsOldFiles.MoveNext()
                Continue While
            End If

            If UCase(Left(TN, 4)) <> "MSYS" And UCase(TN) <> "CONVERSION ERRORS" Then

                Dim nrs As New ADODB.Recordset
                Dim oOldTableData As New ADODB.Recordset

                TN = "[" & TN & "]"
                oOldTableData.Open(TN, oldcon1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                nrs.Open(TN, newcon1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                oOldTableNoOfRec = 0
                oOldTableNoOfRec = Val(oOldTableData.RecordCount)
                noOfRecNewTable = 0
                noOfRecNewTable = Val(nrs.RecordCount)

                ' As in CopyDb, only empty target tables are filled, so running it twice adds no
                ' duplicate rows.
                If oOldTableNoOfRec > 0 And noOfRecNewTable = 0 Then
                    ' The source is read through an external-database reference with its password,
                    ' as CopyDb reads it.
                    sql = "INSERT INTO " & TN & " SELECT * FROM [MS Access;Database=" & sfile & "." & databaseType & ";pwd=" & D_pwd & "]." & TN & "  as aa"
                    newcon1.Execute(sql)
                End If
                oOldTableData.Close()
                nrs.Close()

            End If
            rsOldFiles.MoveNext()
        End While
        newcon1.Close()
        oldcon1.Close()

        Dim fso As New IWshRuntimeLibrary.FileSystemObject
        ' On success, the previous log for this file is replaced by one holding only the header
        ' line built at the start.
        If fso.FileExists(My.Application.Info.DirectoryPath & "\OPERATION\ERROR\COPYDBERROR_" & sFileName & ".TXT") Then fso.DeleteFile(My.Application.Info.DirectoryPath & "\OPERATION\ERROR\COPYDBERROR_" & sFileName & ".TXT")
        Dim tsLogErr As IWshRuntimeLibrary.TextStream
        tsLogErr = fso.OpenTextFile(My.Application.Info.DirectoryPath & "\OPERATION\ERROR\COPYDBERROR_" & sFileName & ".TXT", IWshRuntimeLibrary.IOMode.ForWriting, True)
        tsLogErr.Write(sLogMsg)
        tsLogErr.Close()
        fso = Nothing

        Exit Sub

errhand:

        ' Any error stops the copy at the failing table; its description is shown and the table,
        ' number and description are added to sLogMsg.
        MessageBox.Show(Err.Description)
        sLogMsg = sLogMsg & vbNewLine & " Table : " & TN & " " & Format(Now, "dd/MM/yyyy hh:mm:ss")
        sLogMsg = sLogMsg & vbNewLine & Err.Number & " " & Format(Now, "dd/MM/yyyy hh:mm:ss")
        sLogMsg = sLogMsg & vbNewLine & Err.Description & " " & Format(Now, "dd/MM/yyyy hh:mm:ss")
    End Sub

End Module
