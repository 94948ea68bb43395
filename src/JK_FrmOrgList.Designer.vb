<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JK_FrmOrgList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents spLabel25 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents spLabel1 As System.Windows.Forms.Label
    Public WithEvents spLabel4 As System.Windows.Forms.Label
    Public WithEvents spText1 As System.Windows.Forms.TextBox
    Public WithEvents spText2 As System.Windows.Forms.TextBox
    Public WithEvents spLabel5 As System.Windows.Forms.Label
    Public WithEvents spLabel6 As System.Windows.Forms.Label
    Public WithEvents _spLabel7_0 As System.Windows.Forms.Label
    Public WithEvents spLabel8 As System.Windows.Forms.Label
    Public WithEvents spLabel10 As System.Windows.Forms.Label
    Public WithEvents spLabel12 As System.Windows.Forms.Label
    Public WithEvents spLabel14 As System.Windows.Forms.Label
    Public WithEvents spLabel16 As System.Windows.Forms.Label
    Public WithEvents spLabel18 As System.Windows.Forms.Label
    Public WithEvents spLabel20 As System.Windows.Forms.Label
    Public WithEvents spLabel22 As System.Windows.Forms.Label
    Public WithEvents spLabel9 As System.Windows.Forms.Label
    Public WithEvents spLabel11 As System.Windows.Forms.Label
    Public WithEvents spLabel13 As System.Windows.Forms.Label
    Public WithEvents spLabel23 As System.Windows.Forms.Label
    Public WithEvents spLabel24 As System.Windows.Forms.Label
    Public WithEvents spLabel15 As System.Windows.Forms.Label
    Public WithEvents spLabel17 As System.Windows.Forms.Label
    Public WithEvents spLabel19 As System.Windows.Forms.Label
    Public WithEvents spLabel21 As System.Windows.Forms.Label
    Public WithEvents spLabel2 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.Panel
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Friend WithEvents companyno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datafile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents shortname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents address1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents address2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents city As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents state As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pincode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phone1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phone2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dlno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cstno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bstno As System.Windows.Forms.DataGridViewTextBoxColumn

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JK_FrmOrgList))
        Me.Label5 = New System.Windows.Forms.Label
        Me.spLabel25 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.spLabel1 = New System.Windows.Forms.Label
        Me.spLabel4 = New System.Windows.Forms.Label
        Me.spText1 = New System.Windows.Forms.TextBox
        Me.spText2 = New System.Windows.Forms.TextBox
        Me.spLabel5 = New System.Windows.Forms.Label
        Me.spLabel6 = New System.Windows.Forms.Label
        Me._spLabel7_0 = New System.Windows.Forms.Label
        Me.spLabel8 = New System.Windows.Forms.Label
        Me.spLabel10 = New System.Windows.Forms.Label
        Me.spLabel12 = New System.Windows.Forms.Label
        Me.spLabel14 = New System.Windows.Forms.Label
        Me.spLabel16 = New System.Windows.Forms.Label
        Me.spLabel18 = New System.Windows.Forms.Label
        Me.spLabel20 = New System.Windows.Forms.Label
        Me.spLabel22 = New System.Windows.Forms.Label
        Me.spLabel9 = New System.Windows.Forms.Label
        Me.spLabel11 = New System.Windows.Forms.Label
        Me.spLabel13 = New System.Windows.Forms.Label
        Me.spLabel23 = New System.Windows.Forms.Label
        Me.spLabel24 = New System.Windows.Forms.Label
        Me.spLabel15 = New System.Windows.Forms.Label
        Me.spLabel17 = New System.Windows.Forms.Label
        Me.spLabel19 = New System.Windows.Forms.Label
        Me.spLabel21 = New System.Windows.Forms.Label
        Me.spLabel2 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.companyno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.datafile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.shortname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.address1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.address2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.city = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.state = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pincode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.phone1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.phone2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.email = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dlno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cstno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bstno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.Panel
        Me.Command1 = New System.Windows.Forms.Button
        Me.Command2 = New System.Windows.Forms.Button
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Red
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(771, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(5, 361)
        Me.Label5.TabIndex = 45
        '
        'spLabel25
        '
        Me.spLabel25.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel25.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel25.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel25.Location = New System.Drawing.Point(371, 1)
        Me.spLabel25.Name = "spLabel25"
        Me.spLabel25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel25.Size = New System.Drawing.Size(60, 26)
        Me.spLabel25.TabIndex = 47
        Me.spLabel25.Text = "Brilelio"
        Me.spLabel25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Red
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(11, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(5, 361)
        Me.Label6.TabIndex = 46
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Red
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(11, 365)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(765, 5)
        Me.Label4.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Red
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(765, 5)
        Me.Label3.TabIndex = 43
        '
        'spLabel1
        '
        Me.spLabel1.BackColor = System.Drawing.Color.White
        Me.spLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel1.Location = New System.Drawing.Point(27, 15)
        Me.spLabel1.Name = "spLabel1"
        Me.spLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel1.Size = New System.Drawing.Size(31, 16)
        Me.spLabel1.TabIndex = 72
        Me.spLabel1.Text = "PMS"
        Me.spLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.spLabel1.Visible = False
        '
        'spLabel4
        '
        Me.spLabel4.BackColor = System.Drawing.Color.White
        Me.spLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel4.Location = New System.Drawing.Point(61, 15)
        Me.spLabel4.Name = "spLabel4"
        Me.spLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel4.Size = New System.Drawing.Size(19, 10)
        Me.spLabel4.TabIndex = 70
        Me.spLabel4.Text = "TM"
        Me.spLabel4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.spLabel4.Visible = False
        '
        'spText1
        '
        Me.spText1.AcceptsReturn = True
        Me.spText1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spText1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spText1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.spText1.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spText1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.spText1.Location = New System.Drawing.Point(56, 274)
        Me.spText1.MaxLength = 0
        Me.spText1.Name = "spText1"
        Me.spText1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spText1.Size = New System.Drawing.Size(256, 25)
        Me.spText1.TabIndex = 49
        Me.spText1.TabStop = False
        Me.spText1.Text = "WE ARE COMMITTED FOR BEST SERVICE."
        Me.spText1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'spText2
        '
        Me.spText2.AcceptsReturn = True
        Me.spText2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spText2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spText2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.spText2.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spText2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.spText2.Location = New System.Drawing.Point(472, 273)
        Me.spText2.MaxLength = 0
        Me.spText2.Name = "spText2"
        Me.spText2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spText2.Size = New System.Drawing.Size(256, 25)
        Me.spText2.TabIndex = 48
        Me.spText2.TabStop = False
        Me.spText2.Text = "CALL OR CONTACT US FOR FREE DEMO."
        Me.spText2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'spLabel5
        '
        Me.spLabel5.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel5.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.spLabel5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.spLabel5.Location = New System.Drawing.Point(19, 27)
        Me.spLabel5.Name = "spLabel5"
        Me.spLabel5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel5.Size = New System.Drawing.Size(751, 29)
        Me.spLabel5.TabIndex = 69
        '
        'spLabel6
        '
        Me.spLabel6.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel6.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.spLabel6.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel6.Location = New System.Drawing.Point(19, 59)
        Me.spLabel6.Name = "spLabel6"
        Me.spLabel6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel6.Size = New System.Drawing.Size(751, 19)
        Me.spLabel6.TabIndex = 68
        Me.spLabel6.Text = "SOFTWARE - BENEFITS && SUPPORT POLICY"
        Me.spLabel6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_spLabel7_0
        '
        Me._spLabel7_0.AutoSize = True
        Me._spLabel7_0.BackColor = System.Drawing.SystemColors.Window
        Me._spLabel7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._spLabel7_0.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me._spLabel7_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._spLabel7_0.Location = New System.Drawing.Point(35, 139)
        Me._spLabel7_0.Name = "_spLabel7_0"
        Me._spLabel7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._spLabel7_0.Size = New System.Drawing.Size(23, 16)
        Me._spLabel7_0.TabIndex = 67
        Me._spLabel7_0.Text = "?"
        Me._spLabel7_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel8
        '
        Me.spLabel8.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel8.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel8.Location = New System.Drawing.Point(54, 139)
        Me.spLabel8.Name = "spLabel8"
        Me.spLabel8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel8.Size = New System.Drawing.Size(274, 13)
        Me.spLabel8.TabIndex = 66
        Me.spLabel8.Text = "STOCK && INVENTORY MANAGEMENT"
        '
        'spLabel10
        '
        Me.spLabel10.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel10.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel10.Location = New System.Drawing.Point(54, 154)
        Me.spLabel10.Name = "spLabel10"
        Me.spLabel10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel10.Size = New System.Drawing.Size(274, 13)
        Me.spLabel10.TabIndex = 65
        Me.spLabel10.Text = "CUSTOMER && VENDOR ANALYSIS"
        '
        'spLabel12
        '
        Me.spLabel12.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel12.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel12.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel12.Location = New System.Drawing.Point(54, 169)
        Me.spLabel12.Name = "spLabel12"
        Me.spLabel12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel12.Size = New System.Drawing.Size(274, 13)
        Me.spLabel12.TabIndex = 64
        Me.spLabel12.Text = "VAT SYSTEM && REPORTING "
        '
        'spLabel14
        '
        Me.spLabel14.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel14.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel14.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel14.Location = New System.Drawing.Point(54, 184)
        Me.spLabel14.Name = "spLabel14"
        Me.spLabel14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel14.Size = New System.Drawing.Size(274, 13)
        Me.spLabel14.TabIndex = 63
        Me.spLabel14.Text = "COMPLETE ACCOUNTS MAINTENANCE"
        '
        'spLabel16
        '
        Me.spLabel16.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel16.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel16.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel16.Location = New System.Drawing.Point(473, 139)
        Me.spLabel16.Name = "spLabel16"
        Me.spLabel16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel16.Size = New System.Drawing.Size(274, 13)
        Me.spLabel16.TabIndex = 62
        Me.spLabel16.Text = "TELEPHONIC SUPPORT"
        '
        'spLabel18
        '
        Me.spLabel18.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel18.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel18.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel18.Location = New System.Drawing.Point(473, 154)
        Me.spLabel18.Name = "spLabel18"
        Me.spLabel18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel18.Size = New System.Drawing.Size(274, 13)
        Me.spLabel18.TabIndex = 61
        Me.spLabel18.Text = "VISITING ONCE IN A MONTH (APPRO.)"
        '
        'spLabel20
        '
        Me.spLabel20.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel20.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel20.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel20.Location = New System.Drawing.Point(473, 169)
        Me.spLabel20.Name = "spLabel20"
        Me.spLabel20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel20.Size = New System.Drawing.Size(274, 13)
        Me.spLabel20.TabIndex = 60
        Me.spLabel20.Text = "REGULAR DEVELOPMENT"
        '
        'spLabel22
        '
        Me.spLabel22.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel22.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel22.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel22.Location = New System.Drawing.Point(473, 184)
        Me.spLabel22.Name = "spLabel22"
        Me.spLabel22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel22.Size = New System.Drawing.Size(274, 13)
        Me.spLabel22.TabIndex = 59
        Me.spLabel22.Text = "EMERGENCY CALL && GRADING FOR USER "
        '
        'spLabel9
        '
        Me.spLabel9.AutoSize = True
        Me.spLabel9.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel9.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel9.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel9.Location = New System.Drawing.Point(35, 154)
        Me.spLabel9.Name = "spLabel9"
        Me.spLabel9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel9.Size = New System.Drawing.Size(23, 16)
        Me.spLabel9.TabIndex = 58
        Me.spLabel9.Text = "?"
        Me.spLabel9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel11
        '
        Me.spLabel11.AutoSize = True
        Me.spLabel11.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel11.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel11.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel11.Location = New System.Drawing.Point(35, 169)
        Me.spLabel11.Name = "spLabel11"
        Me.spLabel11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel11.Size = New System.Drawing.Size(23, 16)
        Me.spLabel11.TabIndex = 57
        Me.spLabel11.Text = "?"
        Me.spLabel11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel13
        '
        Me.spLabel13.AutoSize = True
        Me.spLabel13.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel13.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel13.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel13.Location = New System.Drawing.Point(35, 184)
        Me.spLabel13.Name = "spLabel13"
        Me.spLabel13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel13.Size = New System.Drawing.Size(23, 16)
        Me.spLabel13.TabIndex = 56
        Me.spLabel13.Text = "?"
        Me.spLabel13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel23
        '
        Me.spLabel23.BackColor = System.Drawing.Color.White
        Me.spLabel23.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel23.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel23.Location = New System.Drawing.Point(122, 205)
        Me.spLabel23.Name = "spLabel23"
        Me.spLabel23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel23.Size = New System.Drawing.Size(85, 19)
        Me.spLabel23.TabIndex = 55
        Me.spLabel23.Text = "License No :"
        Me.spLabel23.Visible = False
        '
        'spLabel24
        '
        Me.spLabel24.BackColor = System.Drawing.Color.White
        Me.spLabel24.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel24.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel24.Location = New System.Drawing.Point(539, 205)
        Me.spLabel24.Name = "spLabel24"
        Me.spLabel24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel24.Size = New System.Drawing.Size(97, 19)
        Me.spLabel24.TabIndex = 54
        Me.spLabel24.Text = "Product Code :"
        Me.spLabel24.Visible = False
        '
        'spLabel15
        '
        Me.spLabel15.AutoSize = True
        Me.spLabel15.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel15.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel15.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel15.Location = New System.Drawing.Point(452, 182)
        Me.spLabel15.Name = "spLabel15"
        Me.spLabel15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel15.Size = New System.Drawing.Size(23, 16)
        Me.spLabel15.TabIndex = 53
        Me.spLabel15.Text = "?"
        Me.spLabel15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel17
        '
        Me.spLabel17.AutoSize = True
        Me.spLabel17.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel17.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel17.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel17.Location = New System.Drawing.Point(452, 167)
        Me.spLabel17.Name = "spLabel17"
        Me.spLabel17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel17.Size = New System.Drawing.Size(23, 16)
        Me.spLabel17.TabIndex = 52
        Me.spLabel17.Text = "?"
        Me.spLabel17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel19
        '
        Me.spLabel19.AutoSize = True
        Me.spLabel19.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel19.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel19.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel19.Location = New System.Drawing.Point(452, 152)
        Me.spLabel19.Name = "spLabel19"
        Me.spLabel19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel19.Size = New System.Drawing.Size(23, 16)
        Me.spLabel19.TabIndex = 51
        Me.spLabel19.Text = "?"
        Me.spLabel19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel21
        '
        Me.spLabel21.AutoSize = True
        Me.spLabel21.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel21.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel21.Font = New System.Drawing.Font("Wingdings", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.spLabel21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.spLabel21.Location = New System.Drawing.Point(452, 137)
        Me.spLabel21.Name = "spLabel21"
        Me.spLabel21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel21.Size = New System.Drawing.Size(23, 16)
        Me.spLabel21.TabIndex = 50
        Me.spLabel21.Text = "?"
        Me.spLabel21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'spLabel2
        '
        Me.spLabel2.BackColor = System.Drawing.SystemColors.Window
        Me.spLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.spLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.spLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.spLabel2.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spLabel2.Location = New System.Drawing.Point(14, 328)
        Me.spLabel2.Name = "spLabel2"
        Me.spLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.spLabel2.Size = New System.Drawing.Size(756, 31)
        Me.spLabel2.TabIndex = 71
        Me.spLabel2.Text = "Brilelio"
        Me.spLabel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(329, 108)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(117, 101)
        Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Image1.TabIndex = 73
        Me.Image1.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.companyno, Me.name, Me.datafile, Me.shortname, Me.address1, Me.address2, Me.city, Me.state, Me.pincode, Me.phone1, Me.phone2, Me.email, Me.dlno, Me.cstno, Me.bstno})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(1, 373)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(785, 104)
        Me.DataGridView1.TabIndex = 3
        '
        'companyno
        '
        Me.companyno.DataPropertyName = "companyno"
        Me.companyno.HeaderText = "NO"
        Me.companyno.Name = "companyno"
        Me.companyno.ReadOnly = True
        Me.companyno.Width = 48
        '
        'name
        '
        Me.name.DataPropertyName = "name"
        Me.name.HeaderText = "NAME"
        Me.name.Name = "name"
        Me.name.ReadOnly = True
        Me.name.Width = 63
        '
        'datafile
        '
        Me.datafile.DataPropertyName = "datafile"
        Me.datafile.HeaderText = "FILE"
        Me.datafile.Name = "datafile"
        Me.datafile.ReadOnly = True
        Me.datafile.Width = 54
        '
        'shortname
        '
        Me.shortname.DataPropertyName = "shortname"
        Me.shortname.HeaderText = "SHORT NAME"
        Me.shortname.Name = "shortname"
        Me.shortname.ReadOnly = True
        Me.shortname.Width = 96
        '
        'address1
        '
        Me.address1.DataPropertyName = "address1"
        Me.address1.HeaderText = "ADDRESS1"
        Me.address1.Name = "address1"
        Me.address1.ReadOnly = True
        Me.address1.Width = 90
        '
        'address2
        '
        Me.address2.DataPropertyName = "address2"
        Me.address2.HeaderText = "ADDRESS2"
        Me.address2.Name = "address2"
        Me.address2.ReadOnly = True
        Me.address2.Width = 90
        '
        'city
        '
        Me.city.DataPropertyName = "city"
        Me.city.HeaderText = "CITY"
        Me.city.Name = "city"
        Me.city.ReadOnly = True
        Me.city.Width = 56
        '
        'state
        '
        Me.state.DataPropertyName = "state"
        Me.state.HeaderText = "STATE"
        Me.state.Name = "state"
        Me.state.ReadOnly = True
        Me.state.Width = 67
        '
        'pincode
        '
        Me.pincode.DataPropertyName = "pincode"
        Me.pincode.HeaderText = "PINCODE"
        Me.pincode.Name = "pincode"
        Me.pincode.ReadOnly = True
        Me.pincode.Width = 80
        '
        'phone1
        '
        Me.phone1.DataPropertyName = "phone1"
        Me.phone1.HeaderText = "PHONE1"
        Me.phone1.Name = "phone1"
        Me.phone1.ReadOnly = True
        Me.phone1.Width = 76
        '
        'phone2
        '
        Me.phone2.DataPropertyName = "phone2"
        Me.phone2.HeaderText = "PHONE2"
        Me.phone2.Name = "phone2"
        Me.phone2.ReadOnly = True
        Me.phone2.Width = 76
        '
        'email
        '
        Me.email.DataPropertyName = "email"
        Me.email.HeaderText = "EMAIL"
        Me.email.Name = "email"
        Me.email.ReadOnly = True
        Me.email.Width = 64
        '
        'dlno
        '
        Me.dlno.DataPropertyName = "dlno"
        Me.dlno.HeaderText = "DLNO"
        Me.dlno.Name = "dlno"
        Me.dlno.ReadOnly = True
        Me.dlno.Width = 62
        '
        'cstno
        '
        Me.cstno.DataPropertyName = "cstno"
        Me.cstno.HeaderText = "CSTNO"
        Me.cstno.Name = "cstno"
        Me.cstno.ReadOnly = True
        Me.cstno.Width = 69
        '
        'bstno
        '
        Me.bstno.DataPropertyName = "bstno"
        Me.bstno.HeaderText = "BSTNO"
        Me.bstno.Name = "bstno"
        Me.bstno.ReadOnly = True
        Me.bstno.Width = 69
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(1, 480)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(789, 17)
        Me.Label1.TabIndex = 76
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame2.Controls.Add(Me.Command1)
        Me.Frame2.Controls.Add(Me.Command2)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(1, 497)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(785, 37)
        Me.Frame2.TabIndex = 75
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.Color.Lime
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Command1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(688, 8)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(93, 25)
        Me.Command1.TabIndex = 2
        Me.Command1.Text = "&Reject"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.Color.Lime
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Command2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(589, 8)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(93, 25)
        Me.Command2.TabIndex = 1
        Me.Command2.Text = "&Open"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'JK_FrmOrgList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(787, 535)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.spLabel1)
        Me.Controls.Add(Me.spLabel4)
        Me.Controls.Add(Me.spText1)
        Me.Controls.Add(Me.spText2)
        Me.Controls.Add(Me.spLabel5)
        Me.Controls.Add(Me.spLabel6)
        Me.Controls.Add(Me._spLabel7_0)
        Me.Controls.Add(Me.spLabel8)
        Me.Controls.Add(Me.spLabel10)
        Me.Controls.Add(Me.spLabel12)
        Me.Controls.Add(Me.spLabel14)
        Me.Controls.Add(Me.spLabel16)
        Me.Controls.Add(Me.spLabel18)
        Me.Controls.Add(Me.spLabel20)
        Me.Controls.Add(Me.spLabel22)
        Me.Controls.Add(Me.spLabel9)
        Me.Controls.Add(Me.spLabel11)
        Me.Controls.Add(Me.spLabel13)
        Me.Controls.Add(Me.spLabel23)
        Me.Controls.Add(Me.spLabel24)
        Me.Controls.Add(Me.spLabel15)
        Me.Controls.Add(Me.spLabel17)
        Me.Controls.Add(Me.spLabel19)
        Me.Controls.Add(Me.spLabel21)
        Me.Controls.Add(Me.spLabel2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.spLabel25)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Location = New System.Drawing.Point(10, 28)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brilelio"
        Me.TopMost = True
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
