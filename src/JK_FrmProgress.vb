''' <summary>
''' The small progress window of JK_Modprogress. Cancel only raises the Cancelled flag; the job
''' sees it on its next JK_ReSetProgressbar call and decides itself whether to stop.
''' </summary>
Public Class JK_FrmProgress

    Public Cancelled As Boolean = False

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Cancelled = True
        btnCancel.Enabled = False
        lblMessage.Text = "Cancelling, Please Wait..."
    End Sub
End Class
