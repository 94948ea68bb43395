Imports pmsClosing

''' <summary>
''' Fin Year Closing (Automatic) on the sample company PMS1 (2025-26): newclosingfrm's choices, then
''' pages 1, 2 and 3, the verification page and the thank-you page go on by themselves to the end
''' of the program (Application.Exit, openingSource 0).
''' </summary>
Public Class AutoClosingTests

    Public Sub New()
        FreshData()
    End Sub

    ''' <summary>The main window's automatic button, as the user reaches it.</summary>
    Private Function OpenAutomatic() As newclosingfrm
        OpenCompany("PMS1")
        MDIParent1JK = New MDIParent1
        MDIParent1JK.Show()
        MDIParent1JK.MenuToolStripMenuItem.PerformClick()
        MDIParent1JK.Button2.PerformClick()
        Return Application.OpenForms.OfType(Of newclosingfrm).Single()
    End Function

    Private Function PreviousCompanies(ByVal frm As newclosingfrm) As CheckedListBox
        Return frm.Controls.OfType(Of GroupBox).SelectMany(Function(g) g.Controls.OfType(Of CheckedListBox)).Single()
    End Function

    ''' <summary>Finish, then no click until the program has ended (every form closed).</summary>
    Private Sub FinishAndWait(ByVal frm As newclosingfrm, ByVal d As Dialogs)
        frm.btnFinish.PerformClick()
        Dim until As Date = Now.AddSeconds(60)
        Do While Application.OpenForms.Cast(Of Form).Any(Function(f) Not f.IsDisposed) AndAlso Now < until
            Pump(100)
        Loop
        Assert.Empty(d.Texts)
        Assert.All(Application.OpenForms.Cast(Of Form), Sub(f) Assert.True(f.IsDisposed, f.Name))
    End Sub

    <Fact>
    Public Sub UnattendedRunGoesFromTheFormToTheEndOfTheProgram()
        Using d As New Dialogs()
            Dim frm As newclosingfrm = OpenAutomatic()
            ' The current company (found by master's "\PMS1") and the one of PMS1's companylist.
            Dim list As CheckedListBox = PreviousCompanies(frm)
            Assert.Equal({"Sample Pharma (25-26) [\PMS1]", "Sample Pharma (24-25) [\PMS2]"}, list.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
            Assert.Equal(2, list.CheckedItems.Count)
            list.SetItemChecked(1, False)
            FinishAndWait(frm, d)
        End Using
        Assert.Equal({"Sample Pharma (26-27)|\PMS3|True"}, Rows("pms.mdb", "select name, datafile, DefaultCompany from master where companyno = 3"))
        Assert.Equal({"True"}, Rows("PMS1.mdb", "select closing from company"))
        Assert.Equal({"Sample Pharma (26-27)|01/04/2026|31/03/2027|False|\PMS1"}, Rows("pms3.mdb", "select companyinfo, yearfrom, yearto, closing, OldDataFile from company"))
        Assert.Equal({"2"}, Rows("pms3.mdb", "select companyno from companylist"))
        ' The backup of the data file, and the full backup beside it.
        Dim backup As String = Rows("pms3.mdb", "select BAckupPath from company")(0).Replace("\", "/")
        Assert.True(IO.File.Exists(Path.Combine(backup, "PMS1.mdb")), backup)
        Assert.NotEmpty(Directory.GetDirectories(DataFolder, "P" & Format(Now, "ddMMyy")))
        ' The logs: the resume log gone, the closing log written through to the thank-you page.
        Assert.False(IO.File.Exists(Path.Combine(DataFolder, "PMS1_CLOSINGLOG.txt")))
        Dim log As String = IO.File.ReadAllText(Directory.GetFiles(DataFolder, "pms3_CLOSINGLOG_*.txt").Single())
        Assert.Contains("New Datebase : \pms3", log)
        Assert.Contains("< Thank You ! >", log)
    End Sub

    <Fact>
    Public Sub StoredChoicesReachEachPage()
        ' A year already closed, with a negative batch.
        Dim con As New ADODB.Connection
        con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(DataFolder, "PMS1.mdb"))
        con.Execute("update company set closing = true")
        con.Execute("update stock set quantity = -5 where batchno = 'PC101'")
        con.Close()
        Using d As New Dialogs()
            Dim frm As newclosingfrm = OpenAutomatic()
            frm.CheckBox1.Checked = True
            frm.chk3.Checked = True
            frm.cbFullBackup.Checked = False
            frm.chkCurrentstock.Checked = False
            frm.chkbwoparty.Checked = True
            Assert.False(frm.chkacwiseclosing.Checked)
            ' Show All unticks every company: no link.
            Dim show As CheckBox = frm.Controls.OfType(Of GroupBox).SelectMany(Function(g) g.Controls.OfType(Of CheckBox)).Single()
            show.Checked = False
            Assert.Empty(PreviousCompanies(frm).CheckedItems)
            FinishAndWait(frm, d)
        End Using
        ' Page 1: Reclose let the run go on; option 3 set the negative batch to 0 in PMS1.
        Assert.True(pmsClosingPage1.CheckBox1.Checked AndAlso pmsClosingPage1.chk3.Checked AndAlso Not pmsClosingPage1.chk1.Checked)
        Assert.Equal({"0"}, Rows("PMS1.mdb", "select quantity from stock where batchno = 'PC101'"))
        Assert.Equal({"1|0"}, Rows("PMS1.mdb", "select FieldValue1, FiledValue2 from parameter2 where FieldName1 = 'CLOSINGMAINTANANCE'"))
        ' Page 2: the data file only.
        Assert.False(pmsClosingPage2.cbFullBackup.Checked)
        Assert.Empty(Directory.GetDirectories(DataFolder, "P" & Format(Now, "ddMMyy")))
        ' Page 3: party bill-wise, stock recomputed.
        Assert.Equal({"0|PMS|1|PMS|0|PMS|0|PMS|"}, Rows("pms3.mdb", "select FiledValue2 from parameter2 where FieldName1 = 'CLOSINGSETTINGLOG'"))
        Assert.True(IO.File.Exists(Path.Combine(DataFolder, "pms3_OPENINGSTATEMENT_CLOSING.xml")))
        Assert.Empty(Rows("pms3.mdb", "select companyno from companylist"))
    End Sub

End Class
