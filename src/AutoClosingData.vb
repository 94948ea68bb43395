Option Strict On
Option Explicit On 

Imports pmsClosing.pms


''' <summary>
''' Options for unattended closing runs. The values here are defaults and stay in effect until other
''' code changes them.
''' </summary>
Public Module AutoClosingData
    Public AutoMode As Boolean = False

    Public FullBackup As Boolean = True

    Public Reclose As Boolean = True

    Public BillWiseparty As Boolean = True

    Public BillWisesc As Boolean = True

    Public CurrentStock As Boolean = True

    Public CheckBox1 As Boolean = True

    Public AccountWise As Boolean = True

    Public BillWiseSet As Boolean = False

    Public Addofqoqty As Boolean = False

    Public Delbatzeqty As Boolean = False

    Public Leavelb As Boolean = False

    Public Setqty As Boolean = False

    Public Setallqty As Boolean = False

    Public Delallso As Boolean = False

    Public CheckBox2 As Boolean = True

    Public submit As Boolean = False

    Public Nothanks As Boolean = False

    Public Linkwithpy As Boolean = True

    Public AutoShowAllCompanies As Boolean = False
    ''' <summary>
    ''' Starts empty, and nothing in this module fills it.
    ''' </summary>
    Public AutoLinkedCompanies As New List(Of String)
End Module
