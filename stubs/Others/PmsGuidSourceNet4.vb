' Stand-in for the vendor's licence library PmsGuidSourceNet4 (PmsGuidSourceNet4.dll), which can't
' be had. It always refuses: no licence number, so the program goes on as "DEMO" (MDIParent1.vb);
' Encrypt has no cipher and gives the text back as it was given (common.17.vb VerPass).
Namespace Global.PmsGuidSourceNet4

    Public Class main

        Public Sub main(ByVal connection As Object, ByVal user As String)
        End Sub

        Public Sub GetLicNoForCloud(ByVal dataFile As String, ByVal cloudId As String)
        End Sub

        Public ReadOnly Property getLicenceNo() As String
            Get
                Return ""
            End Get
        End Property
    End Class

    Public Class Encrypt

        Public Function encryption(ByVal text As String) As String
            Return text
        End Function

        Public Function decryption(ByVal text As String) As String
            Return text
        End Function
    End Class

End Namespace
