' Stand-in for the Windows Script Host runtime (COM IWshRuntimeLibrary, scrrun.dll), which isn't
' on these machines: FileSystemObject, File, TextStream and IOMode with the members the program
' calls (common.StockUnitsAndRearrange.vb), done with System.IO.
Imports System.IO

Namespace Global.IWshRuntimeLibrary

    Public Enum IOMode
        ForReading = 1
        ForWriting = 2
        ForAppending = 8
    End Enum

    Public Class FileSystemObject

        Public Sub CopyFile(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            System.IO.File.Copy(Source, Destination, OverWriteFiles)
        End Sub

        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            System.IO.File.Delete(FileSpec)
        End Sub

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return System.IO.File.Exists(FileSpec)
        End Function

        Public Function GetFile(ByVal FilePath As String) As File
            Return New File(FilePath)
        End Function

        ' Opens for writing (ForWriting replaces the file, ForAppending adds to it).
        Public Function OpenTextFile(ByVal FileName As String, Optional ByVal IOMode As IOMode = IOMode.ForReading, Optional ByVal Create As Boolean = False) As TextStream
            Return New TextStream(New StreamWriter(FileName, IOMode = IOMode.ForAppending))
        End Function
    End Class

    Public Class File

        Private ReadOnly filePath As String

        Friend Sub New(ByVal filePath As String)
            Me.filePath = filePath
        End Sub

        Public ReadOnly Property DateLastModified() As Date
            Get
                Return System.IO.File.GetLastWriteTime(filePath)
            End Get
        End Property
    End Class

    Public Class TextStream

        Private ReadOnly writer As StreamWriter

        Friend Sub New(ByVal writer As StreamWriter)
            Me.writer = writer
        End Sub

        Public Sub Write(ByVal Text As String)
            writer.Write(Text)
        End Sub

        Public Sub Close()
            writer.Close()
        End Sub
    End Class

End Namespace
