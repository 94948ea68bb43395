''' <summary>
''' Page 4 is the verification page of page 5 (both are shown at the end of page 3's run and for
''' "Verification Of Records" after the same set-up), so it is that page, not a second copy.
''' </summary>
Public Class aspmsClosingPage4
    Inherits aspmsClosingPage5
End Class
