<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config_Queries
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config_Queries))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lst_HamBands = New System.Windows.Forms.ListBox()
        Me.txt_QComp = New System.Windows.Forms.TextBox()
        Me.grp_SNR = New System.Windows.Forms.GroupBox()
        Me.btn_snrOFF = New System.Windows.Forms.Button()
        Me.lst_minSNR = New System.Windows.Forms.ListBox()
        Me.lst_maxSNR = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chk_GetQraFrmDatabase = New System.Windows.Forms.CheckBox()
        Me.chk_DataBaseCheck = New System.Windows.Forms.CheckBox()
        Me.btn_OtherStations = New System.Windows.Forms.Button()
        Me.txt_qraComp = New System.Windows.Forms.TextBox()
        Me.txt_qraMain = New System.Windows.Forms.TextBox()
        Me.btn_Swap = New System.Windows.Forms.Button()
        Me.chk_Compare_CallSign = New System.Windows.Forms.CheckBox()
        Me.txt_CompareCallSign = New System.Windows.Forms.TextBox()
        Me.txt_MainCallSign = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chk_txPWR = New System.Windows.Forms.CheckBox()
        Me.lbl_mwTxPwr = New System.Windows.Forms.Label()
        Me.lbl_TxPower = New System.Windows.Forms.Label()
        Me.ud_txPwr = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chk_LastDates = New System.Windows.Forms.CheckBox()
        Me.btn_Last3days = New System.Windows.Forms.Button()
        Me.btn_Last2days = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ud_MinKm = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_LastMonth = New System.Windows.Forms.Button()
        Me.btn_LastTwoWeeks = New System.Windows.Forms.Button()
        Me.btn_LastWeek = New System.Windows.Forms.Button()
        Me.DTP_endDate = New System.Windows.Forms.DateTimePicker()
        Me.btn_Yesterday = New System.Windows.Forms.Button()
        Me.DTP_startDate = New System.Windows.Forms.DateTimePicker()
        Me.btn_Today = New System.Windows.Forms.Button()
        Me.lst_endTime = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lst_startTime = New System.Windows.Forms.ListBox()
        Me.txt_QMain = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_createQuery = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_SNR.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.ud_txPwr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ud_MinKm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(973, 24)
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
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.lst_HamBands)
        Me.GroupBox2.Location = New System.Drawing.Point(398, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(123, 398)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Frequency band"
        '
        'lst_HamBands
        '
        Me.lst_HamBands.Font = New System.Drawing.Font("Cascadia Mono", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_HamBands.FormattingEnabled = True
        Me.lst_HamBands.ItemHeight = 15
        Me.lst_HamBands.Location = New System.Drawing.Point(16, 29)
        Me.lst_HamBands.Name = "lst_HamBands"
        Me.lst_HamBands.Size = New System.Drawing.Size(88, 349)
        Me.lst_HamBands.TabIndex = 49
        '
        'txt_QComp
        '
        Me.txt_QComp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_QComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_QComp.Location = New System.Drawing.Point(19, 163)
        Me.txt_QComp.Multiline = True
        Me.txt_QComp.Name = "txt_QComp"
        Me.txt_QComp.Size = New System.Drawing.Size(823, 81)
        Me.txt_QComp.TabIndex = 55
        '
        'grp_SNR
        '
        Me.grp_SNR.BackColor = System.Drawing.SystemColors.Control
        Me.grp_SNR.Controls.Add(Me.btn_snrOFF)
        Me.grp_SNR.Controls.Add(Me.lst_minSNR)
        Me.grp_SNR.Controls.Add(Me.lst_maxSNR)
        Me.grp_SNR.Controls.Add(Me.Label9)
        Me.grp_SNR.Controls.Add(Me.Label8)
        Me.grp_SNR.Controls.Add(Me.Label13)
        Me.grp_SNR.Controls.Add(Me.Label12)
        Me.grp_SNR.Location = New System.Drawing.Point(12, 272)
        Me.grp_SNR.Name = "grp_SNR"
        Me.grp_SNR.Size = New System.Drawing.Size(370, 171)
        Me.grp_SNR.TabIndex = 54
        Me.grp_SNR.TabStop = False
        Me.grp_SNR.Text = "SNR"
        '
        'btn_snrOFF
        '
        Me.btn_snrOFF.Location = New System.Drawing.Point(172, 20)
        Me.btn_snrOFF.Name = "btn_snrOFF"
        Me.btn_snrOFF.Size = New System.Drawing.Size(124, 24)
        Me.btn_snrOFF.TabIndex = 36
        Me.btn_snrOFF.Text = "SNR filter off"
        Me.ToolTip1.SetToolTip(Me.btn_snrOFF, "Switch off the SNR filter.")
        Me.btn_snrOFF.UseVisualStyleBackColor = True
        '
        'lst_minSNR
        '
        Me.lst_minSNR.Font = New System.Drawing.Font("Cascadia Mono", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_minSNR.FormattingEnabled = True
        Me.lst_minSNR.ItemHeight = 15
        Me.lst_minSNR.Items.AddRange(New Object() {"n.a.", "18", "15", "12", "9", "6", "3", "0", "-3", "-6", "-9", "-12", "-15", "-18", "-21", "-24", "-27", "-30"})
        Me.lst_minSNR.Location = New System.Drawing.Point(102, 20)
        Me.lst_minSNR.Name = "lst_minSNR"
        Me.lst_minSNR.Size = New System.Drawing.Size(52, 124)
        Me.lst_minSNR.TabIndex = 35
        '
        'lst_maxSNR
        '
        Me.lst_maxSNR.Font = New System.Drawing.Font("Cascadia Mono", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_maxSNR.FormattingEnabled = True
        Me.lst_maxSNR.ItemHeight = 15
        Me.lst_maxSNR.Items.AddRange(New Object() {"n.a.", "18", "15", "12", "9", "6", "3", "0", "-3", "-6", "-9", "-12", "-15", "-18", "-21", "-24", "-27", "-30"})
        Me.lst_maxSNR.Location = New System.Drawing.Point(18, 20)
        Me.lst_maxSNR.Name = "lst_maxSNR"
        Me.lst_maxSNR.Size = New System.Drawing.Size(52, 124)
        Me.lst_maxSNR.TabIndex = 34
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(117, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 15)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "SNR >"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 15)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "SNR <"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 147)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 15)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Max SNR"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(105, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 15)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Min SNR"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.chk_GetQraFrmDatabase)
        Me.GroupBox6.Controls.Add(Me.chk_DataBaseCheck)
        Me.GroupBox6.Controls.Add(Me.btn_OtherStations)
        Me.GroupBox6.Controls.Add(Me.txt_qraComp)
        Me.GroupBox6.Controls.Add(Me.txt_qraMain)
        Me.GroupBox6.Controls.Add(Me.btn_Swap)
        Me.GroupBox6.Controls.Add(Me.chk_Compare_CallSign)
        Me.GroupBox6.Controls.Add(Me.txt_CompareCallSign)
        Me.GroupBox6.Controls.Add(Me.txt_MainCallSign)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 45)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(370, 210)
        Me.GroupBox6.TabIndex = 53
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Main and Compare Call signs"
        '
        'chk_GetQraFrmDatabase
        '
        Me.chk_GetQraFrmDatabase.AutoSize = True
        Me.chk_GetQraFrmDatabase.Location = New System.Drawing.Point(18, 52)
        Me.chk_GetQraFrmDatabase.Name = "chk_GetQraFrmDatabase"
        Me.chk_GetQraFrmDatabase.Size = New System.Drawing.Size(314, 19)
        Me.chk_GetQraFrmDatabase.TabIndex = 46
        Me.chk_GetQraFrmDatabase.Text = "Retrieve the station's QRA locator from WSPT.net"
        Me.ToolTip1.SetToolTip(Me.chk_GetQraFrmDatabase, "Select this option when the QRA locator of the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Main and Compare stations must be retri" &
 "eved " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from the WSPR.net database.")
        Me.chk_GetQraFrmDatabase.UseVisualStyleBackColor = True
        '
        'chk_DataBaseCheck
        '
        Me.chk_DataBaseCheck.AutoSize = True
        Me.chk_DataBaseCheck.Location = New System.Drawing.Point(18, 27)
        Me.chk_DataBaseCheck.Name = "chk_DataBaseCheck"
        Me.chk_DataBaseCheck.Size = New System.Drawing.Size(278, 19)
        Me.chk_DataBaseCheck.TabIndex = 45
        Me.chk_DataBaseCheck.Text = "Enable WSPR.net Call/QRA combination check"
        Me.ToolTip1.SetToolTip(Me.chk_DataBaseCheck, resources.GetString("chk_DataBaseCheck.ToolTip"))
        Me.chk_DataBaseCheck.UseVisualStyleBackColor = True
        '
        'btn_OtherStations
        '
        Me.btn_OtherStations.Location = New System.Drawing.Point(192, 145)
        Me.btn_OtherStations.Name = "btn_OtherStations"
        Me.btn_OtherStations.Size = New System.Drawing.Size(135, 25)
        Me.btn_OtherStations.TabIndex = 44
        Me.btn_OtherStations.Text = "Search compare"
        Me.ToolTip1.SetToolTip(Me.btn_OtherStations, "Show all active WSPR transmit stations on" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the selected frequency band.")
        Me.btn_OtherStations.UseVisualStyleBackColor = True
        Me.btn_OtherStations.Visible = False
        '
        'txt_qraComp
        '
        Me.txt_qraComp.Location = New System.Drawing.Point(271, 176)
        Me.txt_qraComp.Name = "txt_qraComp"
        Me.txt_qraComp.Size = New System.Drawing.Size(56, 20)
        Me.txt_qraComp.TabIndex = 5
        Me.txt_qraComp.Visible = False
        '
        'txt_qraMain
        '
        Me.txt_qraMain.Enabled = False
        Me.txt_qraMain.Location = New System.Drawing.Point(271, 86)
        Me.txt_qraMain.Name = "txt_qraMain"
        Me.txt_qraMain.Size = New System.Drawing.Size(56, 20)
        Me.txt_qraMain.TabIndex = 3
        '
        'btn_Swap
        '
        Me.btn_Swap.Enabled = False
        Me.btn_Swap.Location = New System.Drawing.Point(192, 112)
        Me.btn_Swap.Name = "btn_Swap"
        Me.btn_Swap.Size = New System.Drawing.Size(135, 27)
        Me.btn_Swap.TabIndex = 43
        Me.btn_Swap.Text = "Swap Calls" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ToolTip1.SetToolTip(Me.btn_Swap, "Make a swap between the Main and Compare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "call signs.")
        Me.btn_Swap.UseVisualStyleBackColor = True
        '
        'chk_Compare_CallSign
        '
        Me.chk_Compare_CallSign.AutoSize = True
        Me.chk_Compare_CallSign.Location = New System.Drawing.Point(18, 146)
        Me.chk_Compare_CallSign.Name = "chk_Compare_CallSign"
        Me.chk_Compare_CallSign.Size = New System.Drawing.Size(140, 19)
        Me.chk_Compare_CallSign.TabIndex = 42
        Me.chk_Compare_CallSign.Text = "Compare callsign ON"
        Me.ToolTip1.SetToolTip(Me.chk_Compare_CallSign, "Select this option to enable th enetry of a compare call sign.")
        Me.chk_Compare_CallSign.UseVisualStyleBackColor = True
        '
        'txt_CompareCallSign
        '
        Me.txt_CompareCallSign.Location = New System.Drawing.Point(192, 176)
        Me.txt_CompareCallSign.Name = "txt_CompareCallSign"
        Me.txt_CompareCallSign.Size = New System.Drawing.Size(56, 20)
        Me.txt_CompareCallSign.TabIndex = 4
        Me.txt_CompareCallSign.Visible = False
        '
        'txt_MainCallSign
        '
        Me.txt_MainCallSign.Location = New System.Drawing.Point(192, 86)
        Me.txt_MainCallSign.Name = "txt_MainCallSign"
        Me.txt_MainCallSign.Size = New System.Drawing.Size(56, 20)
        Me.txt_MainCallSign.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Main call sign / QRA"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 179)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(145, 15)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Compare call sign / QRA"
        '
        'chk_txPWR
        '
        Me.chk_txPWR.AutoSize = True
        Me.chk_txPWR.Location = New System.Drawing.Point(818, 140)
        Me.chk_txPWR.Name = "chk_txPWR"
        Me.chk_txPWR.Size = New System.Drawing.Size(15, 14)
        Me.chk_txPWR.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.chk_txPWR, "Switch ON/OFF the RF TX power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "level for the Main and Compare" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "callsign" &
        "s queries.")
        Me.chk_txPWR.UseVisualStyleBackColor = True
        Me.chk_txPWR.Visible = False
        '
        'lbl_mwTxPwr
        '
        Me.lbl_mwTxPwr.AutoSize = True
        Me.lbl_mwTxPwr.Location = New System.Drawing.Point(787, 139)
        Me.lbl_mwTxPwr.Name = "lbl_mwTxPwr"
        Me.lbl_mwTxPwr.Size = New System.Drawing.Size(25, 15)
        Me.lbl_mwTxPwr.TabIndex = 47
        Me.lbl_mwTxPwr.Text = "dBm"
        Me.lbl_mwTxPwr.Visible = False
        '
        'lbl_TxPower
        '
        Me.lbl_TxPower.AutoSize = True
        Me.lbl_TxPower.Location = New System.Drawing.Point(578, 139)
        Me.lbl_TxPower.Name = "lbl_TxPower"
        Me.lbl_TxPower.Size = New System.Drawing.Size(145, 15)
        Me.lbl_TxPower.TabIndex = 46
        Me.lbl_TxPower.Text = "Main call sign TX power"
        Me.lbl_TxPower.Visible = False
        '
        'ud_txPwr
        '
        Me.ud_txPwr.Location = New System.Drawing.Point(729, 137)
        Me.ud_txPwr.Name = "ud_txPwr"
        Me.ud_txPwr.Size = New System.Drawing.Size(56, 20)
        Me.ud_txPwr.TabIndex = 45
        Me.ud_txPwr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ud_txPwr.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_txPwr.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chk_LastDates)
        Me.GroupBox1.Controls.Add(Me.btn_Last3days)
        Me.GroupBox1.Controls.Add(Me.btn_Last2days)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ud_MinKm)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btn_LastMonth)
        Me.GroupBox1.Controls.Add(Me.btn_LastTwoWeeks)
        Me.GroupBox1.Controls.Add(Me.btn_LastWeek)
        Me.GroupBox1.Controls.Add(Me.DTP_endDate)
        Me.GroupBox1.Controls.Add(Me.btn_Yesterday)
        Me.GroupBox1.Controls.Add(Me.DTP_startDate)
        Me.GroupBox1.Controls.Add(Me.btn_Today)
        Me.GroupBox1.Controls.Add(Me.lst_endTime)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lst_startTime)
        Me.GroupBox1.Location = New System.Drawing.Point(539, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(414, 398)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Start and end date/time"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(281, 86)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 73
        Me.Label14.Text = "UTC TO"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(122, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 72
        Me.Label11.Text = "UTC FROM"
        '
        'chk_LastDates
        '
        Me.chk_LastDates.AutoSize = True
        Me.chk_LastDates.Enabled = False
        Me.chk_LastDates.Font = New System.Drawing.Font("Cascadia Mono", 9.0!)
        Me.chk_LastDates.Location = New System.Drawing.Point(126, 55)
        Me.chk_LastDates.Name = "chk_LastDates"
        Me.chk_LastDates.Size = New System.Drawing.Size(180, 20)
        Me.chk_LastDates.TabIndex = 71
        Me.chk_LastDates.Text = "Fix last date settings"
        Me.ToolTip1.SetToolTip(Me.chk_LastDates, "When this option is checked than the values" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the start and end date is saved into the " &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "config.ini file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Unchecked :  d" &
        "ates are TODAY" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Checked:       dates loaded from config.ini")
        Me.chk_LastDates.UseVisualStyleBackColor = True
        '
        'btn_Last3days
        '
        Me.btn_Last3days.Location = New System.Drawing.Point(11, 205)
        Me.btn_Last3days.Name = "btn_Last3days"
        Me.btn_Last3days.Size = New System.Drawing.Size(92, 30)
        Me.btn_Last3days.TabIndex = 70
        Me.btn_Last3days.Text = "Last 3 days"
        Me.ToolTip1.SetToolTip(Me.btn_Last3days, "Yesterday's spots from 00:00 to 23:59")
        Me.btn_Last3days.UseVisualStyleBackColor = True
        '
        'btn_Last2days
        '
        Me.btn_Last2days.Location = New System.Drawing.Point(11, 169)
        Me.btn_Last2days.Name = "btn_Last2days"
        Me.btn_Last2days.Size = New System.Drawing.Size(92, 30)
        Me.btn_Last2days.TabIndex = 69
        Me.btn_Last2days.Text = "Last 2 days"
        Me.ToolTip1.SetToolTip(Me.btn_Last2days, "Yesterday's spots from 00:00 to 23:59")
        Me.btn_Last2days.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(248, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "TO"
        '
        'ud_MinKm
        '
        Me.ud_MinKm.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_MinKm.Location = New System.Drawing.Point(187, 358)
        Me.ud_MinKm.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_MinKm.Name = "ud_MinKm"
        Me.ud_MinKm.Size = New System.Drawing.Size(47, 20)
        Me.ud_MinKm.TabIndex = 67
        Me.ud_MinKm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_MinKm, "By setting a minimum distance to the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "reporter, local reporting stations can be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "eliminated." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.ud_MinKm.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 360)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 15)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Minimum kms to reporters"
        '
        'btn_LastMonth
        '
        Me.btn_LastMonth.Location = New System.Drawing.Point(11, 313)
        Me.btn_LastMonth.Name = "btn_LastMonth"
        Me.btn_LastMonth.Size = New System.Drawing.Size(92, 30)
        Me.btn_LastMonth.TabIndex = 52
        Me.btn_LastMonth.Text = "Last month"
        Me.ToolTip1.SetToolTip(Me.btn_LastMonth, "Last month spots")
        Me.btn_LastMonth.UseVisualStyleBackColor = True
        '
        'btn_LastTwoWeeks
        '
        Me.btn_LastTwoWeeks.Location = New System.Drawing.Point(11, 276)
        Me.btn_LastTwoWeeks.Name = "btn_LastTwoWeeks"
        Me.btn_LastTwoWeeks.Size = New System.Drawing.Size(92, 30)
        Me.btn_LastTwoWeeks.TabIndex = 51
        Me.btn_LastTwoWeeks.Text = "Last 14 days"
        Me.ToolTip1.SetToolTip(Me.btn_LastTwoWeeks, "Last two weeks spots")
        Me.btn_LastTwoWeeks.UseVisualStyleBackColor = True
        '
        'btn_LastWeek
        '
        Me.btn_LastWeek.Location = New System.Drawing.Point(11, 240)
        Me.btn_LastWeek.Name = "btn_LastWeek"
        Me.btn_LastWeek.Size = New System.Drawing.Size(92, 30)
        Me.btn_LastWeek.TabIndex = 50
        Me.btn_LastWeek.Text = "Last 7 days"
        Me.ToolTip1.SetToolTip(Me.btn_LastWeek, "Last week's spots")
        Me.btn_LastWeek.UseVisualStyleBackColor = True
        '
        'DTP_endDate
        '
        Me.DTP_endDate.CustomFormat = "dd-MMM-yyyy"
        Me.DTP_endDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_endDate.Location = New System.Drawing.Point(284, 33)
        Me.DTP_endDate.Name = "DTP_endDate"
        Me.DTP_endDate.Size = New System.Drawing.Size(110, 20)
        Me.DTP_endDate.TabIndex = 6
        '
        'btn_Yesterday
        '
        Me.btn_Yesterday.Location = New System.Drawing.Point(11, 133)
        Me.btn_Yesterday.Name = "btn_Yesterday"
        Me.btn_Yesterday.Size = New System.Drawing.Size(92, 30)
        Me.btn_Yesterday.TabIndex = 49
        Me.btn_Yesterday.Text = "Yesterday"
        Me.ToolTip1.SetToolTip(Me.btn_Yesterday, "Yesterday's spots from 00:00 to 23:59")
        Me.btn_Yesterday.UseVisualStyleBackColor = True
        '
        'DTP_startDate
        '
        Me.DTP_startDate.CustomFormat = "dd-MMM-yyyy"
        Me.DTP_startDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_startDate.Location = New System.Drawing.Point(124, 33)
        Me.DTP_startDate.Name = "DTP_startDate"
        Me.DTP_startDate.Size = New System.Drawing.Size(110, 20)
        Me.DTP_startDate.TabIndex = 6
        '
        'btn_Today
        '
        Me.btn_Today.Location = New System.Drawing.Point(11, 99)
        Me.btn_Today.Name = "btn_Today"
        Me.btn_Today.Size = New System.Drawing.Size(92, 30)
        Me.btn_Today.TabIndex = 48
        Me.btn_Today.Text = "Today"
        Me.btn_Today.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btn_Today, "Today's spots from 00:00 to 23:59")
        Me.btn_Today.UseVisualStyleBackColor = True
        '
        'lst_endTime
        '
        Me.lst_endTime.Font = New System.Drawing.Font("Cascadia Mono", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_endTime.FormattingEnabled = True
        Me.lst_endTime.ItemHeight = 15
        Me.lst_endTime.Location = New System.Drawing.Point(284, 102)
        Me.lst_endTime.Name = "lst_endTime"
        Me.lst_endTime.Size = New System.Drawing.Size(110, 244)
        Me.lst_endTime.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.lst_endTime, "Select the end hour for the end date.")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "DATE FROM"
        '
        'lst_startTime
        '
        Me.lst_startTime.Font = New System.Drawing.Font("Cascadia Mono", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_startTime.FormattingEnabled = True
        Me.lst_startTime.ItemHeight = 15
        Me.lst_startTime.Location = New System.Drawing.Point(124, 101)
        Me.lst_startTime.Name = "lst_startTime"
        Me.lst_startTime.Size = New System.Drawing.Size(110, 244)
        Me.lst_startTime.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.lst_startTime, "Select the start hour  for the start date")
        '
        'txt_QMain
        '
        Me.txt_QMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_QMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_QMain.Location = New System.Drawing.Point(19, 47)
        Me.txt_QMain.Multiline = True
        Me.txt_QMain.Name = "txt_QMain"
        Me.txt_QMain.Size = New System.Drawing.Size(824, 81)
        Me.txt_QMain.TabIndex = 51
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk_txPWR)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lbl_mwTxPwr)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.lbl_TxPower)
        Me.GroupBox3.Controls.Add(Me.txt_QMain)
        Me.GroupBox3.Controls.Add(Me.ud_txPwr)
        Me.GroupBox3.Controls.Add(Me.txt_QComp)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 583)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(866, 260)
        Me.GroupBox3.TabIndex = 57
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Generated Main and Compare calls spot queries"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 15)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Compare query"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Main query"
        '
        'btn_createQuery
        '
        Me.btn_createQuery.BackColor = System.Drawing.Color.Lime
        Me.btn_createQuery.Font = New System.Drawing.Font("Cascadia Mono", 10.0!)
        Me.btn_createQuery.Location = New System.Drawing.Point(12, 453)
        Me.btn_createQuery.Name = "btn_createQuery"
        Me.btn_createQuery.Size = New System.Drawing.Size(941, 30)
        Me.btn_createQuery.TabIndex = 59
        Me.btn_createQuery.Text = "Confirm and Close"
        Me.btn_createQuery.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(111, 500)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(733, 15)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "If you want to have this window always visible after opening ( ON TOP ), select th" &
    "e check box in Config System menu item."
        '
        'Config_Queries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(973, 533)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btn_createQuery)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grp_SNR)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Cascadia Mono", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Config_Queries"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Query configuration window"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.grp_SNR.ResumeLayout(False)
        Me.grp_SNR.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.ud_txPwr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ud_MinKm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lst_HamBands As ListBox
    Friend WithEvents txt_QComp As TextBox
    Friend WithEvents grp_SNR As GroupBox
    Friend WithEvents btn_snrOFF As Button
    Friend WithEvents lst_minSNR As ListBox
    Friend WithEvents lst_maxSNR As ListBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents btn_Swap As Button
    Friend WithEvents chk_Compare_CallSign As CheckBox
    Friend WithEvents txt_CompareCallSign As TextBox
    Friend WithEvents txt_MainCallSign As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btn_LastMonth As Button
    Friend WithEvents btn_LastTwoWeeks As Button
    Friend WithEvents btn_LastWeek As Button
    Friend WithEvents DTP_endDate As DateTimePicker
    Friend WithEvents btn_Yesterday As Button
    Friend WithEvents DTP_startDate As DateTimePicker
    Friend WithEvents btn_Today As Button
    Friend WithEvents lst_endTime As ListBox
    Friend WithEvents Label7 As Label
    Friend WithEvents lst_startTime As ListBox
    Friend WithEvents txt_QMain As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btn_createQuery As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ud_MinKm As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents txt_qraComp As TextBox
    Friend WithEvents txt_qraMain As TextBox
    Friend WithEvents btn_OtherStations As Button
    Friend WithEvents btn_Last2days As Button
    Friend WithEvents btn_Last3days As Button
    Friend WithEvents lbl_mwTxPwr As Label
    Friend WithEvents lbl_TxPower As Label
    Friend WithEvents ud_txPwr As NumericUpDown
    Friend WithEvents chk_txPWR As CheckBox
    Friend WithEvents chk_DataBaseCheck As CheckBox
    Friend WithEvents chk_GetQraFrmDatabase As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents chk_LastDates As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label11 As Label
End Class
