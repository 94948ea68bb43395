' Links tables from several companion Access databases into a host database so that the program
' can query them as if they were local. LinkTables builds each companion file path from dbName and
' stores the paths and ACE connection strings in module fields. It then links fixed lists of
' tables through CreateLinkTablejk and calls JK_CreateLinkTableForMFG. The other public routines
' read those fields, so they depend on LinkTables having run first. Every linking routine picks a
' UNC or local path and leaves a link alone if it already points at that exact file; otherwise it
' builds an ADOX link table and swaps it in through ReplaceTableKeepingOld.
Imports System.Data.OleDb
Imports System.IO
Imports ADODB

Module mldLinkTables
    ''' <summary>
    ''' Companion database paths without the .accdb extension, set by LinkTables and read by the
    ''' linking routines; File5 is never assigned here.
    ''' </summary>
    Dim File4, File5, FileMfg, fileTmp As String
    ''' <summary>
    ''' Tax database path without extension; it is also the default source in CreateLinkTablejk when
    ''' no dbpath is given.
    ''' </summary>
    Public fileTaxDB As String
    ''' <summary>
    ''' Connection strings built in LinkTables; until LinkTables runs they are Nothing, and any
    ''' routine that opens them fails and is caught.
    ''' </summary>
    Dim ADOStrcnn5_TaxDB As String
    Dim PmsConTmp As String
    Dim PmsConMfg As String
    ''' <summary>
    ''' Derives every companion path from dbName, then links the tax, variety, clinic, company, log,
    ''' temp and manufacturing tables in that order, one table per call.
    ''' </summary>
    Public Sub LinkTables(ByVal dbName As String)

        ' Writes "1" to a file named after the uppercased database name plus _CLOSING.txt,
        ' replacing its contents; the name has no folder, so the file lands in the process's
        ' current directory.
        My.Computer.FileSystem.WriteAllText(dbName.ToUpper & "_CLOSING.txt", "1", False)

        ' Replace is applied to the uppercased name, so "PMS" is found whatever its case in
        ' dbName; for example dbName "pms01" becomes "PMS01", and File4 becomes WArea +
        ' "\pmsur01".
        File2 = WArea + "\" + Replace(dbName.ToUpper, "PMS", "pmswt")
        File4 = WArea + "\" + Replace(dbName.ToUpper, "PMS", "pmsur")
        FileMfg = WArea + "\" + Replace(dbName.ToUpper, "PMS", "pmsM")
        fileTmp = WArea + "\" + Replace(dbName.ToUpper, "PMS", "pmstmp")
        fileTaxDB = WArea + "\" + Replace(dbName.ToUpper, "PMS", "PmsTax")
        ' All three strings use the ACE 12.0 provider, the derived path plus .accdb, and D_pwd as
        ' the database password.
        ADOStrcnn5_TaxDB = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + fileTaxDB & ".accdb" & ";Persist Security Info=False;Jet OLEDB:Database Password=" & D_pwd
        PmsConTmp = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + fileTmp & ".accdb" & ";Persist Security Info=False;Jet OLEDB:Database Password=" & D_pwd
        PmsConMfg = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + FileMfg & ".accdb" & ";Persist Security Info=False;Jet OLEDB:Database Password=" & D_pwd

        ' Each call links one table; CreateLinkTablejk leaves a table whose link already names the
        ' same file, so running LinkTables again rebuilds only missing or redirected links.
        CreateLinkTablejk("TaxAcDetails", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_chal", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_companyorder", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_credit", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_debit", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_orderin", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_pack", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_pur", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_quotation", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_replacein", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_replaceout", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_tin", fileTaxDB)
        CreateLinkTablejk("TaxAcDetails_tout", fileTaxDB)

        ' Variety, clinic, company, log and user tables all come from the same File4 database.
        CreateLinkTablejk("saleDetailVariety", File4)
        CreateLinkTablejk("purchaseDetailVariety", File4)
        CreateLinkTablejk("stockVariety", File4)

        CreateLinkTablejk("CompChemical", File4)
        CreateLinkTablejk("CompChemicalContraInddetail", File4)
        CreateLinkTablejk("CompChemicalDosagedetail", File4)
        CreateLinkTablejk("CompChemicalInddetail", File4)
        CreateLinkTablejk("CompChemicalSideeffectdetail", File4)
        CreateLinkTablejk("CompContraInd", File4)
        CreateLinkTablejk("CompDiagnosis", File4)
        CreateLinkTablejk("Compdosage", File4)
        CreateLinkTablejk("CompDrugGroup", File4)
        CreateLinkTablejk("CompSideeffect", File4)
        CreateLinkTablejk("DiagDoneMaster", File4)
        CreateLinkTablejk("DiagMaster", File4)
        CreateLinkTablejk("doctorprescription", File4)
        CreateLinkTablejk("Dosage", File4)
        CreateLinkTablejk("medicineRecommended", File4)
        CreateLinkTablejk("patient", File4)
        CreateLinkTablejk("PrecautionMaster", File4)
        CreateLinkTablejk("prescriptionDiagnosisDetail", File4)
        CreateLinkTablejk("ProblemMaster", File4)
        CreateLinkTablejk("RegularCust", File4)
        CreateLinkTablejk("RegularCustdetail", File4)

        CreateLinkTablejk("CompActParty", File4)
        CreateLinkTablejk("CompActProd", File4)
        CreateLinkTablejk("CompAtt", File4)
        CreateLinkTablejk("CompParty", File4)
        CreateLinkTablejk("CompProd", File4)

        CreateLinkTablejk("InDetailVariety", File4)
        CreateLinkTablejk("OutDetailVariety", File4)

        ' These three names were already linked above, so these calls normally find the link
        ' naming the same file and return without changes.
        CreateLinkTablejk("stockVariety", File4)
        CreateLinkTablejk("saleDetailVariety", File4)
        CreateLinkTablejk("purchaseDetailVariety", File4)

        CreateLinkTablejk("companyorderdetail", File4)

        CreateLinkTablejk("internalpara", File4)

        CreateLinkTablejk("Userlog", File4)
        CreateLinkTablejk("userlogproduct", File4)

        CreateLinkTablejk("EcommerceTableList", File4)

        CreateLinkTablejk("AppUser", File4)

        ' Temp tables are linked by fixed name here; JK_CreateLinkTableForTmp links the same
        ' database but reads the table names from its schema.
        CreateLinkTablejk("temp", fileTmp)
        CreateLinkTablejk("temp00VatDetail", fileTmp)
        CreateLinkTablejk("temp01Sale", fileTmp)
        CreateLinkTablejk("temp02Tout", fileTmp)
        CreateLinkTablejk("temp03Purchase", fileTmp)
        CreateLinkTablejk("temp04Tin", fileTmp)
        CreateLinkTablejk("temp05Debit", fileTmp)
        CreateLinkTablejk("temp06Credit", fileTmp)
        CreateLinkTablejk("temp1", fileTmp)
        CreateLinkTablejk("temp3", fileTmp)
        CreateLinkTablejk("temp333", fileTmp)
        CreateLinkTablejk("temp4", fileTmp)
        CreateLinkTablejk("temp5", fileTmp)
        CreateLinkTablejk("tempFormCreditAvailed", fileTmp)
        CreateLinkTablejk("tempFormDutyBalance", fileTmp)
        CreateLinkTablejk("tempFormExciseComputation", fileTmp)
        CreateLinkTablejk("tempFormIV", fileTmp)
        CreateLinkTablejk("tempFormPLA", fileTmp)
        CreateLinkTablejk("tempFormRemovalRegister", fileTmp)
        CreateLinkTablejk("tempFormRG23APart1", fileTmp)
        CreateLinkTablejk("tempFormRG23APart2", fileTmp)
        CreateLinkTablejk("tempFormRG23D", fileTmp)
        CreateLinkTablejk("tempFormRG23D-Backup", fileTmp)
        CreateLinkTablejk("tempgroup", fileTmp)
        CreateLinkTablejk("tempInvoice", fileTmp)
        CreateLinkTablejk("tempinvoicetout", fileTmp)
        CreateLinkTablejk("tempmoney", fileTmp)
        CreateLinkTablejk("tempPartyWiseVatCalculation", fileTmp)
        CreateLinkTablejk("TempPtr", fileTmp)
        CreateLinkTablejk("tempSixMonthBackCredit", fileTmp)
        CreateLinkTablejk("tempSixMonthBackDebit", fileTmp)
        CreateLinkTablejk("tempTaxVatCalculation", fileTmp)
        CreateLinkTablejk("tempTaxVatCalculationInvoiceWise", fileTmp)

        ' Runs last and uses its own connection to the manufacturing database rather than G_Con.
        JK_CreateLinkTableForMFG()

    End Sub

    ''' <summary>
    ''' Adds an index on (InvNo, ProdPos) to each listed _TaxAc table inside the tax database
    ''' itself, through ADOStrcnn5_TaxDB.
    ''' </summary>
    Public Sub CreateIndexForTaxAcDetailsTable()
        Dim cn As New System.Data.OleDb.OleDbConnection
        Try
            cn = New System.Data.OleDb.OleDbConnection
            cn.ConnectionString = ADOStrcnn5_TaxDB
            cn.Open()

        Catch ex As Exception
            ' If the tax database cannot be opened, no index is attempted and the routine returns
            ' quietly.
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Exit Sub
        End Try

        ' The order of this list matters, because the early exit below stops at the first table
        ' that already has the index.
        Dim lstTableList As New ArrayList
        Dim StrTblName As String = String.Empty
        Try

            lstTableList.Add("Sale_TaxAc")
            lstTableList.Add("Tout_TaxAc")
            lstTableList.Add("Pack_TaxAc")
            lstTableList.Add("Pur_TaxAc")
            lstTableList.Add("Tin_TaxAc")
            lstTableList.Add("Chal_TaxAc")
            lstTableList.Add("Credit_TaxAc")
            lstTableList.Add("Debit_TaxAc")

            lstTableList.Add("SaleReturn_TaxAc")
            lstTableList.Add("PurReturn_TaxAc")
            lstTableList.Add("ToutReturn_TaxAc")
            lstTableList.Add("TinReturn_TaxAc")


            Dim cmd As New System.Data.OleDb.OleDbCommand
            For i As Integer = 0 To lstTableList.Count - 1
                StrTblName = lstTableList.Item(i)
                Try
                    ' This is a plain, non-unique index named NewIndex; if a table is missing or
                    ' lacks either column, the error is ignored unless it is the already-exists
                    ' message, and the loop moves on.
                    cmd = New System.Data.OleDb.OleDbCommand("CREATE INDEX NewIndex ON  " & StrTblName & " (InvNo, ProdPos) ", cn)
                    cmd.ExecuteNonQuery()
                    cmd.Dispose()
                Catch ex1 As Exception
                    ' An existing NewIndex ends the whole run: for example, if Sale_TaxAc already
                    ' has it, the other eleven tables are not visited. The check matches the text
                    ' of the provider's error message.
                    If ex1.Message.Contains("already has an index named 'NewIndex'") Then
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                        Exit Sub
                    End If
                End Try
            Next
        Catch ex As Exception
        End Try

        If cn.State <> ConnectionState.Closed Then cn.Close()

    End Sub

    ''' <summary>
    ''' Links every user table of the temp database into the database behind G_Con, discovering the
    ''' names at run time instead of from a fixed list.
    ''' </summary>
    Sub JK_CreateLinkTableForTmp()
        Dim schemaTable As DataTable = Nothing
        Try
            Dim jkCn As New System.Data.OleDb.OleDbConnection
            jkCn.ConnectionString = PmsConTmp
            jkCn.Open()
            ' The fourth restriction limits rows to TABLE_TYPE "TABLE". If the open fails,
            ' schemaTable stays Nothing, the loop below throws on first access, and the outer
            ' Catch ends the routine with nothing linked.
            schemaTable = jkCn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            jkCn.Close()
        Catch ex As Exception
        End Try
        Try
            Dim TableToLink As String = String.Empty
            Dim DbName As String = String.Empty
            Try
                DbName = fileTmp
                ' When not run from a node, the local path is turned into a UNC path on this
                ' machine: "C:\Data\pmstmp01" becomes "\\" + machine name + "\Data\pmstmp01". The
                ' local path is kept if that .accdb cannot be found.
                If pms.RunFromNode = False Then
                    DbName = "\\" + My.Computer.Name + fileTmp.Substring(fileTmp.IndexOf(":") + 1)
                    If System.IO.File.Exists(DbName & ".accdb") = False Then
                        DbName = fileTmp
                    End If
                End If
            Catch ex As Exception
                DbName = fileTmp
            End Try

            ' Column 2 of each schema row is TABLE_NAME.
            For i = 0 To schemaTable.Rows.Count - 1
                TableToLink = ""
                TableToLink = schemaTable.Rows(i)(2).ToString
                ' The test is a case-sensitive substring match on the table name.
                If TableToLink.Contains("MSYS") = False And TableToLink.Contains("CONVERSION ERRORS") = False _
                And TableToLink.Contains("ParentNode") = False Then

                    Dim ProviderName As String
                    ProviderName = "MS Access"
                    If D_pwd.Trim.Length > 0 Then
                        ProviderName = "MS Access;PWD=" & D_pwd
                    End If
                    Dim cat As Object = New ADOX.Catalog
                    Dim tbl As Object = New ADOX.Table
                    ' G_Con is a connection owned elsewhere; it is only borrowed as the catalog's
                    ' active connection here and is never closed.
                    cat.ActiveConnection = G_Con
                    Try
                        Dim BlnCreate As Boolean = False
                        Dim Str As String = String.Empty
                        Try
                            ' Reading the link source of a missing table throws, and a local table
                            ' reports an empty source, so in both cases Str stays empty and a link
                            ' is built.
                            Str = cat.Tables(TableToLink).Properties("jet OLEDB:Link Datasource").Value
                        Catch ex As Exception
                        End Try
                        If Str.Trim = "" Then
                            BlnCreate = True
                        Else
                            ' The comparison is exact and case-sensitive, so the same file reached
                            ' by another path, local instead of UNC or in different case, still
                            ' causes a rebuild.
                            If Not Str.Equals(DbName & ".accdb") Then
                                BlnCreate = True
                            End If
                            If Not BlnCreate Then
                                cat.Tables.Refresh()
                                cat = Nothing
                                tbl = Nothing
                                Continue For
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    ' ParentCatalog is set before the Jet provider properties because ADOX exposes
                    ' those properties only once a table has a parent catalog.
                    tbl.Name = TableToLink
                    tbl.ParentCatalog = cat
                    tbl.Properties("jet OLEDB:Create Link").Value = True
                    tbl.Properties("jet OLEDB:Link Provider String").Value = ProviderName
                    tbl.Properties("jet OLEDB:Link Datasource").Value = DbName & ".accdb"
                    tbl.Properties("jet OLEDB:Remote Table Name").Value = TableToLink
                    ' Append fails if the name is already taken, so any existing table of this
                    ' name, a local table with data as well as a stale link, is replaced; it is
                    ' kept only when the new link cannot be appended.
                    ReplaceTableKeepingOld(cat, tbl, TableToLink)
                    cat.Tables.Refresh()
                    cat = Nothing
                    tbl = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Links a fixed list of master and purchase tables into the database opened with PmsConMfg,
    ''' using an ADODB connection that this routine owns and closes.
    ''' </summary>
    Sub JK_CreateLinkTableForMFG()
        Dim lstTblName As ArrayList = Nothing
        Dim cnMain As New Connection
        Try
            ' If opening fails, lstTblName stays Nothing, the loop below throws on Count, and the
            ' outer Catch ends the routine.
            cnMain.ConnectionString = PmsConMfg
            cnMain.Open()
            lstTblName = New ArrayList
            lstTblName.Add("stock")
            lstTblName.Add("taxplan")
            lstTblName.Add("TaxStructure")
            lstTblName.Add("product")
            lstTblName.Add("party")
            lstTblName.Add("unit")
            lstTblName.Add("group")
            lstTblName.Add("prodstockopening")
            lstTblName.Add("productdetail")
            lstTblName.Add("comp")
            lstTblName.Add("purchase")
            lstTblName.Add("purchasedetail")
            lstTblName.Add("prodcompdetail")

            lstTblName.Add("company")
            lstTblName.Add("godown")

        Catch ex As Exception
            Try
                If cnMain.State <> ConnectionState.Closed Then cnMain.Close()
            Catch ex1 As Exception
            End Try
        End Try

        Try
            Dim TableToLink As String = String.Empty
            Dim DbName As String = String.Empty
            Try
                ' The link source here is the field file, not FileMfg; the links are created
                ' inside the manufacturing database and point from it to that file.
                DbName = file
                If pms.RunFromNode = False Then
                    DbName = "\\" + My.Computer.Name + file.Substring(file.IndexOf(":") + 1)
                    If System.IO.File.Exists(DbName & ".accdb") = False Then
                        DbName = file
                    End If
                End If
            Catch ex As Exception
                DbName = file
            End Try

            ' None of the fifteen fixed names contains a filtered substring, so each one goes
            ' through the link-or-skip check.
            For i = 0 To lstTblName.Count - 1
                TableToLink = ""
                TableToLink = lstTblName(i).ToString
                If TableToLink.Contains("MSYS") = False And TableToLink.Contains("CONVERSION ERRORS") = False _
                And TableToLink.Contains("ParentNode") = False Then

                    Dim ProviderName As String
                    ProviderName = "MS Access"
                    If D_pwd.Trim.Length > 0 Then
                        ProviderName = "MS Access;PWD=" & D_pwd
                    End If
                    Dim cat As Object = New ADOX.Catalog
                    Dim tbl As Object = New ADOX.Table
                    ' The catalog works through cnMain, so these links are added to the
                    ' manufacturing database and not to the one behind G_Con.
                    cat.ActiveConnection = cnMain
                    Try
                        Dim BlnCreate As Boolean = False
                        Dim Str As String = String.Empty
                        Try
                            Str = cat.Tables(TableToLink).Properties("jet OLEDB:Link Datasource").Value
                        Catch ex As Exception
                        End Try
                        If Str.Trim = "" Then
                            BlnCreate = True
                        Else
                            If Not Str.Equals(DbName & ".accdb") Then
                                BlnCreate = True
                            End If
                            If Not BlnCreate Then
                                cat.Tables.Refresh()
                                cat = Nothing
                                tbl = Nothing
                                Continue For
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                    tbl.Name = TableToLink
                    tbl.ParentCatalog = cat
                    tbl.Properties("jet OLEDB:Create Link").Value = True
                    tbl.Properties("jet OLEDB:Link Provider String").Value = ProviderName
                    tbl.Properties("jet OLEDB:Link Datasource").Value = DbName & ".accdb"
                    tbl.Properties("jet OLEDB:Remote Table Name").Value = TableToLink
                    ReplaceTableKeepingOld(cat, tbl, TableToLink)
                    cat.Tables.Refresh()
                    cat = Nothing
                    tbl = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
        ' The close has its own Try because cnMain may already have been closed by the Catch after
        ' a failed open.
        Try
            If cnMain.State <> ConnectionState.Closed Then cnMain.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Links a single table into the database behind G_Con. An empty dbpath means the tax database.
    ''' The path is given without extension, and ".accdb" is appended here.
    ''' </summary>
    Public Sub CreateLinkTablejk(ByVal TableToLink As String, Optional ByVal dbpath As String = "")
        Try
            Dim ProviderName As String
            ProviderName = "MS Access"
            If D_pwd.Trim.Length > 0 Then
                ProviderName = "MS Access;PWD=" & D_pwd
            End If
            Dim cat As Object = New ADOX.Catalog
            Dim tbl As Object = New ADOX.Table
            Dim BlnCreate As Boolean = False
            Dim Str As String = String.Empty
            cat.ActiveConnection = G_Con

            Dim DbName As String = String.Empty
            Try
                ' The source path is chosen twice: first locally, then converted to UNC when not
                ' running from a node, with the local path restored if the UNC file is absent or
                ' the conversion throws.
                If dbpath = "" Then
                    DbName = fileTaxDB
                Else
                    DbName = dbpath
                End If

                If pms.RunFromNode = False Then
                    If dbpath = "" Then
                        DbName = "\\" + My.Computer.Name + fileTaxDB.Substring(fileTaxDB.IndexOf(":") + 1)
                    Else
                        ' IndexOf returns -1 when there is no colon, so Substring(0) keeps the
                        ' whole path; "\\srv\x" would become "\\" + machine name + "\\srv\x".
                        DbName = "\\" + My.Computer.Name + dbpath.Substring(dbpath.IndexOf(":") + 1)
                    End If

                    If System.IO.File.Exists(DbName & ".accdb") = False Then
                        If dbpath = "" Then
                            DbName = fileTaxDB
                        Else
                            DbName = dbpath
                        End If
                    End If
                End If
            Catch ex As Exception
                If dbpath = "" Then
                    DbName = fileTaxDB
                Else
                    DbName = dbpath
                End If
            End Try

            Try
                Try
                    Str = cat.Tables(TableToLink).Properties("jet OLEDB:Link Datasource").Value
                Catch ex As Exception
                End Try
                If Str.Trim = "" Then
                    BlnCreate = True
                Else
                    If Not Str.Equals(DbName & ".accdb") Then
                        BlnCreate = True
                    End If
                    ' A link that already names the same file ends the call here; the loop
                    ' versions use Continue For at this point instead.
                    If Not BlnCreate Then
                        cat.Tables.Refresh()
                        cat = Nothing
                        tbl = Nothing
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
            End Try

            tbl.Name = TableToLink
            tbl.ParentCatalog = cat
            tbl.Properties("jet OLEDB:Create Link").Value = True
            tbl.Properties("jet OLEDB:Link Provider String").Value = ProviderName
            tbl.Properties("jet OLEDB:Link Datasource").Value = DbName & ".accdb"
            tbl.Properties("jet OLEDB:Remote Table Name").Value = TableToLink
            ' Any existing table or link with this name is replaced by the new link, and it is
            ' kept only when the new link cannot be appended.
            ReplaceTableKeepingOld(cat, tbl, TableToLink)

            cat.Tables.Refresh()
            cat = Nothing
            tbl = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends the link tbl in place of any table or link named TableToLink. The old one is
    ''' renamed aside first and dropped only after the append succeeds, so a link that cannot be
    ''' made leaves it as it was.
    ''' </summary>
    Private Sub ReplaceTableKeepingOld(ByVal cat As Object, ByVal tbl As Object, ByVal TableToLink As String)
        ' The "N" format gives 32 hex digits with no hyphens, so the temporary name cannot clash
        ' with any table name used in this module.
        Dim OldName As String = "tmp" & Guid.NewGuid.ToString("N")
        Dim HasOld As Boolean = False
        Try
            ' Renaming a table that does not exist throws, which leaves HasOld False; that is how
            ' the absence of an old table is detected.
            cat.Tables(TableToLink).Name = OldName
            HasOld = True
        Catch ex As Exception
        End Try
        Try
            cat.Tables.Append(tbl)
        Catch ex As Exception
            Try
                ' On a failed append only the rename back is attempted; the unattached tbl is
                ' dropped by the caller.
                If HasOld Then cat.Tables(OldName).Name = TableToLink
            Catch ex1 As Exception
            End Try
            Exit Sub
        End Try
        Try
            If HasOld Then
                ' The collection is refreshed after the append and rename, so the old table is
                ' then deleted under its temporary name.
                cat.Tables.Refresh()
                cat.Tables.Delete(OldName)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Links every table in the tax database whose name contains "_TaxAc", the same family that
    ''' CreateIndexForTaxAcDetailsTable indexes, into the database behind G_Con.
    ''' </summary>
    Public Sub CreateLinkTablejk()
        Dim schemaTable As DataTable = Nothing
        Try
            Dim jkCn As New System.Data.OleDb.OleDbConnection
            jkCn.ConnectionString = ADOStrcnn5_TaxDB
            jkCn.Open()
            ' If the tax database cannot be opened, schemaTable stays Nothing and the outer Catch
            ' absorbs the failure on its first use in the loop.
            schemaTable = jkCn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            jkCn.Close()

        Catch ex As Exception
        End Try

        Try
            Dim TableToLink As String = String.Empty
            Dim DbName As String = String.Empty
            Try
                DbName = fileTaxDB
                If pms.RunFromNode = False Then
                    DbName = "\\" + My.Computer.Name + fileTaxDB.Substring(fileTaxDB.IndexOf(":") + 1)
                    If System.IO.File.Exists(DbName & ".accdb") = False Then
                        DbName = fileTaxDB
                    End If
                End If
            Catch ex As Exception
                DbName = fileTaxDB
            End Try

            For i = 0 To schemaTable.Rows.Count - 1
                TableToLink = ""
                TableToLink = schemaTable.Rows(i)(2).ToString
                ' Only names containing "_TaxAc", matched case-sensitively, are linked; the
                ' TaxAcDetails tables linked by name in LinkTables do not contain that substring.
                If TableToLink.Contains("_TaxAc") Then
                    Dim ProviderName As String
                    ProviderName = "MS Access"
                    If D_pwd.Trim.Length > 0 Then
                        ProviderName = "MS Access;PWD=" & D_pwd
                    End If
                    Dim cat As Object = New ADOX.Catalog
                    Dim tbl As Object = New ADOX.Table
                    ' As in the other routines, the link is made in the database behind G_Con,
                    ' while the source path comes from fileTaxDB or its UNC form.
                    cat.ActiveConnection = G_Con
                    Try
                        Dim BlnCreate As Boolean = False
                        Dim Str As String = String.Empty
                        Try
                            Str = cat.Tables(TableToLink).Properties("jet OLEDB:Link Datasource").Value
                        Catch ex As Exception
                        End Try
                        If Str.Trim = "" Then
                            BlnCreate = True
                        Else
                            If Not Str.Equals(DbName & ".accdb") Then
                                BlnCreate = True
                            End If
                            If Not BlnCreate Then
                                cat.Tables.Refresh()
                                cat = Nothing
                                tbl = Nothing
                                Continue For
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                    tbl.Name = TableToLink
                    tbl.ParentCatalog = cat
                    tbl.Properties("jet OLEDB:Create Link").Value = True
                    tbl.Properties("jet OLEDB:Link Provider String").Value = ProviderName
                    tbl.Properties("jet OLEDB:Link Datasource").Value = DbName & ".accdb"
                    tbl.Properties("jet OLEDB:Remote Table Name").Value = TableToLink
                    ReplaceTableKeepingOld(cat, tbl, TableToLink)
                    cat.Tables.Refresh()
                    cat = Nothing
                    tbl = Nothing
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Module
