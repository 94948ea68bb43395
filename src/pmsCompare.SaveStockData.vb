' Writes the rows ticked in the stock comparison grid back to the prodstockopening table and keeps
' a text log of what changed. SaveStockData opens the shared connection if it is closed and reads
' the company record to build the log file names. For each ticked row, column 1's marker picks an
' UPDATE of changed rates and quantity, an INSERT of a new batch, or an UPDATE that zeroes
' quantity, and the affected-row counts go into three counters. Errors jump to a handler that
' appends the message and the current row to a separate error log, then resumes. The click handler
' lets a row be ticked only when column 1's tag is "0", and the tab buttons switch tabs by the
' sender's tag.
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports ADODB


Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns recCtr, the count of ticked rows whose marker was "-&gt;", "+" or "&lt;-". A row is
    ''' counted even when its query changes nothing, or when a "&lt;-" row writes nothing at all.
    ''' </summary>
    Public Function SaveStockData() As Integer
        ' a, c and d add up ExecuteNonQuery results for inserts, zeroings and rate or quantity
        ' updates. recCtr starts at 0 because VB sets Integer locals to their default.
        Dim a As Integer, c As Integer, d As Integer, recCtr As Integer
        ' -1 means no grid row is being processed, so the error handler logs no row details.
        Dim rowIdx As Integer = -1
        Dim titleDone As Boolean = False
        ' Every later error jumps to l1, which logs it and then resumes at the statement after the
        ' failing one, so one bad row does not stop the loop.
        On Error GoTo l1
        If Con.State = ConnectionState.Closed Then
            Con = New OleDbConnection(ADOStrcnn)
            Con.Open()
        End If
        Dim cmd As OleDbCommand
        Dim sql As String
        sql = ""
        sql = "Select * from [company]"
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter(sql, Con)
        da.Fill(dt)
        da.Dispose()
        Dim np, cn As String
        ' Backslashes and colons are removed because this value becomes part of the log file name.
        np = dt.Rows(0).Item("olddatafile").ToString.Replace("\", "").Replace(":", "")
        ' Takes the text after the last backslash of file. With no backslash, LastIndexOf gives
        ' -1, so Substring(0, Length) returns the whole string.
        cn = file.Substring(file.LastIndexOf("\") + 1, file.Length - file.LastIndexOf("\") - 1)
        Dim Str3 As String
        Str3 = Application.StartupPath + "\OPERATION"
        If (Not (System.IO.Directory.Exists(Str3))) = True Then
            System.IO.Directory.CreateDirectory(Str3)
        End If
        Str3 = Application.StartupPath + "\OPERATION\Compare_PrevYear"
        If (Not (System.IO.Directory.Exists(Str3))) = True Then
            System.IO.Directory.CreateDirectory(Str3)
        End If
        Dim tn As String
        tn = Format(Now, "ddMMyyhhmm")
        ' The stamp has minute resolution, and WriteAllText appends, so two saves in the same
        ' minute share one log file.
        Str3 = Application.StartupPath + "\OPERATION\Compare_PrevYear\Compare_Stocks_" & np & "_" & cn & "_" & Format(Now, "ddMMyyhhmm") + ".txt"
        Dim Str4 As String = Application.StartupPath + "\OPERATION\Compare_PrevYear\Compare_Stocks_" & np & "_" & cn & "_" & Format(Now, "ddMMyyhhmm") + "_Err.txt"
        ' Column header for the error log. The handler writes it only with the first error, while
        ' tctr is 0.
        Dim lgMsg As String = "Rec No".PadRight(10) & "Prd Name".PadRight(30) & "Code".PadRight(6) & "BatchNo".PadRight(15) & "  ClQty".PadRight(8) & "Op Qty".PadRight(8) & "opFree".PadRight(8) & "StockQty".PadRight(8) & "Description".PadRight(100)
        Dim tctr As Integer = 0
        Dim dmsg As String = ""
        Dim UpFlds As String = ""
        Dim clVal As Double
        Dim opVal As Double
        Dim CcMsg As String = ""
        Dim newQty, clQty, opQty, opQtyFree, FreeQty, stQty As Double
        Dim isUpdated As Boolean = False
        For Each dr As DataGridViewRow In dgStock.Rows
            rowIdx = dr.Index
            ' Rows that are not ticked are skipped, and so are rows marked "X". Column 1 holds the
            ' action: "->" updates rates and quantity, "+" inserts a batch, "<-" zeroes
            ' quantity.
            If dr.Cells(0).Value = False Then
                Continue For
            End If
            If dr.Cells(1).Value = "X" Then
                Continue For
            End If
            ' Both are cleared for each row, so a row that writes nothing leaves CcMsg empty and
            ' is not logged.
            UpFlds = ""
            CcMsg = ""
            isUpdated = False
            ' Each CL/OP rate pair is compared. A differing pair adds "field=CL value" to the SET
            ' list and a note to CcMsg. Example: CL SaleRate 12.5 and OP 12 give "salerate= 12.5",
            ' because Str puts a leading space before positive numbers and always uses a period as
            ' the decimal point.
            If dr.Cells(1).Value = "->" Then
                recCtr = recCtr + 1

                ' Val reads only leading numeric text and returns 0 for blank or non-numeric
                ' cells, so an empty cell compares as 0.
                clVal = Val(dr.Cells("CL SaleRate").Value.ToString)
                opVal = Val(dr.Cells("OP SaleRate").Value.ToString)
                If clVal <> opVal Then
                    If UpFlds = "" Then
                        UpFlds = "salerate=" & Str(clVal)
                    Else
                        UpFlds = UpFlds & ", salerate = " & Str(clVal)
                    End If
                    CcMsg = CcMsg & "| SALERATE> CL:    " & dr.Cells("CL SaleRate").Value.ToString & ", OP: " & dr.Cells("OP SaleRate").Value.ToString
                End If

                clVal = Val(dr.Cells("CL PurRate").Value.ToString)
                opVal = Val(dr.Cells("OP PurRate").Value.ToString)
                If clVal <> opVal Then
                    If UpFlds = "" Then
                        UpFlds = "purchaserate=" & Str(clVal)
                    Else
                        UpFlds = UpFlds & ", purchaserate=" & Str(clVal)
                    End If
                    CcMsg = CcMsg & "| PURRATE> CL: " & dr.Cells("CL PurRate").Value.ToString & ", OP: " & dr.Cells("OP PurRate").Value.ToString
                End If
                clVal = Val(dr.Cells("CL MRP").Value.ToString)
                opVal = Val(dr.Cells("OP MRP").Value.ToString)
                If clVal <> opVal Then
                    If UpFlds = "" Then
                        UpFlds = "mrp=" & Str(clVal)
                    Else
                        UpFlds = UpFlds & ", mrp=" & Str(clVal)
                    End If
                    CcMsg = CcMsg & "| MRP> CL: " & dr.Cells("CL MRP").Value.ToString & ", OP: " & dr.Cells("OP MRP").Value.ToString
                End If


                clVal = Val(dr.Cells("CL InstRate").Value.ToString)
                opVal = Val(dr.Cells("OP InstRate").Value.ToString)
                If clVal <> opVal Then
                    If UpFlds = "" Then
                        UpFlds = "instrate=" & Str(clVal)
                    Else
                        UpFlds = UpFlds & ", instrate=" & Str(clVal)
                    End If
                    CcMsg = CcMsg & "| INSTRATE> CL: " & dr.Cells("CL InstRate").Value.ToString & ", OP: " & dr.Cells("OP InstRate").Value.ToString
                End If

                clVal = Val(dr.Cells("CL NetRate").Value.ToString)
                opVal = Val(dr.Cells("OP NetRate").Value.ToString)
                If clVal <> opVal Then
                    If UpFlds = "" Then
                        UpFlds = "netrate=" & Str(clVal)
                    Else
                        UpFlds = UpFlds & ", netrate=" & Str(clVal)
                    End If
                    CcMsg = CcMsg & "| NETRATE> CL: " & dr.Cells("CL NetRate").Value.ToString & ", OP: " & dr.Cells("OP NetRate").Value.ToString
                End If

                clVal = Val(dr.Cells("CL TradeRate").Value.ToString)
                opVal = Val(dr.Cells("OP TradeRate").Value.ToString)
                If clVal <> opVal Then
                    If UpFlds = "" Then
                        UpFlds = "TradeRate=" & Str(clVal)
                    Else
                        UpFlds = UpFlds & ", TradeRate=" & Str(clVal)
                    End If
                    CcMsg = CcMsg & "| TRADERATE> CL: " & dr.Cells("CL TradeRate").Value.ToString & ", OP: " & dr.Cells("OP TradeRate").Value.ToString
                End If

                clQty = Val(dr.Cells("CL Qty").Value.ToString)
                opQty = Val(dr.Cells("OP Qty").Value.ToString)
                opQtyFree = opQty - Val(dr.Cells("OP QtyFree").Value.ToString)
                FreeQty = Val(dr.Cells("OP QtyFree").Value.ToString)
                stQty = Val(dr.Cells("Stock").Value.ToString)
                ' Three cases. First, stock is above OP and CL differs from OP, so the new
                ' quantity is CL minus the free quantity. Example: Stock 50, OP 40, CL 30, OP
                ' QtyFree 5 give quantity 25. Second, stock equals OP and CL differs, which uses
                ' the same rule except that CL 0 with free stock zeroes both quantity and
                ' quantityfree. Otherwise quantity is written only when CL exceeds OP. Example:
                ' Stock 30, OP 40, CL 45, free 0 give 45.
                If stQty > opQty And opQty <> clQty Then
                    If FreeQty > 0 Then
                        newQty = clQty - FreeQty
                    Else
                        newQty = clQty
                    End If
                    If UpFlds = "" Then
                        UpFlds = "quantity=" & Str(newQty)
                    Else
                        UpFlds = UpFlds & ", quantity=" & Str(newQty)
                    End If
                ElseIf stQty = opQty And clQty <> opQty Then
                    If FreeQty > 0 Then
                        If clQty = 0 Then
                            newQty = 0
                            If UpFlds = "" Then
                                UpFlds = "quantityfree=0"
                            Else
                                UpFlds = UpFlds & ", quantityfree=0"
                            End If
                        Else
                            newQty = clQty - FreeQty
                        End If
                    Else
                        newQty = clQty
                    End If
                    If UpFlds = "" Then
                        UpFlds = "quantity=" & Str(newQty)
                    Else
                        UpFlds = UpFlds & ", quantity=" & Str(newQty)
                    End If
                Else
                    If clQty > opQty Then
                        If FreeQty > 0 Then
                            newQty = clQty - FreeQty
                        Else
                            newQty = clQty
                        End If
                        If UpFlds = "" Then
                            UpFlds = "quantity=" & Str(newQty)
                        Else
                            UpFlds = UpFlds & ", quantity=" & Str(newQty)
                        End If
                    End If
                End If
                ' The quantity note is always appended, so every "->" row is logged even when
                ' nothing was updated.
                CcMsg = CcMsg & "| Qty> CL: " & dr.Cells("CL Qty").Value.ToString & ", OP: " & dr.Cells("OP Qty").Value.ToString

                ' The UPDATE runs only when at least one field differs. OleDb binds "?"
                ' placeholders by position, so pno1 must be added before the batch number.
                If UpFlds <> "" Then
                    sql = "Update prodstockopening set " & UpFlds & " where pno1=? and Batchno=?"
                    cmd = New OleDbCommand()
                    cmd.CommandText = sql
                    cmd.Connection = Con
                    cmd.Parameters.AddWithValue("@pno1", Val(dr.Cells("code").Value.ToString))
                    cmd.Parameters.AddWithValue("@batchno", dr.Cells("Batch No").Value.ToString)
                    d = cmd.ExecuteNonQuery() + d
                    cmd.Dispose()
                End If
                ' Puts the running record number in front of the row's notes. Example: record 7
                ' starts with "   7. ".
                CcMsg = vbCrLf & recCtr.ToString.PadLeft(4) & ". " & CcMsg
            ElseIf dr.Cells(1).Value = "+" Then
                recCtr = recCtr + 1
                ' Code and batch are passed as parameters. The CL quantity and rates are written
                ' into the SQL text through Str, which gives period decimals whatever the system
                ' culture.
                sql = "INSERT INTO prodstockopening (PNO1,batchno, quantity, salerate, purchaserate, mrp, instrate, traderate, netrate)" & _
                                                      "values(?,?," & Str(Val(dr.Cells("CL Qty").Value.ToString)) & "," & Str(Val(dr.Cells("CL SaleRate").Value.ToString)) & "," & Str(Val(dr.Cells("CL PurRate").Value.ToString)) & _
                                                      "," & Str(Val(dr.Cells("CL MRP").Value.ToString)) & "," & Str(Val(dr.Cells("CL InstRate").Value.ToString)) & _
                                                      "," & Str(Val(dr.Cells("CL TradeRate").Value.ToString)) & "," & Str(Val(dr.Cells("CL NetRate").Value.ToString)) & ")"
                cmd = New OleDbCommand()
                cmd.CommandText = sql
                cmd.Connection = Con
                cmd.Parameters.AddWithValue("@pno1", Val(dr.Cells("Code").Value.ToString))
                cmd.Parameters.AddWithValue("@batchno", dr.Cells("Batch No").Value.ToString)
                a = cmd.ExecuteNonQuery() + a
                cmd.Dispose()
                CcMsg = vbCrLf & recCtr.ToString.PadLeft(4) & ".  Addition : Name: " & dr.Cells("Product Name").Value.ToString & ", Code: " & dr.Cells("Code").Value.ToString & _
                    ", Batch: " & dr.Cells("Batch No").Value.ToString & ", Qty:" & Val(dr.Cells("CL Qty").Value.ToString).ToString & _
                    ",Sale Rate: " & dr.Cells("CL SaleRate").Value.ToString & ", Pur Rate: " & dr.Cells("CL PurRate").Value.ToString & _
                    ", MRP: " & dr.Cells("CL MRP").Value.ToString & ", Inst Rate: " & dr.Cells("CL InstRate").Value.ToString & _
                    ", Trade Rate: " & dr.Cells("CL TradeRate").Value.ToString & ", Net Rate: " & dr.Cells("CL NetRate").Value.ToString
            ElseIf dr.Cells(1).Value = "<-" Then ' Missing In Previous DataBase 
                recCtr = recCtr + 1
                clQty = Val(dr.Cells("CL Qty").Value.ToString)
                opQty = Val(dr.Cells("OP Qty").Value.ToString)
                opQtyFree = opQty - Val(dr.Cells("OP QtyFree").Value.ToString)
                FreeQty = Val(dr.Cells("OP QtyFree").Value.ToString)
                stQty = Val(dr.Cells("Stock").Value.ToString)
                ' Zeroing happens only when OP quantity is at most the stock. Otherwise the row is
                ' still counted in recCtr, but nothing is written or logged.
                If opQty = stQty Or opQty < stQty Then
                    If FreeQty = 0 Then
                        sql = "Update prodstockopening set quantity=0 where pno1=? and Batchno=?"
                    Else
                        sql = "Update prodstockopening set quantity=0, quantityfree=0 where pno1=? and Batchno=?"
                    End If
                    cmd = New OleDbCommand()
                    cmd.CommandText = sql
                    cmd.Connection = Con
                    cmd.Parameters.AddWithValue("@pno1", Val(dr.Cells("code").Value.ToString))
                    cmd.Parameters.AddWithValue("@batchno", dr.Cells("Batch No").Value.ToString)
                    c = cmd.ExecuteNonQuery() + c
                    cmd.Dispose()
                    CcMsg = vbCrLf & recCtr.ToString.PadLeft(4) & ".  Missing In Previous DataBase : Name: " & dr.Cells("Product Name").Value.ToString & ", Code: " & dr.Cells("Code").Value.ToString & _
                    ", Batch: " & dr.Cells("Batch No").Value.ToString & ", Qty:0  Seted In Current Database"
                End If
            End If
            ' Each row's notes are appended to the log at once, so work done before a later
            ' failure is already recorded.
            If CcMsg <> "" Then
                ' The title is written only before the first logged record.
                If Not titleDone Then
                    titleDone = True
                    CcMsg = "Comparision And Conversion Details" & vbCrLf & "==============================================================" & vbCrLf & CcMsg
                End If
                My.Computer.FileSystem.WriteAllText(Str3, CcMsg, True)
            End If
        Next
        ' After the loop no row is current, so any later error is logged without row details.
        rowIdx = -1
        ' The stock ledger check runs on the same connection only when some insert, zeroing or
        ' update affected at least one row.
        If (a + c + d) > 0 Then
            StockLedgerProductCheck_Compare(Con.ConnectionString)
        End If
        Return recCtr
l1:
        ' The first error is written under the column header. Later errors start a fresh message
        ' holding only the error text, because lgMsg is cleared after each write.
        If tctr = 0 Then
            lgMsg = lgMsg & vbCrLf & Err.Description & vbCrLf
        Else
            lgMsg = Err.Description & vbCrLf
        End If
        tctr = tctr + 1
        ' Reads the failing row's fields by fixed column index. Their order here differs from the
        ' header's column order.
        If rowIdx >= 0 Then
            lgMsg = lgMsg & recCtr.ToString.PadRight(10) & dgStock.Rows(rowIdx).Cells(3).Value.ToString.PadRight(30) & dgStock.Rows(rowIdx).Cells(2).Value.ToString.PadRight(6) & dgStock.Rows(rowIdx).Cells(4).Value.ToString.PadRight(15) & dgStock.Rows(rowIdx).Cells(6).Value.ToString.PadRight(8) & dgStock.Rows(rowIdx).Cells(7).Value.ToString.PadRight(8) & dgStock.Rows(rowIdx).Cells(24).Value.ToString.PadRight(8) & dgStock.Rows(rowIdx).Cells(23).Value.ToString.PadRight(8) & dgStock.Rows(rowIdx).Cells(5).Value.ToString.PadRight(10) & vbCrLf
        End If
        My.Computer.FileSystem.WriteAllText(Str4, lgMsg, True)
        lgMsg = ""
        ' Resume Next continues with the statement after the one that failed. Inside the loop,
        ' this means the rest of that row still runs.
        Resume Next
    End Function
    ''' <summary>
    ''' Builds a bracketed fragment holding the password and the database path. The extension is
    ''' .accdb when databaseType is "ACCDB" in any letter case, and .mdb otherwise.
    ''' </summary>
    Private Function asReturnQueryConnection() As String
        If databaseType.ToUpper = "ACCDB" Then
            Return "[; PWD=" & D_pwd & ";DATABASE=" & file & ".accdb]"
        Else
            Return "[; PWD=" & D_pwd & ";DATABASE=" & file & ".mdb]"
        End If
    End Function

    Private Sub btnLeftRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightTab.Click, btnLeftTab.Click
        ' The buttons share this handler. The sender's Tag, ">" or "<", picks the second or first
        ' tab page.
        If sender.tag = ">" Then
            tc1.SelectedTab = TabPage2
        ElseIf sender.tag = "<" Then
            tc1.SelectedTab = TabPage1
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on both grids through the late-bound sender. A click in column 0 toggles the
    ''' current row's tick only when column 1's Tag is "0"; any other tag forces the tick off. It
    ''' acts on CurrentRow and CurrentCell rather than on the event's indexes, and the empty Catch
    ''' ignores any exception.
    ''' </summary>
    Private Sub dg1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg1.CellClick, dgStock.CellClick


        Try
            If e.ColumnIndex = 0 Then
                If sender.CurrentRow.Cells(1).Tag = "0" Then
                    If sender.CurrentCell.Value = False Then
                        sender.CurrentCell.Value = True
                    Else
                        sender.CurrentCell.Value = False
                    End If
                Else
                    sender.CurrentCell.Value = False
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
