''' <summary>
''' Gathers the options for an automatic year-end closing run and passes them to the next closing
''' page. On load, ClosingAnalys queries the stock, sale and purchase tables to pre-tick sensible
''' defaults. A "Link With Previous Year" group is then built in code and filled with companies from
''' the shared master list. On Finish, each checkbox state and the checked companies are copied into
''' the shared AutoClosingData fields. The first closing page is then shown and this form closes,
''' while the change handlers keep account-wise closing exclusive with both bill-wise options.
''' </summary>
Public Class newclosingfrm
    Private grpPreviousYear As GroupBox
    Private chkAutoShowAll As CheckBox
    Private lstPreviousCompanies As CheckedListBox
    Private lblPreviousYearInfo As Label

    ''' <summary>
    ''' ToString returns DisplayText so the CheckedListBox shows the readable name, while Value
    ''' carries the packed company record that is later saved to AutoClosingData.
    ''' </summary>
    Private Class AutoPreviousCompanyItem
        Public ReadOnly DisplayText As String
        Public ReadOnly Value As String
        Public Sub New(ByVal text As String, ByVal value As String)
            DisplayText = text
            Me.Value = value
        End Sub
        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>
    ''' The previous-year selection is saved after the flags, so AutoClosingData is complete before
    ''' the next page reads it; an existing pmsClosingPage1 is reused rather than recreated.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        AutoClosingData.AutoMode = True
        AutoClosingData.FullBackup = cbFullBackup.Checked
        AutoClosingData.Reclose = CheckBox1.Checked
        AutoClosingData.BillWiseparty = chkbwoparty.Checked
        AutoClosingData.BillWisesc = chkbwocompany.Checked
        AutoClosingData.AccountWise = chkacwiseclosing.Checked
        AutoClosingData.CurrentStock = chkCurrentstock.Checked
        AutoClosingData.Addofqoqty = chk1.Checked
        AutoClosingData.Delbatzeqty = chk2.Checked
        AutoClosingData.Leavelb = chk2A.Checked
        AutoClosingData.Setqty = chk3.Checked
        AutoClosingData.Setallqty = chk4.Checked
        AutoClosingData.Delallso = chk5.Checked
        SaveAutoPreviousYearSelection()
        If common.pmsClosingPage1 Is Nothing Then
            common.pmsClosingPage1 = New aspmsClosingPage1
        End If

        common.pmsClosingPage1.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' InitializeAutoPreviousYearControls must run before LoadAutoPreviousYearOptions, because the
    ''' loader exits at once while grpPreviousYear is still Nothing.
    ''' </summary>
    Private Sub newclosingfrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClosingAnalys()
        InitializeAutoPreviousYearControls()
        LoadAutoPreviousYearOptions()
        chkCurrentstock.Checked = True
    End Sub


    Private Sub ClosingAnalys()

        Dim rs As New ADODB.Recordset
        ' Any stock row with a negative quantity unticks the current-stock option; with none, it
        ' stays ticked.
        rjstr = "select p.pname, s.*  from stock as s left join product as p on s.pno1=p.pno1 where quantity < 0"
        rs.Open(rjstr, G_Con, 3, 2)
        If rs.RecordCount > 0 Then
            chkCurrentstock.Checked = False
        Else
            chkCurrentstock.Checked = True
        End If
        rs.Close()

        Dim rs1 As New ADODB.Recordset

        ' Only these two project types set a sale query, and the invoice-type column is named
        ' differently in each.
        If asProjectType = "PMSW" Then
            'sale
            rjstr = "select sum(gross) as GrossAmt, sum(paid) as PaidAmt, (sum(gross) - sum(paid)) as Diff from sale where invtype=1 "
        End If
        If asProjectType = "PMSR" Then
            'sale
            rjstr = "select sum(gross) as GrossAmt, sum(paid) as PaidAmt, (sum(gross) - sum(paid)) as Diff from sale where invoicetype=1 "
        End If

        rs1.Open(rjstr, G_Con, 3, 2)
        ' SUM over no matching rows still returns one row, but with a null Diff, so a null means
        ' no type-1 invoices. For example, gross 100 and paid 60 give Diff 40 and tick the box,
        ' and a Diff of 0 also ticks it because only null is tested.
        If rs1.RecordCount > 0 Then
            If Not IsDBNull(rs1.Fields("Diff").Value) Then
                chkbwoparty.Checked = True
            Else
                chkbwoparty.Checked = False
            End If
        Else
            chkbwoparty.Checked = False
        End If
        rs1.Close()

        rs1 = New ADODB.Recordset
        'purchase
        rjstr = "select sum(gross) as GrossAmt, sum(paid) as PaidAmt, (sum(gross) - sum(paid)) as Diff from purchase where InvoiceType=1"
        rs1.Open(rjstr, G_Con, 3, 2)
        If rs1.RecordCount > 0 Then
            If Not IsDBNull(rs1.Fields("Diff").Value) Then
                chkbwocompany.Checked = True
            Else
                chkbwocompany.Checked = False
            End If
        Else
            chkbwocompany.Checked = False
        End If
        rs1.Close()
        ' Account-wise closing is ticked only when neither bill-wise option is. Setting these
        ' Checked values here also raises the handlers below.
        If chkbwoparty.Checked Or chkbwocompany.Checked Then
            chkacwiseclosing.Checked = False
        Else
            chkacwiseclosing.Checked = True
        End If


    End Sub

    Private Sub chkbwocompany_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbwocompany.CheckedChanged
        If chkbwocompany.Checked Then chkacwiseclosing.Checked = False
    End Sub

    Private Sub chkbwoparty_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbwoparty.CheckedChanged
        If chkbwoparty.Checked Then chkacwiseclosing.Checked = False
    End Sub

    ''' <summary>
    ''' Setting the other boxes to False raises their handlers, but those act only when a box
    ''' becomes checked, so the handlers cannot loop.
    ''' </summary>
    Private Sub chkacwiseclosing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkacwiseclosing.CheckedChanged
        If chkacwiseclosing.Checked Then
            chkbwoparty.Checked = False
            chkbwocompany.Checked = False
        End If

    End Sub

    Private Sub InitializeAutoPreviousYearControls()
        ' Guard so that a second call does not add a duplicate group to the form.
        If grpPreviousYear IsNot Nothing Then Exit Sub


        grpPreviousYear = New GroupBox()
        grpPreviousYear.Text = "Link With Previous Year"
        grpPreviousYear.Location = New Point(600, 255)
        grpPreviousYear.Size = New Size(325, 220)
        grpPreviousYear.Font = New Font("Arial", 9.75!, FontStyle.Bold)

        lblPreviousYearInfo = New Label()
        lblPreviousYearInfo.AutoSize = False
        lblPreviousYearInfo.Location = New Point(10, 22)
        lblPreviousYearInfo.Size = New Size(300, 18)
        lblPreviousYearInfo.Font = New Font("Arial", 9.0!, FontStyle.Regular)
        lblPreviousYearInfo.ForeColor = Color.DimGray
        lblPreviousYearInfo.Text = "Select previous companies for automatic linking."

        chkAutoShowAll = New CheckBox()
        chkAutoShowAll.AutoSize = True
        chkAutoShowAll.Location = New Point(10, 45)
        chkAutoShowAll.Text = "Show All"
        chkAutoShowAll.Checked = True
        ' The handler is attached with AddHandler because this checkbox is created at runtime and
        ' cannot use a Handles clause.
        AddHandler chkAutoShowAll.CheckedChanged, AddressOf chkAutoShowAll_CheckedChanged

        lstPreviousCompanies = New CheckedListBox()
        lstPreviousCompanies.CheckOnClick = True
        lstPreviousCompanies.HorizontalScrollbar = True
        lstPreviousCompanies.Location = New Point(10, 70)
        lstPreviousCompanies.Size = New Size(300, 135)
        lstPreviousCompanies.Font = New Font("Arial", 9.0!, FontStyle.Regular)

        grpPreviousYear.Controls.Add(lblPreviousYearInfo)
        grpPreviousYear.Controls.Add(chkAutoShowAll)
        grpPreviousYear.Controls.Add(lstPreviousCompanies)
        Me.Controls.Add(grpPreviousYear)
    End Sub

    Private Sub LoadAutoPreviousYearOptions()
        ' With On Error Resume Next, any failing statement is skipped silently, so a failed open
        ' or query can leave the list empty or partly filled with no message.
        On Error Resume Next
        If grpPreviousYear Is Nothing Then Exit Sub

        lstPreviousCompanies.Items.Clear()

        If G_Con Is Nothing OrElse G_Con.State <> ADODB.ObjectStateEnum.adStateOpen Then
            Dbopen()
        End If

        ' Keeps the last backslash-separated segment of file, so "C:\data\PMS1" gives "PMS1".
        Dim parts() As String = file.Split("\"c)
        Dim currentCompanyDataFile As String = parts(parts.Length - 1).Trim
        currentCompanyDataFile = currentCompanyDataFile.TrimStart("\"c, "/"c)

        If currentCompanyDataFile = "" Then
            lblPreviousYearInfo.Text = "Current company information not found."
            Exit Sub
        End If

        Dim pmsPath As New ADODB.Connection()
        Dim pmsConnection As New ADODB.Connection()
        Dim company As New ADODB.Recordset()
        Dim previousCompanies As New ADODB.Recordset()
        Dim selectedCompanyNos As String = ""
        Dim checkAll As Boolean = False

        ' pmsPath points at the current company's data file, where companylist is read, and
        ' pmsConnection points at "pms", where the master list is read.
        pmsPath.Open(mpReturnDynamicConstr(file, databaseType))
        pmsConnection.Open(mpReturnDynamicConstr("pms", databaseType))

        company.Open("select * from company", G_Con, 3, 2)

        ' The current connection must hold at least one company row; otherwise the section stops
        ' here and closes both connections.
        If company.RecordCount = 0 Then
            lblPreviousYearInfo.Text = "Current company information not found."
            company.Close()
            pmsPath.Close()
            pmsConnection.Close()
            Exit Sub
        End If

        ' Builds a comma list of company numbers in descending order; rows 5 and 3 give "5,3".
        previousCompanies.Open("select * from companylist order by companyno desc", pmsPath, 3, 2)
        If previousCompanies.RecordCount > 0 Then
            checkAll = True
            previousCompanies.MoveFirst()
            Do While Not previousCompanies.EOF
                If selectedCompanyNos = "" Then
                    selectedCompanyNos = previousCompanies.Fields("companyno").Value.ToString()
                Else
                    selectedCompanyNos = selectedCompanyNos & "," & previousCompanies.Fields("companyno").Value.ToString()
                End If
                previousCompanies.MoveNext()
            Loop
        End If
        previousCompanies.Close()

        ' "0" keeps the IN clause valid when companylist has no rows.
        If selectedCompanyNos = "" Then selectedCompanyNos = "0"

        ' master.datafile holds the name with its leading backslash ("\PMS1"). Only the data file
        ' name has its quotes doubled; the company numbers are joined as read from companylist.
        Dim sqlstr As String = "select * from master where datafile='\" & Replace(currentCompanyDataFile, "'", "''") & "' or companyno in (" & selectedCompanyNos & ") order by companyno desc"
        previousCompanies.Open(sqlstr, pmsConnection, 3, 2)

        ' All items start checked when companylist had rows, or when master returns exactly one
        ' company.
        If previousCompanies.RecordCount = 1 Then checkAll = True

        If previousCompanies.RecordCount > 0 Then
            previousCompanies.MoveFirst()
            Do While Not previousCompanies.EOF
                Dim displayText As String = previousCompanies.Fields("name").Value.ToString() & " [" & previousCompanies.Fields("datafile").Value.ToString() & "]"
                ' Value packs companyno, datafile, appstyle and name separated by "|PMS|", for
                ' example "3|PMS|\PMS1|PMS|W|PMS|Name".
                Dim itemValue As String = previousCompanies.Fields("companyno").Value.ToString() & "|PMS|" & previousCompanies.Fields("datafile").Value.ToString() & "|PMS|" & previousCompanies.Fields("appstyle").Value.ToString() & "|PMS|" & previousCompanies.Fields("name").Value.ToString()

                lstPreviousCompanies.Items.Add(New AutoPreviousCompanyItem(displayText, itemValue))

                lstPreviousCompanies.SetItemChecked(lstPreviousCompanies.Items.Count - 1, checkAll)
                previousCompanies.MoveNext()
            Loop
            lblPreviousYearInfo.Text = "Select previous companies for automatic linking."
        Else
            lblPreviousYearInfo.Text = "No previous company found for automatic linking."
        End If

        previousCompanies.Close()
        company.Close()
        pmsPath.Close()
        pmsConnection.Close()
        ' Setting this box raises chkAutoShowAll_CheckedChanged, which applies the same state to
        ' every item again.
        chkAutoShowAll.Checked = checkAll
    End Sub

    ''' <summary>
    ''' Checks or unchecks every list item to match Show All; a user's individual ticks are
    ''' overwritten each time it toggles.
    ''' </summary>
    Private Sub chkAutoShowAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If lstPreviousCompanies Is Nothing Then Exit Sub
        Dim i As Integer
        For i = 0 To lstPreviousCompanies.Items.Count - 1
            lstPreviousCompanies.SetItemChecked(i, chkAutoShowAll.Checked)
        Next
    End Sub

    Private Sub SaveAutoPreviousYearSelection()
        ' The shared values are reset first, so if the list was never built, auto-linking is left
        ' off with an empty company list.
        AutoClosingData.AutoLinkedCompanies.Clear()
        AutoClosingData.AutoShowAllCompanies = False
        AutoClosingData.Linkwithpy = False

        If lstPreviousCompanies Is Nothing Then Exit Sub

        AutoClosingData.AutoShowAllCompanies = chkAutoShowAll.Checked

        For Each itemObj As Object In lstPreviousCompanies.CheckedItems
            Dim item As AutoPreviousCompanyItem = TryCast(itemObj, AutoPreviousCompanyItem)
            If item IsNot Nothing Then
                AutoClosingData.AutoLinkedCompanies.Add(item.Value)
            End If
        Next

        ' Linking is turned on when Show All is ticked, even if no item is checked, or when at
        ' least one company was checked.
        AutoClosingData.Linkwithpy = AutoClosingData.AutoShowAllCompanies OrElse AutoClosingData.AutoLinkedCompanies.Count > 0
    End Sub
End Class
