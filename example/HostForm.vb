''' <summary>
''' The host's part: the main application opens the closing tool through clsClosingMain, on a data
''' file of its own folder (given without extension) and the operator already logged in there.
''' </summary>
Public Class HostForm
    Inherits Form

    Private ReadOnly dataFile As String = Application.StartupPath & "\PMS1"
    Private ReadOnly dataFile2 As String = Application.StartupPath & "\pmswt1"

    Public Sub New()
        Text = "Host application"
        Dim btnClosing As New Button With {.Text = "Closing Tool", .Width = 160, .Top = 10, .Left = 10}
        Dim btnCompare As New Button With {.Text = "Compare Previous Year", .Width = 160, .Top = 45, .Left = 10}
        AddHandler btnClosing.Click, Sub() Call New pmsClosing.clsClosingMain().pmsOpenClosingProject(dataFile, dataFile2, "ADMIN")
        AddHandler btnCompare.Click, Sub() Call New pmsClosing.clsClosingMain().pmsOpenCompare(dataFile, dataFile2, "ADMIN", Me)
        Controls.AddRange({btnClosing, btnCompare})
    End Sub

    Public Shared Sub Main()
        Application.Run(New HostForm)
    End Sub
End Class
