' Holds application-wide shared state and helpers: a shared OleDb connection, form instances and
' scratch integers sit in module fields that every caller sees. JK_GetConStr builds a Jet 4.0
' connection string for an Access file. Three writers record errors under OPERATION\ERROR beneath
' the startup folder. Win32 declarations cover an internet check, sending window messages,
' reparenting windows and reading window bounds into RECT.
Option Strict On
Option Explicit On 
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADOX
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Module pms

    Public pmsCon As New OleDbConnection
    Public ExeVersion As String = "1.0"

    Public JK_FrmOrgListJK As New JK_FrmOrgList
    Public RunFromNode As Boolean = False
    Public WAreaAppPath As String

    Public TMP_IntSNo As Integer
    Public TMP_StrNo As Integer

    Public LoginForm1JK As LoginForm1
    Public MDIParent1JK As MDIParent1

    Public RegistrationNo As String

    ''' <summary>
    ''' The result is a String returned as Object, so under Option Strict callers must convert it;
    ''' the password comes from common.D_pwd.
    ''' </summary>
    Public Function JK_GetConStr(ByRef P_File As String) As Object
        Return ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & P_File & ";Persist Security Info=False;Jet OLEDB:Database Password=" & common.D_pwd)
    End Function

    Sub JK_ApplicationLogWritter(ByVal err As Exception)
        Dim _pathName As String = Application.StartupPath & "\OPERATION\ERROR\RegLog.txt"
        ' The folder is created first because AppendAllText creates a missing file but fails on a
        ' missing directory.
        If Not Directory.Exists(Application.StartupPath & "\OPERATION\ERROR") Then
            Directory.CreateDirectory(Application.StartupPath & "\OPERATION\ERROR")
        End If
        ' The leading newline keeps each appended exception, with its stack trace, on separate
        ' lines from the previous entry.
        IO.File.AppendAllText(_pathName, String.Format("{0}{1}", Environment.NewLine, err.ToString()))
    End Sub

    Sub JK_ApplicationLogWritterText(ByVal err As String)
        Dim _pathName As String = Application.StartupPath & "\OPERATION\ERROR\RegLog.txt"
        If Not Directory.Exists(Application.StartupPath & "\OPERATION\ERROR") Then
            Directory.CreateDirectory(Application.StartupPath & "\OPERATION\ERROR")
        End If
        IO.File.AppendAllText(_pathName, String.Format("{0}{1}", Environment.NewLine, err.ToString()))
    End Sub

    Sub JK_ApplicationLogWritterTextForComman(ByVal err As String)
        Dim _pathName As String = Application.StartupPath & "\OPERATION\ERROR\grc.txt"
        If Not Directory.Exists(Application.StartupPath & "\OPERATION\ERROR") Then
            Directory.CreateDirectory(Application.StartupPath & "\OPERATION\ERROR")
        End If
        ' WriteAllText replaces grc.txt on each call, so only the latest message remains.
        IO.File.WriteAllText(_pathName, String.Format("{0}{1}", Environment.NewLine, err.ToString()))
    End Sub

    ' Check Internet Available
    Public Declare Function InternetCheckConnection Lib "wininet.dll" Alias "InternetCheckConnectionA" (ByVal lpszUrl As String, ByVal dwFlags As Integer, ByVal dwReserved As Integer) As Integer

    ''' <summary>
    ''' Passed as dwFlags to make InternetCheckConnection attempt a real connection.
    ''' </summary>
    Public Const FLAG_ICC_FORCE_CONNECTION As Integer = 1

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer

    Public Declare Function SetParent Lib "user32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer

    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer


    ''' <summary>
    ''' Field order must stay left, top, right, bottom to match the Win32 RECT layout that
    ''' GetWindowRect fills.
    ''' </summary>
    Public Structure RECT
        Public Left_Renamed As Integer
        Public Top As Integer
        Public Right_Renamed As Integer
        Public bottom As Integer
    End Structure


    Private _syncContext As SynchronizationContext

    Private _worker As BackgroundWorker = New BackgroundWorker()

End Module
