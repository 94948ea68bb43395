' Keeps three option checkboxes mutually exclusive, returns to the previous page form, and builds
' the supporting Access databases for a new database number. CopyAndDeleteSupportiveDatabases
' reads the current number from the shared common.file path. It copies each supporting .accdb file
' in common.WArea from the current number to the new one, then opens each copy with common.D_pwd
' and deletes the rows of its tables. The UR and MFG copies keep the rows of a fixed set of
' tables, while the wt, tax, tmp and arai copies are emptied completely. Failures do not stop the
' run: each one is appended to the returned log text and work goes on.
Imports pmsClosing.common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class aspmsClosingPage3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking chkbwoparty or chkbwocompany clears chkacwiseclosing, and the chkacwiseclosing
    ''' handler does the reverse. Clearing a box raises its own CheckedChanged, but each handler
    ''' acts only when its box is checked, so the cascade stops after one step.
    ''' </summary>
    Private Sub chkbwoparty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbwoparty.CheckedChanged
        If chkbwoparty.Checked = True Then chkacwiseclosing.Checked = False
    End Sub
    Private Sub chkbwocompany_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbwocompany.CheckedChanged
        If chkbwocompany.Checked = True Then chkacwiseclosing.Checked = False
    End Sub
    ''' <summary>
    ''' Unchecking chkacwiseclosing leaves the other two boxes as they are; only a checked state
    ''' forces the others off.
    ''' </summary>
    Private Sub chkacwiseclosing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkacwiseclosing.CheckedChanged
        If chkacwiseclosing.Checked Then
            chkbwoparty.Checked = False
            chkbwocompany.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Sets the shared backupcomplite value to 2 before leaving this page. The form is hidden
    ''' rather than closed, so it can be shown again. The page 2 form is created only when the
    ''' shared reference is Nothing and is reused after that. On Error Resume Next means any failure
    ''' here is passed over without a message.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        backupcomplite = 2
        Me.Hide()
        If pmsClosingPage2 Is Nothing Then pmsClosingPage2 = New aspmsClosingPage2
        pmsClosingPage2.Show()
    End Sub
    ''' <summary>
    ''' Returns uppercase table names, building a new list on each call, so a caller may change the
    ''' result freely. ArrayList.IndexOf compares strings case-sensitively, so a table name has to
    ''' be uppercased before it is looked up in this list.
    ''' </summary>
    Public Function NotClearableTables() As ArrayList
        Dim lst As New ArrayList
        lst.Add("GROUPACCOUNT")
        lst.Add("COMPANY")
        lst.Add("CONFIG")
        lst.Add("DISTRIBUTIONPARAMETER")
        lst.Add("LETTER")
        lst.Add("OPENINGBALANCE")
        lst.Add("PARTY")
        lst.Add("PRODUCT")
        lst.Add("PRODSTOCKOPENING")
        lst.Add("AREA")
        lst.Add("ASM")
        lst.Add("COMP")
        lst.Add("DISCOUNT")
        lst.Add("DISTRICT")
        lst.Add("DSM")
        lst.Add("GROUP")
        lst.Add("MASTER")
        lst.Add("LETTERMASTER")
        lst.Add("MESSAGE")
        lst.Add("MSR")
        lst.Add("PARAMETER")
        lst.Add("PRODCOMPDETAIL")
        lst.Add("PURCHASEPLAN")
        lst.Add("REPORT")
        lst.Add("REPORTDETAIL")
        lst.Add("RSM")
        lst.Add("SCHEME")
        lst.Add("STATE")
        lst.Add("STOCK")
        lst.Add("TAX")
        lst.Add("TAXPLAN")
        lst.Add("TAXPLANSTRUCTURE")
        lst.Add("UNIT")
        lst.Add("MDI_MENU")
        lst.Add("REPORTF6_MENU")
        lst.Add("REPORTF7_MENU")
        lst.Add("BILLSERIES")
        lst.Add("DISTRIBUTIONPARA")
        lst.Add("OPERATOR")
        lst.Add("OPERATORRIGHT")
        lst.Add("OPERATORGROUP")
        lst.Add("OPERATORGROUPRIGHT")
        lst.Add("GODOWN")
        lst.Add("BACKUPINFO")

        lst.Add("COMMISSION")
        lst.Add("COMMISSIONDETAIL")
        lst.Add("EPLAN")
        lst.Add("HEADDETAIL")

        lst.Add("INVALIDCHAR")
        lst.Add("MLEDGER")
        lst.Add("MLEDGERDETAIL")
        lst.Add("NMASTER")
        lst.Add("PARTYCREDITDETAIL")
        lst.Add("PARTYDETAIL")
        lst.Add("PARTYDETAILRATE")
        lst.Add("PARTYDETAILTAX")
        lst.Add("PARTYPRODRATE")
        lst.Add("PCOPYMASTER")
        lst.Add("PRODSELECTION")
        lst.Add("PRODSUPPLIER")
        lst.Add("PRODUCTDETAIL")
        lst.Add("PRODUCTTARGETPER")
        lst.Add("QCMASTER")
        lst.Add("QCMASTERDETAIL")
        lst.Add("QCMASTERGRIDDATA")
        lst.Add("SALETYPE")
        lst.Add("SIZEMASTER")
        lst.Add("SQLMASTER")
        lst.Add("STATEMASTER")
        lst.Add("VCHCRTYPEDETAIL")
        lst.Add("VCHDRTYPEDETAIL")
        lst.Add("VCHTYPE")
        lst.Add("CUSPARTY")
        lst.Add("GRIDDATA")
        lst.Add("IMPEXDATA")
        lst.Add("IMPEXDATADETAIL")
        lst.Add("IMPEXDATAPLAN")
        lst.Add("LEVELPRODUCTS")
        lst.Add("PRODLEVEL1")
        lst.Add("PRODLEVEL2")
        lst.Add("PRODLEVEL3")
        lst.Add("PRODLEVEL4")
        lst.Add("PURCHASEPLAN")
        lst.Add("PARTYDETAILEXTRAADJ")
        lst.Add("PARAMETER2")
        lst.Add("MAILSMS")
        lst.Add("MAILSMSLIST")
        lst.Add("TAXSTRUCTURE")
        lst.Add("FESTIVAL")
        lst.Add("SSAVERSETTING")
        lst.Add("MAILSMSSETTING")
        lst.Add("SMSMESSAGETEXTSETTING")
        lst.Add("SMSSHORTCODE")
        lst.Add("VEHICLEMASTER")
        lst.Add("VEHICLEPARTYDETAILS")
        lst.Add("SALEPLAN")
        lst.Add("SALEPLANCOMPANY")
        lst.Add("SALEPLETAIL")
        lst.Add("CONTACTBOOK")
        lst.Add("COUPON")
        lst.Add("COUPON1")
        lst.Add("COUPON1DETAIL")
        lst.Add("COUPONDETAIL")
        lst.Add("CPANELDATA")
        lst.Add("CPANELMASTER")
        lst.Add("CUSTOMREPORT")
        lst.Add("EMI")
        lst.Add("EMIDETAIL")
        lst.Add("FILEUPLOADSETTING_AI")
        lst.Add("EXPORTDETAIL_AI")
        lst.Add("IMPEXDATAPLAN")
        lst.Add("LOYALTYCARDTYPE")
        lst.Add("LOYALTYCHOICE")
        lst.Add("LOYALTYPARTY")
        lst.Add("PARTYDETAILCOMPANYFORPROD")
        lst.Add("PARTYSHARE")
        lst.Add("PARTYSHAREDETAIL")
        lst.Add("PASSBOOKLINE")
        lst.Add("PMSIE_FILESETTING")
        lst.Add("PMSIE_PRDMAP")
        lst.Add("PRODGROUPTYPE")
        lst.Add("PURCHASEPLANCOMPANY")
        lst.Add("PURCHASEPLETAIL")
        lst.Add("PURCHASETYPE")
        lst.Add("BATCHTABLE")
        lst.Add("BATCHTABLEDETAIL1")
        lst.Add("BATCHTABLEDETAIL2")
        lst.Add("ACCOUNTGROUPHEAD")
        lst.Add("ACCOUNTGROUPHEADDETAILS")
        lst.Add("DOCTOR")
        lst.Add("LODGEANDINOUTSIDE")
        lst.Add("PROPERTYBLOCKMASTER")
        lst.Add("PROPERTYFLATTYPEMASTER")
        lst.Add("PROPERTYMASTER")
        lst.Add("SUBSUPPLYTYPE")
        lst.Add("SUBSUPPLYTYPEDETAILS")
        lst.Add("TAXNAMEMAPPING")
        lst.Add("UNITNAME")
        lst.Add("UNITDETAIL")
        lst.Add("LOYALTYCARDTYPE")
        lst.Add("LOYALTYPARTY")
        lst.Add("LOYALTYSETTING")
        lst.Add("LOYALTYSETTINGGROUPPRODCOMP")
        lst.Add("LOYALTYSETTINGITEMDETAILS")
        lst.Add("SEZLIST")
        lst.Add("PLACE")
        lst.Add("DISCOUNTSUPP")
        lst.Add("HSNMASTER")
        lst.Add("TRANSPORTMASTER")
        lst.Add("EPRODUCT")
        lst.Add("EPRODUCTDETAIL")
        lst.Add("EPRODUCTMASTER")
        lst.Add("OPERATORRIGHTSDETAIL")
        lst.Add("PRODDETAIL")
        lst.Add("PRODUCTCATEGORY")
        lst.Add("PRODUCTDETAILDESCRIPTION")
        lst.Add("VEHICLETYPEMASTER")
        lst.Add("WEBRELATEDPARAMETER")
        lst.Add("JOBSTATUSMASTER")
        Return lst
    End Function
    ''' <summary>
    ''' Holds the tables whose rows survive in a new UR copy. CopyAndDeleteSupportiveDatabases
    ''' uppercases each table name from the schema and runs a DELETE only on tables absent from this
    ''' list. Adding a name here therefore keeps that table's rows in every UR database built
    ''' afterwards.
    ''' </summary>
    Public Function NotClearableTablesForURDatabase() As ArrayList
        Dim lst As New ArrayList
        lst.Add("COMPCHEMICAL")
        lst.Add("COMPCHEMICALCONTRAINDDETAIL")
        lst.Add("COMPCHEMICALDOSAGEDETAIL")
        lst.Add("COMPCHEMICALINDDETAIL")
        lst.Add("COMPCHEMICALSIDEEFFECTDETAIL")
        lst.Add("COMPCONTRAIND")
        lst.Add("COMPDIAGNOSIS")
        lst.Add("COMPDOSAGE")
        lst.Add("COMPDRUGGROUP")
        lst.Add("COMPINDICATION")
        lst.Add("COMPSIDEEFFECT")
        lst.Add("DIAGDONEMASTER")
        lst.Add("DIAGMASTER")
        lst.Add("DISCWISERATECHANGE")
        lst.Add("DISCWISERATECHANGEDETAIL")
        lst.Add("DOSAGE")
        lst.Add("MEDICINERECOMMENDED")
        lst.Add("OPERATOR")
        lst.Add("OPERATORGROUP")
        lst.Add("OPERATORGROUPRIGHT")
        lst.Add("OPERATORRIGHT")
        lst.Add("PARTYBIOMETRICDETAIL")
        lst.Add("PATIENT")
        lst.Add("PRECAUTIONMASTER")
        lst.Add("PRESCRIPTIONDIAGNOSISDETAIL")
        lst.Add("PROBLEMMASTER")
        lst.Add("PURIMPORTSETTING")
        lst.Add("SMSTEMPLATE")
        lst.Add("INTERNALPARA")
        lst.Add("ECOMERCETABLELIST")
        lst.Add("TALLYGROUPACCOUNT")
        lst.Add("LOYALTYPENDING")
        lst.Add("LOYALTYREDEEM")
        lst.Add("LOYALTYSALEDETAIL")
        lst.Add("APPUSER")
        lst.Add("STOCKVARIETY")
        Return lst
    End Function
    ''' <summary>
    ''' Names the same twelve tables as the quoted string that the MFG clearing loop tests. That
    ''' loop reads only the string, so a table added here alone is still emptied in the MFG copy.
    ''' </summary>
    Public Function NotClearableTablesForMFGDatabase() As ArrayList
        Dim lst As New ArrayList
        lst.Add("BMR")
        lst.Add("BMRDETAIL")
        lst.Add("BMREQ")
        lst.Add("BMREQDETAIL")
        lst.Add("BMRPROCEDURE")
        lst.Add("BMRSTEPS")
        lst.Add("DEPARTMENT")
        lst.Add("EQISSUE")
        lst.Add("EQISSUEDETAIL")
        lst.Add("EQMASTER")
        lst.Add("FREQMASTER")
        lst.Add("RORDER")

        Return lst
    End Function

    ''' <summary>
    ''' Builds the supporting databases for NewdbNo and returns a log text with one line per
    ''' database cleared and one "Error:" line per failed statement. The handler at er appends
    ''' Err.Description, and Resume Next continues with the statement after the one that failed. A
    ''' single failed copy or open can therefore add several error lines for the same database
    ''' instead of ending the run.
    ''' </summary>
    Public Function CopyAndDeleteSupportiveDatabases(NewdbNo As Integer) As String
        On Error GoTo er
        Dim Userstr As String
        Dim dbno As Integer
        Dim stringvar_URD As String, stringvar_URD_Temp As String
        Dim stringvar_Tax As String, stringvar_Tax_Temp As String
        Dim stringvar_WT As String, stringvar_WT_Temp As String
        Dim stringvar_Tmp As String, stringvar_Tmp_Temp As String
        Dim stringvar_MFG As String, stringvar_MFG_Temp As String
        Dim stringvar_Arai As String, stringvar_Arai_Temp As String

        ' The current number is the last path segment of common.file with "PMS" removed. For
        ' example, "C:\DATA\PMS12" gives "PMS12", then "12", then 12; uppercasing first lets
        ' "pms12" match as well. Any leftover non-digit text, or a value above 32767, makes the
        ' Int16 conversion fail: the error is logged and dbno stays 0.
        Userstr = common.file.ToUpper()
        dbno = Convert.ToInt16(Userstr.Substring(Userstr.LastIndexOf("\") + 1, Userstr.Length - (Userstr.LastIndexOf("\") + 1)).Replace("PMS", ""))

        ' Each supporting file pairs a target named with NewdbNo and a source named with dbno in
        ' the same folder. With WArea "D:\W", NewdbNo 13 and dbno 12, pmsur13.accdb is built from
        ' pmsur12.accdb.
        stringvar_URD = common.WArea & "\pmsur" & NewdbNo.ToString.Trim()
        stringvar_URD_Temp = common.WArea & "\pmsur" & dbno.ToString.Trim()

        stringvar_Tax = common.WArea & "\pmsTax" & NewdbNo.ToString.Trim()
        stringvar_Tax_Temp = common.WArea & "\pmsTax" & dbno.ToString.Trim()

        stringvar_WT = common.WArea & "\pmswt" & NewdbNo.ToString.Trim()
        stringvar_WT_Temp = common.WArea & "\pmswt" & dbno.ToString.Trim()

        stringvar_Tmp = common.WArea & "\pmstmp" & NewdbNo.ToString.Trim()
        stringvar_Tmp_Temp = common.WArea & "\pmstmp" & dbno.ToString.Trim()

        stringvar_MFG = common.WArea & "\pmsm" & NewdbNo.ToString.Trim()
        stringvar_MFG_Temp = common.WArea & "\pmsm" & dbno.ToString.Trim()

        stringvar_Arai = common.WArea & "\pmsarai" & NewdbNo.ToString.Trim()
        stringvar_Arai_Temp = common.WArea & "\pmsarai" & dbno.ToString.Trim()

        ' Existing targets are removed first because File.Copy without an overwrite argument
        ' throws when the destination already exists.
        If System.IO.File.Exists(stringvar_URD & ".accdb") = True Then
            System.IO.File.Delete(stringvar_URD & ".accdb")
        End If
        If System.IO.File.Exists(stringvar_Tax & ".accdb") = True Then
            System.IO.File.Delete(stringvar_Tax & ".accdb")
        End If
        If System.IO.File.Exists(stringvar_WT & ".accdb") = True Then
            System.IO.File.Delete(stringvar_WT & ".accdb")
        End If
        If System.IO.File.Exists(stringvar_Tmp & ".accdb") = True Then
            System.IO.File.Delete(stringvar_Tmp & ".accdb")
        End If
        If System.IO.File.Exists(stringvar_MFG & ".accdb") = True Then
            System.IO.File.Delete(stringvar_MFG & ".accdb")
        End If
        If System.IO.File.Exists(stringvar_Arai & ".accdb") = True Then
            System.IO.File.Delete(stringvar_Arai & ".accdb")
        End If

        ' The UR, tax, wt, tmp and arai sources are copied without a check, so a missing source
        ' only adds an error line. The MFG file is optional and is copied only when its source
        ' exists.
        System.IO.File.Copy(stringvar_URD_Temp & ".accdb", stringvar_URD & ".accdb")
        System.IO.File.Copy(stringvar_Tax_Temp & ".accdb", stringvar_Tax & ".accdb")
        System.IO.File.Copy(stringvar_WT_Temp & ".accdb", stringvar_WT & ".accdb")
        System.IO.File.Copy(stringvar_Tmp_Temp & ".accdb", stringvar_Tmp & ".accdb")
        If System.IO.File.Exists(stringvar_MFG_Temp & ".accdb") = True Then
            System.IO.File.Copy(stringvar_MFG_Temp & ".accdb", stringvar_MFG & ".accdb")
        End If
        System.IO.File.Copy(stringvar_Arai_Temp & ".accdb", stringvar_Arai & ".accdb")


        Dim tblName As String
        Dim oComm As New OleDbCommand
        Dim dtComTbls As DataTable
        Dim dr As DataRow

        'pmswt
        Dim oConDest As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & stringvar_WT & ".accdb;Jet OLEDB:Database Password=" & common.D_pwd & ";")
        oConDest.Open()
        dtComTbls = New DataTable()
        ' The fourth restriction filters on table type, so only user tables are listed and system
        ' tables and views are left alone. The square brackets let names with spaces or reserved
        ' words, such as GROUP, be used in the DELETE.
        dtComTbls = oConDest.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        ' Every user table of the wt copy is emptied, with no exceptions.
        For Each dr In dtComTbls.Rows
            tblName = "Delete from [" & dr("table_name") & "]"

            oComm = New OleDbCommand(tblName, oConDest)
            oComm.ExecuteNonQuery()
            oComm.Dispose()
        Next

        dtComTbls.Clear()
        dtComTbls.Dispose()
        oConDest.Close()
        ' The function name doubles as the log buffer. It starts as Nothing, which concatenates as
        ' an empty string.
        CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & stringvar_WT & " Recoreds Deleted." & vbCrLf

        'pmsUR
        oConDest = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & stringvar_URD & ".accdb;Jet OLEDB:Database Password=" & common.D_pwd & ";")
        oConDest.Open()
        dtComTbls = New DataTable()
        dtComTbls = oConDest.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim lstUr As New ArrayList
        lstUr = NotClearableTablesForURDatabase()


        ' Schema names are uppercased before the lookup because the UR list holds uppercase names.
        ' A result of -1 means the table is not protected, so its rows are deleted.
        For Each dr In dtComTbls.Rows
            tblName = dr("table_name").ToString.ToUpper()
            If lstUr.IndexOf(tblName) = -1 Then
                tblName = "Delete from [" & dr("table_name") & "]"

                oComm = New OleDbCommand(tblName, oConDest)
                oComm.ExecuteNonQuery()
                oComm.Dispose()
            End If
        Next

        dtComTbls.Clear()
        dtComTbls.Dispose()
        oConDest.Close()
        CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & stringvar_URD & " Recoreds Deleted." & vbCrLf

        'pmsTax
        oConDest = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & stringvar_Tax & ".accdb;Jet OLEDB:Database Password=" & common.D_pwd & ";")
        oConDest.Open()
        dtComTbls = New DataTable()
        dtComTbls = oConDest.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        ' Every user table of the tax copy is emptied.
        For Each dr In dtComTbls.Rows
            tblName = "Delete from [" & dr("table_name") & "]"

            oComm = New OleDbCommand(tblName, oConDest)
            oComm.ExecuteNonQuery()
            oComm.Dispose()
        Next

        dtComTbls.Clear()
        dtComTbls.Dispose()
        oConDest.Close()
        CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & stringvar_Tax & " Recoreds Deleted." & vbCrLf


        'pmsTmp
        oConDest = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & stringvar_Tmp & ".accdb;Jet OLEDB:Database Password=" & common.D_pwd & ";")
        oConDest.Open()
        dtComTbls = New DataTable()
        dtComTbls = oConDest.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        ' Every user table of the tmp copy is emptied.
        For Each dr In dtComTbls.Rows
            tblName = "Delete from [" & dr("table_name") & "]"

            oComm = New OleDbCommand(tblName, oConDest)
            oComm.ExecuteNonQuery()
            oComm.Dispose()
        Next

        dtComTbls.Clear()
        dtComTbls.Dispose()
        oConDest.Close()
        CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & stringvar_Tmp & " Recoreds Deleted." & vbCrLf

        ' The check is on the target, not the source. When no MFG source existed, the copy was
        ' skipped and this whole block is skipped too, so no log line is written for it.
        If System.IO.File.Exists(stringvar_MFG & ".accdb") = True Then
            'pmsMfg
            oConDest = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & stringvar_MFG & ".accdb;Jet OLEDB:Database Password=" & common.D_pwd & ";")
            oConDest.Open()
            dtComTbls = New DataTable()
            dtComTbls = oConDest.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

            Dim lstMfg As New ArrayList
            lstMfg = NotClearableTablesForMFGDatabase()
            For Each dr In dtComTbls.Rows
                tblName = dr("table_name").ToString.ToUpper()
                ' Quotes around the name make the test match whole entries only. For example, "EQ"
                ' becomes "'EQ'", which the string does not contain even though it contains
                ' "'EQISSUE'", so a table named EQ would be emptied.
                If "'BMR','BMRDETAIL','BMREQ','BMREQDETAIL','BMRPROCEDURE','BMRSTEPS','DEPARTMENT','EQISSUE','EQISSUEDETAIL','EQMASTER','FREQMASTER','RORDER'".Contains("'" & tblName & "'") = False Then
                    tblName = "Delete from [" & dr("table_name") & "]"

                    oComm = New OleDbCommand(tblName, oConDest)
                    oComm.ExecuteNonQuery()
                    oComm.Dispose()
                End If
            Next

            dtComTbls.Clear()
            dtComTbls.Dispose()
            oConDest.Close()
            CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & stringvar_MFG & " Recoreds Deleted." & vbCrLf
        End If

        'pmsArai
        oConDest = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & stringvar_Arai & ".accdb;Jet OLEDB:Database Password=" & common.D_pwd & ";")
        oConDest.Open()
        dtComTbls = New DataTable()
        dtComTbls = oConDest.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        ' Every user table of the arai copy is emptied; it is the last database processed.
        For Each dr In dtComTbls.Rows
            tblName = "Delete from [" & dr("table_name") & "]"

            oComm = New OleDbCommand(tblName, oConDest)
            oComm.ExecuteNonQuery()
            oComm.Dispose()
        Next

        dtComTbls.Clear()
        dtComTbls.Dispose()
        oConDest.Close()
        CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & stringvar_Arai & " Recoreds Deleted." & vbCrLf

        ' Exit Function keeps the success path from falling into the error handler below.
        Exit Function
er:
        ' The handler stays active after Resume Next, so later failures are caught the same way.
        ' When a connection fails to open, the schema read fails too and the table list stays
        ' empty, so that database logs its errors and also its usual "Deleted" line.
        CopyAndDeleteSupportiveDatabases = CopyAndDeleteSupportiveDatabases & vbCrLf & "Error: " & Err.Description & vbCrLf
        Resume Next
    End Function
End Class
