''' <summary>
''' Lists the companies from the main database's master table and lets the user choose one to open.
''' On load it picks the database type and the working folder. The folder becomes the FilePath from
''' the LocalInfo table when a local database file exists. It then fills the grid and selects the
''' last row. Double-click, Enter in the grid or Command2 set the shared file and File2 paths from
''' the chosen row, show a new LoginForm1 and hide this form, while Command1 exits after
''' confirmation.
''' </summary>
Public Class JK_FrmOrgList
    Private P_Con As ADODB.Connection

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        ' Only a Yes answer closes the shared G_Con connection and ends the application; No leaves
        ' the form as it is.
        a = MsgBox("Reject ???" & vbCr & "Are You Sure ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If a = vbYes Then
            G_Con.Close()
            Application.Exit()
        End If
    End Sub

    Private Sub Command1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Enter
        On Error Resume Next
        ' Orange marks the button that has focus, and the Leave handler turns it back to lime.
        Command1.BackColor = Color.Orange
    End Sub

    Private Sub Command1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Leave
        On Error Resume Next
        Command1.BackColor = Color.Lime
    End Sub

    Private Sub Command1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Command1.KeyDown
        On Error Resume Next
        If eventArgs.KeyCode = Keys.Escape Then
            ' Escape from either button sends focus back to the grid, and Escape in the grid sends
            ' it to Command1.
            DataGridView1.Focus()
        End If
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        On Error Resume Next
        ' If there is no current row, or the datafile cell is empty, the login form is not
        ' opened.
        Dim x As Object
        ' Column 2 is datafile, which the query returns without its first character. A stored
        ' value such as "\PMS01.mdb" arrives here as "PMS01.mdb".
        x = DataGridView1.CurrentRow.Cells(2).Value
        If x Is Nothing OrElse IsDBNull(x) OrElse CStr(x) = "" Then Exit Sub
        ' file keeps the name as it is, while File2 is uppercased before PMS becomes pmswt.
        ' "PMS01.mdb" gives WArea & "\PMS01.mdb" and WArea & "\pmswt01.MDB".
        file = WArea & "\" + x
        File2 = WArea & "\" & Replace(UCase(x), "PMS", "pmswt")
        ' A new LoginForm1 is made on each choice, and this form is hidden rather than closed.
        LoginForm1JK = New LoginForm1
        LoginForm1JK.Show()
        Me.Hide()

    End Sub

    Private Sub Command2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Enter
        On Error Resume Next
        Command2.BackColor = Color.Orange
    End Sub

    Private Sub Command2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Leave
        On Error Resume Next
        Command2.BackColor = Color.Lime
    End Sub

    Private Sub Command2_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Command2.KeyDown
        On Error Resume Next
        If eventArgs.KeyCode = Keys.Escape Then
            DataGridView1.Focus()
        End If
    End Sub

    Private Sub JK_FrmOrgList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitGlobalErrorHandler()

        On Error GoTo Err_Rtn
        On Error Resume Next
        ' If either Local.accdb or pms.accdb exists, databaseType becomes "accdb"; if neither
        ' exists it keeps whatever value it already had.
        If Dir(My.Application.Info.DirectoryPath & "\Local.accdb") <> "" Then
            databaseType = "accdb"
        Else
            If Dir(My.Application.Info.DirectoryPath & "\pms.accdb") <> "" Then
                databaseType = "accdb"
            End If
        End If

        ' Both start as the program folder. WAreaAppPath keeps that value, while WArea may be
        ' replaced by the LocalInfo path below.
        WArea = My.Application.Info.DirectoryPath
        WAreaAppPath = My.Application.Info.DirectoryPath

        ' With no local database file, the program works from its own folder and RunFromNode is
        ' False.
        If Dir(My.Application.Info.DirectoryPath & "\Local." & databaseType) = "" Then
            RunFromNode = False
        Else
            Dim Conl As New OleDb.OleDbConnection
            Dim Dbcmds As New OleDb.OleDbCommand
            Dim dap1 As New OleDb.OleDbDataAdapter
            Dim dtl As New DataTable

            ' JKOpenlocalDB itself resets WArea to the program folder, so the LocalInfo path has
            ' to be applied after this call or it would be overwritten.
            JKOpenlocalDB(Conl)
            Dbcmds.Connection = Conl
            Dbcmds.CommandText = "select * from LocalInfo"

            dap1.SelectCommand = Dbcmds
            dap1.Fill(dtl)
            dap1.Dispose()
            Dbcmds.Dispose()
            Conl.Close()

            ' Only the first LocalInfo row is read. An empty FilePath leaves WArea at the program
            ' folder and leaves RunFromNode unchanged.
            If dtl.Rows.Count > 0 Then
                If dtl.Rows(0).Item("FilePath").ToString <> "" Then
                    WArea = dtl.Rows(0).Item("FilePath").ToString
                    RunFromNode = True
                End If

            End If


        End If

        Label1.Text = " Current Working Direcotory : " + WArea


        MasterFile = "PMS"
        JKPrepairCompanyList()

        ' Rows are ordered by companyno, so the last row holds the highest number. It is scrolled
        ' into view and its name cell made current, so Enter opens it at once.
        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
            DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1)
            DataGridView1(1, DataGridView1.Rows.Count - 1).Selected = True
            DataGridView1.Focus()
        End If

        ' The labels take the form's background colour, and spLabel25 shows the application title
        ' in capitals.
        spLabel25.BackColor = BackColor
        spLabel1.BackColor = BackColor
        spLabel2.BackColor = BackColor
        _spLabel7_0.BackColor = BackColor
        spLabel4.BackColor = BackColor
        spLabel5.BackColor = BackColor
        spLabel6.BackColor = BackColor
        spLabel8.BackColor = BackColor
        spLabel9.BackColor = BackColor
        spLabel10.BackColor = BackColor
        spLabel11.BackColor = BackColor
        spLabel12.BackColor = BackColor
        spLabel13.BackColor = BackColor
        spLabel14.BackColor = BackColor
        spLabel15.BackColor = BackColor
        spLabel16.BackColor = BackColor
        spLabel17.BackColor = BackColor
        spLabel18.BackColor = BackColor
        spLabel19.BackColor = BackColor
        spLabel20.BackColor = BackColor
        spLabel21.BackColor = BackColor
        spLabel22.BackColor = BackColor
        spLabel23.BackColor = BackColor
        spLabel24.BackColor = BackColor
        spLabel25.Text = UCase(My.Application.Info.Title)
        spLabel2.Text = "Brilelio Software Technology (P) Ltd."


        Exit Sub
