' Compares account balances, lists the differences in a grid, and exports grid contents to a new
' Excel workbook. DataFetching_AccountWise rebuilds the temp3 table on pmsPreviousChk.G_Con_PCom
' from per-party debit and credit totals. It nets each party into one amount and side, zeroes
' those that match the stored opening in the party table qualified by asReturnQueryConnection, and
' binds the rest to dg1. Rows in dg1 and dgStock carry a tick in column 0 that F3 or SelectGrid
' sets and Alt+F3 clears, skipping rows marked "X". The two export buttons pass their grid to
' CompareExportToExcel, which writes a title, headers and cell text through late-bound Excel
' automation.
Imports System.Data.OleDb
Imports System.Data

Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every Excel call is late-bound, so any failure, including Excel not being available, jumps
    ''' to ExportErr, which shows Err.Description in a message box. Grid columns before StartCol are
    ''' never written.
    ''' </summary>
    Private Sub CompareExportToExcel(ByVal ttl As String, ByVal dg As DataGridView, Optional ByVal StartCol As Integer = 1)
        On Error GoTo ExportErr
        Dim j, i As Integer
        Dim sh As Object
        Dim L1, C1 As Object
        Dim pxlMaxRow As Object
        ' This instance is only used to read Version; the workbook itself is built in xlap1 below.
        Dim xlapp As Object = CreateObject("Excel.Application")
        pxlMaxRow = 65535
        If xlapp.Version >= 12 Then
            pxlMaxRow = 1000000
        Else
            pxlMaxRow = 65535
        End If

        Dim xlap1 As Object = CreateObject("Excel.Application")
        xlap1.Workbooks.Add()
        sh = xlap1.ActiveWorkbook.Sheets(1)
        sh.cells(1, 1).value = ttl
        ' Cells on the application object refer to the active sheet, which is sh because the
        ' workbook was just added.
        xlap1.cells(1, 1).Font.Bold = True
        xlap1.cells(1, 1).Font.size = 14
        ' Row 1 holds the title, so headers go to row 2 and data starts at row 3. C1 counts sheet
        ' columns from 1 whatever StartCol is, so with StartCol 2, grid column 2 lands in sheet
        ' column A.
        L1 = 2 : C1 = 1
        For i = StartCol To dg.ColumnCount - 1
            ' A header is written, and C1 advanced, only for columns with a positive width.
            If dg.Columns(i).Width > 0 Then
                sh.cells(L1, C1).value = dg.Columns(i).HeaderText
                xlap1.cells(L1, C1).Font.Bold = True
                C1 = C1 + 1
            End If
        Next
        L1 = L1 + 1
        ' Each data row writes every grid column from StartCol on, whatever its width.
        For j = 0 To dg.RowCount - 1
            C1 = 1
            For i = StartCol To dg.ColumnCount - 1
                ' A null cell value is written as an empty string, so that sheet cell stays
                ' blank.
                sh.cells(L1, C1).value = Convert.ToString(dg.Item(i, j).Value)
                C1 = C1 + 1
            Next
            L1 = L1 + 1
        Next
        ' Columns are auto-fitted only after all text is in, so widths follow the longest value.
        ' Making Excel visible hands the workbook to the user without saving it.
        xlap1.cells.EntireColumn.AutoFit()
        xlap1.cells(1, 1).Font.Bold = True
        xlap1.Visible = True
        sh = Nothing
        xlapp = Nothing
        xlap1 = Nothing
        Exit Sub
ExportErr:
        MessageBox.Show(Me, "Export To Excel Failed: " & Err.Description, "Export To Excel", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Private Sub btnAcExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcExport.Click
        If dg1.RowCount > 0 Then
            ' Starting at column 2 leaves out dg1's column 0, which holds the selection tick, and
            ' column 1.
            CompareExportToExcel("Accounts Compare Details As On " & Format(Now, "dd/MM/yyyy hh:mm ff"), dg1, 2)
        Else
            MessageBox.Show(Me, "There Is No Record Found To Export", "Export To Excel", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnStockExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockExport.Click
        If dgStock.RowCount > 0 Then
            ' The default StartCol of 1 leaves out only dgStock's column 0, the tick column.
            CompareExportToExcel("Stock Compare Details As On " & Format(Now, "dd/MM/yyyy hh:mm ff"), dgStock)
        Else
            MessageBox.Show(Me, "There Is No Record Found To Export", "Export To Excel", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Handles both grids through late binding on sender. Because KeyCode is F3 for Alt+F3 too, the
    ''' tick loop runs first and the clear loop then runs. For example, with three rows, one marked
    ''' "X", two rows are ticked and then all three are cleared, leaving none ticked.
    ''' </summary>
    Private Sub dg1_KeyDown(sender As Object, e As KeyEventArgs) Handles dg1.KeyDown, dgStock.KeyDown
        Dim i As Integer

        If e.KeyCode = Keys.F3 Then
            For i = 0 To sender.RowCount - 1
                ' The exclusion test differs per grid: dgStock checks for a value of "X" in cell
                ' 1, dg1 checks for a Tag of "X" on cell 0.
                If sender.name = "dgStock" Then
                    If sender.Rows(i).Cells(1).Value = "X" Then
                        Continue For
                    End If
                ElseIf sender.name = "dg1" Then
                    If sender.Rows(i).Cells(0).Tag = "X" Then
                        Continue For
                    End If
                End If
                sender.Rows(i).Cells(0).Value = True
            Next
        End If
        If e.Modifiers = Keys.Alt And e.KeyCode = Keys.F3 Then
            For i = 0 To sender.RowCount - 1
                sender.Rows(i).Cells(0).Value = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Applies the same tick rule as F3 in dg1_KeyDown and can be called for any grid. A grid with
    ''' another name has every row ticked. Rows already ticked stay ticked, and nothing is cleared.
    ''' </summary>
    Public Sub SelectGrid(sender As Object)
        Dim i As Integer
        Dim dg As Object

        For i = 0 To sender.RowCount - 1
            If sender.name = "dgStock" Then
                dg = sender.Rows(i)
                If dg.Cells(1).Value = "X" Then
                    Continue For
                End If
            ElseIf sender.name = "dg1" Then
                dg = sender.Rows(i)
                If dg.Cells(0).Tag = "X" Then
                    Continue For
                End If
            Else
                dg = sender.Rows(i)
            End If
            dg.Cells(0).Value = True
        Next
    End Sub
    ''' <summary>
    ''' Returns True once dg1 is rebound. It returns the default False, leaving dg1 untouched, when
    ''' the insert adds no rows.
    ''' </summary>
    Public Function DataFetching_AccountWise() As Boolean
        ' A failing statement raises the error to the caller, pmsshowDiffData, which reports it.
        On Error GoTo 0
        Dim strSql As String
        strSql = "Select 'Sale' as Tp, b.pcode,b.pname, sum(dramount) as DRAmt , sum(cramount)  as CRAmt From(openingbalance As p left Join [party] As b On p.pcode=b.pcode) group by b.pcode,b.pname UNION  Select 'Sale' as Tp, b.pcode,b.pname, sum(p.gross -p.paid )as DRAmt , 0 as CRAmt From(MSALE As p left Join [party] As b On p.pcode=b.pcode)  where p.gross>p.paid and p.invoicetype=2 group by b.pcode,b.pname UNION   Select 'TOUT' as Tp, b.pcode,b.pname, sum(p.gross -p.paid )as DRAmt , 0 as CRAmt  From (MTRANSFEROUT As p left Join [party] as b on p.pcode=b.pcode)   where p.gross>p.paid and p.invoicetype=2  group by b.pcode,b.pname  UNION  Select 'CDT' AS TP,b.pcode,b.pname, 0 as DRAmt , Sum(p.gross -p.paid ) as CRAmt From (MCREDIT As p left Join [party] as b on p.pcode=b.pcode)   where p.gross>p.paid    group by b.pcode,b.pname  UNION  Select 'DBT' AS TP,b.pcode,b.pname, Sum(p.gross -p.paid ) as DRAmt , 0 as CRAmt From (MDEBIT As p left Join [party] as b on p.pcode=b.pcode)   where p.gross>p.paid  group by b.pcode,b.pname UNION  Select 'PUR' AS TP,b.pcode,b.pname, 0 as DRAmt , Sum(p.gross -p.paid ) as CRAmt From (MPURCHASE As p left Join [party] as b on p.pcode=b.pcode)   where p.gross>p.paid  and p.invoicetype=2 group by b.pcode,b.pname  UNION  Select 'TIN' AS TP,b.pcode,b.pname, 0 as DRAmt , Sum(p.gross -p.paid ) as CRAmt From (MTRANSFERIN As p left Join [party] as b on p.pcode=b.pcode)   where p.gross>p.paid  and p.invoicetype=2 group by b.pcode,b.pname UNION  Select 'MRT' AS TP,b.pcode,b.pname, 0 as DRAmt , Sum(p.cramount -p.paid ) as CRAmt From(MMONEYDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.cramount>p.paid AND p.acctype='Cr'  group by b.pcode,b.pname  UNION  Select 'VHR' AS TP,b.pcode,b.pname, Sum(p.Dramount -p.paid ) as DRAmt , 0 as CRAmt  From (MVOUCHERDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.dramount>p.paid AND p.acctype='Dr'  group by b.pcode,b.pname  UNION  Select 'JRL(DR)' AS TP,b.pcode,b.pname, Sum(p.Dramount -p.paid ) as DRAmt , 0 as CRAmt From (JOURNALDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.dramount>p.paid AND p.acctype='Dr'  group by b.pcode,b.pname  UNION  Select 'JRL(CR)' AS TP,b.pcode,b.pname, 0 as DRAmt , Sum(p.Cramount -p.paid ) as CRAmt From (JOURNALDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.Cramount>p.paid AND p.acctype='Cr'   group by b.pcode,b.pname"
        ' Each UNION branch gives per-party debit and credit totals from one source: net opening
        ' from party, sales, transfer-outs, credit and debit notes posted to accounts, purchases,
        ' transfer-ins, and the money, voucher and both journal detail tables split by acctype.
        ' UNION drops identical rows, so two branches giving the same code, name and amounts count
        ' once. Source rows with no matching party fall into one group with null code and name.
        strSql = "Select b.pcode,b.pname,sum(iif(dropening>cropening, dropening-cropening,0))  as DRAmt , sum(iif(dropening<cropening, cropening-dropening,0))  as CRAmt  From party b group by b.pcode, b.pname UNION  Select b.pcode,b.pname, sum(p.gross)as DRAmt , 0 as CRAmt From(MSALE As p left Join [party] As b On p.pcode=b.pcode)  group by b.pcode,b.pname UNION   Select b.pcode,b.pname, sum(p.gross)as DRAmt , 0 as CRAmt  From (MTRANSFEROUT As p left Join [party] as b on p.pcode=b.pcode)   where postinginaccount=true    group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.gross) as CRAmt From (MCREDIT As p left Join [party] as b on p.pcode=b.pcode)   where postinginaccount=true     group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, Sum(p.gross) as DRAmt , 0 as CRAmt From (MDEBIT As p left Join [party] as b on p.pcode=b.pcode)   where postinginaccount=true   group by b.pcode,b.pname UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.gross) as CRAmt From (MPURCHASE As p left Join [party] as b on p.pcode=b.pcode)   group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.gross) as CRAmt From (MTRANSFERIN As p left Join [party] as b on p.pcode=b.pcode)   group by b.pcode,b.pname UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.cramount) as CRAmt From(MMONEYDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Cr'  group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, Sum(p.dramount) as DRAmt , 0 as CRAmt From(MMONEYDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Dr'  group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, Sum(p.Dramount) as DRAmt , 0 as CRAmt  From (MVOUCHERDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Dr'  group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.cramount) as CRAmt  From (MVOUCHERDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Cr'  group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, Sum(p.Dramount) as DRAmt , 0 as CRAmt From (JOURNALDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Dr'  group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.Cramount ) as CRAmt From (JOURNALDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Cr'   group by b.pcode,b.pname UNION  Select b.pcode,b.pname, Sum(p.Dramount) as DRAmt , 0 as CRAmt From (mJOURNALDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Dr'  group by b.pcode,b.pname  UNION  Select b.pcode,b.pname, 0 as DRAmt , Sum(p.Cramount ) as CRAmt From (mJOURNALDETAIL As p left Join [party] as b on p.pcode=b.pcode)   where p.acctype='Cr'   group by b.pcode,b.pname"
        Dim cntRow, yesno As Integer
        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        Using objCmd As New OleDbCommand
            ' temp3 is a staging table reused on every run, so its old rows are cleared first.
            objCmd.CommandText = "Delete from temp3"
            objCmd.Connection = pmsPreviousChk.G_Con_PCom
            cntRow = objCmd.ExecuteNonQuery
        End Using
        ' The outer query sums each party's branches into one row, putting the debit total in
        ' temp3's rate column and the credit total in amount. For example, branches giving Dr 500
        ' and Cr 800 become rate 500 and amount 800.
        strSql = "insert into temp3(pcode, accname,rate,amount) Select A.PCODE, A.PNAME , SUM(a.DRAmt) as DAMT  , SUM(a.CRAmt) as CAMT from (" & strSql & ") a group by a.pcode, a.pname"
        Using objCmd As New OleDbCommand
            objCmd.CommandText = strSql
            objCmd.Connection = pmsPreviousChk.G_Con_PCom
            cntRow = objCmd.ExecuteNonQuery
        End Using
        ' With no party rows there is nothing to compare, so the function stops here.
        If cntRow = 0 Then Exit Function
        ' Continuing the example, double1 = 500 - 800 = -300 and string1 is 'Cr'. A zero
        ' difference is marked 'Dr'.
        strSql = "Update temp3 set double1=rate-amount, string1=iif((rate-amount)<0,'Cr','Dr')"
        Using objCmd As New OleDbCommand
            objCmd.CommandText = strSql
            objCmd.Connection = pmsPreviousChk.G_Con_PCom
            cntRow = objCmd.ExecuteNonQuery
        End Using
        cntRow = 0
        ' Turns double1 into a magnitude while string1 keeps the side, so -300 becomes 300 Cr. The
        ' opening comparisons below rely on this, since the party openings are compared as
        ' positive amounts.
        strSql = "Update temp3 set double1=double1*(-1) where double1<0"
        Using objCmd As New OleDbCommand
            objCmd.CommandText = strSql
            objCmd.Connection = pmsPreviousChk.G_Con_PCom
            cntRow = objCmd.ExecuteNonQuery
        End Using

        ' Both sides are formatted to two decimals before comparing, so a computed 1234.567
        ' matches a stored 1234.57. A Dr balance equal to the party's dropening is zeroed here and
        ' drops out of the final list.
        strSql = "Update temp3 inner join " & asReturnQueryConnection() & ".[party] a On temp3.pcode=a.pcode Set temp3.double1=0 where val(format(temp3.double1,'#########0.00'))=val(format(a.dropening,'#########0.00')) and temp3.string1='Dr'"
        Using objCmd As New OleDbCommand
            objCmd.CommandText = strSql
            objCmd.Connection = pmsPreviousChk.G_Con_PCom
            cntRow = objCmd.ExecuteNonQuery
        End Using
        cntRow = 0
        ' Applies the same check to Cr balances against cropening.
        strSql = "Update temp3 inner join " & asReturnQueryConnection() & ".[party] a On temp3.pcode=a.pcode Set temp3.double1=0 where val(format(temp3.double1,'#########0.00'))=val(format(a.cropening,'#########0.00')) and temp3.string1='Cr'"
        Using objCmd As New OleDbCommand
            objCmd.CommandText = strSql
            objCmd.Connection = pmsPreviousChk.G_Con_PCom
            cntRow = objCmd.ExecuteNonQuery
        End Using
        ' Lists only non-zero balances, meaning parties whose stored opening differs, sorted by
        ' account name. Notes puts the side directly before the text, for example Cr followed by
        ' "Opening Of Account", then the name and the trimmed code in brackets.
        strSql = "Select pcode As [Code], accname As [Account Name], val(format(double1,'########0.00')) as Amount, string1 as [DR/CR] ,  string1 +'Opening Of Account ' + accname + ' ['+ltrim(rtrim(str(pcode))) +'] Will Be Updated' as Notes FROM TEMP3 WHERE double1<>0  order by accname"
        dt = New DataTable
        da = New OleDbDataAdapter(strSql, pmsPreviousChk.G_Con_PCom)
        da.Fill(dt)
        da.Dispose()
        ' The DataSource is dropped before Rows.Clear because the rows of a data-bound grid cannot
        ' be cleared directly.
        dg1.DataSource = Nothing
        dg1.Rows.Clear()
        dg1.DataSource = dt
        ' These widths and alignments assume the five selected fields (Code, Account Name, Amount,
        ' DR/CR, Notes) land at indices 2 to 6, after dg1's first two columns.
        dg1.Columns(2).Width = 75
        dg1.Columns(3).Width = 175
        dg1.Columns(4).Width = 85
        dg1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dg1.Columns(5).Width = 50
        dg1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dg1.Columns(6).Width = 450
        Return True
    End Function


End Class
