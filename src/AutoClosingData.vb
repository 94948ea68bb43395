Option Strict On
Option Explicit On 

Imports pmsClosing.pms
Imports System.Data.OleDb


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

    ''' <summary>
    ''' Link With Previous Year: the companylist of the file on con (the new year's, at the end of
    ''' page 3's run) is left holding the companies chosen on newclosingfrm, by their companyno.
    ''' </summary>
    Public Sub LinkWithPreviousYear(ByVal con As ADODB.Connection)
        Dim oCon As New OleDbConnection(con.ConnectionString)
        oCon.Open()
        Dim oComm As New OleDbCommand("delete from companylist", oCon)
        oComm.ExecuteNonQuery()
        For Each company As String In AutoLinkedCompanies
            oComm = New OleDbCommand("insert into companylist (companyno) values (?)", oCon)
            oComm.Parameters.AddWithValue("?", CInt(Split(company, "|PMS|")(0)))
            oComm.ExecuteNonQuery()
        Next
        oCon.Close()
    End Sub
End Module