Err_Rtn:
        MsgBox(Err.Description)
        Resume Next
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        On Error Resume Next
        Dim x As Object
        x = DataGridView1.CurrentRow.Cells(2).Value
        If x Is Nothing OrElse IsDBNull(x) OrElse CStr(x) = "" Then Exit Sub
        file = WArea & "\" + x
        File2 = WArea & "\" & Replace(UCase(x), "PMS", "pmswt")
        LoginForm1JK = New LoginForm1
        LoginForm1JK.Show()
        Me.Hide()
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Escape Then
            Command1.Focus()
        End If
        ' Enter runs the same steps as a double-click on the current row.
        If e.KeyCode = Keys.Enter Then
            On Error Resume Next
            Dim x As Object
            x = DataGridView1.CurrentRow.Cells(2).Value
            If x Is Nothing OrElse IsDBNull(x) OrElse CStr(x) = "" Then Exit Sub
            file = WArea & "\" + x
            File2 = WArea & "\" & Replace(UCase(x), "PMS", "pmswt")
            LoginForm1JK = New LoginForm1
            LoginForm1JK.Show()
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Builds the "pms" connection string for the current databaseType and opens JKCon. Unlike
    ''' JKOpenlocalDB, it puts WArea back to its earlier value once the string is built.
    ''' </summary>
    Private Sub JKOpenMainDB(ByVal JKCon As OleDb.OleDbConnection)

        Dim pas As Object
        Dim WFile As String = ""

        ' The connection string is built with WArea set to the program folder; the earlier
        ' value, such as a FilePath read from LocalInfo, is restored afterwards.
        Dim SavedWArea As String = WArea
        WArea = My.Application.Info.DirectoryPath
        pas = mpReturnDynamicConstr("pms", databaseType)
        WArea = SavedWArea

        JKCon.ConnectionString = pas
        JKCon.Open()
    End Sub

    ''' <summary>
    ''' Builds the "local" connection string from the program folder and opens asCon. WArea is left
    ''' pointing at the program folder. Because errors are ignored, a failed open leaves asCon
    ''' closed without any message.
    ''' </summary>
    Private Sub JKOpenlocalDB(ByVal asCon As OleDb.OleDbConnection)

        On Error Resume Next

        Dim WFile As String = ""
        WArea = My.Application.Info.DirectoryPath

        WFile = mpReturnDynamicConstr("local", databaseType)
        asCon.ConnectionString = WFile
        asCon.Open()
    End Sub

    ''' <summary>
    ''' Reads master into an in-memory DataTable and binds it to the grid. Under Resume Next, a
    ''' failed open or fill leaves the grid bound to an empty table.
    ''' </summary>
    Private Sub JKPrepairCompanyList()
        On Error Resume Next
        Dim pas As String = ""
        Dim JKCon As New OleDb.OleDbConnection

        JKOpenMainDB(JKCon)


        Dim WStr As String = ""
        ' MID(datafile,2) drops the first character of the stored file name, and the handlers then
        ' join the rest to WArea with their own backslash.
        WStr = "SELECT companyno,name, MID(datafile,2) AS datafile, shortname, address1, address2, city, state, pincode, phone1, phone2,email, dlno,  cstno, bstno FROM [master] order by companyno"

        Dim dtl As New DataTable
        Dim DaP1 As New OleDb.OleDbDataAdapter(WStr, JKCon)
        DaP1.Fill(dtl)

        ' After the fill, both JKCon and the shared pmsCon are closed if open, so the grid shows
        ' data from the DataTable with no live connection.
        If pmsCon.State = ConnectionState.Open Then
            pmsCon.Close()
        End If
        JKCon.Close()
        If Not pmsCon Is Nothing Then
            If pmsCon.State = ConnectionState.Open Then
                pmsCon.Close()
            End If
        End If

        DataGridView1.DataSource = dtl
    End Sub

End Class
