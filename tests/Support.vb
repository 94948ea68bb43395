Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports pmsClosing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: fresh sample data in the program's folder, and an answer for each message
''' box (and modal form) the code under test shows, so that no dialog waits for a click.
''' </summary>
Public Module Support

    ''' <summary>The program's folder: where it looks for its data (My.Application.Info.DirectoryPath).</summary>
    Public ReadOnly DataFolder As String = Path.GetDirectoryName(GetType(common).Assembly.Location)

    ''' <summary>A new start of the program on fresh sample data: the files a run made (new years,
    ''' logs, backups) gone.</summary>
    Public Sub FreshData()
        Restart()
        For Each f As String In Directory.GetFiles(DataFolder).Where(Function(x) Regex.IsMatch(x, "\.(mdb|accdb|old|bak|txt|xml|csv)$", RegexOptions.IgnoreCase))
            IO.File.Delete(f)
        Next
        For Each d As String In Directory.GetDirectories(DataFolder).Where(Function(x) Regex.IsMatch(Path.GetFileName(x), "^(P\d{6}(\d{6})?|OPERATION|Operation)$"))
            Directory.Delete(d, True)
        Next
        SampleData.Make(DataFolder)
        Environment.CurrentDirectory = DataFolder
        common.WArea = DataFolder
        common.databaseType = "mdb"
        common.openingSource = 0
    End Sub

    ''' <summary>As a new start of the program: no forms, connections closed, new wizard pages.</summary>
    Public Sub Restart()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Try : common.G_Con.Close() : Catch : End Try
        Try : common.pmsG_con.Close() : Catch : End Try
        Try : pmsCon.Close() : Catch : End Try
        ' The shared recordsets (Dbopen, and the previous year's DbopenP) start anew, as at a start.
        For Each f As FieldInfo In GetType(common).GetFields(BindingFlags.Public Or BindingFlags.Static).Where(Function(x) x.FieldType Is GetType(ADODB.Recordset))
            f.SetValue(Nothing, New ADODB.Recordset)
        Next
        common.Main()
        common.pmsConstr = ""
        common.dtStockverify = New DataTable
        mldLinkTables.fileTaxDB = Nothing
        AutoClosingData.AutoMode = False
    End Sub

    ''' <summary>Opens the sample company PMS1 as the company list and login do.</summary>
    Public Sub OpenCompany(Optional ByVal dataFile As String = "PMS1")
        common.file = DataFolder & "\" & dataFile
        common.File2 = DataFolder & "\" & Replace(UCase(dataFile), "PMS", "pmswt")
        Dbopen1()
    End Sub

    ''' <summary>The rows of a query on a data file of the program's folder, read through the engine.</summary>
    Public Function Query(ByVal dataFile As String, ByVal sql As String) As DataTable
        Dim con As New ADODB.Connection
        con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(DataFolder, dataFile))
        Dim rs As New ADODB.Recordset
        rs.Open(sql, con, ADODB.CursorTypeEnum.adOpenStatic)
        Dim dt As New DataTable
        For i As Integer = 0 To rs.Fields.Count - 1
            dt.Columns.Add(rs.Fields(i).Name, GetType(Object))
        Next
        While Not rs.EOF
            dt.Rows.Add(Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Value).ToArray())
            rs.MoveNext()
        End While
        rs.Close()
        con.Close()
        Return dt
    End Function

    ''' <summary>The rows of a query as "a|b|c" texts, dates as dd/MM/yyyy.</summary>
    Public Function Rows(ByVal dataFile As String, ByVal sql As String) As String()
        Return Query(dataFile, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) If(TypeOf v Is Date, Format(v, "dd/MM/yyyy"), Convert.ToString(v))))).ToArray()
    End Function

    ''' <summary>Runs statements on a data file of the program's folder, through the engine.</summary>
    Public Sub Exec(ByVal dataFile As String, ByVal ParamArray sqls() As String)
        Dim con As New ADODB.Connection
        con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(DataFolder, dataFile))
        For Each sql As String In sqls
            con.Execute(sql)
        Next
        con.Close()
    End Sub

    ''' <summary>Lets pending window messages and timers run for a while.</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 200)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

End Module

''' <summary>
''' Answers the message boxes shown while it lives: each in turn gets the next answer (OK or Yes when
''' none is left) and its text is kept. Another modal form is handed to OnForm, if set.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Public OnForm As Action(Of Form)
    Private ReadOnly answers As Queue(Of DialogResult)
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents timer As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers() As DialogResult)
        Me.answers = New Queue(Of DialogResult)(answers)
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType.Name = "MessageBoxForm" Then
                If seen.Add(f) Then
                    Texts.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    Dim answer As DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
                    If answer = DialogResult.OK AndAlso f.Controls.OfType(Of Button).Any(Function(b) b.DialogResult = DialogResult.Yes) Then answer = DialogResult.Yes
                    f.DialogResult = answer
                End If
            ElseIf f.Modal AndAlso OnForm IsNot Nothing AndAlso seen.Add(f) Then
                OnForm(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
