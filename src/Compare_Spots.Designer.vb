<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Compare_Spots
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Compare_Spots))
        Me.DGV_TX_Spots = New System.Windows.Forms.DataGridView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.pb_Color_2030 = New System.Windows.Forms.PictureBox()
        Me.chk_lvl4030 = New System.Windows.Forms.CheckBox()
        Me.chk_lvl3020 = New System.Windows.Forms.CheckBox()
        Me.chk_lvl2010 = New System.Windows.Forms.CheckBox()
        Me.chk_lvl100 = New System.Windows.Forms.CheckBox()
        Me.chk_lvl010 = New System.Windows.Forms.CheckBox()
        Me.chk_lvl1020 = New System.Windows.Forms.CheckBox()
        Me.chk_lvl2030 = New System.Windows.Forms.CheckBox()
        Me.pb_Color_1020 = New System.Windows.Forms.PictureBox()
        Me.pb_Color_010 = New System.Windows.Forms.PictureBox()
        Me.pb_Color_100 = New System.Windows.Forms.PictureBox()
        Me.pb_Color_2010 = New System.Windows.Forms.PictureBox()
        Me.pb_Color_3020 = New System.Windows.Forms.PictureBox()
        Me.pb_Color_4030 = New System.Windows.Forms.PictureBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.DGV_TX_Spots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_2030, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_1020, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_010, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_2010, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_3020, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Color_4030, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_TX_Spots
        '
        Me.DGV_TX_Spots.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGV_TX_Spots.AllowUserToAddRows = False
        Me.DGV_TX_Spots.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DGV_TX_Spots.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_TX_Spots.Location = New System.Drawing.Point(25, 24)
        Me.DGV_TX_Spots.Name = "DGV_TX_Spots"
        Me.DGV_TX_Spots.Size = New System.Drawing.Size(695, 578)
        Me.DGV_TX_Spots.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(11, 23)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(936, 659)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DGV_TX_Spots)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(928, 631)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TX spots"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(928, 1379)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TX stats"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(287, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "UNDER CONSTRUCTION"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.CheckBox6)
        Me.GroupBox1.Controls.Add(Me.CheckBox7)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.PictureBox4)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.pb_Color_2030)
        Me.GroupBox1.Controls.Add(Me.chk_lvl4030)
        Me.GroupBox1.Controls.Add(Me.chk_lvl3020)
        Me.GroupBox1.Controls.Add(Me.chk_lvl2010)
        Me.GroupBox1.Controls.Add(Me.chk_lvl100)
        Me.GroupBox1.Controls.Add(Me.chk_lvl010)
        Me.GroupBox1.Controls.Add(Me.chk_lvl1020)
        Me.GroupBox1.Controls.Add(Me.chk_lvl2030)
        Me.GroupBox1.Controls.Add(Me.pb_Color_1020)
        Me.GroupBox1.Controls.Add(Me.pb_Color_010)
        Me.GroupBox1.Controls.Add(Me.pb_Color_100)
        Me.GroupBox1.Controls.Add(Me.pb_Color_2010)
        Me.GroupBox1.Controls.Add(Me.pb_Color_3020)
        Me.GroupBox1.Controls.Add(Me.pb_Color_4030)
        Me.GroupBox1.Location = New System.Drawing.Point(742, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(170, 415)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SNR color settings"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(123, 224)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox1.TabIndex = 43
        Me.PictureBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 383)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox1.TabIndex = 42
        Me.CheckBox1.Text = "-40 to -31 dB"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(12, 357)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox2.TabIndex = 41
        Me.CheckBox2.Text = "-30 to -21 dB"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(12, 330)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox3.TabIndex = 40
        Me.CheckBox3.Text = "-20 to -11 dB"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(12, 303)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(98, 19)
        Me.CheckBox4.TabIndex = 39
        Me.CheckBox4.Text = "-10 to -1 dB"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(12, 277)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(86, 19)
        Me.CheckBox5.TabIndex = 38
        Me.CheckBox5.Text = "0 to +9 dB"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(12, 250)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox6.TabIndex = 37
        Me.CheckBox6.Text = "+10 to +19 dB"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(12, 224)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox7.TabIndex = 36
        Me.CheckBox7.Text = "+20 to +30 dB"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(123, 253)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox2.TabIndex = 35
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(123, 279)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox3.TabIndex = 34
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(123, 306)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox4.TabIndex = 33
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Black
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Location = New System.Drawing.Point(123, 332)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox5.TabIndex = 32
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.Location = New System.Drawing.Point(123, 359)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox6.TabIndex = 31
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Black
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Location = New System.Drawing.Point(123, 385)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(23, 17)
        Me.PictureBox7.TabIndex = 30
        Me.PictureBox7.TabStop = False
        '
        'pb_Color_2030
        '
        Me.pb_Color_2030.BackColor = System.Drawing.Color.Black
        Me.pb_Color_2030.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_2030.Location = New System.Drawing.Point(123, 35)
        Me.pb_Color_2030.Name = "pb_Color_2030"
        Me.pb_Color_2030.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_2030.TabIndex = 29
        Me.pb_Color_2030.TabStop = False
        '
        'chk_lvl4030
        '
        Me.chk_lvl4030.AutoSize = True
        Me.chk_lvl4030.Location = New System.Drawing.Point(12, 194)
        Me.chk_lvl4030.Name = "chk_lvl4030"
        Me.chk_lvl4030.Size = New System.Drawing.Size(104, 19)
        Me.chk_lvl4030.TabIndex = 28
        Me.chk_lvl4030.Text = "-40 to -31 dB"
        Me.chk_lvl4030.UseVisualStyleBackColor = True
        '
        'chk_lvl3020
        '
        Me.chk_lvl3020.AutoSize = True
        Me.chk_lvl3020.Location = New System.Drawing.Point(12, 167)
        Me.chk_lvl3020.Name = "chk_lvl3020"
        Me.chk_lvl3020.Size = New System.Drawing.Size(104, 19)
        Me.chk_lvl3020.TabIndex = 27
        Me.chk_lvl3020.Text = "-30 to -21 dB"
        Me.chk_lvl3020.UseVisualStyleBackColor = True
        '
        'chk_lvl2010
        '
        Me.chk_lvl2010.AutoSize = True
        Me.chk_lvl2010.Location = New System.Drawing.Point(12, 141)
        Me.chk_lvl2010.Name = "chk_lvl2010"
        Me.chk_lvl2010.Size = New System.Drawing.Size(104, 19)
        Me.chk_lvl2010.TabIndex = 26
        Me.chk_lvl2010.Text = "-20 to -11 dB"
        Me.chk_lvl2010.UseVisualStyleBackColor = True
        '
        'chk_lvl100
        '
        Me.chk_lvl100.AutoSize = True
        Me.chk_lvl100.Location = New System.Drawing.Point(12, 114)
        Me.chk_lvl100.Name = "chk_lvl100"
        Me.chk_lvl100.Size = New System.Drawing.Size(98, 19)
        Me.chk_lvl100.TabIndex = 25
        Me.chk_lvl100.Text = "-10 to -1 dB"
        Me.chk_lvl100.UseVisualStyleBackColor = True
        '
        'chk_lvl010
        '
        Me.chk_lvl010.AutoSize = True
        Me.chk_lvl010.Location = New System.Drawing.Point(12, 88)
        Me.chk_lvl010.Name = "chk_lvl010"
        Me.chk_lvl010.Size = New System.Drawing.Size(86, 19)
        Me.chk_lvl010.TabIndex = 24
        Me.chk_lvl010.Text = "0 to +9 dB"
        Me.chk_lvl010.UseVisualStyleBackColor = True
        '
        'chk_lvl1020
        '
        Me.chk_lvl1020.AutoSize = True
        Me.chk_lvl1020.Location = New System.Drawing.Point(12, 61)
        Me.chk_lvl1020.Name = "chk_lvl1020"
        Me.chk_lvl1020.Size = New System.Drawing.Size(104, 19)
        Me.chk_lvl1020.TabIndex = 23
        Me.chk_lvl1020.Text = "+10 to +19 dB"
        Me.chk_lvl1020.UseVisualStyleBackColor = True
        '
        'chk_lvl2030
        '
        Me.chk_lvl2030.AutoSize = True
        Me.chk_lvl2030.Location = New System.Drawing.Point(12, 35)
        Me.chk_lvl2030.Name = "chk_lvl2030"
        Me.chk_lvl2030.Size = New System.Drawing.Size(104, 19)
        Me.chk_lvl2030.TabIndex = 22
        Me.chk_lvl2030.Text = "+20 to +30 dB"
        Me.chk_lvl2030.UseVisualStyleBackColor = True
        '
        'pb_Color_1020
        '
        Me.pb_Color_1020.BackColor = System.Drawing.Color.Black
        Me.pb_Color_1020.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_1020.Location = New System.Drawing.Point(123, 63)
        Me.pb_Color_1020.Name = "pb_Color_1020"
        Me.pb_Color_1020.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_1020.TabIndex = 18
        Me.pb_Color_1020.TabStop = False
        '
        'pb_Color_010
        '
        Me.pb_Color_010.BackColor = System.Drawing.Color.Black
        Me.pb_Color_010.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_010.Location = New System.Drawing.Point(123, 90)
        Me.pb_Color_010.Name = "pb_Color_010"
        Me.pb_Color_010.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_010.TabIndex = 17
        Me.pb_Color_010.TabStop = False
        '
        'pb_Color_100
        '
        Me.pb_Color_100.BackColor = System.Drawing.Color.Black
        Me.pb_Color_100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_100.Location = New System.Drawing.Point(123, 117)
        Me.pb_Color_100.Name = "pb_Color_100"
        Me.pb_Color_100.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_100.TabIndex = 16
        Me.pb_Color_100.TabStop = False
        '
        'pb_Color_2010
        '
        Me.pb_Color_2010.BackColor = System.Drawing.Color.Black
        Me.pb_Color_2010.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_2010.Location = New System.Drawing.Point(123, 143)
        Me.pb_Color_2010.Name = "pb_Color_2010"
        Me.pb_Color_2010.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_2010.TabIndex = 15
        Me.pb_Color_2010.TabStop = False
        '
        'pb_Color_3020
        '
        Me.pb_Color_3020.BackColor = System.Drawing.Color.Black
        Me.pb_Color_3020.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_3020.Location = New System.Drawing.Point(123, 170)
        Me.pb_Color_3020.Name = "pb_Color_3020"
        Me.pb_Color_3020.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_3020.TabIndex = 14
        Me.pb_Color_3020.TabStop = False
        '
        'pb_Color_4030
        '
        Me.pb_Color_4030.BackColor = System.Drawing.Color.Black
        Me.pb_Color_4030.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Color_4030.Location = New System.Drawing.Point(123, 196)
        Me.pb_Color_4030.Name = "pb_Color_4030"
        Me.pb_Color_4030.Size = New System.Drawing.Size(23, 17)
        Me.pb_Color_4030.TabIndex = 13
        Me.pb_Color_4030.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(25, 59)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(695, 1293)
        Me.DataGridView1.TabIndex = 3
        '
        'Compare_Spots
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 695)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Cascadia Mono", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Compare_Spots"
        Me.Text = "Current conditions"
        Me.TopMost = True
        CType(Me.DGV_TX_Spots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_2030, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_1020, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_010, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_2010, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_3020, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Color_4030, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_TX_Spots As DataGridView
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents pb_Color_2030 As PictureBox
    Friend WithEvents chk_lvl4030 As CheckBox
    Friend WithEvents chk_lvl3020 As CheckBox
    Friend WithEvents chk_lvl2010 As CheckBox
    Friend WithEvents chk_lvl100 As CheckBox
    Friend WithEvents chk_lvl010 As CheckBox
    Friend WithEvents chk_lvl1020 As CheckBox
    Friend WithEvents chk_lvl2030 As CheckBox
    Friend WithEvents pb_Color_1020 As PictureBox
    Friend WithEvents pb_Color_010 As PictureBox
    Friend WithEvents pb_Color_100 As PictureBox
    Friend WithEvents pb_Color_2010 As PictureBox
    Friend WithEvents pb_Color_3020 As PictureBox
    Friend WithEvents pb_Color_4030 As PictureBox
    Friend WithEvents Label1 As Label
End Class
