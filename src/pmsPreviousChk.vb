' Locates and opens the previous-year company database, and optionally a backup copy of it, so its
' data can be compared with the current company. pmsPreviousCompany first tries the OldDataFile
' value stored in the current company record. If that value is blank or its file is absent, it
' lists companies from the master database in a modal picker, writes the choice back to the
' current company table, and opens an OleDb connection to it in G_Con_PCom.
' PmsPreviousCompanyBackup builds a path from the company's backup folder plus the same
' OldDataFile and opens G_Con_PComBk. DbopenP_Comp and DbopenP_CompBackup then bind the module's P
' and B recordsets to tables in those databases, so the matching connect function must run first
' to set the file path and connection they use.
Imports System.Data.OleDb
Module pmsPreviousChk
    ''' <summary>
    ''' Connection string for the previous-year database, built from filePcomp by pmsPreviousCompany
    ''' just before G_Con_PCom is created from it.
    ''' </summary>
    Public ConstrPcomp As String
    ''' <summary>
    ''' Previous-year database path without extension: WArea followed by a normalized token such as
    ''' "\abc23". The "." &amp; databaseType extension is appended only when the file's existence is
    ''' checked or the connection string is built.
    ''' </summary>
    Public filePcomp As String
    ''' <summary>
    ''' G_Con_PCom points at the previous-year database and G_Con_PComBk at its backup copy; each
    ''' connect function assigns a new connection object on success.
    ''' </summary>
    Public G_Con_PCom, G_Con_PComBk As OleDb.OleDbConnection
    ''' <summary>
    ''' Connection string for the previous-year database, recomputed from filePcomp each time
    ''' DbopenP_Comp runs.
    ''' </summary>
    Public ADOStrcnnPCom As String
    ''' <summary>
    ''' Connection string for the backup copy, recomputed from filePcomB each time
    ''' DbopenP_CompBackup runs.
    ''' </summary>
    Public ADOStrcnnPComBK As String
    ''' <summary>
    ''' Connection string that PmsPreviousCompanyBackup builds from filePcomB to create
    ''' G_Con_PComBk.
    ''' </summary>
    Public ConstrP As String
    ''' <summary>
    ''' Backup database path without extension: the trimmed backup folder joined directly to the
    ''' trimmed OldDataFile value, with no separator inserted between them.
    ''' </summary>
    Public filePcomB As String
    Public ADOStrcnnP As String
    Public ADOStrcnnB As String
    ''' <summary>
    ''' Module-wide recordsets, one per previous-year table, created once when the module loads and
    ''' bound by DbopenP_Comp; the suffix numbers pair each one with its same-numbered B recordset
    ''' further down.
    ''' </summary>
    Public MytableP As New ADODB.Recordset, Mytable1P As New ADODB.Recordset, Mytable2P As New ADODB.Recordset
    Public Mytable3P As New ADODB.Recordset, Mytable4P As New ADODB.Recordset, Mytable5P As New ADODB.Recordset
    Public Mytable6P As New ADODB.Recordset, Mytable7P As New ADODB.Recordset, Mytable8P As New ADODB.Recordset
    Public mytable9P As New ADODB.Recordset, Mytable10P As New ADODB.Recordset, mytable11P As New ADODB.Recordset
    Public Mytable12P As New ADODB.Recordset, Mytable13P As New ADODB.Recordset
    Public Mytable17P As New ADODB.Recordset, Mytable18P As New ADODB.Recordset, Mytable19P As New ADODB.Recordset, Mytable20P As New ADODB.Recordset
    Public Mytable29P As New ADODB.Recordset, Mytable30P As New ADODB.Recordset, Mytable31P As New ADODB.Recordset, Mytable32P As New ADODB.Recordset
    Public Mytable33P As New ADODB.Recordset, Mytable34P As New ADODB.Recordset
    Public Mytable40P As New ADODB.Recordset
    Public Mytable50P As New ADODB.Recordset, Mytable51P As New ADODB.Recordset, Mytable52P As New ADODB.Recordset
    Public Mytable70P As New ADODB.Recordset, Mytable80P As New ADODB.Recordset, Mytable81P As New ADODB.Recordset
    Public Mytable82P As New ADODB.Recordset, Mytable83P As New ADODB.Recordset, Mytable84P As New ADODB.Recordset, Mytable85P As New ADODB.Recordset
    Public Mytable86P As New ADODB.Recordset, Mytable87P As New ADODB.Recordset
    Public Mytable88P As New ADODB.Recordset, Mytable89P As New ADODB.Recordset
    Public Mytable301P As New ADODB.Recordset, Mytable302P As New ADODB.Recordset, Mytable303P As New ADODB.Recordset, Mytable304P As New ADODB.Recordset
    Public Mytable305P As New ADODB.Recordset, Mytable306P As New ADODB.Recordset, Mytable307P As New ADODB.Recordset, Mytable308P As New ADODB.Recordset
    Public Mytable309P As New ADODB.Recordset
    Public Mytable310P As New ADODB.Recordset
    Public Mytable311P As New ADODB.Recordset, Mytable312P As New ADODB.Recordset
    Public Mytable313P As New ADODB.Recordset
    Public Mytable314P As New ADODB.Recordset
    Public Mytable315P As New ADODB.Recordset, Mytable317P As New ADODB.Recordset
    Public Mytable319P As New ADODB.Recordset, Mytable321P As New ADODB.Recordset
    Public Mytable323P As New ADODB.Recordset, Mytable325P As New ADODB.Recordset
    Public Mytable327P As New ADODB.Recordset, Mytable328P As New ADODB.Recordset, Mytable329P As New ADODB.Recordset
    Public Mytable330P As New ADODB.Recordset, Mytable331P As New ADODB.Recordset, Mytable332P As New ADODB.Recordset
    Public Mytable333P As New ADODB.Recordset, Mytable334P As New ADODB.Recordset
    Public Mytable335P As New ADODB.Recordset, Mytable340P As New ADODB.Recordset
    Public Mytable341P As New ADODB.Recordset, Mytable342P As New ADODB.Recordset, Mytable33111P As New ADODB.Recordset, Mytable33112P As New ADODB.Recordset
    Public Mytable701P As New ADODB.Recordset
    Public mytable888P As New ADODB.Recordset, Mytable889P As New ADODB.Recordset, Mytable890P As New ADODB.Recordset, Mytable891P As New ADODB.Recordset
    Public Mytable900P As New ADODB.Recordset
    Public Mytable901P As New ADODB.Recordset
    Public Mytable970P As New ADODB.Recordset
    Public Mytable980P As New ADODB.Recordset
    Public Mytable990P As New ADODB.Recordset
    Public Mytable100P As New ADODB.Recordset
    Public Mytable1000P As New ADODB.Recordset
    Public Mytable1companylistP As New ADODB.Recordset
    Public Mytable1001P As New ADODB.Recordset, Mytable1002P As New ADODB.Recordset, Mytable1003P As New ADODB.Recordset
    Public Mytable1004P As New ADODB.Recordset
    Public Mytable1101P As New ADODB.Recordset, Mytable1102P As New ADODB.Recordset
    Public Mytable1201P As New ADODB.Recordset, Mytable1202P As New ADODB.Recordset
    Public Mytable1300P As New ADODB.Recordset, Mytable1301P As New ADODB.Recordset
    Public Mytable1500P As New ADODB.Recordset, Mytable1600P As New ADODB.Recordset
    Public Mytable3101P As New ADODB.Recordset, Mytable3102P As New ADODB.Recordset, Mytable3103P As New ADODB.Recordset
    Public Mytable3104P As New ADODB.Recordset, Mytable3105P As New ADODB.Recordset, Mytable3106P As New ADODB.Recordset
    Public Mytable3107P As New ADODB.Recordset, Mytable3108P As New ADODB.Recordset, Mytable3109P As New ADODB.Recordset, Mytable3110P As New ADODB.Recordset
    Public Mytable4101P As New ADODB.Recordset, Mytable4102P As New ADODB.Recordset, Mytable4103P As New ADODB.Recordset, Mytable4104P As New ADODB.Recordset
    Public Mytable4105P As New ADODB.Recordset, Mytable4106P As New ADODB.Recordset
    Public Mytable6001P As New ADODB.Recordset, Mytable6002P As New ADODB.Recordset, Mytable6003P As New ADODB.Recordset, Mytable6005P As New ADODB.Recordset
    Public Mytable6007P As New ADODB.Recordset, Mytable6008P As New ADODB.Recordset
    Public Coupon1P As New ADODB.Recordset, Coupon2P As New ADODB.Recordset, Coupon3P As New ADODB.Recordset, Coupon4P As New ADODB.Recordset
    Public MyYear1P As New ADODB.Recordset, MyYear2P As New ADODB.Recordset

    ' BACKUP TABLES
    Public MytableB As New ADODB.Recordset, Mytable1B As New ADODB.Recordset, Mytable2B As New ADODB.Recordset
    ''' <summary>
    ''' This block and the three recordsets just above it mirror the P set one for one, but
    ''' DbopenP_CompBackup binds them to the backup database through G_Con_PComBk.
    ''' </summary>
    Public Mytable3B As New ADODB.Recordset, Mytable4B As New ADODB.Recordset, Mytable5B As New ADODB.Recordset
    Public Mytable6B As New ADODB.Recordset, Mytable7B As New ADODB.Recordset, Mytable8B As New ADODB.Recordset
    Public mytable9B As New ADODB.Recordset, Mytable10B As New ADODB.Recordset, mytable11B As New ADODB.Recordset
    Public Mytable12B As New ADODB.Recordset, Mytable13B As New ADODB.Recordset
    Public Mytable17B As New ADODB.Recordset, Mytable18B As New ADODB.Recordset, Mytable19B As New ADODB.Recordset, Mytable20B As New ADODB.Recordset
    Public Mytable29B As New ADODB.Recordset, Mytable30B As New ADODB.Recordset, Mytable31B As New ADODB.Recordset, Mytable32B As New ADODB.Recordset
    Public Mytable33B As New ADODB.Recordset, Mytable34B As New ADODB.Recordset
    Public Mytable40B As New ADODB.Recordset
    Public Mytable50B As New ADODB.Recordset, Mytable51B As New ADODB.Recordset, Mytable52B As New ADODB.Recordset
    Public Mytable70B As New ADODB.Recordset, Mytable80B As New ADODB.Recordset, Mytable81B As New ADODB.Recordset
    Public Mytable82B As New ADODB.Recordset, Mytable83B As New ADODB.Recordset, Mytable84B As New ADODB.Recordset, Mytable85B As New ADODB.Recordset
    Public Mytable86B As New ADODB.Recordset, Mytable87B As New ADODB.Recordset
    Public Mytable88B As New ADODB.Recordset, Mytable89B As New ADODB.Recordset
    Public Mytable301B As New ADODB.Recordset, Mytable302B As New ADODB.Recordset, Mytable303B As New ADODB.Recordset, Mytable304B As New ADODB.Recordset
    Public Mytable305B As New ADODB.Recordset, Mytable306B As New ADODB.Recordset, Mytable307B As New ADODB.Recordset, Mytable308B As New ADODB.Recordset
    Public Mytable309B As New ADODB.Recordset
    Public Mytable310B As New ADODB.Recordset
    Public Mytable311B As New ADODB.Recordset, Mytable312B As New ADODB.Recordset
    Public Mytable313B As New ADODB.Recordset
    Public Mytable314B As New ADODB.Recordset
    Public Mytable315B As New ADODB.Recordset, Mytable317B As New ADODB.Recordset
    Public Mytable319B As New ADODB.Recordset, Mytable321B As New ADODB.Recordset
    Public Mytable323B As New ADODB.Recordset, Mytable325B As New ADODB.Recordset
    Public Mytable327B As New ADODB.Recordset, Mytable328B As New ADODB.Recordset, Mytable329B As New ADODB.Recordset
    Public Mytable330B As New ADODB.Recordset, Mytable331B As New ADODB.Recordset, Mytable332B As New ADODB.Recordset
    Public Mytable333B As New ADODB.Recordset, Mytable334B As New ADODB.Recordset
    Public Mytable335B As New ADODB.Recordset, Mytable340B As New ADODB.Recordset
    Public Mytable341B As New ADODB.Recordset, Mytable342B As New ADODB.Recordset, Mytable33111B As New ADODB.Recordset, Mytable33112B As New ADODB.Recordset

    Public Mytable701B As New ADODB.Recordset
    Public mytable888B As New ADODB.Recordset, Mytable889B As New ADODB.Recordset, Mytable890B As New ADODB.Recordset, Mytable891B As New ADODB.Recordset
    Public Mytable900B As New ADODB.Recordset
    Public Mytable901B As New ADODB.Recordset
    Public Mytable970B As New ADODB.Recordset
    Public Mytable980B As New ADODB.Recordset
    Public Mytable990B As New ADODB.Recordset

    Public Mytable100B As New ADODB.Recordset
    Public Mytable1000B As New ADODB.Recordset
    Public Mytable1companylistB As New ADODB.Recordset
    Public Mytable1001B As New ADODB.Recordset, Mytable1002B As New ADODB.Recordset, Mytable1003B As New ADODB.Recordset

    Public Mytable1004B As New ADODB.Recordset
    Public Mytable1101B As New ADODB.Recordset, Mytable1102B As New ADODB.Recordset
    Public Mytable1201B As New ADODB.Recordset, Mytable1202B As New ADODB.Recordset
    Public Mytable1300B As New ADODB.Recordset, Mytable1301B As New ADODB.Recordset
    Public Mytable1500B As New ADODB.Recordset, Mytable1600B As New ADODB.Recordset
    Public Mytable3101B As New ADODB.Recordset, Mytable3102B As New ADODB.Recordset, Mytable3103B As New ADODB.Recordset
    Public Mytable3104B As New ADODB.Recordset, Mytable3105B As New ADODB.Recordset, Mytable3106B As New ADODB.Recordset
    Public Mytable3107B As New ADODB.Recordset, Mytable3108B As New ADODB.Recordset, Mytable3109B As New ADODB.Recordset, Mytable3110B As New ADODB.Recordset
    Public Mytable4101B As New ADODB.Recordset, Mytable4102B As New ADODB.Recordset, Mytable4103B As New ADODB.Recordset, Mytable4104B As New ADODB.Recordset
    Public Mytable4105B As New ADODB.Recordset, Mytable4106B As New ADODB.Recordset
    Public Mytable6001B As New ADODB.Recordset, Mytable6002B As New ADODB.Recordset, Mytable6003B As New ADODB.Recordset, Mytable6005B As New ADODB.Recordset
    Public Mytable6007B As New ADODB.Recordset, Mytable6008B As New ADODB.Recordset
    Public Coupon1B As New ADODB.Recordset, Coupon2B As New ADODB.Recordset, Coupon3B As New ADODB.Recordset, Coupon4B As New ADODB.Recordset
    Public MyYear1B As New ADODB.Recordset, MyYear2B As New ADODB.Recordset

    Public Sub DbopenB(ByVal pCon As ADODB.Connection)

    End Sub
    Public Sub DbopenP(ByVal pCon As ADODB.Connection)

    End Sub
    ''' <summary>
    ''' Reduces the current data file path to the same form the master table uses, so the current
    ''' company can be left out of the picker. Example: "c:/work/abc24" becomes "c:\work\abc24",
    ''' then "abc24", and is returned as "\ABC24".
    ''' </summary>
    Private Function asCurrentDataFileToken() As String
        ' file is the shared path of the company that is open now; only its last path segment
        ' matters here.
        Dim currentFile As String = file

        ' With no current file the token stays empty. Master rows with a blank datafile are
        ' already skipped, so no remaining row can match and none is excluded.
        If currentFile = "" Then
            Return ""
        End If

        ' Forward slashes are unified to backslashes so the LastIndexOf search below finds the
        ' separator in either style.
        currentFile = currentFile.Replace("/", "\")

        ' A value with no separator is used whole, so "abc24" still produces "\ABC24".
        If currentFile.LastIndexOf("\") >= 0 Then
            currentFile = currentFile.Substring(currentFile.LastIndexOf("\") + 1)
        End If

        ' The token is upper-cased and given a leading backslash because the comparison below
        ' upper-cases each master datafile value and expects it to carry that leading backslash.
        Return "\" & currentFile.ToUpper.Trim
    End Function
    ''' <summary>
    ''' Shows the master company list minus the current company, lets the user pick one, and returns
    ''' that row's datafile text trimmed but not normalized. It returns "" when the master cannot be
    ''' read, has no rows, no candidate remains after filtering, or the dialog is cancelled. Each of
    ''' these cases except cancel shows a message first.
    ''' </summary>
    Private Function asSelectPreviousCompanyFromMaster() As String
        Dim conMaster As New OleDbConnection
        Dim dtCompany As New DataTable
        Dim currentDataFileToken As String = asCurrentDataFileToken()
        Dim selectedPreviousDataFile As String = ""

        Try
            ' "pms" is passed where a file path would normally go, so mpReturnDynamicConstr builds
            ' the connection string for the master database.
            conMaster.ConnectionString = mpReturnDynamicConstr("pms", databaseType)
            conMaster.Open()

            ' Sorting by companyno descending puts the highest-numbered companies at the top of
            ' the picker; the filter below keeps this order.
            Dim sql As String = _
                "SELECT companyno, name, datafile " & _
                "FROM [master] " & _
                "ORDER BY companyno DESC"

            Using da As New OleDbDataAdapter(sql, conMaster)
                da.Fill(dtCompany)
            End Using

        Catch ex As Exception
            ' The Return here still runs the Finally block, so the master connection is closed
            ' before "" reaches the caller.
            MessageBox.Show("Unable to load company list from master database." & vbCrLf & ex.Message)
            Return ""
        Finally
            ' Closing is conditional because Open itself may be what failed, leaving the
            ' connection closed.
            If conMaster.State = ConnectionState.Open Then
                conMaster.Close()
            End If
        End Try

        ' An empty master table ends here, before any dialog is built.
        If dtCompany.Rows.Count = 0 Then
            MessageBox.Show("No company records found in master database.")
            Return ""
        End If

        ' Clone copies only the column schema, so ImportRow below can add rows with the same
        ' columns and the grid can bind to them by name.
        Dim dtFiltered As DataTable = dtCompany.Clone()

        For Each dr As DataRow In dtCompany.Rows
            ' A DBNull datafile converts to "", so null and blank entries both fall to the skip
            ' just below.
            Dim rowDataFile As String = dr("datafile").ToString.Trim.Replace("/", "\")

            If rowDataFile = "" Then
                Continue For
            End If

            ' Only the upper-cased value is compared, so "\abc24" is excluded when the token is
            ' "\ABC24". A row stored as "abc24", without the leading backslash, does not match and
            ' stays in the list.
            If rowDataFile.ToUpper = currentDataFileToken Then
                Continue For
            End If

            ' ImportRow copies the row's values into dtFiltered and leaves dtCompany unchanged.
            dtFiltered.ImportRow(dr)
        Next

        ' This can happen when the only master row with a datafile is the current company itself.
        If dtFiltered.Rows.Count = 0 Then
            MessageBox.Show("No previous year company is available for selection.")
            Return ""
        End If

        ' The Using block disposes the form and its child controls once the dialog returns. The
        ' lambdas below write their result into the captured local selectedPreviousDataFile.
        Using frmPick As New Form()
            Dim gridView As New DataGridView()
            Dim lblInfo As New Label()

            frmPick.Text = "Select Previous Year"
            frmPick.StartPosition = FormStartPosition.CenterParent
            frmPick.FormBorderStyle = FormBorderStyle.FixedDialog
            frmPick.MinimizeBox = False
            frmPick.MaximizeBox = False
            frmPick.ShowInTaskbar = False
            frmPick.Width = 760
            frmPick.Height = 460

            lblInfo.AutoSize = False
            ' The label assumes this picker is reached only after the stored previous-year file
            ' was blank or missing, which is how pmsPreviousCompany calls it.
            lblInfo.Text = "Old database not found. Select the previous year company to continue compare."
            lblInfo.Left = 12
            lblInfo.Top = 12
            lblInfo.Width = 720
            lblInfo.Height = 24

            gridView.Left = 12
            gridView.Top = 44
            gridView.Width = 720
            gridView.Height = 330
            ' The grid is read-only and selects one whole row at a time, so CurrentRow always
            ' identifies exactly one company.
            gridView.ReadOnly = True
            gridView.AllowUserToAddRows = False
            gridView.AllowUserToDeleteRows = False
            gridView.AllowUserToResizeRows = False
            gridView.MultiSelect = False
            gridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' With auto-generation off, only the three columns added below are shown; each binds
            ' to a dtFiltered column through its DataPropertyName.
            gridView.AutoGenerateColumns = False
            gridView.RowHeadersVisible = False
            gridView.DataSource = dtFiltered

            Dim colNo As New DataGridViewTextBoxColumn()
            colNo.Name = "companyno"
            colNo.HeaderText = "No"
            colNo.DataPropertyName = "companyno"
            colNo.Width = 70

            Dim colName As New DataGridViewTextBoxColumn()
            colName.Name = "name"
            colName.HeaderText = "Company"
            colName.DataPropertyName = "name"
            colName.Width = 420

            Dim colDataFile As New DataGridViewTextBoxColumn()
            ' The handlers read the selected value through this column Name, so renaming it would
            ' break both of them.
            colDataFile.Name = "datafile"
            colDataFile.HeaderText = "Datafile"
            colDataFile.DataPropertyName = "datafile"
            colDataFile.Width = 180

            gridView.Columns.Add(colNo)
            gridView.Columns.Add(colName)
            gridView.Columns.Add(colDataFile)

            Dim btnSelect As New Button()
            btnSelect.Text = "Select"
            btnSelect.Left = 552
            btnSelect.Top = 386
            btnSelect.Width = 85

            Dim btnCancel As New Button()
            btnCancel.Text = "Cancel"
            btnCancel.Left = 647
            btnCancel.Top = 386
            btnCancel.Width = 85

            ' Refuses to close without a current row. Otherwise it stores the datafile and closes
            ' with OK, which is what makes ShowDialog return OK.
            AddHandler btnSelect.Click, Sub()
                                            If gridView.CurrentRow Is Nothing Then
                                                MessageBox.Show("Select a previous year company.")
                                                Return
                                            End If

                                            ' The raw trimmed cell text is returned. Slash
                                            ' conversion and the leading backslash are added later
                                            ' by asNormalizeDataFileToken.
                                            selectedPreviousDataFile = gridView.CurrentRow.Cells("datafile").Value.ToString.Trim()
                                            frmPick.DialogResult = DialogResult.OK
                                            frmPick.Close()
                                        End Sub
            AddHandler btnCancel.Click, Sub()
                                            frmPick.DialogResult = DialogResult.Cancel
                                            frmPick.Close()
                                        End Sub
            ' Double-click has the same effect as Select, but it returns silently when there is no
            ' current row.
            AddHandler gridView.DoubleClick, Sub()
                                                If gridView.CurrentRow Is Nothing Then
                                                    Return
                                                End If

                                                selectedPreviousDataFile = gridView.CurrentRow.Cells("datafile").Value.ToString.Trim()
                                                frmPick.DialogResult = DialogResult.OK
                                                frmPick.Close()
                                            End Sub

            ' Enter triggers Select and Esc triggers Cancel, so keyboard use follows the same two
            ' paths as the buttons.
            frmPick.AcceptButton = btnSelect
            frmPick.CancelButton = btnCancel
            frmPick.Controls.Add(lblInfo)
            frmPick.Controls.Add(gridView)
            frmPick.Controls.Add(btnSelect)
            frmPick.Controls.Add(btnCancel)

            ' Any result other than OK, including closing the window with its title-bar button,
            ' counts as no selection.
            If frmPick.ShowDialog() <> DialogResult.OK Then
                Return ""
            End If
        End Using

        ' Reached only after OK, so this holds the value set by the Select or double-click
        ' handler.
        Return selectedPreviousDataFile
    End Function
    ''' <summary>
    ''' Brings a stored or selected datafile value into the form "\name". Example: " abc23 " becomes
    ''' "\abc23" and "x/y" becomes "\x\y". An empty result stays empty, which lets callers test for
    ''' "" afterwards.
    ''' </summary>
    Private Function asNormalizeDataFileToken(ByVal oldDataFileValue As String) As String
        Dim normalized As String = oldDataFileValue.Replace("/", "\").Trim

        If normalized <> "" AndAlso Not normalized.StartsWith("\") Then
            normalized = "\" & normalized
        End If

        Return normalized
    End Function
    ''' <summary>
    ''' Writes the chosen previous-year datafile into the current company's database, both in the
    ''' table and in the open Mytable1000 recordset, so the next pmsPreviousCompany call can find it
    ''' without the picker.
    ''' </summary>
    Private Sub asSaveSelectedPreviousCompany(ByVal oldDataFileValue As String)
        If oldDataFileValue = "" Then
            Exit Sub
        End If

        ' With no usable current-company connection there is nowhere to save, so the method
        ' returns quietly and the caller goes on unchanged.
        If G_Con Is Nothing Then
            Exit Sub
        End If

        ' 1 is ADO's open state; a closed connection is skipped rather than opened here.
        If G_Con.State <> 1 Then
            Exit Sub
        End If

        Dim normalizedValue As String = asNormalizeDataFileToken(oldDataFileValue)

        Try
            ' The UPDATE has no WHERE clause, so every row of company receives the value. Single
            ' quotes are doubled so names such as "o'x" stay inside the SQL literal.
            G_Con.Execute("UPDATE company SET OldDataFile='" & normalizedValue.Replace("'", "''") & "'")

            ' The in-memory current record is updated as well, so later reads of
            ' Mytable1000!OldDataFile see the new value without a requery.
            If Mytable1000 IsNot Nothing AndAlso Mytable1000.State = 1 AndAlso Mytable1000.RecordCount > 0 Then
                Mytable1000!OldDataFile = normalizedValue
                Mytable1000.Update()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns True after G_Con_PCom is open on the previous-year database, and False after telling
    ''' the user why not. With no As clause, the result comes back as an Object. The caller must
    ''' have Mytable1000 positioned on the current company record, because OldDataFile is read from
    ''' it.
    ''' </summary>
    Public Function pmsPreviousCompany()
        Dim previousDataFileValue As String = ""

        ' Blank stored values skip straight to the picker.
        If Mytable1000!OldDataFile.ToString <> "" Then
            previousDataFileValue = asNormalizeDataFileToken(Mytable1000!OldDataFile.ToString)
        End If

        ' Example: WArea "D:\w", databaseType "ext" and a stored "abc23" give filePcomp
        ' "D:\w\abc23", and the file checked is "D:\w\abc23.ext".
        If previousDataFileValue <> "" Then
            filePcomp = WArea & previousDataFileValue

            ' If the stored file is missing, control falls through to the master picker instead of
            ' failing right away.
            If System.IO.File.Exists(filePcomp & "." & databaseType) Then
                ConstrPcomp = mpReturnDynamicConstr(filePcomp, databaseType)
                G_Con_PCom = New OleDb.OleDbConnection(ConstrPcomp)
                If G_Con_PCom.State = ConnectionState.Open Then G_Con_PCom.Close()
                G_Con_PCom.Open()
                Return True
            End If
        End If

        ' Reached when the stored value is blank or its file does not exist.
        Dim selectedPreviousDataFile As String = asSelectPreviousCompanyFromMaster()

        If selectedPreviousDataFile = "" Then
            ' A cancelled or empty pick reports the stored name when there is one, so the user
            ' sees which file was not found.
            If Mytable1000!OldDataFile.ToString <> "" Then
                MessageBox.Show("Previous Year Datafile (" & Mytable1000!OldDataFile & ") Does not Exist.")
            Else
                MessageBox.Show("Previous Year Datafile Not Found.")
            End If

            Return False
        End If

        ' The choice is saved before its file is checked, so a pick whose file is missing still
        ' replaces OldDataFile in the company table.
        asSaveSelectedPreviousCompany(selectedPreviousDataFile)
        ' The same token form is used as in the stored-value branch, so both branches build
        ' filePcomp identically.
        selectedPreviousDataFile = asNormalizeDataFileToken(selectedPreviousDataFile)
        filePcomp = WArea & selectedPreviousDataFile

        ' The file is looked for under WArea only, whatever folder the master row's datafile value
        ' may name.
        If Not System.IO.File.Exists(filePcomp & "." & databaseType) Then
            MessageBox.Show("Selected previous year datafile (" & selectedPreviousDataFile & ") does not exist.")
            Return False
        End If

        ' This repeats the stored-value branch: a new connection is created and opened, and
        ' filePcomp and ConstrPcomp are left set for DbopenP_Comp.
        ConstrPcomp = mpReturnDynamicConstr(filePcomp, databaseType)
        G_Con_PCom = New OleDb.OleDbConnection(ConstrPcomp)
        If G_Con_PCom.State = ConnectionState.Open Then G_Con_PCom.Close()
        G_Con_PCom.Open()
        Return True
    End Function
    ''' <summary>
    ''' Opens G_Con_PComBk on the backup copy of the previous-year database and returns True. When
    ''' the backup folder is blank or the file is missing, it returns False after a message. Both
    ''' BAckupPath and OldDataFile come from the current Mytable1000 record.
    ''' </summary>
    Public Function PmsPreviousCompanyBackup()
        If Mytable1000!BAckupPath.ToString <> "" Then

            ' The pieces are joined without a separator, so the stored OldDataFile must carry its
            ' own leading backslash. Example: "E:\bk" plus "\abc23" gives "E:\bk\abc23", and the
            ' file checked is "E:\bk\abc23.ext" when databaseType is "ext".
            filePcomB = LTrim(RTrim(Mytable1000!BAckupPath.ToString)) + LTrim(RTrim(Mytable1000!OldDataFile.ToString))

            If System.IO.File.Exists(filePcomB & "." & databaseType) Then
                ConstrP = mpReturnDynamicConstr(filePcomB, databaseType)
                G_Con_PComBk = New OleDb.OleDbConnection(ConstrP)
                If G_Con_PComBk.State = ConnectionState.Open Then G_Con_PComBk.Close()
                G_Con_PComBk.Open()
                Return True
            Else
                ' The message shows the full path without its extension, which helps locate what
                ' was expected.
                MessageBox.Show("Previous Year Datafile Backup (" & filePcomB & ") Can not Exist.")
                Return False
            End If
        Else
            MessageBox.Show("Previous Year Company Backup Path not Found !!!")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Binds every previous-year recordset listed below to its table in the previous-year database,
    ''' then makes sure the parameter table has a current row. It relies on filePcomp and G_Con_PCom
    ''' having been set by pmsPreviousCompany.
    ''' </summary>
    Public Sub DbopenP_Comp()
        ' With this handler, a failing statement shows its error text and Resume Next continues
        ' with the following line. A missing table therefore produces one message and leaves only
        ' that recordset unopened.
        On Error GoTo ErrorHandler

        ' ADOStrcnnPCom is refreshed from the same path that pmsPreviousCompany used.
        ADOStrcnnPCom = mpReturnDynamicConstr(filePcomp, databaseType)

        If G_Con_PCom.State = ConnectionState.Open Then
            G_Con_PCom.Close()
        End If

        ' The arguments are ADO's keyset cursor (1) and pessimistic locking (2), and a bare table
        ' name is passed as the Source. ADO refuses to Open a recordset that is already open, so a
        ' repeat call shows one error per still-open recordset and continues.
        MytableP.Open("purchase", G_Con_PCom, 1, 2)
        Mytable1P.Open("purchasedetail", G_Con_PCom, 1, 2)
        Mytable2P.Open("stock", G_Con_PCom, 1, 2)
        Mytable3P.Open("party", G_Con_PCom, 1, 2)
        Mytable4P.Open("unit", G_Con_PCom, 1, 2)
        Mytable5P.Open("sale", G_Con_PCom, 1, 2)
        Mytable6P.Open("saledetail", G_Con_PCom, 1, 2)
        Mytable8P.Open("product", G_Con_PCom, 1, 2)
        Mytable10P.Open("moneydetail", G_Con_PCom, 1, 2)
        mytable11P.Open("voucher", G_Con_PCom, 1, 2)
        Mytable12P.Open("taxsaledetail", G_Con_PCom, 1, 2)
        Mytable13P.Open("voucherdetail", G_Con_PCom, 1, 2)
        Mytable17P.Open("StockTransfer", G_Con_PCom, 1, 2)
        Mytable18P.Open("credit", G_Con_PCom, 1, 2)
        Mytable19P.Open("creditdetail", G_Con_PCom, 1, 2)
        Mytable20P.Open("groupaccount", G_Con_PCom, 1, 2)
        Mytable29P.Open("dsm", G_Con_PCom, 1, 2)
        Mytable30P.Open("rsm", G_Con_PCom, 1, 2)
        Mytable31P.Open("asm", G_Con_PCom, 1, 2)
        Mytable32P.Open("msr", G_Con_PCom, 1, 2)
        Mytable40P.Open("employee", G_Con_PCom, 1, 2)
        Mytable50P.Open("state", G_Con_PCom, 1, 2)
        Mytable51P.Open("area", G_Con_PCom, 1, 2)
        Mytable52P.Open("district", G_Con_PCom, 1, 2)
        Mytable70P.Open("taxplan", G_Con_PCom, 1, 2)
        Mytable80P.Open("target", G_Con_PCom, 1, 2)
        Mytable81P.Open("targetdetail", G_Con_PCom, 1, 2)

        Mytable82P.Open("inventory", G_Con_PCom, 1, 2)
        Mytable83P.Open("inventorydetail", G_Con_PCom, 1, 2)
        Mytable84P.Open("transit", G_Con_PCom, 1, 2)
        Mytable85P.Open("transitdetail", G_Con_PCom, 1, 2)
        Mytable86P.Open("readytodispatch", G_Con_PCom, 1, 2)
        Mytable87P.Open("readytodispatchdetail", G_Con_PCom, 1, 2)
        Mytable88P.Open("partyshare", G_Con_PCom, 1, 2)
        Mytable89P.Open("partysharedetail", G_Con_PCom, 1, 2)
        Mytable301P.Open("pack", G_Con_PCom, 1, 2)
        Mytable302P.Open("packdetail", G_Con_PCom, 1, 2)
        Mytable303P.Open("challan", G_Con_PCom, 1, 2)
        Mytable304P.Open("challandetail", G_Con_PCom, 1, 2)
        Mytable305P.Open("sample", G_Con_PCom, 1, 2)
        Mytable306P.Open("sampledetail", G_Con_PCom, 1, 2)
        Mytable307P.Open("closing", G_Con_PCom, 1, 2)
        Mytable308P.Open("sadj", G_Con_PCom, 1, 2)
        Mytable309P.Open("sadjdetail", G_Con_PCom, 1, 2)

        Mytable311P.Open("prodcompdetail", G_Con_PCom, 1, 2)

        Mytable313P.Open("orderdetail", G_Con_PCom, 1, 2)
        Mytable314P.Open("taxpurchasedetail", G_Con_PCom, 1, 2)
        Mytable315P.Open("scheme", G_Con_PCom, 1, 2)
        Mytable317P.Open("discount", G_Con_PCom, 1, 2)
        Mytable319P.Open("prodstockopening", G_Con_PCom, 1, 2)

        Mytable321P.Open("adjustvalue", G_Con_PCom, 1, 2)
        ' Unlike its neighbours, this line and the next open the recordsets held in common rather
        ' than Mytable323P and Mytable325P. When they succeed, those shared recordsets are bound
        ' to the previous-year tables from then on.
        common.Mytable323.Open("openingbalance", G_Con_PCom, 1, 2)      '' This Table Holds Last Year Acc. Opening Balance for Sundry Party and all ledgers
        common.Mytable325.Open("purchaseplan", G_Con_PCom, 1, 2)
        Mytable327P.Open("message", G_Con_PCom, 1, 2)

        Mytable328P.Open("parameter", G_Con_PCom, 1, 2)

        Mytable329P.Open("salesreturndetail", G_Con_PCom, 1, 2)
        Mytable330P.Open("toutreturndetail", G_Con_PCom, 1, 2)
        Mytable331P.Open("commtt", G_Con_PCom, 1, 2)
        Mytable332P.Open("commttdetail", G_Con_PCom, 1, 2)
        Mytable333P.Open("temp1", G_Con_PCom, 1, 2)
        Mytable334P.Open("temp", G_Con_PCom, 1, 2)
        Mytable335P.Open("voucherheadadj", G_Con_PCom, 1, 2)
        Mytable33111P.Open("lrdispatch", G_Con_PCom, 1, 2)
        Mytable33112P.Open("lrdispatchdetail", G_Con_PCom, 1, 2)

        Mytable340P.Open("packreturndetail", G_Con_PCom, 1, 2)
        Mytable341P.Open("BillSeries", G_Con_PCom, 1, 2)
        Mytable342P.Open("Quotreturndetail", G_Con_PCom, 1, 2)

        Mytable701P.Open("meeting", G_Con_PCom, 1, 2)

        mytable888P.Open("journal", G_Con_PCom, 1, 2)
        Mytable889P.Open("journaldetail", G_Con_PCom, 1, 2)
        Mytable890P.Open("mjournal", G_Con_PCom, 1, 2)
        Mytable891P.Open("mjournaldetail", G_Con_PCom, 1, 2)

        Mytable100P.Open("config", G_Con_PCom, 1, 2)
        Mytable1000P.Open("company", G_Con_PCom, 1, 2)
        Mytable1companylistP.Open("CompanyList", G_Con_PCom, 1, 2)

        Mytable900P.Open("distributionparameter", G_Con_PCom, 1, 2)
        Mytable901P.Open("distributionpara", G_Con_PCom, 1, 2)

        Mytable970P.Open("mdi_menu", G_Con_PCom, 1, 2)
        Mytable980P.Open("reportf6_menu", G_Con_PCom, 1, 2)
        Mytable990P.Open("reportf7_menu", G_Con_PCom, 1, 2)


        Mytable1001P.Open("companyorder", G_Con_PCom, 1, 2)
        Mytable1002P.Open("companyorderdetail", G_Con_PCom, 1, 2)
        Mytable1003P.Open("companyscheme", G_Con_PCom, 1, 2)
        Mytable1004P.Open("companyschemedetail", G_Con_PCom, 1, 2)

        Mytable1101P.Open("transferout", G_Con_PCom, 1, 2)
        Mytable1102P.Open("transferoutdetail", G_Con_PCom, 1, 2)
        Mytable1201P.Open("transferin", G_Con_PCom, 1, 2)
        Mytable1202P.Open("transferindetail", G_Con_PCom, 1, 2)

        Mytable1300P.Open("debit", G_Con_PCom, 1, 2)
        Mytable1301P.Open("debitdetail", G_Con_PCom, 1, 2)

        Mytable1500P.Open("lettermaster", G_Con_PCom, 1, 2)
        Mytable1600P.Open("letter", G_Con_PCom, 1, 2)

        Mytable3101P.Open("breakage", G_Con_PCom, 1, 2)
        Mytable3102P.Open("breakagedetail", G_Con_PCom, 1, 2)
        Mytable3103P.Open("surplus", G_Con_PCom, 1, 2)
        Mytable3104P.Open("surplusdetail", G_Con_PCom, 1, 2)
        Mytable3105P.Open("shortage", G_Con_PCom, 1, 2)
        Mytable3106P.Open("shortagedetail", G_Con_PCom, 1, 2)
        Mytable3107P.Open("hold", G_Con_PCom, 1, 2)
        Mytable3108P.Open("holddetail", G_Con_PCom, 1, 2)
        Mytable3109P.Open("release", G_Con_PCom, 1, 2)
        Mytable3110P.Open("releasedetail", G_Con_PCom, 1, 2)

        Mytable4101P.Open("replacein", G_Con_PCom, 1, 2)
        Mytable4102P.Open("replaceindetail", G_Con_PCom, 1, 2)
        Mytable4103P.Open("replaceout", G_Con_PCom, 1, 2)
        Mytable4104P.Open("replaceoutdetail", G_Con_PCom, 1, 2)
        Mytable4105P.Open("inventorydetailtransitsale", G_Con_PCom, 1, 2)
        Mytable4106P.Open("inventorydetailtransittout", G_Con_PCom, 1, 2)

        Mytable6001P.Open("orderin", G_Con_PCom, 1, 2)
        Mytable6002P.Open("orderindetail", G_Con_PCom, 1, 2)
        Mytable6003P.Open("interestrate", G_Con_PCom, 1, 2)
        Mytable6005P.Open("godown", G_Con_PCom, 1, 2)

        Mytable6007P.Open("Quotation", G_Con_PCom, 1, 2)
        Mytable6008P.Open("QuotationDetail", G_Con_PCom, 1, 2)
        Coupon1P.Open("coupon", G_Con_PCom, 1, 2)
        Coupon2P.Open("coupondetail", G_Con_PCom, 1, 2)

        Coupon3P.Open("coupon1", G_Con_PCom, 1, 2)
        Coupon4P.Open("coupon1detail", G_Con_PCom, 1, 2)

        MyYear1P.Open("fyear", G_Con_PCom, 1, 2)
        MyYear2P.Open("fyeardetail", G_Con_PCom, 1, 2)

        ' Code that reads parameter values from Mytable328P expects a current record, so an
        ' existing row is made current here.
        If Mytable328P.RecordCount > 0 Then
            Mytable328P.MoveFirst()
        Else
            ' An empty parameter table gets one blank row, which is saved to the previous-year
            ' database so a current record exists.
            Mytable328P.AddNew()
            Mytable328P.Update()
        End If
        ' Exit Sub keeps normal flow from running into the error handler below.
        Exit Sub
ErrorHandler:
        MsgBox(Err.Description)
        Resume Next
    End Sub
    ''' <summary>
    ''' Binds the B recordsets to tables in the backup database through G_Con_PComBk, using the
    ''' filePcomB path set by PmsPreviousCompanyBackup, and ensures the backup parameter table has a
    ''' current row. It opens a smaller set of tables than DbopenP_Comp does.
    ''' </summary>
    Public Sub DbopenP_CompBackup()
        ' ADOStrcnnPComBK is refreshed from the path built by PmsPreviousCompanyBackup.
        ADOStrcnnPComBK = mpReturnDynamicConstr(filePcomB, databaseType)

        If G_Con_PComBk.State = ConnectionState.Open Then
            G_Con_PComBk.Close()
        End If

        ' Of all these recordsets, only MytableB is closed before reopening. The others must
        ' already be closed, because ADO refuses to Open a recordset that is already open.
        If MytableB.State = 1 Then
            MytableB.Close()
        End If

        ' An error from any Open below ends the method and reaches the caller. Any recordsets
        ' opened before that point stay open.
        MytableB.Open("purchase", G_Con_PComBk, 1, 2)
        Mytable1B.Open("purchasedetail", G_Con_PComBk, 1, 2)
        Mytable2B.Open("stock", G_Con_PComBk, 1, 2)
        Mytable3B.Open("party", G_Con_PComBk, 1, 2)
        Mytable4B.Open("unit", G_Con_PComBk, 1, 2)
        Mytable5B.Open("sale", G_Con_PComBk, 1, 2)
        Mytable6B.Open("saledetail", G_Con_PComBk, 1, 2)
        Mytable8B.Open("product", G_Con_PComBk, 1, 2)
        Mytable10B.Open("moneydetail", G_Con_PComBk, 1, 2)
        mytable11B.Open("voucher", G_Con_PComBk, 1, 2)
        Mytable12B.Open("taxsaledetail", G_Con_PComBk, 1, 2)
        Mytable13B.Open("voucherdetail", G_Con_PComBk, 1, 2)
        Mytable17B.Open("StockTransfer", G_Con_PComBk, 1, 2)
        Mytable18B.Open("credit", G_Con_PComBk, 1, 2)
        Mytable19B.Open("creditdetail", G_Con_PComBk, 1, 2)
        Mytable20B.Open("groupaccount", G_Con_PComBk, 1, 2)
        Mytable29B.Open("dsm", G_Con_PComBk, 1, 2)
        Mytable30B.Open("rsm", G_Con_PComBk, 1, 2)
        Mytable31B.Open("asm", G_Con_PComBk, 1, 2)
        Mytable32B.Open("msr", G_Con_PComBk, 1, 2)
        Mytable40B.Open("employee", G_Con_PComBk, 1, 2)
        Mytable50B.Open("state", G_Con_PComBk, 1, 2)
        Mytable51B.Open("area", G_Con_PComBk, 1, 2)
        Mytable52B.Open("district", G_Con_PComBk, 1, 2)
        Mytable70B.Open("taxplan", G_Con_PComBk, 1, 2)
        Mytable80B.Open("target", G_Con_PComBk, 1, 2)
        Mytable81B.Open("targetdetail", G_Con_PComBk, 1, 2)

        Mytable82B.Open("inventory", G_Con_PComBk, 1, 2)
        Mytable83B.Open("inventorydetail", G_Con_PComBk, 1, 2)
        Mytable84B.Open("transit", G_Con_PComBk, 1, 2)
        Mytable85B.Open("transitdetail", G_Con_PComBk, 1, 2)
        Mytable86B.Open("readytodispatch", G_Con_PComBk, 1, 2)
        Mytable87B.Open("readytodispatchdetail", G_Con_PComBk, 1, 2)
        Mytable88B.Open("partyshare", G_Con_PComBk, 1, 2)
        Mytable89B.Open("partysharedetail", G_Con_PComBk, 1, 2)
        Mytable301B.Open("pack", G_Con_PComBk, 1, 2)
        Mytable302B.Open("packdetail", G_Con_PComBk, 1, 2)
        Mytable303B.Open("challan", G_Con_PComBk, 1, 2)
        Mytable304B.Open("challandetail", G_Con_PComBk, 1, 2)
        Mytable305B.Open("sample", G_Con_PComBk, 1, 2)
        Mytable306B.Open("sampledetail", G_Con_PComBk, 1, 2)
        Mytable307B.Open("closing", G_Con_PComBk, 1, 2)
        Mytable308B.Open("sadj", G_Con_PComBk, 1, 2)
        Mytable309B.Open("sadjdetail", G_Con_PComBk, 1, 2)

        Mytable311B.Open("prodcompdetail", G_Con_PComBk, 1, 2)

        Mytable313B.Open("orderdetail", G_Con_PComBk, 1, 2)
        Mytable314B.Open("taxpurchasedetail", G_Con_PComBk, 1, 2)
        Mytable315B.Open("scheme", G_Con_PComBk, 1, 2)
        Mytable317B.Open("discount", G_Con_PComBk, 1, 2)
        Mytable319B.Open("prodstockopening", G_Con_PComBk, 1, 2)

        Mytable321B.Open("adjustvalue", G_Con_PComBk, 1, 2)
        Mytable323B.Open("openingbalance", G_Con_PComBk, 1, 2)      '' This Table Holds Last Year Acc. Opening Balance for Sundry Party and all ledgers
        Mytable325B.Open("purchaseplan", G_Con_PComBk, 1, 2)
        Mytable327B.Open("message", G_Con_PComBk, 1, 2)

        Mytable328B.Open("parameter", G_Con_PComBk, 1, 2)

        Mytable329B.Open("salesreturndetail", G_Con_PComBk, 1, 2)
        Mytable330B.Open("toutreturndetail", G_Con_PComBk, 1, 2)
        Mytable331B.Open("commtt", G_Con_PComBk, 1, 2)
        Mytable332B.Open("commttdetail", G_Con_PComBk, 1, 2)
        Mytable333B.Open("temp1", G_Con_PComBk, 1, 2)
        Mytable334B.Open("temp", G_Con_PComBk, 1, 2)
        Mytable335B.Open("voucherheadadj", G_Con_PComBk, 1, 2)
        Mytable33111B.Open("lrdispatch", G_Con_PComBk, 1, 2)
        Mytable33112B.Open("lrdispatchdetail", G_Con_PComBk, 1, 2)

        Mytable340B.Open("packreturndetail", G_Con_PComBk, 1, 2)
        Mytable341B.Open("BillSeries", G_Con_PComBk, 1, 2)
        Mytable342B.Open("Quotreturndetail", G_Con_PComBk, 1, 2)

        Mytable701B.Open("meeting", G_Con_PComBk, 1, 2)

        mytable888B.Open("journal", G_Con_PComBk, 1, 2)
        Mytable889B.Open("journaldetail", G_Con_PComBk, 1, 2)
        Mytable890B.Open("mjournal", G_Con_PComBk, 1, 2)
        Mytable891B.Open("mjournaldetail", G_Con_PComBk, 1, 2)

        Mytable100B.Open("config", G_Con_PComBk, 1, 2)
        Mytable1000B.Open("company", G_Con_PComBk, 1, 2)
        Mytable1companylistB.Open("CompanyList", G_Con_PComBk, 1, 2)

        Mytable900B.Open("distributionparameter", G_Con_PComBk, 1, 2)
        Mytable901B.Open("distributionpara", G_Con_PComBk, 1, 2)

        Mytable970B.Open("mdi_menu", G_Con_PComBk, 1, 2)
        Mytable980B.Open("reportf6_menu", G_Con_PComBk, 1, 2)
        Mytable990B.Open("reportf7_menu", G_Con_PComBk, 1, 2)

        Mytable1001B.Open("companyorder", G_Con_PComBk, 1, 2)
        Mytable1002B.Open("companyorderdetail", G_Con_PComBk, 1, 2)
        Mytable1003B.Open("companyscheme", G_Con_PComBk, 1, 2)
        Mytable1004B.Open("companyschemedetail", G_Con_PComBk, 1, 2)

        Mytable1101B.Open("transferout", G_Con_PComBk, 1, 2)
        Mytable1102B.Open("transferoutdetail", G_Con_PComBk, 1, 2)
        Mytable1201B.Open("transferin", G_Con_PComBk, 1, 2)
        Mytable1202B.Open("transferindetail", G_Con_PComBk, 1, 2)

        Mytable1300B.Open("debit", G_Con_PComBk, 1, 2)
        Mytable1301B.Open("debitdetail", G_Con_PComBk, 1, 2)

        Mytable1500B.Open("lettermaster", G_Con_PComBk, 1, 2)
        Mytable1600B.Open("letter", G_Con_PComBk, 1, 2)

        Mytable3101B.Open("breakage", G_Con_PComBk, 1, 2)
        Mytable3102B.Open("breakagedetail", G_Con_PComBk, 1, 2)
        Mytable3103B.Open("surplus", G_Con_PComBk, 1, 2)
        Mytable3104B.Open("surplusdetail", G_Con_PComBk, 1, 2)
        Mytable3105B.Open("shortage", G_Con_PComBk, 1, 2)
        Mytable3106B.Open("shortagedetail", G_Con_PComBk, 1, 2)
        Mytable3107B.Open("hold", G_Con_PComBk, 1, 2)
        Mytable3108B.Open("holddetail", G_Con_PComBk, 1, 2)
        Mytable3109B.Open("release", G_Con_PComBk, 1, 2)
        Mytable3110B.Open("releasedetail", G_Con_PComBk, 1, 2)

        Mytable4101B.Open("replacein", G_Con_PComBk, 1, 2)
        Mytable4102B.Open("replaceindetail", G_Con_PComBk, 1, 2)
        ' These two are opened with SELECT statement text instead of a bare table name. ADO
        ' accepts either as the Source and returns the same rows.
        Mytable4103B.Open("select * from replaceout", G_Con_PComBk, 1, 2)
        Mytable4104B.Open("select * from replaceoutdetail", G_Con_PComBk, 1, 2)

        ' This mirrors the previous-year version: make the existing parameter row current, or add
        ' and save a blank one in the backup database.
        If Mytable328B.RecordCount > 0 Then
            Mytable328B.MoveFirst()
        Else
            Mytable328B.AddNew()
            Mytable328B.Update()
        End If
        Exit Sub
ErrorHandler:
        MsgBox(Err.Description)
        Resume Next
    End Sub
    ''' <summary>
    ''' Reads every row of one named table into a new DataTable through the given connection. A
    ''' table with no rows gives an empty DataTable that still has its columns.
    ''' </summary>
    Public Function pmsLoadDataTable(ByVal str As String, ByVal con As OleDb.OleDbConnection) As DataTable
        Dim sql As String
        ' The name is wrapped in brackets, and any "]" inside it is doubled. Example: "a]b"
        ' becomes "select * from [a]]b]", which keeps the name from ending the bracket early.
        sql = "select * from [" + str.Replace("]", "]]") + "]"
        Dim mDa As New OleDb.OleDbDataAdapter(sql, con)
        Dim d As New DataTable
        ' Fill opens the connection itself when it is closed and closes it again afterwards, so
        ' callers may pass either an open or a closed connection.
        mDa.Fill(d)
        ' Only the adapter is disposed here; the connection stays with the caller.
        mDa.Dispose()
        Return d
    End Function

End Module
