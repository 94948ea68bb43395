' Stands in for the data the main application would have made: the master database pms.mdb, the
' company data files PMS1.mdb / PMS2.mdb with their side files (PmsTaxN, pmsurN, pmstmpN, pmsMN)
' and the Re-Arrange template st_pmsw.mdb, written as SQLite files (the storage of the database
' stand-in in stubs/) from the .sql files beside this one.
Imports System.IO
Imports Mono.Data.Sqlite

Public Module SampleData

    ' Each file made: its name, the number N that {n} takes in its scripts, and its scripts in order.
    Private ReadOnly Files As Object()() = {
        New Object() {"pms.mdb", 0, New String() {"pms.sql", "pms_sample.sql"}},
        New Object() {"PMS1.mdb", 1, New String() {"company.sql", "links.sql", "pms1_sample.sql"}},
        New Object() {"PmsTax1.accdb", 1, New String() {"pmstax.sql"}},
        New Object() {"pmsur1.accdb", 1, New String() {"pmsur.sql"}},
        New Object() {"pmstmp1.accdb", 1, New String() {"pmstmp.sql"}},
        New Object() {"pmsm1.accdb", 1, New String() {"pmsm.sql"}},
        New Object() {"PMS2.mdb", 2, New String() {"company.sql", "links.sql", "pms2_sample.sql"}},
        New Object() {"PmsTax2.accdb", 2, New String() {"pmstax.sql"}},
        New Object() {"pmsur2.accdb", 2, New String() {"pmsur.sql"}},
        New Object() {"pmstmp2.accdb", 2, New String() {"pmstmp.sql"}},
        New Object() {"pmsm2.accdb", 2, New String() {"pmsm.sql"}},
        New Object() {"st_pmsw.mdb", 0, New String() {"company.sql", "pmstax.sql", "pmsur.sql", "pmstmp.sql"}}
    }

    ''' <summary>
    ''' Deletes and writes the sample files in folder. In the scripts {folder} becomes the folder's
    ''' full path (linked tables name their file by it), {machine} this machine's name (the last
    ''' user logged in here) and {n} the company file's number.
    ''' </summary>
    Public Sub Make(ByVal folder As String)
        Dim fullFolder As String = Path.GetFullPath(folder)
        Directory.CreateDirectory(fullFolder)
        ' The main application's working folder, where Re-Arrange (CopyDb) writes its error file.
        Directory.CreateDirectory(Path.Combine(fullFolder, "Operation"))
        Dim scriptFolder As String = Path.Combine(Path.GetDirectoryName(GetType(SampleData).Assembly.Location), "SampleData")
        For Each f As Object() In Files
            Dim target As String = Path.Combine(fullFolder, CStr(f(0)))
            If File.Exists(target) Then File.Delete(target)
            Using con As New SqliteConnection("Data Source=" & target)
                con.Open()
                For Each script As String In CType(f(2), String())
                    Dim sql As String = File.ReadAllText(Path.Combine(scriptFolder, script))
                    sql = sql.Replace("{folder}", fullFolder).Replace("{machine}", Environment.MachineName).Replace("{n}", CStr(f(1)))
                    Using cmd As New SqliteCommand(sql, con)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        Next
    End Sub

    ''' <summary>
    ''' MakeSampleData [folder]: the folder defaults to src/bin/Debug/net48 under the working
    ''' directory, the program's folder when run from the repository's root.
    ''' </summary>
    Public Sub Main(ByVal args As String())
        Dim folder As String = Path.Combine("src", "bin", "Debug", "net48")
        If args.Length > 0 Then folder = args(0)
        Make(folder)
        Console.WriteLine("Sample data made in " & Path.GetFullPath(folder))
    End Sub

End Module
