' Drives a form that compares a previous year's data with the current one and carries the
' differences over. On load it reads two tables through Con. Negative stock quantities pick one of
' two radio buttons, and the presence of opening balance rows sets lblAccountStyle. That label's
' exact text later selects both the row handling in btnShow_Click and the save routine in
' btnNext_Click. btnShow_Click fills dg1 and dgStock through pmsshowDiffData and tags each row,
' and btnNext_Click backs up the database file before saving either grid. A grid with nothing to
' show holds a one-row placeholder whose "No Changes Found" text btnNext_Click tests in cell 2.
Imports System.Data.OleDb

Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens Con, sets the radio buttons and closing style from the data, and shows the firm
    ''' details. btnShow then gets focus, so it is the first control to take keyboard input.
    ''' </summary>
    Private Sub pmsCompare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Dbopen()
        Con = New OleDbConnection(ADOStrcnn)
        Con.Open()

        Dim dt1 As DataTable = New DataTable
        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter

        ' Any stock row with a quantity below zero checks rbSSS; with none, rbCS is checked
        ' instead.
        Dim str1 As String = "select p.pname, s.*  from stock as s left join product as p on s.pno1=p.pno1 where quantity < 0"
        da1 = New OleDbDataAdapter(str1, Con)
        da1.Fill(dt1)
        If dt1.Rows.Count > 0 Then
            rbSSS.Checked = True : rbCS.Checked = False
        Else
            rbSSS.Checked = False : rbCS.Checked = True
        End If
        da1.Dispose()
        dt1.Clear()
        str1 = "select * from openingbalance"
        da1 = New OleDbDataAdapter(str1, Con)
        ' A fresh table is needed here, because Clear removes only rows and dt1 would keep the
        ' stock query's columns.
        dt1 = New DataTable
        da1.Fill(dt1)
        da1.Dispose()
        ' Any row in openingbalance means bill-wise closing. An empty table means account-wise
        ' closing and shows lblMessage.
        If dt1.Rows.Count > 0 Then
            lblAccountStyle.Text = "Bill Wise Closing"
            lblMessage.Visible = False
        Else : lblAccountStyle.Text = "Account Wise Closing"
            lblMessage.Visible = True
        End If
        dt1.Dispose()

        pmsLoadInfo()
        btnShow.Focus()
    End Sub
    ''' <summary>
    ''' Fills two sets of firm name and year labels: the first from Mytable1000, the second from the
    ''' Company table read through G_Con_PCom, plus both database paths. It always returns an empty
    ''' string.
    ''' </summary>
    Public Function pmsLoadInfo() As String
        Dim dt1 As New DataTable
        dt1 = New DataTable
        rjstr = "select * from Company"
        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(rjstr, G_Con_PCom)
        da1.Fill(dt1)
        ' Mytable1000's fields are read only when it has records; otherwise these labels keep
        ' their previous text.
        If Mytable1000.RecordCount > 0 Then
            lblfirmname.Text = Mytable1000.Fields("name").Value
            lblFinfromyear.Text = Mytable1000.Fields("yearfrom").Value
            lblFintoyear.Text = Mytable1000.Fields("yearto").Value

        End If
        If dt1.Rows.Count > 0 Then
            lblfirmname1.Text = dt1.Rows(0).Item("name").ToString
            ' Year values are parsed with CDate and rewritten as dd/MM/yyyy whatever form the
            ' stored value takes; a value CDate cannot parse raises an error here.
            txtNfinfromyear.Text = Format(CDate(dt1.Rows(0).Item("yearfrom").ToString), "dd/MM/yyyy")
            txtNfintoyear.Text = Format(CDate(dt1.Rows(0).Item("yearto").ToString), "dd/MM/yyyy")
        End If
        lbldblocation.Text = file
        lbldblocationPrev.Text = filePcomp
        Return ""
    End Function
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Opened by a host (clsClosingMain.pmsOpenCompare) it has no main window of this program.
        If TypeOf MdiParent Is MDIParent1 Then CType(MdiParent, MDIParent1).Button2.Visible = True

        Me.Close()
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' A failure in the difference computation is reported and stops the display. Any other
        ' runtime error here is skipped and execution resumes at the next line, so a failure
        ' in one grid step does not stop the rest of the display.
        On Error Resume Next
        ' pmsshowDiffData fills the grids. A False result skips all the formatting below and
        ' leaves the grids as that call left them.
        If Not pmsshowDiffData() Then Return
        If Not lblAccountStyle.Text = "Account Wise Closing" Then
            Me.Label32.Text = "Total Bills"
        Else
            Me.Label32.Text = "Total Accounts"
        End If
        ' Counts are taken before any placeholder row is added, so an empty grid shows 0 here.
        lblBills.Text = dg1.RowCount.ToString
        lblStocks.Text = dgStock.RowCount.ToString
        dg1.Columns(0).Visible = True
        dg1.Columns(1).Visible = True
        ' With no differences, the grid is rebound to a one-column table holding a single message
        ' row. The message sits at column index 2 after the hidden columns 0 and 1, which is where
        ' btnNext_Click looks for it.
        If dg1.RowCount = 0 Then
            dg1.DataSource = Nothing
            dg1.Rows.Clear()
            Dim dt As New DataTable
            dt.Columns.Add("Information")
            Dim row1 As DataRow = dt.NewRow
            dt.Rows.Add(row1)
            row1.Item(0) = "No Changes Found In Previous Year Data For Accounts"
            dg1.DataSource = dt
            dg1.Columns(2).Width = 600
            dg1.Columns(0).Visible = False
            dg1.Columns(1).Visible = False
            Dim font As New Drawing.Font("Arial", 15)
            dg1.Rows(0).DefaultCellStyle.Font = font
            dg1.Rows(0).Height = 30
        Else
            dg1.Columns(0).Visible = True
            dg1.Columns(1).Visible = True
            Dim cnt11 As Integer
            Dim st As String
            dg1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Bill-wise rows are classified in order: a "<r>" marker in cell 10 takes precedence
            ' over the action in cell 12, which may be DELETE, ADD or anything else for an update.
            ' Each row gets an icon in cell 1 and a one-letter action code in cell 0's Tag: X, D,
            ' P or M. Cell 1's Tag is "1" only for marked rows.
            If Not lblAccountStyle.Text = "Account Wise Closing" Then
                For cnt11 = 0 To dg1.RowCount - 1
                    st = dg1.Rows(cnt11).Cells(10).Value
                    ' The marker counts only past index 0, and the shown text keeps everything up
                    ' to two characters before it. For "ABC <r>" the marker is at 4, so
                    ' Substring(0, 3) leaves "ABC" and drops the space.
                    If st.LastIndexOf("<r>") > 0 Then
                        dg1.Rows(cnt11).Cells(10).Style.BackColor = Color.Red
                        dg1.Rows(cnt11).Cells(10).Style.ForeColor = Color.White
                        dg1.Rows(cnt11).Cells(10).Value = st.Substring(0, st.LastIndexOf("<r>") - 1)
                        dg1.Rows(cnt11).Cells(1).Value = My.Resources.circle_cross
                        dg1.Rows(cnt11).Cells(1).ToolTipText = "No Changes Will Be Taken Place."
                        dg1.Rows(cnt11).Cells(1).Tag = "1"
                        dg1.Rows(cnt11).Cells(0).Tag = "X"
                    ElseIf dg1.Rows(cnt11).Cells(12).Value = "DELETE" Then
                        dg1.Rows(cnt11).Cells(1).Value = My.Resources.Action_Undo
                        dg1.Rows(cnt11).Cells(1).ToolTipText = "Record Will Be Deleted From Current Year.."
                        dg1.Rows(cnt11).Cells(1).Tag = "0"
                        dg1.Rows(cnt11).Cells(0).Tag = "D"
                    ElseIf dg1.Rows(cnt11).Cells(12).Value = "ADD" Then
                        dg1.Rows(cnt11).Cells(1).Value = My.Resources.Plus
                        dg1.Rows(cnt11).Cells(1).Tag = "0"
                        dg1.Rows(cnt11).Cells(0).Tag = "P"
                    Else
                        dg1.Rows(cnt11).Cells(1).Value = My.Resources.Action_Redo
                        dg1.Rows(cnt11).Cells(1).ToolTipText = "Success, It Will Be Updated."
                        dg1.Rows(cnt11).Cells(1).Tag = "0"
                        dg1.Rows(cnt11).Cells(0).Tag = "M"
                    End If
                Next cnt11
            Else
                ' Account-wise rows all get the update icon and action code M, and column 6 widens
                ' to fit its contents.
                dg1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                For cnt11 = 0 To dg1.RowCount - 1
                    dg1.Rows(cnt11).Cells(1).Value = My.Resources.Action_Redo
                    dg1.Rows(cnt11).Cells(1).ToolTipText = "Success, It Will Be Updated."
                    dg1.Rows(cnt11).Cells(1).Tag = "0"
                    dg1.Rows(cnt11).Cells(0).Tag = "M"
                Next cnt11
            End If
            ' Sorting is turned off on both grids, so rows stay in the order pmsshowDiffData
            ' produced.
            For cnt11 = 0 To dg1.ColumnCount - 1
                dg1.Columns(cnt11).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For cnt11 = 0 To dgStock.ColumnCount - 1
                dgStock.Columns(cnt11).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            SelectGrid(dg1)
            SelectGrid(dgStock)
        End If
        ' The stock grid gets the same placeholder treatment as dg1. It is checked separately
        ' because either grid can be empty on its own.
        If dgStock.RowCount = 0 Then
            dgStock.DataSource = Nothing
            dgStock.Rows.Clear()
            Dim dt As New DataTable
            dt.Columns.Add("Information")
            Dim row1 As DataRow = dt.NewRow
            dt.Rows.Add(row1)
            row1.Item(0) = "No Changes Found In Previous Year Data For Stocks"
            Dim font As New Drawing.Font("Arial", 15)
            dgStock.DataSource = dt
            dgStock.Columns(2).Width = 600
            dgStock.Rows(0).DefaultCellStyle.Font = font
            dgStock.Rows(0).Height = 30
            dgStock.Columns(0).Visible = False
            dgStock.Columns(1).Visible = False
        End If
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        On Error Resume Next
        ' When both grids are empty, nothing is backed up or saved and no progress bar is shown.
        If dg1.Rows.Count = 0 And dgStock.RowCount = 0 Then
            MessageBox.Show(Me, "No Data Found To Update. Please Try Again." + vbCrLf + vbCrLf + _
            "Click On """ + "Find Differences" + """ Button To Get Data.", "Data Comparision", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        JK_Modprogress.JK_ShowProgressbar("Updating Data", "Data Is Being Updated.", Nothing, 0, 0, "Current Database Backup Is Being Taken....")
        ' Each level of the backup folder under the startup path is created in turn before the
        ' copy writes into it.
        Dim Fn1 As String = Application.StartupPath + "\OPERATION"
        If Not System.IO.Directory.Exists(Fn1) = True Then
            System.IO.Directory.CreateDirectory(Fn1)
        End If
        Fn1 = Application.StartupPath + "\OPERATION\Compare_PrevYear"
        If Not System.IO.Directory.Exists(Fn1) = True Then
            System.IO.Directory.CreateDirectory(Fn1)
        End If
        Fn1 = Application.StartupPath + "\OPERATION\Compare_PrevYear\OrgFileBackup"
        If Not System.IO.Directory.Exists(Fn1) = True Then
            System.IO.Directory.CreateDirectory(Fn1)
        End If
        ' The backup name joins "cpv_", the last path segment of file, an underscore, a timestamp
        ' to the second with an AM/PM marker, and the databaseType extension. For a file ending in
        ' "\Firm1" the name begins "cpv_Firm1_". file holds the path without its extension, as the
        ' copy source below shows.
        Fn1 = Application.StartupPath + "\OPERATION\Compare_PrevYear\OrgFileBackup\cpv_" + file.Substring(file.LastIndexOf("\") + 1) + "_" + Format(Now(), "ddMMyyhhmmsstt") + "." + databaseType
        ' Under On Error Resume Next a failed copy does not raise an error, so Err is cleared
        ' first and checked straight after. A failed copy closes the progress bar and returns
        ' before any save.
        Err.Clear()
        ' File.Copy does not overwrite, so a second backup within the same second fails and stops
        ' the update.
        System.IO.File.Copy(file + "." + databaseType, Fn1)
        If Err.Number <> 0 Then
            JK_Modprogress.JK_CloseProgressbar()
            MessageBox.Show(Me, "Current Database Backup Could Not Be Taken. No Data Has Been Updated." + vbCrLf + vbCrLf + Err.Description, "Data Comparision", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim accountInsert As Integer = 0
        Dim stockInsert As Integer = 0
        If dg1.Rows.Count > 0 Then
            ' A grid holding only the placeholder row is skipped. Otherwise bill-wise closing
            ' saves through SaveAccountData and account-wise closing through
            ' SaveAccountData_Party, and each returns a count.
            If Not dg1.Rows(0).Cells(2).Value.ToString.Contains("No Changes Found") Then
                JK_Modprogress.JK_ReSetProgressbar("Previous Year Data Checking", _
                "Accounts Updation", 0, 0, "Please Wait While We Prepairing Records...", -1)
                If Not lblAccountStyle.Text = "Account Wise Closing" Then
                    accountInsert = SaveAccountData()
                Else : accountInsert = SaveAccountData_Party()
                End If
            End If
        End If
        If Not dgStock.RowCount = 0 Then
            If Not dgStock.Rows(0).Cells(2).Value.ToString.Contains("No Changes Found") Then
                JK_Modprogress.JK_ReSetProgressbar("Previous Year Data Checking", _
                "Stocks Updation", 0, 0, "Please Wait While We Prepairing Records...", -1)
                stockInsert = Me.SaveStockData
            End If
        End If
        JK_Modprogress.JK_CloseProgressbar()
        ' A positive count clears both grids after its message. When both counts are 0, the grids
        ' keep their rows so the user can still see them.
        If accountInsert > 0 And stockInsert > 0 Then
            MessageBox.Show(Me, "Accounts And Stocks Has Been Updated Successfully.", "Account & Stocks Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dg1.DataSource = Nothing
            dg1.Rows.Clear()
            dgStock.DataSource = Nothing
            dgStock.Rows.Clear()
        ElseIf accountInsert > 0 Then
            MessageBox.Show(Me, "Accounts Has Been Updated Successfully.", "Account Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dg1.DataSource = Nothing
            dg1.Rows.Clear()
            dgStock.DataSource = Nothing
            dgStock.Rows.Clear()
        ElseIf stockInsert > 0 Then
            MessageBox.Show(Me, "Stocks Has Been Updated Successfully.", "Stocks Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dg1.DataSource = Nothing
            dg1.Rows.Clear()
            dgStock.DataSource = Nothing
            dgStock.Rows.Clear()
        Else
            MessageBox.Show(Me, "Data/Records Not Available To Update.", "Updates", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Where a placeholder row is still displayed, the count shows 0 instead of 1.
        lblBills.Text = dg1.RowCount.ToString
        lblStocks.Text = dgStock.RowCount.ToString
        If dg1.Rows(0).Cells(2).Value.ToString.Contains("No Changes Found") Then
            lblBills.Text = "0"
        End If
        If dgStock.Rows(0).Cells(2).Value.ToString.Contains("No Changes Found") Then
            lblStocks.Text = "0"
        End If
    End Sub
End Class
