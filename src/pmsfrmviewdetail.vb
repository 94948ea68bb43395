''' <summary>
''' Record view of the verification page. The caller sets the title (lbl), fills and colours the
''' grid (dg), sets the count (lbltotal) and the width, then shows it as a dialog.
''' </summary>
Public Class pmsfrmviewdetail

    Public Sub New()
        InitializeComponent()
        ' Mono's grid binds its rows again when its handle is created, dropping the cell colours
        ' the caller sets before ShowDialog. Creating the handle now keeps the rows it colours.
        Dim hdg As IntPtr = dg.Handle
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
