' Stand-in for Microsoft Excel's automation object (COM "Excel.Application"), which isn't on these
' machines. CreateObject("Excel.Application") finds this class by its ProgId (under Mono,
' Microsoft.VisualBasic looks for a type with that ProgIdAttribute in the calling assembly and
' the program's folder). It has what pmsCompare.ExportAndAccountWise.vb calls late-bound: Version,
' Workbooks.Add, ActiveWorkbook.Sheets(1), Cells(r, c).Value, .Font.Bold/.Size,
' Cells.EntireColumn.AutoFit and Visible. It keeps the cells; made visible, it writes the sheet as a
' CSV file beside the program.
Imports System.IO
Imports System.Text

Namespace Global.Excel

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application

        Private ReadOnly workbooksOfApp As New Workbooks(Me)
        Private isVisible As Boolean

        Public ReadOnly Property Version() As String
            Get
                Return "16.0"
            End Get
        End Property

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return workbooksOfApp
            End Get
        End Property

        Public Property ActiveWorkbook() As Workbook

        ' Cells of the active sheet: one cell with a row and column, all of them without.
        Public ReadOnly Property Cells(Optional ByVal row As Object = Nothing, Optional ByVal column As Object = Nothing) As Range
            Get
                Return ActiveWorkbook.Sheets(1).Cells(row, column)
            End Get
        End Property

        Public Property Visible() As Boolean
            Get
                Return isVisible
            End Get
            Set(ByVal value As Boolean)
                isVisible = value
                If value AndAlso ActiveWorkbook IsNot Nothing Then
                    ActiveWorkbook.Sheets(1).SaveAsCsv(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ExcelExport_" & Format(Now, "yyyyMMdd_HHmmss") & ".csv"))
                End If
            End Set
        End Property
    End Class

    Public Class Workbooks

        Private ReadOnly app As Application

        Friend Sub New(ByVal app As Application)
            Me.app = app
        End Sub

        Public Function Add() As Workbook
            app.ActiveWorkbook = New Workbook()
            Return app.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook

        Private ReadOnly sheet As New Worksheet()

        ' The one sheet of the new workbook.
        Public ReadOnly Property Sheets(ByVal index As Object) As Worksheet
            Get
                Return sheet
            End Get
        End Property
    End Class

    Public Class Worksheet

        Private ReadOnly cellsOfSheet As New Dictionary(Of Tuple(Of Integer, Integer), Range)
        Private ReadOnly allCells As New Range()

        Public ReadOnly Property Cells(Optional ByVal row As Object = Nothing, Optional ByVal column As Object = Nothing) As Range
            Get
                If row Is Nothing Then Return allCells
                Dim key As Tuple(Of Integer, Integer) = Tuple.Create(CInt(row), CInt(column))
                If Not cellsOfSheet.ContainsKey(key) Then cellsOfSheet(key) = New Range()
                Return cellsOfSheet(key)
            End Get
        End Property

        Friend Sub SaveAsCsv(ByVal fileName As String)
            Dim lastRow As Integer = 0, lastColumn As Integer = 0
            For Each key As Tuple(Of Integer, Integer) In cellsOfSheet.Keys
                lastRow = Math.Max(lastRow, key.Item1)
                lastColumn = Math.Max(lastColumn, key.Item2)
            Next
            Dim csv As New StringBuilder()
            For r As Integer = 1 To lastRow
                Dim fields As New List(Of String)
                For c As Integer = 1 To lastColumn
                    Dim cell As Range = Nothing
                    Dim text As String = ""
                    If cellsOfSheet.TryGetValue(Tuple.Create(r, c), cell) AndAlso cell.Value IsNot Nothing Then text = CStr(cell.Value)
                    If text.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then text = """" & text.Replace("""", """""") & """"
                    fields.Add(text)
                Next
                csv.Append(String.Join(",", fields) & vbCrLf)
            Next
            System.IO.File.WriteAllText(fileName, csv.ToString(), Encoding.UTF8)
        End Sub
    End Class

    ' One cell, or all the cells of a sheet.
    Public Class Range

        Private ReadOnly fontOfRange As New Font()

        Public Property Value() As Object

        Public ReadOnly Property Font() As Font
            Get
                Return fontOfRange
            End Get
        End Property

        Public ReadOnly Property EntireColumn() As Range
            Get
                Return Me
            End Get
        End Property

        ' A CSV file has no column widths.
        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Font
        Public Property Bold() As Boolean
        Public Property Size() As Double
    End Class

End Namespace
