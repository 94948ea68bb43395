Partial Public Class LoginForm1
    ''' <summary>
    ''' Set only when the OK branch accepts the login, so the closing handler can tell that close
    ''' apart from the user dismissing the form.
    ''' </summary>
    Private LoginAccepted As Boolean


    ''' <summary>
    ''' Checks the typed credentials and branches on the returned text. "INVALID" clears both boxes,
    ''' "PWD" clears only the password, and any other value opens the main window and closes this
    ''' form; only the two failure branches reach the mode 2 save at the end.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        On Error Resume Next
        Dim X As String
        X = K_Login_Operator_Accept(Me, MDIParent1JK, UsernameTextBox.Text, PasswordTextBox.Text)
        ' If the credential call raises an error, X stays empty and Err is set. Stopping here
        ' matters because UCase of an empty result would fall into Case Else and be taken as an
        ' accepted login.
        If Err.Number <> 0 Then
            MsgBox(Err.Description)
            Exit Sub
        End If

        ' UCase makes the match case-insensitive, so "pwd" or "Pwd" takes the same branch as
        ' "PWD".
        Select Case UCase(X)

            Case "INVALID"
                MsgBox("Invalid User Name and Password")
                UsernameTextBox.Text = ""
                PasswordTextBox.Text = ""
                UsernameTextBox.Focus()

            Case "PWD"
                MsgBox("Invalid Password")
                PasswordTextBox.Text = ""
                PasswordTextBox.Focus()
            Case Else

                ' Any other result counts as acceptance. LoginAccepted is set before Me.Close
                ' because a Close call from code also reports UserClosing, and FormClosing would
                ' otherwise exit the application.
                MDIParent1JK = New MDIParent1
                MDIParent1JK.TopMost = False
                MDIParent1JK.Show()

                JK_FrmOrgListJK.Close()
                LoginAccepted = True
                Me.Close()
                Exit Sub
        End Select

        ' Runs with whatever the boxes hold after the clearing above; mode 2 writes the checkbox
        ' states only if that name and password match an Operator row.
        JK_SaveAndCheck_AutoCompleteAndAutoSave(2)

    End Sub
    ''' <summary>
    ''' On Error Resume Next lets Application.Exit still run if closing either connection fails.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        On Error Resume Next

        G_Con.Close()

        pmsCon.Close()
        Application.Exit()
    End Sub
    Private Sub LoginForm1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated


    End Sub
    Private Sub LoginForm1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' A close without an accepted login ends the whole application; a close after acceptance
        ' leaves the main window running.
        If e.CloseReason = CloseReason.UserClosing AndAlso Not LoginAccepted Then Application.Exit()

    End Sub
    Private Sub LoginForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Call JK_FrmOrgListJK.Close()
        Call JK_FrmOrgListJK.Dispose()
        ' Dbopen1 runs before mode 1, which reads through G_Con to fill the autocomplete list.
        Call Dbopen1()
        JK_SaveAndCheck_AutoCompleteAndAutoSave(1)
    End Sub
    Private Sub OK_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Enter
        On Error Resume Next
        Me.ActiveControl.Select()
    End Sub
    Private Sub OK_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OK.KeyPress
        On Error Resume Next

        Dim A As Short
        ' The key code is saved before KeyF and written back after it, so KeyF cannot change which
        ' character reaches the button; a code of 0 marks the press as handled.
        A = Asc(e.KeyChar)
        On Error Resume Next

        KeyF(e)
        e.KeyChar = Chr(A)
        If A = 0 Then
            e.Handled = True
        End If

    End Sub
    Private Sub PasswordTextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.Enter
        On Error Resume Next
        PasswordTextBox.SelectAll()
    End Sub
    Private Sub PasswordTextBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.GotFocus

    End Sub
    Private Sub PasswordTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown
        On Error Resume Next
        Keyb(e)
    End Sub
    Private Sub PasswordTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PasswordTextBox.KeyPress
        On Error Resume Next
        KeyF(e)
    End Sub
    Private Sub PasswordTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.TextChanged

        ' Enter triggers OK only while both boxes hold non-blank text; otherwise AcceptButton is
        ' cleared. CancelButton, once set, is never cleared here.
        If Not UsernameTextBox.Text.Trim = "" And Not PasswordTextBox.Text.Trim = "" Then
            Me.AcceptButton = Me.OK
            Me.CancelButton = Me.Cancel
        Else
            Me.AcceptButton = Nothing
        End If
    End Sub
    Private Sub UsernameTextBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.Enter
        On Error Resume Next
        UsernameTextBox.SelectAll()
    End Sub
    Private Sub UsernameTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UsernameTextBox.KeyDown
        On Error Resume Next
        Keyb(e)
        ' Enter in the username box sends a Tab, which moves focus on to the next control.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send(vbTab)
        End If

    End Sub
    Private Sub UsernameTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UsernameTextBox.KeyPress
        On Error Resume Next
        KeyF(e)

    End Sub
    Private Sub UsernameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged
        On Error Resume Next
        ' Every username edit reruns mode 0, which blanks the password and both checkboxes and
        ' then refills them from that name's saved settings, so typing a known name can bring back
        ' its stored password.
        JK_SaveAndCheck_AutoCompleteAndAutoSave()
        If Not UsernameTextBox.Text.Trim = "" And Not PasswordTextBox.Text.Trim = "" Then
            Me.AcceptButton = Me.OK
            Me.CancelButton = Me.Cancel
        Else
            Me.AcceptButton = Nothing
        End If
    End Sub
    Private Sub LoginForm1_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        On Error Resume Next
        PasswordTextBox.Focus()
        ' Focus goes to the password box and then to the username box, so the caret finishes in
        ' the username box.
        UsernameTextBox.Focus()
    End Sub
    ''' <summary>
    ''' A picks the job: 1 loads the autocomplete list and this computer's default user name, 0 (the
    ''' default) reloads the password and checkbox states for the typed name, and 2 writes the
    ''' checkbox states back to the matching operator row. Other values do nothing, and an error in
    ''' any mode is shown in a message box instead of being raised.
    ''' </summary>
    Private Sub JK_SaveAndCheck_AutoCompleteAndAutoSave(Optional ByVal A As Integer = 0)
        On Error GoTo ErrH

        If A = 1 Then

            UsernameTextBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
            UsernameTextBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
            Dim allowedabbreviations As New System.Windows.Forms.AutoCompleteStringCollection
            Dim Rst123 As New ADODB.Recordset
            Rst123 = New ADODB.Recordset
            ' -1 is the value a True flag is compared against, the same value VB's Boolean True
            ' holds when mode 2 writes it.
            Rst123.Open("select UserName from Operator where Autocomplete =-1", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
            ' A static cursor reports RecordCount, so an empty result skips the loop.
            If Rst123.RecordCount > 0 Then
                While Rst123.EOF = False

                    allowedabbreviations.Add(Rst123.Fields(0).Value.ToString)
                    Rst123.MoveNext()
                End While
            End If
            Rst123.Close()
            UsernameTextBox.AutoCompleteCustomSource = allowedabbreviations
            Rst123 = New ADODB.Recordset
            ' Operators are joined to config rows by the numeric value of sno and user, so "007"
            ' matches 7. Only the first returned name is used.
            Rst123.Open("select Operator.UserName from [Operator] inner join [config] on val([Operator].[sno]) = val([config].[user]) where [Operator].[Autocomplete] =-1 and [config].[sysName]='" & My.Computer.Name & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
            If Rst123.RecordCount > 0 Then

                ' Setting Text fires UsernameTextBox_TextChanged, which runs mode 0 for this name.
                UsernameTextBox.Text = Rst123.Fields(0).Value.ToString
            End If
            Rst123.Close()


        End If
        If A = 0 Then
            Dim RstJackByGa As New ADODB.Recordset
            PasswordTextBox.Text = ""
            CheckBox1.Checked = False
            CheckBox2.Checked = False


            ' Single quotes are doubled, so a name like O'Neil stays inside the SQL string
            ' literal.
            RstJackByGa.Open("select * from Operator where Autocomplete =-1 And UserName = '" & Replace(UsernameTextBox.Text, "'", "''") & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
            If RstJackByGa.RecordCount > 0 Then

                CheckBox2.Checked = True

            End If
            RstJackByGa.Close()


            ' A password is filled in only when the operator has Savepassword set and a config row
            ' ties that operator to this computer's name.
            RstJackByGa.Open("select [Operator].[password] from [Operator] inner join [config] on val([Operator].[sno]) = val([config].[user]) where [Operator].[Savepassword] =-1 and [Operator].[UserName] = '" & Replace(UsernameTextBox.Text, "'", "''") & "' and [config].[sysName]='" & Replace(My.Computer.Name, "'", "''") & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
            If RstJackByGa.RecordCount > 0 Then
                PasswordTextBox.Text = RstJackByGa.Fields(0).Value
                CheckBox1.Checked = True


            End If
            RstJackByGa.Close()
        End If
        If A = 2 Then
            Dim RstJackByGa As New ADODB.Recordset
            ' The row must match both the typed password and the name. CheckBox1 is stored as
            ' Savepassword and CheckBox2 as Autocomplete, and modes 0 and 1 later read these.
            RstJackByGa.Open("select * from Operator where password ='" & Replace(PasswordTextBox.Text, "'", "''") & "' and UserName = '" & Replace(UsernameTextBox.Text, "'", "''") & "'", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
            If RstJackByGa.RecordCount > 0 Then
                RstJackByGa.Fields("Savepassword").Value = CheckBox1.Checked
                RstJackByGa.Fields("Autocomplete").Value = CheckBox2.Checked
                RstJackByGa.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                RstJackByGa.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)

            End If

            RstJackByGa.Close()

        End If
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
ErrH:
        MsgBox(Err.Description, MsgBoxStyle.Information)

    End Sub

End Class
