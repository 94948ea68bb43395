' Stand-in for the Access database engine (Jet 4.0 / ACE 12) under ADODB, ADOX and OleDb: each
' Access file is one SQLite file (Mono.Data.Sqlite) at the path the connection string's Data
' Source names. SQL goes through JetSql.Translate (stubs/Jet/JetSql.vb); linked tables are rows of
' MSysLinks(Name, Database, ForeignName), whose files are attached on open.
Imports System.IO
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite
Imports pmsClosing

Namespace Global.JetStandIn

    ''' <summary>The rows and column facts of one query, read to the end.</summary>
    Friend NotInheritable Class JetResult
        Public Names As New List(Of String)
        Public DeclTypes As New List(Of String)
        Public BaseTables As New List(Of String)
        Public BaseColumns As New List(Of String)
        Public Rows As New List(Of Object())
    End Class

    ''' <summary>One open Access file: an SQLite connection and the files attached to it.</summary>
    Friend NotInheritable Class JetDb
        Private Shared functionsRegistered As Boolean
        Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2})?$")

        Public ReadOnly Cn As SqliteConnection
        Public ReadOnly FilePath As String
        Private ReadOnly attached As New Dictionary(Of String, String)

        Private Sub New(ByVal path As String)
            FilePath = path
            If Not functionsRegistered Then
                JetSql.RegisterFunctions()
                functionsRegistered = True
            End If
            Cn = New SqliteConnection("Data Source=" & path & ";Version=3;FailIfMissing=True")
            Cn.Open()
            RunPlain("PRAGMA busy_timeout=10000")
            RunPlain("PRAGMA synchronous=OFF")
            AttachLinks()
        End Sub

        ''' <summary>Opens the file a connection string names, with Jet's errors for a missing or impossible file.</summary>
        Public Shared Function Open(ByVal connectionString As String) As JetDb
            Dim ds As String = DataSource(connectionString)
            Return New JetDb(FindFile(ds))
        End Function

        Public Sub Close()
            Cn.Close()
            Cn.Dispose()
        End Sub

        ''' <summary>The Data Source part of a connection string.</summary>
        Public Shared Function DataSource(ByVal connectionString As String) As String
            For Each part As String In If(connectionString, "").Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso part.Substring(0, eq).Trim.Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return part.Substring(eq + 1).Trim.Trim(""""c)
                End If
            Next
            Return ""
        End Function

        ''' <summary>The existing file a Jet path names (\ as /, each part matched without regard to
        ''' case). A relative path is taken from the current folder, else from the program's folder
        ''' (on the users' machines the program starts in its own folder).</summary>
        Public Shared Function FindFile(ByVal jetPath As String) As String
            Dim p As String = If(jetPath, "").Trim.Replace("\", "/")
            If p = "" OrElse p.EndsWith("/") OrElse p.IndexOfAny("<>""|*?".ToCharArray) >= 0 OrElse p.Any(Function(c) AscW(c) < 32) Then
                Throw JetError("Not a valid file name.")
            End If
            If p.StartsWith("/") Then Return FindFrom("/", p, jetPath)
            Try
                Return FindFrom(Directory.GetCurrentDirectory(), p, jetPath)
            Catch ex As Exception
                Return FindFrom(AppDomain.CurrentDomain.BaseDirectory, p, jetPath)
            End Try
        End Function

        Private Shared Function FindFrom(ByVal cur As String, ByVal p As String, ByVal jetPath As String) As String
            For Each part As String In p.Split("/"c)
                If part = "" OrElse part = "." Then Continue For
                Dim nxt As String = Path.Combine(cur, part)
                If part <> ".." AndAlso Not File.Exists(nxt) AndAlso Not Directory.Exists(nxt) Then
                    nxt = Nothing
                    If Directory.Exists(cur) Then
                        For Each entry As String In Directory.GetFileSystemEntries(cur)
                            If String.Equals(Path.GetFileName(entry), part, StringComparison.OrdinalIgnoreCase) Then
                                nxt = entry
                                Exit For
                            End If
                        Next
                    End If
                    If nxt Is Nothing Then Throw JetError("Could not find file '" & jetPath & "'.")
                End If
                cur = nxt
            Next
            If Not File.Exists(cur) Then Throw JetError("Could not find file '" & jetPath & "'.")
            Return Path.GetFullPath(cur)
        End Function

        ''' <summary>The translator's callback: attaches another Access file and gives its schema name.</summary>
        Public Function Attach(ByVal jetPath As String) As String
            Dim full As String = FindFile(jetPath)
            If full = FilePath Then Return "main"
            Dim schemaName As String = Nothing
            If attached.TryGetValue(full, schemaName) Then Return schemaName
            Dim n As Integer = 1
            While attached.ContainsValue("jet" & n.ToString)
                n += 1
            End While
            schemaName = "jet" & n.ToString
            Using cmd As New SqliteCommand("ATTACH DATABASE @f AS " & schemaName, Cn)
                cmd.Parameters.AddWithValue("@f", full)
                cmd.ExecuteNonQuery()
            End Using
            attached.Add(full, schemaName)
            Return schemaName
        End Function

        ''' <summary>Detaches a linked file no link names any more, so that a name it holds no
        ''' longer resolves there.</summary>
        Public Sub DetachUnused(ByVal jetPath As String)
            Dim full As String
            Try
                full = FindFile(jetPath)
            Catch ex As Exception
                Return
            End Try
            Dim schemaName As String = Nothing
            If Not attached.TryGetValue(full, schemaName) Then Return
            For Each link As Object() In Links()
                Try
                    If FindFile(CStr(link(1))) = full Then Return
                Catch ex As Exception
                End Try
            Next
            RunPlain("DETACH DATABASE " & schemaName)
            attached.Remove(full)
        End Sub

        ''' <summary>Attaches the file of every link in MSysLinks, so that the link's name resolves there.</summary>
        Private Sub AttachLinks()
            If Not HasTable("main", "MSysLinks") Then Return
            For Each link As Object() In Load("SELECT Name, Database, ForeignName FROM main.MSysLinks", Nothing, False).Rows
                Try
                    MakeLink(CStr(link(0)), CStr(link(1)), CStr(link(2)))
                Catch ex As Exception
                End Try
            Next
        End Sub

        Public Sub MakeLink(ByVal name As String, ByVal database As String, ByVal foreignName As String)
            Dim schemaName As String = Attach(database)
            If Not HasTable(schemaName, foreignName) Then Throw JetError("The Microsoft Access database engine could not find the object '" & foreignName & "'.")
            If Not String.Equals(name, foreignName, StringComparison.OrdinalIgnoreCase) Then
                RunPlain("CREATE TEMP VIEW IF NOT EXISTS " & Quote(name) & " AS SELECT * FROM " & schemaName & "." & Quote(foreignName))
            End If
        End Sub

        Public Function HasTable(ByVal schemaName As String, ByVal name As String) As Boolean
            Dim master As String = If(schemaName = "temp", "sqlite_temp_master", schemaName & ".sqlite_master")
            Using cmd As New SqliteCommand("SELECT count(*) FROM " & master & " WHERE type IN ('table','view') AND name = @n COLLATE NOCASE", Cn)
                cmd.Parameters.AddWithValue("@n", name)
                Return CLng(cmd.ExecuteScalar()) > 0
            End Using
        End Function

        ''' <summary>The links of this file: link name, file and foreign name.</summary>
        Public Function Links() As List(Of Object())
            If Not HasTable("main", "MSysLinks") Then Return New List(Of Object())
            Return Load("SELECT Name, Database, ForeignName FROM main.MSysLinks ORDER BY Name", Nothing, False).Rows
        End Function

        ''' <summary>The tables of this file for the schema listings: name and TABLE_TYPE.</summary>
        Public Function TableList() As List(Of String())
            Dim list As New List(Of String())
            For Each r As Object() In Load("SELECT name FROM main.sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' AND name <> 'MSysLinks' COLLATE NOCASE ORDER BY name", Nothing, False).Rows
                list.Add(New String() {CStr(r(0)), "TABLE"})
            Next
            For Each r As Object() In Links()
                list.Add(New String() {CStr(r(0)), "LINK"})
            Next
            list.Sort(Function(a, b) If(a(1) = b(1), String.Compare(a(0), b(0), StringComparison.OrdinalIgnoreCase), String.CompareOrdinal(a(1), b(1))))
            Return list
        End Function

        Public Shared Function Quote(ByVal name As String) As String
            Return """" & name.Trim.TrimStart("["c).TrimEnd("]"c).Replace("""", """""") & """"
        End Function

        Private Sub RunPlain(ByVal sql As String)
            Using cmd As New SqliteCommand(sql, Cn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>A command for a statement (Jet SQL through the translator unless plain) with positional values.</summary>
        Private Function Prepare(ByVal sql As String, ByVal values As IList(Of Object), ByVal translate As Boolean) As SqliteCommand
            Dim text As String = If(translate, JetSql.Translate(sql, AddressOf Attach), sql)
            Dim cmd As New SqliteCommand(text, Cn)
            If values IsNot Nothing Then
                For Each v As Object In values
                    Dim p As New SqliteParameter()
                    p.Value = ToDb(v, translate)
                    cmd.Parameters.Add(p)
                Next
            End If
            Return cmd
        End Function

        ''' <summary>Runs a statement that returns no rows; the number of rows it changed.</summary>
        Public Function Execute(ByVal sql As String, ByVal values As IList(Of Object), Optional ByVal translate As Boolean = True) As Integer
            Try
                Using cmd As SqliteCommand = Prepare(sql, values, translate)
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                ' Jet's text for an index name a table already has (mldLinkTables matches it).
                Dim m As Match = Regex.Match(ex.Message, "index ""?(\w+?)__(\w+)""? already exists", RegexOptions.IgnoreCase)
                If m.Success Then Throw JetError(ex.Message & vbCrLf & "Table '" & m.Groups(1).Value & "' already has an index named '" & m.Groups(2).Value & "'.")
                Throw JetError(ex.Message)
            End Try
        End Function

        ''' <summary>Runs a query and reads all its rows.</summary>
        Public Function Load(ByVal sql As String, ByVal values As IList(Of Object), Optional ByVal translate As Boolean = True) As JetResult
            Try
                Using cmd As SqliteCommand = Prepare(sql, values, translate)
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        Dim res As New JetResult
                        Dim schema As DataTable = Nothing
                        Try
                            schema = rd.GetSchemaTable()
                        Catch ex As Exception
                        End Try
                        For i As Integer = 0 To rd.FieldCount - 1
                            res.Names.Add(rd.GetName(i))
                            res.DeclTypes.Add(If(rd.GetDataTypeName(i), "").ToUpperInvariant)
                            Dim bt As String = "", bc As String = ""
                            If schema IsNot Nothing AndAlso i < schema.Rows.Count Then
                                bt = If(TypeOf schema.Rows(i)("BaseTableName") Is String, CStr(schema.Rows(i)("BaseTableName")), "")
                                bc = If(TypeOf schema.Rows(i)("BaseColumnName") Is String, CStr(schema.Rows(i)("BaseColumnName")), "")
                            End If
                            res.BaseTables.Add(bt)
                            res.BaseColumns.Add(bc)
                        Next
                        While rd.Read()
                            Dim row(rd.FieldCount - 1) As Object
                            For i As Integer = 0 To rd.FieldCount - 1
                                Dim v As Object
                                Try
                                    v = rd.GetValue(i)
                                Catch ex As FormatException
                                    v = rd.GetString(i)
                                End Try
                                row(i) = FromDb(v, res.DeclTypes(i))
                            Next
                            res.Rows.Add(row)
                        End While
                        Return res
                    End Using
                End Using
            Catch ex As SqliteException
                Throw JetError(ex.Message)
            End Try
        End Function

        ''' <summary>A stored value as the program sees it: Date for Date/Time, Boolean for Yes/No, DBNull for Null.</summary>
        Public Shared Function FromDb(ByVal v As Object, ByVal decl As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Select Case decl
                Case "DATETIME", "DATE"
                    Dim d As Date
                    If TypeOf v Is String AndAlso (Date.TryParse(CStr(v), CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse Date.TryParse(CStr(v), d)) Then Return d
                Case "BIT"
                    If Not TypeOf v Is Boolean Then Return CDbl(v) <> 0
                Case "INTEGER", ""
                    If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
                    If decl = "" AndAlso TypeOf v Is String AndAlso IsoDate.IsMatch(CStr(v)) Then Return Date.Parse(CStr(v), CultureInfo.InvariantCulture)
            End Select
            Return v
        End Function

        ''' <summary>A value as it is stored: Date as 'yyyy-MM-dd HH:mm:ss', Boolean as -1/0; a
        ''' parameter of the program's SQL given as dd/MM/yyyy text is stored as a date.</summary>
        Public Shared Function ToDb(ByVal v As Object, Optional ByVal fromParameter As Boolean = False) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If TypeOf v Is Decimal Then Return CDbl(v)
            If TypeOf v Is Char Then Return CStr(v)
            ' A whole Double (from Val) binds as an integer, so that it also meets a number kept as text.
            If fromParameter AndAlso TypeOf v Is Double AndAlso Math.Floor(CDbl(v)) = CDbl(v) AndAlso Math.Abs(CDbl(v)) < 1.0E+15 Then Return CLng(v)
            If fromParameter AndAlso TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{1,2}/\d{1,2}/\d{4}$") Then
                Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End If
            Return v
        End Function

        ''' <summary>A value assigned to a field, turned to the field's type as ADO does.</summary>
        Public Shared Function ForColumn(ByVal v As Object, ByVal decl As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Select Case decl
                Case "DATETIME", "DATE"
                    Return CDate(v)
                Case "BIT"
                    Return CBool(v)
                Case "INTEGER"
                    Dim l As Long = CLng(v)
                    If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
                    Return l
                Case "DOUBLE", "REAL", "FLOAT"
                    Return CDbl(v)
                Case "TEXT"
                    Return CStr(v)
            End Select
            Return v
        End Function

        ''' <summary>The error an ADO or OleDb call raises, with the engine's message.</summary>
        Public Shared Function JetError(ByVal message As String) As Exception
            Return New System.Runtime.InteropServices.COMException(message, -2147467259)
        End Function
    End Class

End Namespace
