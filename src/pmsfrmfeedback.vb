''' <summary>
''' Manual-mode page after the verification page's Finish. It asks for the user's word on the
''' closing, adds it (or "No Thanks") to the closing log text dmFileContent, and moves on to the
''' thank-you page, whose Finish writes that log and ends the program.
''' </summary>
Public Class pmsfrmfeedback

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        AutoClosingData.submit = True
        AutoClosingData.Nothanks = False
        dmFileContent = dmFileContent & vbNewLine & "-----------------------------< Feedback >-------------------------------" & vbNewLine & txtFeedback.Text.Trim
        dmShowThankYou()
    End Sub

    Private Sub btnNothanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNothanks.Click
        AutoClosingData.submit = False
        AutoClosingData.Nothanks = True
        dmFileContent = dmFileContent & vbNewLine & "-----------------------------< Feedback >-------------------------------" & vbNewLine & "No Thanks"
        dmShowThankYou()
    End Sub

    ''' <summary>
    ''' Closes this page and shows the thank-you page, as the verification page does, outside any
    ''' modal loop: under Mono a modal loop takes the thank-you page's Application.Exit for itself.
    ''' </summary>
    Private Sub dmShowThankYou()
        Me.Close()
        Dim frm As New pmsThankupage
        frm.Owner = MDIParent1JK
        frm.Show()
    End Sub
End Class
