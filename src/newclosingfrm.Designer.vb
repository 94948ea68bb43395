<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class newclosingfrm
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
        Me.Label7 = New System.Windows.Forms.Label
        Me.cbFullBackup = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkCurrentstock = New System.Windows.Forms.CheckBox
        Me.chkbwoparty = New System.Windows.Forms.CheckBox
        Me.chkbwocompany = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkacwiseclosing = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2A = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnFinish = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(3, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(114, 32)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Backup"
        '
        'cbFullBackup
        '
        Me.cbFullBackup.AutoSize = True
        Me.cbFullBackup.Checked = True
        Me.cbFullBackup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbFullBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFullBackup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cbFullBackup.Location = New System.Drawing.Point(6, 35)
        Me.cbFullBackup.Name = "cbFullBackup"
        Me.cbFullBackup.Size = New System.Drawing.Size(169, 22)
        Me.cbFullBackup.TabIndex = 61
        Me.cbFullBackup.Text = "Full Backup Path  :"
        Me.cbFullBackup.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(2, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 32)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Closing"
        '
        'chkCurrentstock
        '
        Me.chkCurrentstock.AutoSize = True
        Me.chkCurrentstock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkCurrentstock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkCurrentstock.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCurrentstock.ForeColor = System.Drawing.Color.Gray
        Me.chkCurrentstock.Location = New System.Drawing.Point(3, 151)
        Me.chkCurrentstock.Name = "chkCurrentstock"
        Me.chkCurrentstock.Size = New System.Drawing.Size(232, 22)
        Me.chkCurrentstock.TabIndex = 64
        Me.chkCurrentstock.Text = " Yes, Current Stock Is Correct."
        Me.chkCurrentstock.UseVisualStyleBackColor = True
        '
        'chkbwoparty
        '
        Me.chkbwoparty.AutoSize = True
        Me.chkbwoparty.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkbwoparty.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkbwoparty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbwoparty.ForeColor = System.Drawing.Color.Gray
        Me.chkbwoparty.Location = New System.Drawing.Point(729, 152)
        Me.chkbwoparty.Name = "chkbwoparty"
        Me.chkbwoparty.Size = New System.Drawing.Size(203, 22)
        Me.chkbwoparty.TabIndex = 66
        Me.chkbwoparty.Text = " Bill Wise Opening (Party)"
        Me.chkbwoparty.UseVisualStyleBackColor = True
        '
        'chkbwocompany
        '
        Me.chkbwocompany.AutoSize = True
        Me.chkbwocompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkbwocompany.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkbwocompany.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbwocompany.ForeColor = System.Drawing.Color.Gray
        Me.chkbwocompany.Location = New System.Drawing.Point(403, 152)
        Me.chkbwocompany.Name = "chkbwocompany"
        Me.chkbwocompany.Size = New System.Drawing.Size(296, 22)
        Me.chkbwocompany.TabIndex = 67
        Me.chkbwocompany.Text = " Bill Wise Opening (Supplier/Company)"
        Me.chkbwocompany.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(661, 177)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(38, 22)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "OR"
        '
        'chkacwiseclosing
        '
        Me.chkacwiseclosing.AutoSize = True
        Me.chkacwiseclosing.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkacwiseclosing.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkacwiseclosing.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkacwiseclosing.ForeColor = System.Drawing.Color.Gray
        Me.chkacwiseclosing.Location = New System.Drawing.Point(551, 200)
        Me.chkacwiseclosing.Name = "chkacwiseclosing"
        Me.chkacwiseclosing.Size = New System.Drawing.Size(242, 22)
        Me.chkacwiseclosing.TabIndex = 69
        Me.chkacwiseclosing.Text = " Account Wise Closing Balance"
        Me.chkacwiseclosing.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(4, 236)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(592, 32)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Updating and Cleaning Of Current Database"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(33, 454)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(322, 18)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = " Delete/Clear All Stocks And Opening Stocks."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(33, 426)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(210, 18)
        Me.Label11.TabIndex = 98
        Me.Label11.Text = " Set All Quantity = 0 Of Stock."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(34, 402)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(345, 18)
        Me.Label10.TabIndex = 99
        Me.Label10.Text = " Set Quantity = 0, In Case Stock Found Negative."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(33, 373)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(465, 18)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = " Leave Last Batch (In Case, All The Batches Deleted Of A Product)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(34, 346)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(395, 18)
        Me.Label9.TabIndex = 101
        Me.Label9.Text = " Delete All Those Batches Which Have Zero (0) Quantity."
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label37.ForeColor = System.Drawing.Color.Gray
        Me.Label37.Location = New System.Drawing.Point(9, 454)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(21, 18)
        Me.Label37.TabIndex = 104
        Me.Label37.Text = "6."
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label33.ForeColor = System.Drawing.Color.Gray
        Me.Label33.Location = New System.Drawing.Point(9, 426)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(21, 18)
        Me.Label33.TabIndex = 105
        Me.Label33.Text = "5."
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label32.ForeColor = System.Drawing.Color.Gray
        Me.Label32.Location = New System.Drawing.Point(9, 402)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(21, 18)
        Me.Label32.TabIndex = 106
        Me.Label32.Text = "4."
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(9, 373)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(21, 18)
        Me.Label22.TabIndex = 107
        Me.Label22.Text = "3."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label20.ForeColor = System.Drawing.Color.Gray
        Me.Label20.Location = New System.Drawing.Point(9, 346)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(21, 18)
        Me.Label20.TabIndex = 108
        Me.Label20.Text = "2."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(9, 317)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(21, 18)
        Me.Label19.TabIndex = 109
        Me.Label19.Text = "1."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label13.ForeColor = System.Drawing.Color.Gray
        Me.Label13.Location = New System.Drawing.Point(34, 317)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(341, 18)
        Me.Label13.TabIndex = 93
        Me.Label13.Text = " Add Opening Free Quantity In Opening Quantity."
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk5.ForeColor = System.Drawing.Color.Gray
        Me.chk5.Location = New System.Drawing.Point(549, 457)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(13, 12)
        Me.chk5.TabIndex = 79
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk4.ForeColor = System.Drawing.Color.Gray
        Me.chk4.Location = New System.Drawing.Point(549, 429)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(13, 12)
        Me.chk4.TabIndex = 81
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk3.ForeColor = System.Drawing.Color.Gray
        Me.chk3.Location = New System.Drawing.Point(549, 402)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(13, 12)
        Me.chk3.TabIndex = 90
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2A
        '
        Me.chk2A.AutoSize = True
        Me.chk2A.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2A.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk2A.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk2A.ForeColor = System.Drawing.Color.Gray
        Me.chk2A.Location = New System.Drawing.Point(549, 376)
        Me.chk2A.Name = "chk2A"
        Me.chk2A.Size = New System.Drawing.Size(13, 12)
        Me.chk2A.TabIndex = 84
        Me.chk2A.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk2.ForeColor = System.Drawing.Color.Gray
        Me.chk2.Location = New System.Drawing.Point(549, 349)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(13, 12)
        Me.chk2.TabIndex = 86
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk1.ForeColor = System.Drawing.Color.Gray
        Me.chk1.Location = New System.Drawing.Point(549, 320)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(13, 12)
        Me.chk1.TabIndex = 88
        Me.chk1.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(10, 293)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(317, 16)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "These are optional feature. Use can use the following."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(517, 268)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 44)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "Your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Choice"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(9, 269)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(117, 22)
        Me.Label23.TabIndex = 71
        Me.Label23.Text = "Description"
        '
        'btnFinish
        '
        Me.btnFinish.BackgroundImage = My.Resources.Resources.buttonHot
        Me.btnFinish.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFinish.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFinish.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnFinish.FlatAppearance.BorderSize = 0
        Me.btnFinish.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnFinish.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinish.Location = New System.Drawing.Point(804, 487)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(125, 40)
        Me.btnFinish.TabIndex = 151
        Me.btnFinish.Text = "Yes, Everything OK, Goto Next"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(7, 77)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 152
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 23)
        Me.Label2.TabIndex = 153
        Me.Label2.Text = "Reclose"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label3.Location = New System.Drawing.Point(0, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(934, 1)
        Me.Label3.TabIndex = 154
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Location = New System.Drawing.Point(-1, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1177, 1)
        Me.Label6.TabIndex = 155
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label14.Location = New System.Drawing.Point(1, 224)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(937, 1)
        Me.Label14.TabIndex = 156
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label15.Location = New System.Drawing.Point(2, 482)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(935, 1)
        Me.Label15.TabIndex = 157
        '
        'newclosingfrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(936, 530)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.chk5)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.chk2A)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkacwiseclosing)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkbwocompany)
        Me.Controls.Add(Me.chkbwoparty)
        Me.Controls.Add(Me.chkCurrentstock)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbFullBackup)
        Me.Controls.Add(Me.Label7)
        Me.Name = "newclosingfrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "newclosingfrm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbFullBackup As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCurrentstock As System.Windows.Forms.CheckBox
    Friend WithEvents chkbwoparty As System.Windows.Forms.CheckBox
    Friend WithEvents chkbwocompany As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkacwiseclosing As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2A As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
