' Checks internet reachability on a background thread and shows the outcome on a status object
' passed in by the caller. pmsMDIInterNetConnection stores that object, shows a searching message,
' starts the worker and sets the shared isBKIntRunning flag. DoWork runs
' pmsCheckInternetConnection, and the completion handler then sets the object's Text and Image,
' sets pmsInternetConnected and clears isBKIntRunning.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Resources
Imports System.Deployment.Application
Imports System.ComponentModel

Module pmsMDLBackGroundWorker

    Private pmsOBJInternetConnection As Object
    Private WithEvents pmsBGMDIInternetConnection As New BackgroundWorker

    Sub pmsMDIInterNetConnection(ByVal obj As Object)
        pmsOBJInternetConnection = obj
        pmsOBJInternetConnection.Text = "Internet Connection searching..."
        ' RunWorkerAsync raises InvalidOperationException if this worker is still busy from an
        ' earlier call.
        pmsBGMDIInternetConnection.RunWorkerAsync()
        isBKIntRunning = True
    End Sub

    Private Sub pmsBGMDIInternetConnection_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) _
                Handles pmsBGMDIInternetConnection.DoWork
        ' The Boolean stored in e.Result is what the completion handler reads as e.Result.
        e.Result = pmsCheckInternetConnection()
    End Sub

    Private Sub pmsBGMDIInternetConnection_RunWorkerCompleted(sender As Object, _
                  e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles pmsBGMDIInternetConnection.RunWorkerCompleted
        ' When IsBusy is true, the display and pmsInternetConnected keep their old values, but
        ' isBKIntRunning is still cleared below.
        If pmsBGMDIInternetConnection.IsBusy Then
        Else
            If e.Result = False Then
                pmsOBJInternetConnection.Text = "     Internet disconnected"
                pmsOBJInternetConnection.Image = My.Resources.inetno
                pmsInternetConnected = False
            Else
                pmsOBJInternetConnection.Text = "     Internet Connected"
                pmsOBJInternetConnection.Image = My.Resources.inet
                pmsInternetConnected = True
            End If
        End If
        isBKIntRunning = False
    End Sub

    Public Function pmsCheckInternetConnection() As Boolean
        ' One WebClient serves every address in turn.
        Dim pmsWebclient As New System.Net.WebClient
        Dim mycol As ArrayList
        Dim pmsURL As String = ""
        Dim pmsx As String = ""
        mycol = New ArrayList
        mycol.Add("http://www.vendor-site.example/fl/index.aspx")
        mycol.Add("https://www.google.co.in")
        mycol.Add("https://M.facebook.com")
        mycol.Add("https://in.yahoo.com")
        mycol.Add("https://www.irctc.co.in")
        ' Addresses are tried in list order. The first one read to the end returns True. Each
        ' failure sets False, so False results only when every address fails; for example, a first
        ' failure followed by a readable second address gives True.
        For I As Integer = 0 To mycol.Count - 1
            pmsURL = mycol(I).ToString.Trim
            Try
                Using pmsSTRM As System.IO.Stream = pmsWebclient.OpenRead(pmsURL)
                    Using pmsReader As New System.IO.StreamReader(pmsSTRM)
                        pmsx = ""
                        pmsx = pmsReader.ReadToEnd
                        pmsSTRM.Close()
                        pmsReader.Close()
                    End Using
                End Using
                pmsCheckInternetConnection = True
                Exit For
            Catch PmsEx As Exception
                pmsCheckInternetConnection = False
            End Try
        Next
    End Function
End Module
