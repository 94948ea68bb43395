' Shows the firm's details with the current and next financial year before a year-end closing, and
' sets the closing options. The load handler first builds the connection string and opens the
' data. It then fills the labels from the record Mytable1000 is on, looking up the state name in
' StateMaster by code, and marks the run as a reclosing when the closing field is true. After
' calling ClosingAnalys it ticks current stock by default. In auto mode it copies the four option
' flags from AutoClosingData and raises btnNext's Click in code.
Partial Public Class aspmsClosingPage3
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkCurrentstock As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkbwoparty As System.Windows.Forms.CheckBox
    Friend WithEvents chkbwocompany As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkacwiseclosing As System.Windows.Forms.CheckBox
    Friend WithEvents txtNfintoyear As System.Windows.Forms.Label
    Friend WithEvents txtNfinfromyear As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblFintoyear As System.Windows.Forms.Label
    Friend WithEvents lblFinfromyear As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblNewbranch As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lbldblocation As System.Windows.Forms.Label
    Friend WithEvents lblfirmname As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblgstin As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lbllicno As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These four members are Public, unlike the other controls, so code outside this form can
    ''' reach them directly.
    ''' </summary>
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents lblProg As System.Windows.Forms.Label
    Public WithEvents pbar As System.Windows.Forms.ProgressBar

    Private Sub pmsClosingPage3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any statement that raises an error is skipped and the next one runs, so a failed open or
        ' lookup leaves the affected labels at their designer text rather than stopping the load.
        On Error Resume Next

        ' The connection string is rebuilt from file and the database type on every load, before
        ' Dbopen is called.
        common.PreConstr = common.mpReturnDynamicConstr(file, common.databaseType)

        Dbopen()

        ' Only the record Mytable1000 is positioned on is read; with no records, every detail
        ' label is blanked in the Else branch.
        If Mytable1000.RecordCount > 0 Then
            lblfirmname.Text = Mytable1000.Fields("name").Value
            lblFinfromyear.Text = Format(Mytable1000.Fields("yearfrom").Value, "dd/MM/yyyy")
            lblFintoyear.Text = Format(Mytable1000.Fields("yearto").Value, "dd/MM/yyyy")
            ' The next year starts one day after the current year's end, so a year ending on the
            ' last day of a month gives a next start on the first of the following month.
            txtNfinfromyear.Text = Format(DateAdd("d", 1, Mytable1000.Fields("yearto").Value), "dd/MM/yyyy")
            ' The next year ends twelve months after the current end; DateAdd clamps to month end,
            ' so an end of 29 February becomes 28 February.
            txtNfintoyear.Text = Format(DateAdd("M", 12, Mytable1000.Fields("yearto").Value), "dd/MM/yyyy")
            If Not (IsDBNull(Mytable1000.Fields("bstno").Value)) Then
                lblgstin.Text = Mytable1000.Fields("bstno").Value
            Else
                lblgstin.Text = ""
            End If
            Dim RsTemp As New ADODB.Recordset
            If Not (IsDBNull(Mytable1000.Fields("statecode").Value)) Then
                ' Single quotes in the state code are doubled so the value stays inside the SQL
                ' string literal.
                rjstr = "select * from StateMaster where StateCode='" & Replace(CStr(Mytable1000.Fields("statecode").Value), "'", "''") & "'"
                ' Cursor type 3 is a static cursor, which gives a real RecordCount for the check
                ' below; lock type 2 is pessimistic.
                RsTemp.Open(rjstr, G_Con, 3, 2)
                If RsTemp.RecordCount > 0 Then
                    lblstate.Text = RsTemp.Fields("StateName").Value.ToString
                Else
                    lblstate.Text = ""
                End If
                RsTemp.Close()
            Else
                lblstate.Text = ""
            End If
        Else
            ' No record means there is no firm to show, so every detail label is emptied.
            lblfirmname.Text = ""
            lblFinfromyear.Text = ""
            lblFintoyear.Text = ""
            txtNfinfromyear.Text = ""
            txtNfintoyear.Text = ""
            lbllicno.Text = ""
            lblgstin.Text = ""
            lblstate.Text = ""
        End If

        ' These two labels are set from licNo and file whatever the record count, so the clearing
        ' of lbllicno above is always overwritten.
        lbllicno.Text = licNo
        lbldblocation.Text = file

        ' The EOF check keeps the field read off an empty recordset. A null closing value leaves
        ' both labels at their designer visibility.
        If Not Mytable1000.EOF AndAlso Not IsDBNull(Mytable1000.Fields("closing").Value) Then
            If Mytable1000.Fields("closing").Value = True Then
                Label27.Visible = True
                lblNewbranch.Visible = True
                ' A true closing flag means this year has been closed before, so the run is shown
                ' as a reclosing.
                lblNewbranch.Text = "Financial Year Reclosing."
            Else
                Label27.Visible = False
                lblNewbranch.Visible = False
            End If
        End If

        ' ClosingAnalys runs after the labels are filled and before the option boxes are set.
        ClosingAnalys()
        'make it base on programer option
        chkCurrentstock.Checked = True
        ' Auto mode overrides the current-stock default with the stored flag. It then raises the
        ' button's Click so the process continues without user input.
        If AutoClosingData.AutoMode Then
            chkbwoparty.Checked = AutoClosingData.BillWiseparty
            chkbwocompany.Checked = AutoClosingData.BillWisesc
            chkacwiseclosing.Checked = AutoClosingData.AccountWise
            chkCurrentstock.Checked = AutoClosingData.CurrentStock
            btnNext.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' This method is empty and has no Handles clause, so the PerformClick in the load handler does
    ''' not reach it.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    ''' <summary>
    ''' Empty and not bound to any event by a Handles clause, like the MouseLeave method below.
    ''' </summary>
    Private Sub btnNext_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnNext_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

End Class
