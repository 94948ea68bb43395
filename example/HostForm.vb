''' <summary>
''' The host's part: the main application opens the closing tool through clsClosingMain, on a data
''' file of its own folder (named without extension) and the operator already logged in there.
''' </summary>
Public Class HostForm
    Inherits Form

    Private ReadOnly dataFile As String = Application.StartupPath & "\PMS1"
    Private ReadOnly dataFile2 As String = Application.StartupPath & "\pmswt1"
    Private WithEvents btnClosing As New Button With {.Text = "Closing Tool", .Width = 160, .Top = 10, .Left = 10}
    Private WithEvents btnCompare As New Button With {.Text = "Compare Previous Year", .Width = 160, .Top = 45, .Left = 10}

    Public Sub New()
        Text = "Host application"
        Controls.AddRange({btnClosing, btnCompare})
    End Sub

    Private Sub btnClosing_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClosing.Click
        Dim tool As New pmsClosing.clsClosingMain
        tool.pmsOpenClosingProject(dataFile, dataFile2, "ADMIN")
    End Sub

    Private Sub btnCompare_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCompare.Click
        Dim tool As New pmsClosing.clsClosingMain
        tool.pmsOpenCompare(dataFile, dataFile2, "ADMIN", Me)
    End Sub

    Public Shared Sub Main()
        Application.Run(New HostForm)
    End Sub
End Class
