<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class aspmsClosingPage1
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.chk2A = New System.Windows.Forms.CheckBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.chkRearrange = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.lblstate = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.lblgstin = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.lbllicno = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtNfintoyear = New System.Windows.Forms.Label
        Me.txtNfinfromyear = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblFintoyear = New System.Windows.Forms.Label
        Me.lblFinfromyear = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblNewbranch = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lbldblocation = New System.Windows.Forms.Label
        Me.lblfirmname = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblProg = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1118, 582)
        Me.Panel1.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel11)
        Me.Panel5.Controls.Add(Me.Panel10)
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 44)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1118, 517)
        Me.Panel5.TabIndex = 3
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.Label17)
        Me.Panel11.Controls.Add(Me.Label38)
        Me.Panel11.Controls.Add(Me.Label18)
        Me.Panel11.Controls.Add(Me.Label19)
        Me.Panel11.Controls.Add(Me.Label13)
        Me.Panel11.Controls.Add(Me.chk1)
        Me.Panel11.Controls.Add(Me.Label20)
        Me.Panel11.Controls.Add(Me.Label14)
        Me.Panel11.Controls.Add(Me.chk2)
        Me.Panel11.Controls.Add(Me.Label22)
        Me.Panel11.Controls.Add(Me.Label15)
        Me.Panel11.Controls.Add(Me.chk2A)
        Me.Panel11.Controls.Add(Me.Label32)
        Me.Panel11.Controls.Add(Me.Label16)
        Me.Panel11.Controls.Add(Me.chk3)
        Me.Panel11.Controls.Add(Me.Label33)
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Controls.Add(Me.chk4)
        Me.Panel11.Controls.Add(Me.Label37)
        Me.Panel11.Controls.Add(Me.Label5)
        Me.Panel11.Controls.Add(Me.chk5)
        Me.Panel11.Controls.Add(Me.Panel13)
        Me.Panel11.Controls.Add(Me.CheckBox1)
        Me.Panel11.Controls.Add(Me.chkRearrange)
        Me.Panel11.Controls.Add(Me.Label12)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 102)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1118, 370)
        Me.Panel11.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(54, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(592, 32)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Updating and Cleaning Of Current Database"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(59, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(316, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "These are optional feature. You can use the following."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(59, 64)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(117, 22)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Description"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(640, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 22)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Your Choice"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(59, 94)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 18)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "1."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Gray
        Me.Label13.Location = New System.Drawing.Point(90, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(480, 18)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = " Add Opening Free Quantity In Opening Quantity."
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk1.Location = New System.Drawing.Point(682, 97)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(15, 14)
        Me.chk1.TabIndex = 0
        Me.chk1.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Gray
        Me.Label20.Location = New System.Drawing.Point(59, 121)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 18)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "2."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Gray
        Me.Label14.Location = New System.Drawing.Point(90, 121)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(480, 18)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = " Delete All Those Batches Which Have Zero (0) Quantity."
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2.Location = New System.Drawing.Point(682, 124)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(15, 14)
        Me.chk2.TabIndex = 1
        Me.chk2.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(59, 148)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 18)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "2A."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Gray
        Me.Label15.Location = New System.Drawing.Point(90, 148)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(480, 18)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = " Leave Last Batch (In Case, All The Batches Deleted Of A Product)"
        '
        'chk2A
        '
        Me.chk2A.AutoSize = True
        Me.chk2A.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2A.Location = New System.Drawing.Point(682, 151)
        Me.chk2A.Name = "chk2A"
        Me.chk2A.Size = New System.Drawing.Size(15, 14)
        Me.chk2A.TabIndex = 2
        Me.chk2A.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Gray
        Me.Label32.Location = New System.Drawing.Point(59, 175)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(29, 18)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "3."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(90, 175)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(480, 18)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = " Set Quantity = 0, In Case Stock Found Negative."
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk3.Location = New System.Drawing.Point(682, 178)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(15, 14)
        Me.chk3.TabIndex = 3
        Me.chk3.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Gray
        Me.Label33.Location = New System.Drawing.Point(59, 202)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 18)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "4."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(90, 202)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(480, 18)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = " Set All Quantity = 0 Of Stock."
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk4.Location = New System.Drawing.Point(682, 205)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(15, 14)
        Me.chk4.TabIndex = 4
        Me.chk4.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Gray
        Me.Label37.Location = New System.Drawing.Point(59, 229)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 18)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "5."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(90, 229)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(480, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = " Delete/Clear All Stocks And Opening Stocks."
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk5.Location = New System.Drawing.Point(682, 232)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(15, 14)
        Me.chk5.TabIndex = 5
        Me.chk5.UseVisualStyleBackColor = True
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel13.Location = New System.Drawing.Point(59, 262)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1000, 2)
        Me.Panel13.TabIndex = 31
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckBox1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.Gray
        Me.CheckBox1.Location = New System.Drawing.Point(59, 274)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(560, 22)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = " Reclose : Clear The Closed Mark Of This Financial Year And Close It Again."
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chkRearrange
        '
        Me.chkRearrange.AutoSize = True
        Me.chkRearrange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRearrange.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRearrange.ForeColor = System.Drawing.Color.Gray
        Me.chkRearrange.Location = New System.Drawing.Point(59, 302)
        Me.chkRearrange.Name = "chkRearrange"
        Me.chkRearrange.Size = New System.Drawing.Size(560, 22)
        Me.chkRearrange.TabIndex = 7
        Me.chkRearrange.Text = " Re-Arrange : Rebuild The Data File From The PMS Template."
        Me.chkRearrange.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(59, 336)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(640, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "The ticked options are applied to the current data file when you click Next."
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label42)
        Me.Panel10.Controls.Add(Me.Label41)
        Me.Panel10.Controls.Add(Me.Label40)
        Me.Panel10.Controls.Add(Me.lblstate)
        Me.Panel10.Controls.Add(Me.Label36)
        Me.Panel10.Controls.Add(Me.lblgstin)
        Me.Panel10.Controls.Add(Me.Label35)
        Me.Panel10.Controls.Add(Me.lbllicno)
        Me.Panel10.Controls.Add(Me.Label34)
        Me.Panel10.Controls.Add(Me.txtNfintoyear)
        Me.Panel10.Controls.Add(Me.txtNfinfromyear)
        Me.Panel10.Controls.Add(Me.Label21)
        Me.Panel10.Controls.Add(Me.Label23)
        Me.Panel10.Controls.Add(Me.lblFintoyear)
        Me.Panel10.Controls.Add(Me.lblFinfromyear)
        Me.Panel10.Controls.Add(Me.Label3)
        Me.Panel10.Controls.Add(Me.Label31)
        Me.Panel10.Controls.Add(Me.Label30)
        Me.Panel10.Controls.Add(Me.Label24)
        Me.Panel10.Controls.Add(Me.Label25)
        Me.Panel10.Controls.Add(Me.Label26)
        Me.Panel10.Controls.Add(Me.lblNewbranch)
        Me.Panel10.Controls.Add(Me.Label27)
        Me.Panel10.Controls.Add(Me.Label28)
        Me.Panel10.Controls.Add(Me.lbldblocation)
        Me.Panel10.Controls.Add(Me.lblfirmname)
        Me.Panel10.Controls.Add(Me.Label29)
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1118, 102)
        Me.Panel10.TabIndex = 29
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(780, 77)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(13, 20)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = ":"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(780, 54)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(13, 20)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = ":"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(780, 32)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(13, 20)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = ":"
        '
        'lblstate
        '
        Me.lblstate.AutoSize = True
        Me.lblstate.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstate.Location = New System.Drawing.Point(813, 78)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(51, 17)
        Me.lblstate.TabIndex = 0
        Me.lblstate.Text = ""
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(713, 79)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(42, 17)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "State"
        '
        'lblgstin
        '
        Me.lblgstin.AutoSize = True
        Me.lblgstin.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgstin.Location = New System.Drawing.Point(812, 55)
        Me.lblgstin.Name = "lblgstin"
        Me.lblgstin.Size = New System.Drawing.Size(60, 17)
        Me.lblgstin.TabIndex = 0
        Me.lblgstin.Text = ""
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(713, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(60, 17)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "GST No"
        '
        'lbllicno
        '
        Me.lbllicno.AutoSize = True
        Me.lbllicno.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllicno.Location = New System.Drawing.Point(813, 33)
        Me.lbllicno.Name = "lbllicno"
        Me.lbllicno.Size = New System.Drawing.Size(30, 17)
        Me.lbllicno.TabIndex = 0
        Me.lbllicno.Text = ""
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(713, 34)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(49, 17)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Lic No"
        '
        'txtNfintoyear
        '
        Me.txtNfintoyear.AutoSize = True
        Me.txtNfintoyear.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNfintoyear.Location = New System.Drawing.Point(369, 79)
        Me.txtNfintoyear.Name = "txtNfintoyear"
        Me.txtNfintoyear.Size = New System.Drawing.Size(88, 18)
        Me.txtNfintoyear.TabIndex = 0
        Me.txtNfintoyear.Text = "00/00/0000"
        '
        'txtNfinfromyear
        '
        Me.txtNfinfromyear.AutoSize = True
        Me.txtNfinfromyear.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNfinfromyear.Location = New System.Drawing.Point(248, 79)
        Me.txtNfinfromyear.Name = "txtNfinfromyear"
        Me.txtNfinfromyear.Size = New System.Drawing.Size(88, 18)
        Me.txtNfinfromyear.TabIndex = 0
        Me.txtNfinfromyear.Text = "00/00/0000"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(339, 79)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(24, 18)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "To"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(339, 59)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(24, 18)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "To"
        '
        'lblFintoyear
        '
        Me.lblFintoyear.AutoSize = True
        Me.lblFintoyear.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFintoyear.ForeColor = System.Drawing.Color.Black
        Me.lblFintoyear.Location = New System.Drawing.Point(367, 59)
        Me.lblFintoyear.Name = "lblFintoyear"
        Me.lblFintoyear.Size = New System.Drawing.Size(88, 18)
        Me.lblFintoyear.TabIndex = 0
        Me.lblFintoyear.Text = "00/00/0000"
        '
        'lblFinfromyear
        '
        Me.lblFinfromyear.AutoSize = True
        Me.lblFinfromyear.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinfromyear.ForeColor = System.Drawing.Color.Black
        Me.lblFinfromyear.Location = New System.Drawing.Point(247, 59)
        Me.lblFinfromyear.Name = "lblFinfromyear"
        Me.lblFinfromyear.Size = New System.Drawing.Size(88, 18)
        Me.lblFinfromyear.TabIndex = 0
        Me.lblFinfromyear.Text = "00/00/0000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(228, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = ":"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(228, 58)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 20)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = ":"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(228, 35)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(13, 20)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = ":"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(228, 12)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(13, 20)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = ":"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(58, 59)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(163, 17)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Current Financial Year"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(58, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(140, 17)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "New Financial Year"
        '
        'lblNewbranch
        '
        Me.lblNewbranch.AutoSize = True
        Me.lblNewbranch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewbranch.ForeColor = System.Drawing.Color.Red
        Me.lblNewbranch.Location = New System.Drawing.Point(812, 9)
        Me.lblNewbranch.Name = "lblNewbranch"
        Me.lblNewbranch.Size = New System.Drawing.Size(107, 19)
        Me.lblNewbranch.TabIndex = 0
        Me.lblNewbranch.Text = "New Branch "
        Me.lblNewbranch.BackColor = System.Drawing.Color.Transparent
        Me.lblNewbranch.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(713, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 18)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Status      :"
        Me.Label27.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(57, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(114, 17)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Database Name"
        '
        'lbldblocation
        '
        Me.lbldblocation.AutoSize = True
        Me.lbldblocation.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldblocation.Location = New System.Drawing.Point(247, 37)
        Me.lbldblocation.Name = "lbldblocation"
        Me.lbldblocation.Size = New System.Drawing.Size(146, 18)
        Me.lbldblocation.TabIndex = 0
        Me.lbldblocation.Text = ""
        '
        'lblfirmname
        '
        Me.lblfirmname.AutoSize = True
        Me.lblfirmname.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfirmname.Location = New System.Drawing.Point(247, 15)
        Me.lblfirmname.Name = "lblfirmname"
        Me.lblfirmname.Size = New System.Drawing.Size(130, 19)
        Me.lblfirmname.TabIndex = 0
        Me.lblfirmname.Text = ""
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(58, 12)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(81, 17)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Firm Name"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel9)
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Controls.Add(Me.lblProg)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 472)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1118, 45)
        Me.Panel7.TabIndex = 27
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(70, 45)
        Me.Panel9.TabIndex = 29
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 45)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "1"
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnNext)
        Me.Panel8.Controls.Add(Me.btnCancel)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel8.Location = New System.Drawing.Point(828, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(290, 45)
        Me.Panel8.TabIndex = 27
        '
        'btnNext
        '
        Me.btnNext.BackgroundImage = My.Resources.Resources.buttonHot
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnNext.FlatAppearance.BorderSize = 0
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(20, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(125, 40)
        Me.btnNext.TabIndex = 28
        Me.btnNext.Text = "&Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = My.Resources.Resources.btn
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(151, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(125, 40)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblProg
        '
        Me.lblProg.AutoSize = True
        Me.lblProg.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProg.ForeColor = System.Drawing.Color.Gray
        Me.lblProg.Location = New System.Drawing.Point(82, 7)
        Me.lblProg.Name = "lblProg"
        Me.lblProg.Size = New System.Drawing.Size(0, 22)
        Me.lblProg.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 561)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1118, 21)
        Me.Panel4.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 41)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1118, 3)
        Me.Panel3.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1118, 41)
        Me.Panel2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.LHMS_LOGO
        Me.PictureBox1.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(43, 39)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureBox2.Image = My.Resources.Resources.logo_brilelio
        Me.PictureBox2.Location = New System.Drawing.Point(883, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(224, 41)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(1107, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(11, 41)
        Me.Panel6.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label1.Location = New System.Drawing.Point(56, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(365, 31)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PMS : Financial Year Closing"
        '
        'aspmsClosingPage1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1118, 582)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "aspmsClosingPage1"
        Me.Text = "Closing Page -1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.Add(Me.Panel1)
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chk2A As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRearrange As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblgstin As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lbllicno As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtNfintoyear As System.Windows.Forms.Label
    Friend WithEvents txtNfinfromyear As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblFintoyear As System.Windows.Forms.Label
    Friend WithEvents lblFinfromyear As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblNewbranch As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lbldblocation As System.Windows.Forms.Label
    Friend WithEvents lblfirmname As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblProg As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
