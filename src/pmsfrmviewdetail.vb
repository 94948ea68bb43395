''' <summary>
''' Record view of the verification page. The caller sets the title (lbl), fills and colours the
''' grid (dg), sets the count (lbltotal) and the width, then shows it as a dialog.
''' </summary>
Public Class pmsfrmviewdetail

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
