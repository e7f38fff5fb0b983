<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WSPR_Activity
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WSPR_Activity))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer_Activity_Update = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_40m = New System.Windows.Forms.Label()
        Me.pb_60m = New System.Windows.Forms.PictureBox()
        Me.pb_80m = New System.Windows.Forms.PictureBox()
        Me.pb_160m = New System.Windows.Forms.PictureBox()
        Me.pb_LF = New System.Windows.Forms.PictureBox()
        Me.pb_MF = New System.Windows.Forms.PictureBox()
        Me.lbl_23cm = New System.Windows.Forms.Label()
        Me.pb_30m = New System.Windows.Forms.PictureBox()
        Me.pb_15m = New System.Windows.Forms.PictureBox()
        Me.pb_17m = New System.Windows.Forms.PictureBox()
        Me.pb_20m = New System.Windows.Forms.PictureBox()
        Me.pb_40m = New System.Windows.Forms.PictureBox()
        Me.pb_10m = New System.Windows.Forms.PictureBox()
        Me.pb_2m = New System.Windows.Forms.PictureBox()
        Me.pb_4m = New System.Windows.Forms.PictureBox()
        Me.pb_6m = New System.Windows.Forms.PictureBox()
        Me.pb_12m = New System.Windows.Forms.PictureBox()
        Me.pb_23cm = New System.Windows.Forms.PictureBox()
        Me.pb_70cm = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_Update = New System.Windows.Forms.Button()
        Me.lbl_Period = New System.Windows.Forms.Label()
        Me.Radio_TX = New System.Windows.Forms.RadioButton()
        Me.Radio_RX = New System.Windows.Forms.RadioButton()
        Me.lbl_LF = New System.Windows.Forms.Label()
        Me.lbl_MF = New System.Windows.Forms.Label()
        Me.lbl_160m = New System.Windows.Forms.Label()
        Me.lbl_80m = New System.Windows.Forms.Label()
        Me.lbl_60m = New System.Windows.Forms.Label()
        Me.lbl_30m = New System.Windows.Forms.Label()
        Me.lbl_20m = New System.Windows.Forms.Label()
        Me.lbl_17m = New System.Windows.Forms.Label()
        Me.lbl_15m = New System.Windows.Forms.Label()
        Me.lbl_2m = New System.Windows.Forms.Label()
        Me.lbl_4m = New System.Windows.Forms.Label()
        Me.lbl_6m = New System.Windows.Forms.Label()
        Me.lbl_10m = New System.Windows.Forms.Label()
        Me.lbl_12m = New System.Windows.Forms.Label()
        Me.lbl_70cm = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pb_60m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_80m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_160m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_LF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_MF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_30m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_15m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_17m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_20m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_40m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_10m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_2m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_4m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_6m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_12m, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_23cm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_70cm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1738, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Timer_Activity_Update
        '
        Me.Timer_Activity_Update.Enabled = True
        Me.Timer_Activity_Update.Interval = 250
        '
        'lbl_40m
        '
        Me.lbl_40m.AutoSize = True
        Me.lbl_40m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_40m.Location = New System.Drawing.Point(455, 45)
        Me.lbl_40m.Name = "lbl_40m"
        Me.lbl_40m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_40m.TabIndex = 25
        Me.lbl_40m.Text = "40m"
        Me.lbl_40m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pb_60m
        '
        Me.pb_60m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_60m.Location = New System.Drawing.Point(62, 766)
        Me.pb_60m.Name = "pb_60m"
        Me.pb_60m.Size = New System.Drawing.Size(350, 175)
        Me.pb_60m.TabIndex = 24
        Me.pb_60m.TabStop = False
        '
        'pb_80m
        '
        Me.pb_80m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_80m.Location = New System.Drawing.Point(62, 585)
        Me.pb_80m.Name = "pb_80m"
        Me.pb_80m.Size = New System.Drawing.Size(350, 175)
        Me.pb_80m.TabIndex = 21
        Me.pb_80m.TabStop = False
        '
        'pb_160m
        '
        Me.pb_160m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_160m.Location = New System.Drawing.Point(62, 404)
        Me.pb_160m.Name = "pb_160m"
        Me.pb_160m.Size = New System.Drawing.Size(350, 175)
        Me.pb_160m.TabIndex = 20
        Me.pb_160m.TabStop = False
        '
        'pb_LF
        '
        Me.pb_LF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_LF.Location = New System.Drawing.Point(62, 42)
        Me.pb_LF.Name = "pb_LF"
        Me.pb_LF.Size = New System.Drawing.Size(350, 175)
        Me.pb_LF.TabIndex = 19
        Me.pb_LF.TabStop = False
        '
        'pb_MF
        '
        Me.pb_MF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_MF.Location = New System.Drawing.Point(62, 223)
        Me.pb_MF.Name = "pb_MF"
        Me.pb_MF.Size = New System.Drawing.Size(350, 175)
        Me.pb_MF.TabIndex = 27
        Me.pb_MF.TabStop = False
        '
        'lbl_23cm
        '
        Me.lbl_23cm.AutoSize = True
        Me.lbl_23cm.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_23cm.Location = New System.Drawing.Point(1326, 223)
        Me.lbl_23cm.Name = "lbl_23cm"
        Me.lbl_23cm.Size = New System.Drawing.Size(40, 18)
        Me.lbl_23cm.TabIndex = 40
        Me.lbl_23cm.Text = "23cm"
        Me.lbl_23cm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pb_30m
        '
        Me.pb_30m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_30m.Location = New System.Drawing.Point(492, 223)
        Me.pb_30m.Name = "pb_30m"
        Me.pb_30m.Size = New System.Drawing.Size(350, 175)
        Me.pb_30m.TabIndex = 45
        Me.pb_30m.TabStop = False
        '
        'pb_15m
        '
        Me.pb_15m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_15m.Location = New System.Drawing.Point(492, 766)
        Me.pb_15m.Name = "pb_15m"
        Me.pb_15m.Size = New System.Drawing.Size(350, 175)
        Me.pb_15m.TabIndex = 44
        Me.pb_15m.TabStop = False
        '
        'pb_17m
        '
        Me.pb_17m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_17m.Location = New System.Drawing.Point(492, 585)
        Me.pb_17m.Name = "pb_17m"
        Me.pb_17m.Size = New System.Drawing.Size(350, 175)
        Me.pb_17m.TabIndex = 43
        Me.pb_17m.TabStop = False
        '
        'pb_20m
        '
        Me.pb_20m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_20m.Location = New System.Drawing.Point(492, 404)
        Me.pb_20m.Name = "pb_20m"
        Me.pb_20m.Size = New System.Drawing.Size(350, 175)
        Me.pb_20m.TabIndex = 42
        Me.pb_20m.TabStop = False
        '
        'pb_40m
        '
        Me.pb_40m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_40m.Location = New System.Drawing.Point(492, 42)
        Me.pb_40m.Name = "pb_40m"
        Me.pb_40m.Size = New System.Drawing.Size(350, 175)
        Me.pb_40m.TabIndex = 41
        Me.pb_40m.TabStop = False
        '
        'pb_10m
        '
        Me.pb_10m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_10m.Location = New System.Drawing.Point(934, 223)
        Me.pb_10m.Name = "pb_10m"
        Me.pb_10m.Size = New System.Drawing.Size(350, 175)
        Me.pb_10m.TabIndex = 50
        Me.pb_10m.TabStop = False
        '
        'pb_2m
        '
        Me.pb_2m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_2m.Location = New System.Drawing.Point(934, 766)
        Me.pb_2m.Name = "pb_2m"
        Me.pb_2m.Size = New System.Drawing.Size(350, 175)
        Me.pb_2m.TabIndex = 49
        Me.pb_2m.TabStop = False
        '
        'pb_4m
        '
        Me.pb_4m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_4m.Location = New System.Drawing.Point(934, 585)
        Me.pb_4m.Name = "pb_4m"
        Me.pb_4m.Size = New System.Drawing.Size(350, 175)
        Me.pb_4m.TabIndex = 48
        Me.pb_4m.TabStop = False
        '
        'pb_6m
        '
        Me.pb_6m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_6m.Location = New System.Drawing.Point(934, 404)
        Me.pb_6m.Name = "pb_6m"
        Me.pb_6m.Size = New System.Drawing.Size(350, 175)
        Me.pb_6m.TabIndex = 47
        Me.pb_6m.TabStop = False
        '
        'pb_12m
        '
        Me.pb_12m.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_12m.Location = New System.Drawing.Point(934, 42)
        Me.pb_12m.Name = "pb_12m"
        Me.pb_12m.Size = New System.Drawing.Size(350, 175)
        Me.pb_12m.TabIndex = 46
        Me.pb_12m.TabStop = False
        '
        'pb_23cm
        '
        Me.pb_23cm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_23cm.Location = New System.Drawing.Point(1372, 223)
        Me.pb_23cm.Name = "pb_23cm"
        Me.pb_23cm.Size = New System.Drawing.Size(350, 175)
        Me.pb_23cm.TabIndex = 52
        Me.pb_23cm.TabStop = False
        '
        'pb_70cm
        '
        Me.pb_70cm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_70cm.Location = New System.Drawing.Point(1372, 42)
        Me.pb_70cm.Name = "pb_70cm"
        Me.pb_70cm.Size = New System.Drawing.Size(350, 175)
        Me.pb_70cm.TabIndex = 51
        Me.pb_70cm.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Controls.Add(Me.btn_Update)
        Me.GroupBox1.Controls.Add(Me.lbl_Period)
        Me.GroupBox1.Controls.Add(Me.Radio_TX)
        Me.GroupBox1.Controls.Add(Me.Radio_RX)
        Me.GroupBox1.Location = New System.Drawing.Point(1372, 761)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(349, 180)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "View selection"
        '
        'btn_Update
        '
        Me.btn_Update.Location = New System.Drawing.Point(255, 30)
        Me.btn_Update.Name = "btn_Update"
        Me.btn_Update.Size = New System.Drawing.Size(72, 24)
        Me.btn_Update.TabIndex = 3
        Me.btn_Update.Text = "Update"
        Me.btn_Update.UseVisualStyleBackColor = True
        '
        'lbl_Period
        '
        Me.lbl_Period.AutoSize = True
        Me.lbl_Period.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_Period.Location = New System.Drawing.Point(17, 102)
        Me.lbl_Period.Name = "lbl_Period"
        Me.lbl_Period.Size = New System.Drawing.Size(56, 18)
        Me.lbl_Period.TabIndex = 2
        Me.lbl_Period.Text = "Label1"
        '
        'Radio_TX
        '
        Me.Radio_TX.AutoSize = True
        Me.Radio_TX.Font = New System.Drawing.Font("Cascadia Mono", 14.0!)
        Me.Radio_TX.ForeColor = System.Drawing.Color.Lime
        Me.Radio_TX.Location = New System.Drawing.Point(15, 59)
        Me.Radio_TX.Name = "Radio_TX"
        Me.Radio_TX.Size = New System.Drawing.Size(206, 29)
        Me.Radio_TX.TabIndex = 1
        Me.Radio_TX.TabStop = True
        Me.Radio_TX.Text = "TX WSPR stations"
        Me.Radio_TX.UseVisualStyleBackColor = True
        '
        'Radio_RX
        '
        Me.Radio_RX.AutoSize = True
        Me.Radio_RX.Font = New System.Drawing.Font("Cascadia Mono", 14.0!)
        Me.Radio_RX.ForeColor = System.Drawing.Color.Red
        Me.Radio_RX.Location = New System.Drawing.Point(15, 24)
        Me.Radio_RX.Name = "Radio_RX"
        Me.Radio_RX.Size = New System.Drawing.Size(206, 29)
        Me.Radio_RX.TabIndex = 0
        Me.Radio_RX.TabStop = True
        Me.Radio_RX.Text = "RX WSPR stations"
        Me.Radio_RX.UseVisualStyleBackColor = True
        '
        'lbl_LF
        '
        Me.lbl_LF.AutoSize = True
        Me.lbl_LF.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_LF.Location = New System.Drawing.Point(28, 46)
        Me.lbl_LF.Name = "lbl_LF"
        Me.lbl_LF.Size = New System.Drawing.Size(24, 18)
        Me.lbl_LF.TabIndex = 55
        Me.lbl_LF.Text = "LF"
        Me.lbl_LF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_MF
        '
        Me.lbl_MF.AutoSize = True
        Me.lbl_MF.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_MF.Location = New System.Drawing.Point(28, 227)
        Me.lbl_MF.Name = "lbl_MF"
        Me.lbl_MF.Size = New System.Drawing.Size(24, 18)
        Me.lbl_MF.TabIndex = 56
        Me.lbl_MF.Text = "MF"
        Me.lbl_MF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_160m
        '
        Me.lbl_160m.AutoSize = True
        Me.lbl_160m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_160m.Location = New System.Drawing.Point(12, 410)
        Me.lbl_160m.Name = "lbl_160m"
        Me.lbl_160m.Size = New System.Drawing.Size(40, 18)
        Me.lbl_160m.TabIndex = 57
        Me.lbl_160m.Text = "160m"
        Me.lbl_160m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_80m
        '
        Me.lbl_80m.AutoSize = True
        Me.lbl_80m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_80m.Location = New System.Drawing.Point(20, 589)
        Me.lbl_80m.Name = "lbl_80m"
        Me.lbl_80m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_80m.TabIndex = 58
        Me.lbl_80m.Text = "80m"
        Me.lbl_80m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_60m
        '
        Me.lbl_60m.AutoSize = True
        Me.lbl_60m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_60m.Location = New System.Drawing.Point(20, 770)
        Me.lbl_60m.Name = "lbl_60m"
        Me.lbl_60m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_60m.TabIndex = 59
        Me.lbl_60m.Text = "60m"
        Me.lbl_60m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_30m
        '
        Me.lbl_30m.AutoSize = True
        Me.lbl_30m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_30m.Location = New System.Drawing.Point(455, 226)
        Me.lbl_30m.Name = "lbl_30m"
        Me.lbl_30m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_30m.TabIndex = 60
        Me.lbl_30m.Text = "30m"
        Me.lbl_30m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_20m
        '
        Me.lbl_20m.AutoSize = True
        Me.lbl_20m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_20m.Location = New System.Drawing.Point(455, 407)
        Me.lbl_20m.Name = "lbl_20m"
        Me.lbl_20m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_20m.TabIndex = 61
        Me.lbl_20m.Text = "20m"
        Me.lbl_20m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_17m
        '
        Me.lbl_17m.AutoSize = True
        Me.lbl_17m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_17m.Location = New System.Drawing.Point(455, 588)
        Me.lbl_17m.Name = "lbl_17m"
        Me.lbl_17m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_17m.TabIndex = 62
        Me.lbl_17m.Text = "17m"
        Me.lbl_17m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_15m
        '
        Me.lbl_15m.AutoSize = True
        Me.lbl_15m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_15m.Location = New System.Drawing.Point(455, 769)
        Me.lbl_15m.Name = "lbl_15m"
        Me.lbl_15m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_15m.TabIndex = 63
        Me.lbl_15m.Text = "15m"
        Me.lbl_15m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_2m
        '
        Me.lbl_2m.AutoSize = True
        Me.lbl_2m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_2m.Location = New System.Drawing.Point(896, 766)
        Me.lbl_2m.Name = "lbl_2m"
        Me.lbl_2m.Size = New System.Drawing.Size(24, 18)
        Me.lbl_2m.TabIndex = 68
        Me.lbl_2m.Text = "2m"
        Me.lbl_2m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_4m
        '
        Me.lbl_4m.AutoSize = True
        Me.lbl_4m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_4m.Location = New System.Drawing.Point(896, 585)
        Me.lbl_4m.Name = "lbl_4m"
        Me.lbl_4m.Size = New System.Drawing.Size(24, 18)
        Me.lbl_4m.TabIndex = 67
        Me.lbl_4m.Text = "4m"
        Me.lbl_4m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_6m
        '
        Me.lbl_6m.AutoSize = True
        Me.lbl_6m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_6m.Location = New System.Drawing.Point(896, 404)
        Me.lbl_6m.Name = "lbl_6m"
        Me.lbl_6m.Size = New System.Drawing.Size(24, 18)
        Me.lbl_6m.TabIndex = 66
        Me.lbl_6m.Text = "6m"
        Me.lbl_6m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_10m
        '
        Me.lbl_10m.AutoSize = True
        Me.lbl_10m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_10m.Location = New System.Drawing.Point(896, 223)
        Me.lbl_10m.Name = "lbl_10m"
        Me.lbl_10m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_10m.TabIndex = 65
        Me.lbl_10m.Text = "10m"
        Me.lbl_10m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_12m
        '
        Me.lbl_12m.AutoSize = True
        Me.lbl_12m.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_12m.Location = New System.Drawing.Point(896, 42)
        Me.lbl_12m.Name = "lbl_12m"
        Me.lbl_12m.Size = New System.Drawing.Size(32, 18)
        Me.lbl_12m.TabIndex = 64
        Me.lbl_12m.Text = "12m"
        Me.lbl_12m.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_70cm
        '
        Me.lbl_70cm.AutoSize = True
        Me.lbl_70cm.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.lbl_70cm.Location = New System.Drawing.Point(1326, 42)
        Me.lbl_70cm.Name = "lbl_70cm"
        Me.lbl_70cm.Size = New System.Drawing.Size(40, 18)
        Me.lbl_70cm.TabIndex = 69
        Me.lbl_70cm.Text = "70cm"
        Me.lbl_70cm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WSPR_Activity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1738, 955)
        Me.Controls.Add(Me.lbl_70cm)
        Me.Controls.Add(Me.lbl_2m)
        Me.Controls.Add(Me.lbl_4m)
        Me.Controls.Add(Me.lbl_6m)
        Me.Controls.Add(Me.lbl_10m)
        Me.Controls.Add(Me.lbl_12m)
        Me.Controls.Add(Me.lbl_15m)
        Me.Controls.Add(Me.lbl_17m)
        Me.Controls.Add(Me.lbl_20m)
        Me.Controls.Add(Me.lbl_30m)
        Me.Controls.Add(Me.lbl_60m)
        Me.Controls.Add(Me.lbl_80m)
        Me.Controls.Add(Me.lbl_160m)
        Me.Controls.Add(Me.lbl_MF)
        Me.Controls.Add(Me.lbl_LF)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pb_23cm)
        Me.Controls.Add(Me.pb_70cm)
        Me.Controls.Add(Me.pb_10m)
        Me.Controls.Add(Me.pb_2m)
        Me.Controls.Add(Me.pb_4m)
        Me.Controls.Add(Me.pb_6m)
        Me.Controls.Add(Me.pb_12m)
        Me.Controls.Add(Me.pb_30m)
        Me.Controls.Add(Me.pb_15m)
        Me.Controls.Add(Me.pb_17m)
        Me.Controls.Add(Me.pb_20m)
        Me.Controls.Add(Me.pb_40m)
        Me.Controls.Add(Me.lbl_23cm)
        Me.Controls.Add(Me.pb_MF)
        Me.Controls.Add(Me.lbl_40m)
        Me.Controls.Add(Me.pb_60m)
        Me.Controls.Add(Me.pb_80m)
        Me.Controls.Add(Me.pb_160m)
        Me.Controls.Add(Me.pb_LF)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Cascadia Mono", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "WSPR_Activity"
        Me.Text = "WSPR Activity overview"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pb_60m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_80m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_160m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_LF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_MF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_30m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_15m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_17m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_20m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_40m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_10m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_2m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_4m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_6m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_12m, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_23cm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_70cm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer_Activity_Update As Timer
    Friend WithEvents lbl_40m As Label
    Friend WithEvents pb_60m As PictureBox
    Friend WithEvents pb_80m As PictureBox
    Friend WithEvents pb_160m As PictureBox
    Friend WithEvents pb_LF As PictureBox
    Friend WithEvents pb_MF As PictureBox
    Friend WithEvents lbl_23cm As Label
    Friend WithEvents pb_30m As PictureBox
    Friend WithEvents pb_15m As PictureBox
    Friend WithEvents pb_17m As PictureBox
    Friend WithEvents pb_20m As PictureBox
    Friend WithEvents pb_40m As PictureBox
    Friend WithEvents pb_10m As PictureBox
    Friend WithEvents pb_2m As PictureBox
    Friend WithEvents pb_4m As PictureBox
    Friend WithEvents pb_6m As PictureBox
    Friend WithEvents pb_12m As PictureBox
    Friend WithEvents pb_23cm As PictureBox
    Friend WithEvents pb_70cm As PictureBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Radio_TX As RadioButton
    Friend WithEvents Radio_RX As RadioButton
    Friend WithEvents lbl_LF As Label
    Friend WithEvents lbl_MF As Label
    Friend WithEvents lbl_160m As Label
    Friend WithEvents lbl_80m As Label
    Friend WithEvents lbl_60m As Label
    Friend WithEvents lbl_30m As Label
    Friend WithEvents lbl_20m As Label
    Friend WithEvents lbl_17m As Label
    Friend WithEvents lbl_15m As Label
    Friend WithEvents lbl_2m As Label
    Friend WithEvents lbl_4m As Label
    Friend WithEvents lbl_6m As Label
    Friend WithEvents lbl_10m As Label
    Friend WithEvents lbl_12m As Label
    Friend WithEvents lbl_70cm As Label
    Friend WithEvents lbl_Period As Label
    Friend WithEvents btn_Update As Button
End Class
