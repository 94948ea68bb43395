' Holds the form's shared working state: one OleDb connection and adapter, a set of DataTables,
' and scalar fields for quantities, amounts, balances, rates and batch numbers, most with P- and
' B-suffixed counterparts. All are instance fields, so values persist between calls until reset.
Imports System.Data.OleDb
Partial Public Class pmsCompare
    Inherits System.Windows.Forms.Form

    Dim Con As New OleDbConnection
    Dim dtM As New DataTable
    Dim i As Integer = 0
    Dim Invno As String = ""
    Dim Invtype As String = ""
    Dim grossP As Double = 0
    Dim paidP As Double = 0
    ''' <summary>
    ''' Suffixed fields (QtyP/QtyB, AmtP/AmtB) are separate counterparts, while Qty stands alone.
    ''' </summary>
    Dim Qty As Double = 0, QtyP As Double = 0, AmtP As Double = 0
    Dim grossB As Double = 0
    Dim paidB As Double = 0
    Dim QtyB As Double = 0, AmtB As Double = 0
    Dim Action As String = ""
    Dim balance As Double = 0, balanceP As Double = 0, balanceB As Double = 0
    Dim narration As String = ""
    Dim pcode As Integer = 0

    Dim total As Double = 0, totalP As Double = 0, totalB As Double = 0, rate As Double = 0, purrate As Double = 0, mrp As Double = 0, netrate As Double = 0
    Dim rj As Boolean = False

    Dim dtPurDetailP As New DataTable
    Dim dtPurDetailB As New DataTable

    ''' <summary>
    ''' Assigning Nothing to an Integer yields 0, so pno1, pno1P and pno1B start at zero.
    ''' </summary>
    Dim pno1 As Integer = Nothing, pno1P As Integer = Nothing, pno1B As Integer = Nothing, batchno As String = "", batchnoP As String = "", batchnoB As String = ""

    Dim dtbalance As New DataTable
    Dim dtdetail As New DataTable
    Dim da As New OleDbDataAdapter
    Dim dtSaleP As New DataTable, dtSaleB As New DataTable, dtPurP As New DataTable, dtPurB As New DataTable, dtPackP As New DataTable
    Dim dtPackB As New DataTable, dtpurchP As New DataTable, dtpurchB As New DataTable

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            ' Disposing is False when called from the finalizer, so components is freed only on an
            ' explicit Dispose.
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base call still runs if components.Dispose throws.
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    ''' <summary>
    ''' Any code using the form's controls must run after InitializeComponent, which creates them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region
End Class
