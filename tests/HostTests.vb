Imports pmsClosing

''' <summary>The main application opening the tool through clsClosingMain's public entry points.</summary>
Public Class HostTests

    ''' <summary>
    ''' A plain form opened as the calling application. After the tool closes, the checks expect it
    ''' to be the only open form.
    ''' </summary>
    Private ReadOnly host As New Form With {.Text = "Host"}

    Public Sub New()
        FreshData()
        host.Show()
    End Sub

    <Fact>
    Public Sub ClosingProjectShowsTheMainWindowAndItsExitLeavesTheHostOpen()
        Using d As New Dialogs()
            ' Takes the data file path without extension, the second file and the operator name.
            ' It sets LoginOperator and G_Con from these arguments and shows MDIParent1JK.
            Call New clsClosingMain().pmsOpenClosingProject(DataFolder & "\PMS1", DataFolder & "\pmswt1", "CLERK")
            Pump()
            Assert.True(MDIParent1JK.Visible)
            Assert.Equal("CLERK", common.LoginOperator)
            Assert.Contains(DataFolder & "\PMS1.mdb", common.G_Con.ConnectionString)
            Assert.Equal("2027 Closing Tool", MDIParent1JK.lblYear.Text)
            MDIParent1JK.MenuToolStripMenuItem.PerformClick()
            MDIParent1JK.btnExit.PerformClick()
            Pump()
            Assert.True(MDIParent1JK.IsDisposed)
            ' Exit disposes only the tool's window and leaves the host running.
            Assert.Equal({host}, Application.OpenForms.Cast(Of Form).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub CompareShowsThePreviousAndCurrentYearAndCancelLeavesTheHost()
        Using d As New Dialogs()
            ' Also takes the host form. The compare form shows PMS2 as the previous year, PMS1 as
            ' the current one, and each year's start date, without any message.
            Call New clsClosingMain().pmsOpenCompare(DataFolder & "\PMS1", DataFolder & "\pmswt1", "CLERK", host)
            Pump()
            Dim compare As pmsCompare = Application.OpenForms.OfType(Of pmsCompare).Single()
            Assert.Equal(DataFolder & "\PMS2", compare.lbldblocationPrev.Text)
            Assert.Equal(DataFolder & "\PMS1", compare.lbldblocation.Text)
            Assert.Equal("01/04/2024", compare.txtNfinfromyear.Text)
            Assert.Equal("01/04/2025", compare.lblFinfromyear.Text)
            Assert.Empty(d.Texts)
            ' Its Cancel closes it and leaves the host open.
            compare.btnCancel.PerformClick()
            Assert.True(compare.IsDisposed)
            Assert.Equal({host}, Application.OpenForms.Cast(Of Form).ToArray())
        End Using
    End Sub

End Class
