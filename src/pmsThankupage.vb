' After a year-end closing, the form load builds an SMS text and an email body from the company
' record in Mytable1000 and shared values in common, then saves both to a timestamped local text
' file. It also fills the labels with the closed and new financial-year ranges. When
' pmsInternetConnected is true, it sends the SMS and email through the web service proxy, uploads
' an XML summary built by dmBuildClosingSummaryBytes, and logs the reply. The Finish button
' appends a banner to dmFileContent, saves it as the closing log and ends the process; in
' automatic mode the load handler clicks it itself.
Imports System.IO

Public Class pmsThankupage

	Dim rFlag As Integer = 0

	''' <summary>
	''' Builds a one-row CLOSINGSUMMARY table inside a PMSCLOSING DataSet and returns it as XML
	''' bytes. Mytable1000 must already be on the company record when this is called.
	''' </summary>
	Private Function dmBuildClosingSummaryBytes(ByVal cmp As String, ByVal finishTime As String) As Byte()
		Dim closingTable As New DataTable("CLOSINGSUMMARY")

		closingTable.Columns.Add("licno")
		closingTable.Columns.Add("companyname")
		closingTable.Columns.Add("phoneno")
		closingTable.Columns.Add("address")
		closingTable.Columns.Add("city")
		closingTable.Columns.Add("state")
		closingTable.Columns.Add("olddb")
		closingTable.Columns.Add("newdb")
		closingTable.Columns.Add("starttime")
		closingTable.Columns.Add("endtime")
		closingTable.Columns.Add("computername")
		closingTable.Columns.Add("status")
        closingTable.Columns.Add("createdon")

        Dim rowClosing As DataRow = closingTable.NewRow()

        rowClosing.Item("licno") = common.licNo
        rowClosing.Item("companyname") = Mytable1000.Fields("name").Value
        rowClosing.Item("phoneno") = Mytable1000.Fields("phone1").Value
        rowClosing.Item("address") = Mytable1000.Fields("address1").Value
        rowClosing.Item("city") = Mytable1000.Fields("city").Value
        rowClosing.Item("state") = Mytable1000.Fields("state").Value
        ' Removing backslashes flattens a path, so "C:\data\old.mdb" is sent as "C:dataold.mdb".
        rowClosing.Item("olddb") = common.getoldMdb.Replace("\", "")
        rowClosing.Item("newdb") = common.Newmdb.Replace("\", "")
        rowClosing.Item("starttime") = common.stTime
        rowClosing.Item("endtime") = finishTime
        rowClosing.Item("computername") = cmp
        rowClosing.Item("status") = "CLOSING COMPLETED"
        ' createdon uses a sortable 24-hour stamp, unlike the 12-hour endtime that the load
        ' handler passes in.
        rowClosing.Item("createdon") = Format(Now, "yyyy-MM-dd HH:mm:ss")

        closingTable.Rows.Add(rowClosing)

        Dim outPutDs As New DataSet("PMSCLOSING")

        outPutDs.Tables.Add(closingTable)

        Using ms As MemoryStream = New MemoryStream()
            ' WriteSchema embeds the column definitions, so the receiver can rebuild the table
            ' without knowing its layout in advance.
            outPutDs.WriteXml(ms, XmlWriteMode.WriteSchema)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Writes to a new file in the working directory whose name has one-second resolution, so a
    ''' second call in the same second overwrites the first.
    ''' </summary>
    Private Sub dmWriteUploadResponse(ByVal uploadFileName As String, ByVal uploadResponse As String)
        Dim uploadLogText As String = "UPLOAD FILE:" + uploadFileName _
            + vbNewLine + "UPLOAD RESPONSE:" + uploadResponse _
            + vbNewLine + "UPLOAD TIME:" + Format(Now, "dd/MM/yyyy hh:mm:ss tt")

        My.Computer.FileSystem.WriteAllText("uploadInfo_" + Format(Now, "ddMMyyyyHHmmss") + ".txt", uploadLogText, False)
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        ' With Resume Next, a failed log write still lets the process exit below.
        On Error Resume Next
        dmFileContent = dmFileContent + vbNewLine + "------------------------------------------------------------------------" + vbNewLine + "---------------------------< Thank You ! >------------------------------" + vbNewLine + "------------------------------------------------------------------------"

        ' Unlike the upload summary, Newmdb goes into this file name with its backslashes intact.
        My.Computer.FileSystem.WriteAllText(pmsFileName + common.Newmdb + "_CLOSINGLOG_" + Format(Now, "ddMMyyyyHHmmss") + ".txt", dmFileContent, False)

        ' A value of 0 ends through Application.Exit, which closes forms normally; any other value
        ' ends the process at once with exit code 1.
        If common.openingSource = 0 Then
            Application.Exit()
        Else
            Environment.Exit(1)
        End If
    End Sub

    Private Sub pmsThankupage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Resume Next lets a missing field or a network failure skip only the failing statement,
        ' so the labels and the auto-finish still run.
        On Error Resume Next

        Dim smsMsg As String = ""

        ' Produces 12-hour time with AM/PM, so 2:05 PM gives "0205PM"; this value is reused as the
        ' summary's endtime.
        common.fnTime = Format(Now, "hhmmtt")

        Dim cmp As String = System.Net.Dns.GetHostName

        ' The SMS cuts the name to 25 characters and strips the path backslashes, while the email
        ' body below keeps the full name, address1 and the raw paths.
        smsMsg = "NAME:" & Strings.Left(Mytable1000.Fields("name").Value, 25).Trim & "," & vbNewLine & "LIC:" & common.licNo & vbNewLine & "PH:" & Mytable1000.Fields("phone1").Value & vbNewLine & "ADD:" & Mytable1000.Fields("city").Value & "," & Mytable1000.Fields("state").Value & vbNewLine & "DB:" & "(" & getoldMdb.Replace("\", "") & " > " & Newmdb.Replace("\", "") & ")" & vbNewLine & "DTD ST/END:" & stTime & ">" & fnTime & vbNewLine & "CMP:" & cmp & vbNewLine & "CLOSING COMPLETED."

        Dim newClosing As New com.telsavia.pmsWebService

        Dim strSubject As String = ""
        strSubject = "FINANCIAL YEAR CLOSING"

        Dim strBody As String = "NAME:" & Mytable1000.Fields("name").Value & "," & vbNewLine & "LIC:" & common.licNo & vbNewLine & "PH:" & Mytable1000.Fields("phone1").Value & vbNewLine & "ADD:" & Mytable1000.Fields("address1").Value & "," & Mytable1000.Fields("city").Value & "," & Mytable1000.Fields("state").Value & vbNewLine & "DB:" & "(" & getoldMdb & " > " & Newmdb & ")" & vbNewLine & "DTD:" & stTime & ">" & fnTime & "" & vbNewLine & "CMP:" & cmp & vbNewLine & "CLOSING COMPLETED."

        ' strBody has no trailing newline, so the END marker runs on directly after its last text.
        Dim strCombineMsg As String = "---------------< SMS >---------------" + vbNewLine + smsMsg + vbNewLine + "---------------< Email >---------------" + vbNewLine + strSubject + vbNewLine + strBody + "---------------< END >---------------"

        My.Computer.FileSystem.WriteAllText("smsInfo_" + Format(Now, "ddMMyyyyHHmmss") + ".txt", strCombineMsg, False)

        Dim dtYearFrom As Date = CDate(Mytable1000.Fields("PYearFrom").Value)
		Dim dtYearTo As Date = CDate(Mytable1000.Fields("PYearTo").Value)
		' The new year starts the day after the old one ends and ends 12 months after it, so an
		' old end of 31/03/2024 gives 01/04/2024 - 31/03/2025.
		Dim dtNewFinYrFrom As Date = DateAdd("d", 1, dtYearTo)
		Dim dtNewFinYrTo As Date = DateAdd("M", 12, dtYearTo)

		Label7.Text = Format(dtYearFrom, "dd/MM/yyyy") + " - " + Format(dtYearTo, "dd/MM/yyyy")
		Label9.Text = Format(dtNewFinYrFrom, "dd/MM/yyyy") + " - " + Format(dtNewFinYrTo, "dd/MM/yyyy")
		Label4.Text = Mytable1000.Fields("name").Value & "(" & Format(dtYearFrom, "yy") & " - " & Format(dtYearTo, "yy") & ")  " & getoldMdb
		Label6.Text = Mytable1000.Fields("name").Value & "(" & Format(dtNewFinYrFrom, "yy") & " - " & Format(dtNewFinYrTo, "yy") & ")  " & Newmdb

		If pmsInternetConnected = True Then

            newClosing.mpSendSMSAll("", smsMsg, 1, "Pmsclosingsms.txt")

            newClosing.mpSendMailAdmin1All(strSubject, strBody, "~\db\pmsclosingmail.txt", "", "", "", False, False, "", "")

            Dim strFName As String = "closing_summary.xml"
            Dim uploadResponse As String
            uploadResponse = newClosing.dmUploadXMLFileToWeb(strFName, dmBuildClosingSummaryBytes(cmp, common.fnTime), common.licNo)
            dmWriteUploadResponse(strFName, uploadResponse)
        End If

        If (AutoClosingData.AutoMode = True) Then
            ' BeginInvoke queues the click until after Load returns, so the exit does not start
            ' inside the Load handler.
            Me.BeginInvoke(New MethodInvoker(AddressOf btnFinish.PerformClick))
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	End Sub

    Private Sub txtname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
