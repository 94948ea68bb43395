Imports ADODB
Imports System.Data.OleDb
''' <summary>
''' First wizard page. Load shows the firm and the years and sets what the later pages read: the
''' start time, the resume log (getoldMdbTemp, fileRead), hasGrossfield and the closing log's
''' header. Next applies the ticked options to the current data file and shows page 2.
''' </summary>
Public Class aspmsClosingPage1

    Private Sub pmsClosingPage1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' As on page 3, a failing step is skipped and a label keeps its designer text.
        On Error Resume Next

        Dbopen()

        stTime = Format(Now, "hhmmtt")
        backupcomplite = 0

        ' file is the data file's path without extension, so the resume log sits beside the data
        ' file, e.g. C:\PMS\pms1_CLOSINGLOG.txt. A log left by an unfinished run holds the fields
        ' "1:PMS:2:PMS:3-\pms2", so fileRead(2) names the new file page 3 made.
        getoldMdbTemp = file
        fileRead = New String() {}
        If System.IO.File.Exists(getoldMdbTemp & "_CLOSINGLOG.txt") Then
            fileRead = Split(My.Computer.FileSystem.ReadAllText(getoldMdbTemp & "_CLOSINGLOG.txt"), ":PMS:")
        End If
        ClosingFlag = "1"

        hasGrossfield = checkField("openingbalance", "GROSS", G_Con)

        lblfirmname.Text = ""
        lblFinfromyear.Text = ""
        lblFintoyear.Text = ""
        txtNfinfromyear.Text = ""
        txtNfintoyear.Text = ""
        lblgstin.Text = ""
        lblstate.Text = ""
        If Mytable1000.RecordCount > 0 Then
            lblfirmname.Text = Mytable1000.Fields("name").Value
            lblFinfromyear.Text = Format(Mytable1000.Fields("yearfrom").Value, "dd/MM/yyyy")
            lblFintoyear.Text = Format(Mytable1000.Fields("yearto").Value, "dd/MM/yyyy")
            ' The same next year as page 3 shows: the day after yearto to twelve months after it.
            txtNfinfromyear.Text = Format(DateAdd("d", 1, Mytable1000.Fields("yearto").Value), "dd/MM/yyyy")
            txtNfintoyear.Text = Format(DateAdd("M", 12, Mytable1000.Fields("yearto").Value), "dd/MM/yyyy")
            If Not IsDBNull(Mytable1000.Fields("bstno").Value) Then lblgstin.Text = Mytable1000.Fields("bstno").Value
            If Not IsDBNull(Mytable1000.Fields("statecode").Value) Then
                Dim rsState As New ADODB.Recordset
                Dim cmdState As New ADODB.Command
                cmdState.ActiveConnection = G_Con
                cmdState.CommandText = "select StateName from StateMaster where StateCode=?"
                cmdState.CommandType = CommandTypeEnum.adCmdText
                cmdState.Parameters.Append(cmdState.CreateParameter("statecode", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(CStr(Mytable1000.Fields("statecode").Value))), CStr(Mytable1000.Fields("statecode").Value)))
                rsState.Open(cmdState, , 3, 2)
                If rsState.RecordCount > 0 Then lblstate.Text = rsState.Fields("StateName").Value.ToString
                rsState.Close()
            End If
            If Not IsDBNull(Mytable1000.Fields("closing").Value) Then
                If Mytable1000.Fields("closing").Value = True Then
                    Label27.Visible = True
                    lblNewbranch.Visible = True
                    lblNewbranch.Text = "Financial Year Closed."
                End If
            End If
        End If
        lbllicno.Text = licNo
        lbldblocation.Text = file

        dmFileContent = "------------------------------------------------------------------------" & vbNewLine & _
                        "------------------------< Financial Year Closing >----------------------" & vbNewLine & _
                        "------------------------------------------------------------------------" & vbNewLine & _
                        "Date : " & Format(Now, "dd/MM/yyyy hh:mm:ss tt") & vbNewLine & _
                        "Lic No : " & licNo & vbNewLine & _
                        "Firm : " & lblfirmname.Text & vbNewLine & _
                        "Financial Year : " & lblFinfromyear.Text & " To " & lblFintoyear.Text & vbNewLine & _
                        "New Financial Year : " & txtNfinfromyear.Text & " To " & txtNfintoyear.Text & vbNewLine & _
                        "Datafile : " & file

        If AutoClosingData.AutoMode Then
            CheckBox1.Checked = AutoClosingData.Reclose
            chk1.Checked = AutoClosingData.Addofqoqty
            chk2.Checked = AutoClosingData.Delbatzeqty
            chk2A.Checked = AutoClosingData.Leavelb
            chk3.Checked = AutoClosingData.Setqty
            chk4.Checked = AutoClosingData.Setallqty
            chk5.Checked = AutoClosingData.Delallso
            ' Clicked once the page is shown, as pmsThankupage does.
            Me.BeginInvoke(New MethodInvoker(AddressOf btnNext.PerformClick))
        End If
    End Sub

    ''' <summary>
    ''' Runs one statement with its values as parameters on the current data file.
    ''' </summary>
    Private Sub ExecuteOnCurrentFile(ByVal oCon As OleDbConnection, ByVal sql As String, ByVal ParamArray values() As Object)
        Dim oComm As New OleDbCommand(sql, oCon)
        For Each v As Object In values
            oComm.Parameters.AddWithValue("?", v)
        Next
        oComm.ExecuteNonQuery()
        oComm.Dispose()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If chkRearrange.Checked Then
            lblProg.Text = "Re-Arrange Processing..."
            lblProg.Update()
            CopyDb()
        End If

        ' A year marked closed stops page 3's run at once; Reclose clears the mark so the run goes
        ' ahead.
        If CheckBox1.Checked And Mytable1000.RecordCount > 0 Then
            Mytable1000.Fields("closing").Value = False
            Mytable1000.Update()
        End If

        If chk1.Checked Or chk2.Checked Or chk3.Checked Or chk4.Checked Or chk5.Checked Then
            lblProg.Text = "Updating and Cleaning Of Current Database..."
            lblProg.Update()
            Dim oCon As New OleDbConnection(G_Con.ConnectionString)
            oCon.Open()
            If chk1.Checked Then
                ExecuteOnCurrentFile(oCon, "update prodstockopening set quantity = quantity + quantityfree, quantityfree = 0 where quantityfree <> 0")
            End If
            If chk3.Checked Then
                ExecuteOnCurrentFile(oCon, "update stock set quantity = 0 where quantity < 0")
            End If
            If chk4.Checked Then
                ExecuteOnCurrentFile(oCon, "update stock set quantity = 0")
            End If
            ' Batches are deleted after 3 and 4, so a quantity they set to 0 goes too.
            If chk2.Checked Then
                If chk2A.Checked Then
                    ' A batch of quantity 0 stays when it is its product's last one: every other
                    ' batch of the product is 0 too and has a lower batch number.
                    ExecuteOnCurrentFile(oCon, "delete from stock where quantity = 0 and exists (select t.pno1 from stock as t where t.pno1 = stock.pno1 and (t.quantity <> 0 or t.batchno > stock.batchno))")
                Else
                    ExecuteOnCurrentFile(oCon, "delete from stock where quantity = 0")
                End If
            End If
            If chk5.Checked Then
                ExecuteOnCurrentFile(oCon, "delete from stock")
                ExecuteOnCurrentFile(oCon, "delete from prodstockopening")
            End If

            ' MDIParent1 and page 5 read this row: FieldValue1 = 1 says the cleaning ran,
            ' FiledValue2 = 1 that the free quantity is in the opening quantity.
            ExecuteOnCurrentFile(oCon, "delete from parameter2 where FieldName1 = 'CLOSINGMAINTANANCE'")
            ExecuteOnCurrentFile(oCon, "insert into parameter2 (FieldName1, FieldValue1, FiledValue2) values ('CLOSINGMAINTANANCE', 1, ?)", IIf(chk1.Checked, 1, 0))
            oCon.Close()
            lblProg.Text = ""
        End If

        Me.Hide()
        If pmsClosingPage2 Is Nothing OrElse pmsClosingPage2.IsDisposed Then pmsClosingPage2 = New aspmsClosingPage2
        pmsClosingPage2.Show()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
