' Sets the closing checklist's checkboxes from database queries and writes a closing log when the
' form is cancelled. ClosingAnalys runs one query for stock, then one for sales and one for
' purchases, each through the shared rjstr string and G_Con connection. Its last step reads the
' two checkboxes set by the sales and purchase checks, so those two checks must run first. The
' cancel handler adds a closing marker to the accumulated dmFileContent log text, saves it to a
' timestamped file and closes the form.
Imports ADODB
Partial Public Class aspmsClosingPage3
    Inherits System.Windows.Forms.Form

    Private Sub ClosingAnalys()
        Dim rdorecordclose As New ADODB.Recordset
        ' Any stock row with a negative quantity leaves the current-stock box unchecked.
        rjstr = "select p.pname, s.*  from stock as s left join product as p on s.pno1=p.pno1 where quantity < 0"
        rdorecordclose.Open(rjstr, G_Con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rdorecordclose.RecordCount > 0 Then
            chkCurrentstock.Checked = False
        Else
            chkCurrentstock.Checked = True
        End If
        rdorecordclose.Close()

        Dim rdorecorlastpartyclose As New Recordset
        ' The two project types differ only in the invoice-type column name, invtype or
        ' invoicetype.
        If asProjectType = "PMSW" Then
            rjstr = "select sum(gross) as GrossAmt, sum(paid) as PaidAmt, (sum(gross) - sum(paid)) as Diff from sale where invtype=1 "
        End If
        If asProjectType = "PMSR" Then
            rjstr = "select sum(gross) as GrossAmt, sum(paid) as PaidAmt, (sum(gross) - sum(paid)) as Diff from sale where invoicetype=1 "
        End If
        rdorecorlastpartyclose.Open(rjstr, G_Con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rdorecorlastpartyclose.RecordCount > 0 Then
            ' SUM over no matching rows yields NULL, so a non-null Diff means at least one sale
            ' with invoice type 1 exists.
            If IsDBNull(rdorecorlastpartyclose.Fields("Diff").Value) = False Then
                chkbwoparty.Checked = True
            Else
                chkbwoparty.Checked = False
            End If
        Else
            chkbwoparty.Checked = False
        End If
        rdorecorlastpartyclose.Close()
        ' A fresh Recordset is made before the purchase query reuses the variable.
        rdorecorlastpartyclose = New Recordset
        rjstr = "select sum(gross) as GrossAmt, sum(paid) as PaidAmt, (sum(gross) - sum(paid)) as Diff from purchase where InvoiceType=1"
        rdorecorlastpartyclose.Open(rjstr, G_Con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rdorecorlastpartyclose.RecordCount > 0 Then
            If IsDBNull(rdorecorlastpartyclose.Fields("Diff").Value) = False Then
                chkbwocompany.Checked = True
            Else
                chkbwocompany.Checked = False
            End If
        Else
            chkbwocompany.Checked = False
        End If
        rdorecorlastpartyclose.Close()
        ' Account-wise closing is checked only when neither the party nor the company box is
        ' checked.
        If chkbwoparty.Checked = True Or chkbwocompany.Checked = True Then
            chkacwiseclosing.Checked = False
        Else
            chkacwiseclosing.Checked = True
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Panel5_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' With this statement, a failed log write still lets the form close.
        On Error Resume Next
        dmFileContent += vbNewLine + "------------------------------------------------------------------------Close"
        ' Passing False replaces any file of the same name. The stamp carries minutes and a 24-hour
        ' hour, so only closes within the same second share one name.
        My.Computer.FileSystem.WriteAllText(pmsFileName & Newmdb & "_CLOSINGLOG_" & Format(Now, "ddMMyyyyHHmmss") & ".txt", dmFileContent, False)
        Me.Close()
    End Sub

End Class
