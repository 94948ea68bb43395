' Opens the program's shared ADO connection and binds the module's recordsets to its database
' tables. It also provides two helpers: one looks up a product number and batch in an in-memory
' stock table, and the other totals the tax on a closing stock quantity from a set of tax-rule
' rows. Dbopen must run before any code reads the Mytable, Coupon or MyYear recordsets, because it
' is what opens them on G_Con. Calling it again replaces G_Con with a new connection. The tax
' function walks its recordset from the first row to the last and carries a running tax total
' between rows, so the row order decides which taxes are charged on earlier taxes.
Imports System.Math
Imports System.Data.OleDb
Imports adodb
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Module common
#Region "VARIABLES" '----------------------------------------------->

#End Region

#Region "DECLARATIONS OR PROPERTIES"
#End Region

#Region "PROCEDURES" '----------------------------------------------->
    ''' <summary>
    ''' Builds the connection string, reconnects G_Con, then opens each table as a dynamic recordset
    ''' with optimistic locking, so forms can edit and add rows in place through these module-level
    ''' recordsets.
    ''' </summary>
    Public Sub Dbopen()
        ' Apart from a failed connection, errors are ignored from here to the end, so a table
        ' that fails to open leaves its recordset closed while the rest still open.
        On Error Resume Next
        ' The string comes from the module-level file and databaseType values and is kept in the
        ' module-level ADOStrcnn rather than in a local.
        ADOStrcnn = mpReturnDynamicConstr(file, databaseType)
        ' State 1 is adStateOpen. Closing the old connection first means a repeat call does not
        ' leave the previous connection open once G_Con is reassigned.
        If G_Con.State = 1 Then G_Con.Close()
        G_Con = New ADODB.Connection
        G_Con.Open(ADOStrcnn)
        ' Errors are resumed, so a failed Open does not jump anywhere. Checking State is how
        ' failure is detected, and Err.Description still holds the message from that Open.
        If G_Con.State <> 1 Then
            MsgBox(Err.Description)
            Exit Sub
        End If
        ' Each Source is a bare table name. adOpenDynamic lets the cursor see other users'
        ' inserts, edits and deletes. adLockOptimistic locks a row only while Update writes it.
        Mytable.Open("purchase", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1.Open("purchasedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable2.Open("stock", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3.Open("party", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable4.Open("unit", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable5.Open("sale", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable6.Open("saledetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable8.Open("product", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable10.Open("moneydetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        mytable11.Open("voucher", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable12.Open("taxsaledetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable13.Open("voucherdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable17.Open("StockTransfer", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable18.Open("credit", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable19.Open("creditdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable20.Open("groupaccount", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable29.Open("dsm", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable30.Open("rsm", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable31.Open("asm", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable32.Open("msr", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable40.Open("employee", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable50.Open("state", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable51.Open("area", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable52.Open("district", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable70.Open("taxplan", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable80.Open("target", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable81.Open("targetdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable82.Open("inventory", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable83.Open("inventorydetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable84.Open("transit", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable85.Open("transitdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable86.Open("readytodispatch", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable87.Open("readytodispatchdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable88.Open("partyshare", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable89.Open("partysharedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable301.Open("pack", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable302.Open("packdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable303.Open("challan", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable304.Open("challandetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable305.Open("sample", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable306.Open("sampledetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable307.Open("closing", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable308.Open("sadj", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable309.Open("sadjdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable311.Open("prodcompdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable313.Open("orderdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable314.Open("taxpurchasedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable315.Open("scheme", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable317.Open("discount", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable319.Open("prodstockopening", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable321.Open("adjustvalue", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable323.Open("openingbalance", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable325.Open("purchaseplan", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable327.Open("message", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable328.Open("parameter", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable329.Open("salesreturndetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable330.Open("toutreturndetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable331.Open("commtt", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable332.Open("commttdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable333.Open("temp1", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable334.Open("temp", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable335.Open("voucherheadadj", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable340.Open("packreturndetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable341.Open("BillSeries", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable342.Open("Quotreturndetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable701.Open("meeting", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        mytable888.Open("journal", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable889.Open("journaldetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable890.Open("mjournal", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable891.Open("mjournaldetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable100.Open("config", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1000.Open("company", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1companylist.Open("CompanyList", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable900.Open("distributionparameter", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable901.Open("distributionpara", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable970.Open("mdi_menu", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable980.Open("reportf6_menu", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable990.Open("reportf7_menu", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1001.Open("companyorder", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1002.Open("companyorderdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1003.Open("companyscheme", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1004.Open("companyschemedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1101.Open("transferout", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1102.Open("transferoutdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1201.Open("transferin", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1202.Open("transferindetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1300.Open("debit", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1301.Open("debitdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1500.Open("lettermaster", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable1600.Open("letter", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' These groups are opened the same way as the tables above. The blank lines only separate
        ' them; all of them share G_Con and the same cursor and lock settings.
        Mytable3101.Open("breakage", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3102.Open("breakagedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3103.Open("surplus", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3104.Open("surplusdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3105.Open("shortage", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3106.Open("shortagedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3107.Open("hold", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3108.Open("holddetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3109.Open("release", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable3110.Open("releasedetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        Mytable4101.Open("replacein", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable4102.Open("replaceindetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable4103.Open("replaceout", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable4104.Open("replaceoutdetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable4105.Open("inventorydetailtransitsale", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable4106.Open("inventorydetailtransittout", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        Mytable6001.Open("orderin", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable6002.Open("orderindetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable6003.Open("interestrate", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable6005.Open("godown", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        Mytable6007.Open("Quotation", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Mytable6008.Open("QuotationDetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' The coupon and financial-year tables also share G_Con, so they close and reopen with the
        ' rest when Dbopen runs again.
        Coupon1.Open("coupon", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Coupon2.Open("coupondetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Coupon3.Open("coupon1", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Coupon4.Open("coupon1detail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        MyYear1.Open("fyear", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        MyYear2.Open("fyeardetail", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Ensures the parameter table has a current record. If it has rows, the cursor moves to
        ' the first one. If it is empty, AddNew followed at once by Update writes one row holding
        ' only column defaults, so code that reads Mytable328 fields has a record to read.
        If Mytable328.RecordCount > 0 Then
            Mytable328.MoveFirst()
        Else
            Mytable328.AddNew()
            Mytable328.Update()
        End If

        ' Stops the normal path from falling into the ERR block below.
        Exit Sub
' Shows the error text, then Resume Next continues at the statement after the one that failed.
ERR:
        MsgBox(Err.Description)
        Resume Next
    End Sub




    ''' <summary>
    ''' Filters dtStockverify's default view down to the rows whose Pno equals pno1 and whose
    ''' Batchno equals batchno. When at least one row matches, tp chooses between the two branches.
    ''' </summary>
    Public Sub addItemindt(ByVal pno1 As Long, ByVal batchno As String, ByVal qty As Double, ByVal tp As Integer)

        Dim dtview As New DataView
        ' dtview becomes the table's own DefaultView, replacing the empty view created above. The
        ' RowFilter set below therefore stays on that view after return, and any grid or code
        ' using dtStockverify.DefaultView then sees only the matching rows.
        dtview = dtStockverify.DefaultView()
        Dim dtfset As New DataTable
        ' ToTable(True) copies the view's rows with duplicates across all columns removed. It runs
        ' before the filter is applied, so it reflects whatever filter the view already had.
        dtfset = (dtview.ToTable(True))
        Dim strFilter As String
        ' Pno is compared as a number, so it is not quoted. Batchno is quoted, and any apostrophe
        ' in it is doubled so it stays inside the literal: pno1 15 and batch B'2 give "Pno= 15 and
        ' Batchno='B''2'".
        strFilter = "Pno= " & pno1.ToString.Trim & " and Batchno='" & Replace(batchno, "'", "''") & "'"
        dtview.RowFilter = strFilter
        ' Count reflects only the rows that pass the filter just set.
        If dtview.Count > 0 Then
            If tp = 0 Then
            Else


            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns the total tax for a closing quantity as a two-decimal string such as "126.00". Each
    ''' row of rsD2 supplies one tax component: its percent, discount, base selector and flags.
    ''' P_TXRATE and P_TXMRP are the per-unit values that TaxOnRate chooses between.
    ''' </summary>
    Public Function Sk_StockClTax_100909(rsD2 As adodb.Recordset, P_CLQ As Double, P_CLF As Double, P_TXRATE As Double, P_TXMRP As Double)

        '1   Closing On Qty and Free0
        '2   Not on Free
        '3   Not on Disc
        '4   Not on Both

        On Error Resume Next


        ' MoveFirst raises an error on an empty recordset. That error is resumed, so the loop sees
        ' EOF at once and the function returns "0.00". On Error GoTo 0 then restores normal error
        ' handling, so a missing field below does raise.
        rsD2.MoveFirst()
        On Error GoTo 0

        Dim YClqty As Double, YClfr As Double, YClDs As Double, YClDsA As Double, YClPER As Double, YClQF As Double, YClQF1 As Double, YClQF2 As Double


        Dim pTaxRate As Double, YClTax1 As Double, YClTaxD As Double, YClTaxA As Double, YClTaxAD As Double, YClTaxpp As Double
        Dim NewTax As Double, NewTax1 As Double

        Dim YCltax As Double, YClTax2 As Double, ppAmt As Double, YClPercent As Double, rsSccon As adodb.Recordset


        ' For each row: compute a base amount, subtract the row's discount, add the tax built up
        ' from earlier rows, then add this row's percent of that base to NewTax.
        While Not rsD2.EOF


            ' The quantity is reset from the parameters on every row, so adding free quantity for
            ' one row does not carry into the next.
            YClqty = Val(P_CLQ)  'CLOSING QTY FROM DATABASE ..
            YClfr = Val(P_CLF) 'textbox wala closing free

            YClDs = 0
            YClTaxD = 0

            ' A percent that compares equal to "0.0" leaves YClPER at 0. This row then adds no tax
            ' of its own.
            If rsD2.Fields("Percent").Value <> "0.0" Then
                YClPER = rsD2.Fields("Percent").Value 'TAX % 
            Else
                YClPER = 0
            End If


            If rsD2.Fields("LessPerOnAmt").Value <> "0.0" Then
                ' The discount is held as a percent, not an amount. Formatting it to two decimals
                ' and assigning it back to a Double rounds it, so 2.456 becomes 2.46.
                YClDs = Format(rsD2.Fields("LessPerOnAmt").Value, "########0.00")  'discount amount from database
            Else
                YClDs = 0

            End If
            ' When tax applies to free goods, the free quantity joins the taxed quantity: 10 sold
            ' plus 2 free gives 12.
            If rsD2.Fields("TaxonFree").Value = True Then

                YClqty = Val(YClqty) + Val(YClfr)
            End If
            ' Setting NewTax to 0 discards the tax built up from earlier rows. It is not added to
            ' this row's base and no longer counts in the returned total.
            If rsD2.Fields("CalculateOn").Value = "2" And rsD2.Fields("TaxSur").Value = "1" Then
                NewTax = 0
            End If

            ' TaxOnRate picks the base. Value 1 uses the rate, 2 uses the MRP, and 3 uses the MRP
            ' with this row's own tax taken out. For any other value, YClTax1 keeps the value from
            ' the previous row, because it is declared outside the loop.
            If rsD2.Fields("TaxOnRate").Value = "1" Then
                YClTax1 = Val(YClqty) * Val(P_TXRATE)

            End If
            If rsD2.Fields("TaxOnRate").Value = "2" Then
                YClTax1 = Val(YClqty) * Val(P_TXMRP)
            End If

            If rsD2.Fields("TaxOnRate").Value = "3" Then ''MRP WITHOUT TXVAT

                ' Removes tax already included in the MRP: quantity 10, MRP 112 and 12 percent
                ' give 1120 / 112 * 100 = 1000.
                YClTax1 = Val(YClqty) * Val(P_TXMRP) / (100 + Val(YClPER)) * 100
            End If

            ' A 5 percent discount on a base of 1000 gives 50.00, leaving 950 to be taxed.
            If Val(YClDs) > 0 Then   'discount on PERCENTAGE
                YClTaxD = Val(YClTax1) * Val(YClDs) / 100      'discount amount
                YClTaxD = Format(Val(YClTaxD), "########0.00")       'round off


            End If
            YClTax1 = Val(YClTax1) - Val(YClTaxD)

            If rsD2.Fields("afterbefore").Value = 1 And rsD2.Fields("TaxOnRate").Value = "1" Then
                YClTax1 = Val(YClTax1) - Val(NewTax1)
            End If

            ' Adding the earlier rows' tax makes this row a tax charged on tax. Row one at 12
            ' percent of 1000 gives 120. Row two at 5 percent then uses a base of 1120, giving
            ' 56.00, for a total of 176.00.
            YClTax1 = Val(YClTax1) + Val(NewTax)
            ' With TaxSur 2, the row taxes only the tax built up so far. In the example above, row
            ' two would be 5 percent of 120, giving 6.00, for a total of 126.00.
            If rsD2.Fields("TaxSur").Value = 2 Then
                YClTax1 = NewTax
            End If

            ' Each row's tax is rounded to two decimals before it joins the running total, so the
            ' total is a sum of rounded row amounts.
            YClTax2 = Val(YClTax1) * Val(YClPER) / 100
            YClTax2 = Format(Val(YClTax2), "########0.00")
            NewTax = Val(NewTax) + Val(YClTax2)

            rsD2.MoveNext()

        End While
        ' The return value is NewTax formatted to two decimals with at least one digit before the
        ' point. An empty recordset yields "0.00".
        Sk_StockClTax_100909 = Format(Val(NewTax), "########0.00")


    End Function
#End Region

End Module
