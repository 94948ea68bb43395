' Writes exception details to ErrorLog.txt in the application folder as JSON-shaped text blocks,
' and can also show them in message boxes. InitGlobalErrorHandler attaches the handlers only when
' ErrorLogA.txt or ErrorLogM.txt exists there. First-chance, UI-thread and unhandled exceptions
' all end up in LogException; the thread and unhandled paths wrap their exception in a
' FirstChanceExceptionEventArgs so that one routine serves all three. ErrorLogM.txt also turns on
' the message boxes. LogMessage is a separate, explicit path that appends a plain line to
' OPERATION\PMSWNET.txt and an INFO block to ErrorLog.txt.
Imports System
Imports System.IO
Imports System.Threading

Module GlobalErrorHandler
    ''' <summary>
    ''' The marker files are checked only once, here, so creating one later does not turn logging
    ''' on. Each call adds the handlers again, and AddHandler does not remove duplicates, so calling
    ''' this twice logs every exception twice.
    ''' </summary>
    Public Sub InitGlobalErrorHandler()
        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim searchPermission As Boolean = System.IO.File.Exists(Path.Combine(baseDir, "ErrorLogA.txt"))
        Dim messagePermission As Boolean = System.IO.File.Exists(Path.Combine(baseDir, "ErrorLogM.txt"))
        If searchPermission OrElse messagePermission Then
            ' FirstChanceException fires on every throw, including exceptions the program later
            ' catches. An exception that also reaches the thread or unhandled handler is therefore
            ' logged once more.
            AddHandler AppDomain.CurrentDomain.FirstChanceException, AddressOf LogException
            ' Application.ThreadException receives exceptions that escape Windows Forms event
            ' handlers on the UI thread.
            AddHandler Application.ThreadException, AddressOf OnThreadException
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnUnhandledException
        End If
    End Sub

    Public Sub OnThreadException(sender As Object, e As ThreadExceptionEventArgs)
        LogException(sender, New System.Runtime.ExceptionServices.FirstChanceExceptionEventArgs(e.Exception))
    End Sub

    Public Sub OnUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        ' ExceptionObject can be a non-Exception object; such objects are ignored rather than
        ' cast.
        If TypeOf e.ExceptionObject Is Exception Then
            LogException(sender, New System.Runtime.ExceptionServices.FirstChanceExceptionEventArgs(CType(e.ExceptionObject, Exception)))
        End If
    End Sub

    ''' <summary>
    ''' ThreadStatic gives each thread its own flag. This stops a failing append from re-entering
    ''' LogException through FirstChanceException on the same thread, without blocking logging on
    ''' other threads.
    ''' </summary>
    <ThreadStatic> Private inLogWrite As Boolean

    Public Sub LogException(sender As Object, e As System.Runtime.ExceptionServices.FirstChanceExceptionEventArgs)
        Dim baseDir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim logPath As String = Path.Combine(baseDir, "ErrorLog.txt")
        Dim timestamp As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        Dim exMessage As String = e.Exception.Message
        Dim exSource As String = If(e.Exception.Source, "Unknown Source")
        Dim exTarget As String = If(e.Exception.TargetSite?.ToString(), "Unknown Method")
        Dim callStackWithModule As String = ""

        ' Build the call stack text from the current stack frames
        Try
            ' These are the frames of the thread doing the logging, LogException and its callers
            ' included, not the exception's own StackTrace. The true argument asks for file and
            ' line data, which is present only when symbols are available.
            Dim st As New StackTrace(True)
            Dim stackFrames As StackFrame() = st.GetFrames()

            If stackFrames IsNot Nothing Then
                For Each sf In stackFrames
                    If sf IsNot Nothing Then
                        Dim method = sf.GetMethod()
                        Dim functionName As String = If(method?.Name, "UnknownMethod")
                        Dim moduleName As String = If(method?.DeclaringType?.FullName, "UnknownType")
                        Dim fileName As String = If(sf.GetFileName(), "UnknownFile")
                        ' Line and column come back as 0 when no symbol information exists, giving
                        ' entries such as "Form1.Button1_Click (in UnknownFile:0:0)".
                        Dim lineNumber As Integer = sf.GetFileLineNumber()
                        Dim columnNumber As Integer = sf.GetFileColumnNumber()

                        callStackWithModule &= $"{moduleName}.{functionName} (in {fileName}:{lineNumber}:{columnNumber}){vbCrLf}"
                    End If
                Next
            End If

            ' Check if StackTrace is empty and set a default message
            If String.IsNullOrWhiteSpace(callStackWithModule) Then
                ' The exception's own StackTrace is used only when no frame text was produced.
                callStackWithModule = If(e.Exception.StackTrace IsNot Nothing, e.Exception.StackTrace, "No Stack Trace Available")
            End If

        Catch ex As Exception
            callStackWithModule = "Stack trace extraction failed: " & ex.Message
        End Try

        ' Ensure the fallback stack trace is included if the main stack trace is empty
        If String.IsNullOrWhiteSpace(callStackWithModule) Then
            callStackWithModule = If(e.Exception.StackTrace, "No Stack Trace Available")
        End If

        ' Only the message and the stack trace have their double quotes replaced with apostrophes;
        ' source and target are inserted as they are. Each CRLF in the stack trace is prefixed
        ' with " \ ", so the block is readable text rather than strict JSON.
        Dim logMessage As String = "{" & vbCrLf &
                           """timestamp"":""" & timestamp & """," & vbCrLf &
                           """message"":""" & exMessage.Replace("""", "'") & """," & vbCrLf &
                           """source"":""" & exSource & """," & vbCrLf &
                           """target"":""" & exTarget & """," & vbCrLf &
                           """stackTrace"":""" & callStackWithModule.Replace("""", "'").Replace(vbCrLf, " \ " & vbCrLf) & """" & vbCrLf &
                           "}" & vbCrLf

        ' Exceptions with exactly these two messages are neither shown nor written.
        If exMessage <> "Unknown error." AndAlso exMessage <> "Only TrueType fonts are supported. This is not a TrueType font." Then
            Try
                ' Check if the LogConfig file exists
                Dim startupPath As String = Application.StartupPath
                ' The message-box gate uses Application.StartupPath, while InitGlobalErrorHandler
                ' checks AppDomain.BaseDirectory.
                Dim logConfigPath As String = Path.Combine(startupPath, "ErrorLogM.txt")

                ' Show message only if the LogConfig file exists
                If System.IO.File.Exists(logConfigPath) Then
                    ' While ErrorLogM.txt exists, every first-chance exception opens a modal box
                    ' before the file write, and the re-entry flag does not apply to it.
                    MessageBox.Show(logMessage, "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch
                ' Suppress errors in message display
            End Try

            ' The flag is set before the append and cleared in Finally, so a failed write cannot
            ' leave logging switched off for this thread.
            If Not inLogWrite Then
                inLogWrite = True
                Try
                    ' Log the exception to ErrorLog.txt
                    System.IO.File.AppendAllText(logPath, logMessage)
                Catch
                    ' Suppress errors in logging
                Finally
                    inLogWrite = False
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Works whether or not InitGlobalErrorHandler ran. Directory creation sits outside any Try, so
    ''' a failure there reaches the caller. Errors in the file writes and the message box are
    ''' swallowed.
    ''' </summary>
    Public Sub LogMessage(exceptionMessage As String, functionName As String, formName As String)
        Dim baseDir As String = Application.StartupPath
        Dim logDirectory As String = Path.Combine(baseDir, "OPERATION")
        Dim logPath As String = Path.Combine(logDirectory, "PMSWNET.txt")
        Dim errorLogPath As String = Path.Combine(baseDir, "ErrorLog.txt")
        Dim logConfigPath As String = Path.Combine(baseDir, "ErrorLogM.txt")
        If Not Directory.Exists(logDirectory) Then
            Directory.CreateDirectory(logDirectory)
        End If
        Dim timestamp As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        ' For example: "<timestamp>: Form1 : Save : Disk full".
        Dim logMessage As String = $"{timestamp}: {formName} : {functionName} : {exceptionMessage}"
        Try
            ' FileShare.None opens the file exclusively. If another writer holds it, the open
            ' throws and the Catch retries once with AppendAllText on the same file; if that also
            ' fails, the entry is dropped silently.
            Using fileStream As New FileStream(logPath, FileMode.Append, FileAccess.Write, FileShare.None)
                Using writer As New StreamWriter(fileStream)
                    writer.WriteLine(logMessage)
                End Using
            End Using

        Catch ex As Exception
            ' Log any issues with writing the log file to PMSWNET.txt
            Try
                System.IO.File.AppendAllText(logPath, $"[ERROR WHILE LOGGING PMSWNET] {DateTime.Now}: {ex.Message}: {functionName}: {formName}: {exceptionMessage}" & Environment.NewLine)
            Catch
                ' Suppress errors in logging
            End Try
        End Try

        ' Also log the message to ErrorLog.txt
        Dim errorLogMessage As String = "{" & vbCrLf &
                                        "  ""level"": ""INFO""," & vbCrLf &
                                        $"  ""timestamp"": ""{timestamp}""," & vbCrLf &
                                        $"  ""form"": ""{formName}""," & vbCrLf &
                                        $"  ""function"": ""{functionName}""," & vbCrLf &
                                        $"  ""message"": ""{exceptionMessage.Replace("""", "'")}""" & vbCrLf &
                                        "}" & vbCrLf
        Try
            ' A failure here is ignored, so the PMSWNET line can exist without a matching
            ' ErrorLog.txt block.
            System.IO.File.AppendAllText(errorLogPath, errorLogMessage)
        Catch ex As Exception
            ' Handle any issues with writing the log file to ErrorLog.txt
        End Try

        ' Show message only if the LogConfig file exists
        If System.IO.File.Exists(logConfigPath) Then
            Try
                MessageBox.Show($"{logMessage}", "Log Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch
                ' Suppress errors in message display
            End Try
        End If
    End Sub


End Module
