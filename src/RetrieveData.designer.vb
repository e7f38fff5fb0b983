Partial Class RetrieveData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RetrieveData))
        Me.btn_Run = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbl_MainCallAllSpots = New System.Windows.Forms.Label()
        Me.lbl_CompCallAllSpots = New System.Windows.Forms.Label()
        Me.pb_MainSpots = New System.Windows.Forms.PictureBox()
        Me.pb_CompSpots = New System.Windows.Forms.PictureBox()
        Me.pb_XsecondsRequery = New System.Windows.Forms.ProgressBar()
        Me.Timer_PBXsec = New System.Windows.Forms.Timer(Me.components)
        Me.grp_Main = New System.Windows.Forms.GroupBox()
        Me.lbl_MainReprSortSpotCount = New System.Windows.Forms.Label()
        Me.txt_MainSortSpotCount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pb_MainSortSpotCount = New System.Windows.Forms.PictureBox()
        Me.lbl_TimeSpotsPerSlotMain = New System.Windows.Forms.Label()
        Me.txt_SpotsPerSlotMain = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pb_SpotsPerSlotMain = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_TimeMainCallAzimData = New System.Windows.Forms.Label()
        Me.txt_RowCountMainAzimData = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pb_MainAzimData = New System.Windows.Forms.PictureBox()
        Me.lbl_TimeMainCallReporters = New System.Windows.Forms.Label()
        Me.txt_RowCountMainReporters = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pb_MainReporters = New System.Windows.Forms.PictureBox()
        Me.lbl_TimeMainCallSpots = New System.Windows.Forms.Label()
        Me.txt_RowCountMainSpots = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grp_Comp = New System.Windows.Forms.GroupBox()
        Me.lbl_TimeSpotsPerSlotComp = New System.Windows.Forms.Label()
        Me.txt_SpotsPerSlotComp = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pb_SpotsPerSlotComp = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_TimeCompCallAzimData = New System.Windows.Forms.Label()
        Me.txt_RowCountCompAzimData = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pb_CompAzimData = New System.Windows.Forms.PictureBox()
        Me.lbl_TimeCompCallReporters = New System.Windows.Forms.Label()
        Me.txt_RowCountCompReporters = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pb_CompReporters = New System.Windows.Forms.PictureBox()
        Me.lbl_TimeCompCallSpots = New System.Windows.Forms.Label()
        Me.txt_RowCountCompSpots = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_Startdate = New System.Windows.Forms.TextBox()
        Me.txt_EndDate = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_Endtime = New System.Windows.Forms.TextBox()
        Me.txt_Starttime = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ud_refreshRate = New System.Windows.Forms.NumericUpDown()
        Me.pb_Minimizing = New System.Windows.Forms.ProgressBar()
        Me.lbl_Minimizing = New System.Windows.Forms.Label()
        Me.Timer_MinimizePB = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Close = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_checkAllTablesReady = New System.Windows.Forms.Timer(Me.components)
        Me.txt_hamBand = New System.Windows.Forms.TextBox()
        Me.Frequency = New System.Windows.Forms.Label()
        Me.btn_AutoMinimizeOn = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pb_MainSpots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_CompSpots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_Main.SuspendLayout()
        CType(Me.pb_MainSortSpotCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_SpotsPerSlotMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_MainAzimData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_MainReporters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_Comp.SuspendLayout()
        CType(Me.pb_SpotsPerSlotComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_CompAzimData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_CompReporters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_refreshRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Run
        '
        Me.btn_Run.Location = New System.Drawing.Point(507, 68)
        Me.btn_Run.Name = "btn_Run"
        Me.btn_Run.Size = New System.Drawing.Size(58, 29)
        Me.btn_Run.TabIndex = 0
        Me.btn_Run.Text = "Update"
        Me.btn_Run.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(578, 24)
        Me.MenuStrip1.TabIndex = 1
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
        'lbl_MainCallAllSpots
        '
        Me.lbl_MainCallAllSpots.AutoSize = True
        Me.lbl_MainCallAllSpots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MainCallAllSpots.Location = New System.Drawing.Point(28, 53)
        Me.lbl_MainCallAllSpots.Name = "lbl_MainCallAllSpots"
        Me.lbl_MainCallAllSpots.Size = New System.Drawing.Size(82, 13)
        Me.lbl_MainCallAllSpots.TabIndex = 2
        Me.lbl_MainCallAllSpots.Text = "All WSPR spots"
        '
        'lbl_CompCallAllSpots
        '
        Me.lbl_CompCallAllSpots.AutoSize = True
        Me.lbl_CompCallAllSpots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CompCallAllSpots.Location = New System.Drawing.Point(30, 58)
        Me.lbl_CompCallAllSpots.Name = "lbl_CompCallAllSpots"
        Me.lbl_CompCallAllSpots.Size = New System.Drawing.Size(82, 13)
        Me.lbl_CompCallAllSpots.TabIndex = 3
        Me.lbl_CompCallAllSpots.Text = "All WSPR spots"
        '
        'pb_MainSpots
        '
        Me.pb_MainSpots.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_MainSpots.Location = New System.Drawing.Point(10, 51)
        Me.pb_MainSpots.Name = "pb_MainSpots"
        Me.pb_MainSpots.Size = New System.Drawing.Size(15, 17)
        Me.pb_MainSpots.TabIndex = 4
        Me.pb_MainSpots.TabStop = False
        '
        'pb_CompSpots
        '
        Me.pb_CompSpots.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_CompSpots.Location = New System.Drawing.Point(11, 58)
        Me.pb_CompSpots.Name = "pb_CompSpots"
        Me.pb_CompSpots.Size = New System.Drawing.Size(15, 17)
        Me.pb_CompSpots.TabIndex = 5
        Me.pb_CompSpots.TabStop = False
        '
        'pb_XsecondsRequery
        '
        Me.pb_XsecondsRequery.Location = New System.Drawing.Point(311, 75)
        Me.pb_XsecondsRequery.Maximum = 120
        Me.pb_XsecondsRequery.Name = "pb_XsecondsRequery"
        Me.pb_XsecondsRequery.Size = New System.Drawing.Size(184, 5)
        Me.pb_XsecondsRequery.TabIndex = 6
        '
        'Timer_PBXsec
        '
        Me.Timer_PBXsec.Enabled = True
        Me.Timer_PBXsec.Interval = 1000
        '
        'grp_Main
        '
        Me.grp_Main.Controls.Add(Me.lbl_MainReprSortSpotCount)
        Me.grp_Main.Controls.Add(Me.txt_MainSortSpotCount)
        Me.grp_Main.Controls.Add(Me.Label10)
        Me.grp_Main.Controls.Add(Me.pb_MainSortSpotCount)
        Me.grp_Main.Controls.Add(Me.lbl_TimeSpotsPerSlotMain)
        Me.grp_Main.Controls.Add(Me.txt_SpotsPerSlotMain)
        Me.grp_Main.Controls.Add(Me.Label7)
        Me.grp_Main.Controls.Add(Me.pb_SpotsPerSlotMain)
        Me.grp_Main.Controls.Add(Me.Label2)
        Me.grp_Main.Controls.Add(Me.lbl_TimeMainCallAzimData)
        Me.grp_Main.Controls.Add(Me.txt_RowCountMainAzimData)
        Me.grp_Main.Controls.Add(Me.Label9)
        Me.grp_Main.Controls.Add(Me.pb_MainAzimData)
        Me.grp_Main.Controls.Add(Me.lbl_TimeMainCallReporters)
        Me.grp_Main.Controls.Add(Me.txt_RowCountMainReporters)
        Me.grp_Main.Controls.Add(Me.Label5)
        Me.grp_Main.Controls.Add(Me.pb_MainReporters)
        Me.grp_Main.Controls.Add(Me.lbl_TimeMainCallSpots)
        Me.grp_Main.Controls.Add(Me.txt_RowCountMainSpots)
        Me.grp_Main.Controls.Add(Me.Label1)
        Me.grp_Main.Controls.Add(Me.lbl_MainCallAllSpots)
        Me.grp_Main.Controls.Add(Me.pb_MainSpots)
        Me.grp_Main.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_Main.Location = New System.Drawing.Point(17, 147)
        Me.grp_Main.Name = "grp_Main"
        Me.grp_Main.Size = New System.Drawing.Size(265, 265)
        Me.grp_Main.TabIndex = 9
        Me.grp_Main.TabStop = False
        Me.grp_Main.Text = "Main call sign"
        '
        'lbl_MainReprSortSpotCount
        '
        Me.lbl_MainReprSortSpotCount.AutoSize = True
        Me.lbl_MainReprSortSpotCount.Location = New System.Drawing.Point(200, 224)
        Me.lbl_MainReprSortSpotCount.Name = "lbl_MainReprSortSpotCount"
        Me.lbl_MainReprSortSpotCount.Size = New System.Drawing.Size(26, 13)
        Me.lbl_MainReprSortSpotCount.TabIndex = 30
        Me.lbl_MainReprSortSpotCount.Text = "time"
        '
        'txt_MainSortSpotCount
        '
        Me.txt_MainSortSpotCount.Location = New System.Drawing.Point(139, 218)
        Me.txt_MainSortSpotCount.Name = "txt_MainSortSpotCount"
        Me.txt_MainSortSpotCount.Size = New System.Drawing.Size(57, 20)
        Me.txt_MainSortSpotCount.TabIndex = 29
        Me.txt_MainSortSpotCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(29, 220)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Reps sort spot count"
        '
        'pb_MainSortSpotCount
        '
        Me.pb_MainSortSpotCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_MainSortSpotCount.Location = New System.Drawing.Point(10, 218)
        Me.pb_MainSortSpotCount.Name = "pb_MainSortSpotCount"
        Me.pb_MainSortSpotCount.Size = New System.Drawing.Size(15, 17)
        Me.pb_MainSortSpotCount.TabIndex = 28
        Me.pb_MainSortSpotCount.TabStop = False
        '
        'lbl_TimeSpotsPerSlotMain
        '
        Me.lbl_TimeSpotsPerSlotMain.AutoSize = True
        Me.lbl_TimeSpotsPerSlotMain.Location = New System.Drawing.Point(200, 182)
        Me.lbl_TimeSpotsPerSlotMain.Name = "lbl_TimeSpotsPerSlotMain"
        Me.lbl_TimeSpotsPerSlotMain.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeSpotsPerSlotMain.TabIndex = 22
        Me.lbl_TimeSpotsPerSlotMain.Text = "time"
        '
        'txt_SpotsPerSlotMain
        '
        Me.txt_SpotsPerSlotMain.Location = New System.Drawing.Point(139, 177)
        Me.txt_SpotsPerSlotMain.Name = "txt_SpotsPerSlotMain"
        Me.txt_SpotsPerSlotMain.Size = New System.Drawing.Size(57, 20)
        Me.txt_SpotsPerSlotMain.TabIndex = 21
        Me.txt_SpotsPerSlotMain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(29, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Spots per slot"
        '
        'pb_SpotsPerSlotMain
        '
        Me.pb_SpotsPerSlotMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_SpotsPerSlotMain.Location = New System.Drawing.Point(10, 177)
        Me.pb_SpotsPerSlotMain.Name = "pb_SpotsPerSlotMain"
        Me.pb_SpotsPerSlotMain.Size = New System.Drawing.Size(15, 17)
        Me.pb_SpotsPerSlotMain.TabIndex = 20
        Me.pb_SpotsPerSlotMain.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(178, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Last time"
        '
        'lbl_TimeMainCallAzimData
        '
        Me.lbl_TimeMainCallAzimData.AutoSize = True
        Me.lbl_TimeMainCallAzimData.Location = New System.Drawing.Point(199, 143)
        Me.lbl_TimeMainCallAzimData.Name = "lbl_TimeMainCallAzimData"
        Me.lbl_TimeMainCallAzimData.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeMainCallAzimData.TabIndex = 17
        Me.lbl_TimeMainCallAzimData.Text = "time"
        '
        'txt_RowCountMainAzimData
        '
        Me.txt_RowCountMainAzimData.Location = New System.Drawing.Point(139, 137)
        Me.txt_RowCountMainAzimData.Name = "txt_RowCountMainAzimData"
        Me.txt_RowCountMainAzimData.Size = New System.Drawing.Size(57, 20)
        Me.txt_RowCountMainAzimData.TabIndex = 16
        Me.txt_RowCountMainAzimData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(28, 137)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Azimuth data"
        '
        'pb_MainAzimData
        '
        Me.pb_MainAzimData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_MainAzimData.Location = New System.Drawing.Point(10, 135)
        Me.pb_MainAzimData.Name = "pb_MainAzimData"
        Me.pb_MainAzimData.Size = New System.Drawing.Size(15, 17)
        Me.pb_MainAzimData.TabIndex = 14
        Me.pb_MainAzimData.TabStop = False
        '
        'lbl_TimeMainCallReporters
        '
        Me.lbl_TimeMainCallReporters.AutoSize = True
        Me.lbl_TimeMainCallReporters.Location = New System.Drawing.Point(199, 99)
        Me.lbl_TimeMainCallReporters.Name = "lbl_TimeMainCallReporters"
        Me.lbl_TimeMainCallReporters.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeMainCallReporters.TabIndex = 12
        Me.lbl_TimeMainCallReporters.Text = "time"
        '
        'txt_RowCountMainReporters
        '
        Me.txt_RowCountMainReporters.Location = New System.Drawing.Point(139, 93)
        Me.txt_RowCountMainReporters.Name = "txt_RowCountMainReporters"
        Me.txt_RowCountMainReporters.Size = New System.Drawing.Size(57, 20)
        Me.txt_RowCountMainReporters.TabIndex = 11
        Me.txt_RowCountMainReporters.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(28, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "All reporters"
        '
        'pb_MainReporters
        '
        Me.pb_MainReporters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_MainReporters.Location = New System.Drawing.Point(10, 91)
        Me.pb_MainReporters.Name = "pb_MainReporters"
        Me.pb_MainReporters.Size = New System.Drawing.Size(15, 17)
        Me.pb_MainReporters.TabIndex = 9
        Me.pb_MainReporters.TabStop = False
        '
        'lbl_TimeMainCallSpots
        '
        Me.lbl_TimeMainCallSpots.AutoSize = True
        Me.lbl_TimeMainCallSpots.Location = New System.Drawing.Point(199, 59)
        Me.lbl_TimeMainCallSpots.Name = "lbl_TimeMainCallSpots"
        Me.lbl_TimeMainCallSpots.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeMainCallSpots.TabIndex = 7
        Me.lbl_TimeMainCallSpots.Text = "time"
        '
        'txt_RowCountMainSpots
        '
        Me.txt_RowCountMainSpots.Location = New System.Drawing.Point(139, 53)
        Me.txt_RowCountMainSpots.Name = "txt_RowCountMainSpots"
        Me.txt_RowCountMainSpots.Size = New System.Drawing.Size(57, 20)
        Me.txt_RowCountMainSpots.TabIndex = 6
        Me.txt_RowCountMainSpots.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(117, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Row count"
        '
        'grp_Comp
        '
        Me.grp_Comp.Controls.Add(Me.lbl_TimeSpotsPerSlotComp)
        Me.grp_Comp.Controls.Add(Me.txt_SpotsPerSlotComp)
        Me.grp_Comp.Controls.Add(Me.Label11)
        Me.grp_Comp.Controls.Add(Me.pb_SpotsPerSlotComp)
        Me.grp_Comp.Controls.Add(Me.Label4)
        Me.grp_Comp.Controls.Add(Me.Label3)
        Me.grp_Comp.Controls.Add(Me.lbl_TimeCompCallAzimData)
        Me.grp_Comp.Controls.Add(Me.txt_RowCountCompAzimData)
        Me.grp_Comp.Controls.Add(Me.Label12)
        Me.grp_Comp.Controls.Add(Me.pb_CompAzimData)
        Me.grp_Comp.Controls.Add(Me.lbl_TimeCompCallReporters)
        Me.grp_Comp.Controls.Add(Me.txt_RowCountCompReporters)
        Me.grp_Comp.Controls.Add(Me.Label8)
        Me.grp_Comp.Controls.Add(Me.pb_CompReporters)
        Me.grp_Comp.Controls.Add(Me.lbl_TimeCompCallSpots)
        Me.grp_Comp.Controls.Add(Me.txt_RowCountCompSpots)
        Me.grp_Comp.Controls.Add(Me.lbl_CompCallAllSpots)
        Me.grp_Comp.Controls.Add(Me.pb_CompSpots)
        Me.grp_Comp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp_Comp.Location = New System.Drawing.Point(300, 147)
        Me.grp_Comp.Name = "grp_Comp"
        Me.grp_Comp.Size = New System.Drawing.Size(265, 265)
        Me.grp_Comp.TabIndex = 10
        Me.grp_Comp.TabStop = False
        Me.grp_Comp.Text = "Compare Call sign"
        '
        'lbl_TimeSpotsPerSlotComp
        '
        Me.lbl_TimeSpotsPerSlotComp.AutoSize = True
        Me.lbl_TimeSpotsPerSlotComp.Location = New System.Drawing.Point(204, 188)
        Me.lbl_TimeSpotsPerSlotComp.Name = "lbl_TimeSpotsPerSlotComp"
        Me.lbl_TimeSpotsPerSlotComp.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeSpotsPerSlotComp.TabIndex = 26
        Me.lbl_TimeSpotsPerSlotComp.Text = "time"
        '
        'txt_SpotsPerSlotComp
        '
        Me.txt_SpotsPerSlotComp.Location = New System.Drawing.Point(143, 182)
        Me.txt_SpotsPerSlotComp.Name = "txt_SpotsPerSlotComp"
        Me.txt_SpotsPerSlotComp.Size = New System.Drawing.Size(57, 20)
        Me.txt_SpotsPerSlotComp.TabIndex = 25
        Me.txt_SpotsPerSlotComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(30, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Spots per slot"
        '
        'pb_SpotsPerSlotComp
        '
        Me.pb_SpotsPerSlotComp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_SpotsPerSlotComp.Location = New System.Drawing.Point(11, 181)
        Me.pb_SpotsPerSlotComp.Name = "pb_SpotsPerSlotComp"
        Me.pb_SpotsPerSlotComp.Size = New System.Drawing.Size(15, 17)
        Me.pb_SpotsPerSlotComp.TabIndex = 24
        Me.pb_SpotsPerSlotComp.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(207, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Last time"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(142, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Row count"
        '
        'lbl_TimeCompCallAzimData
        '
        Me.lbl_TimeCompCallAzimData.AutoSize = True
        Me.lbl_TimeCompCallAzimData.Location = New System.Drawing.Point(206, 145)
        Me.lbl_TimeCompCallAzimData.Name = "lbl_TimeCompCallAzimData"
        Me.lbl_TimeCompCallAzimData.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeCompCallAzimData.TabIndex = 22
        Me.lbl_TimeCompCallAzimData.Text = "time"
        '
        'txt_RowCountCompAzimData
        '
        Me.txt_RowCountCompAzimData.Location = New System.Drawing.Point(144, 141)
        Me.txt_RowCountCompAzimData.Name = "txt_RowCountCompAzimData"
        Me.txt_RowCountCompAzimData.Size = New System.Drawing.Size(57, 20)
        Me.txt_RowCountCompAzimData.TabIndex = 21
        Me.txt_RowCountCompAzimData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(30, 144)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Azimuth data"
        '
        'pb_CompAzimData
        '
        Me.pb_CompAzimData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_CompAzimData.Location = New System.Drawing.Point(11, 142)
        Me.pb_CompAzimData.Name = "pb_CompAzimData"
        Me.pb_CompAzimData.Size = New System.Drawing.Size(15, 17)
        Me.pb_CompAzimData.TabIndex = 19
        Me.pb_CompAzimData.TabStop = False
        '
        'lbl_TimeCompCallReporters
        '
        Me.lbl_TimeCompCallReporters.AutoSize = True
        Me.lbl_TimeCompCallReporters.Location = New System.Drawing.Point(206, 102)
        Me.lbl_TimeCompCallReporters.Name = "lbl_TimeCompCallReporters"
        Me.lbl_TimeCompCallReporters.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeCompCallReporters.TabIndex = 15
        Me.lbl_TimeCompCallReporters.Text = "time"
        '
        'txt_RowCountCompReporters
        '
        Me.txt_RowCountCompReporters.Location = New System.Drawing.Point(143, 97)
        Me.txt_RowCountCompReporters.Name = "txt_RowCountCompReporters"
        Me.txt_RowCountCompReporters.Size = New System.Drawing.Size(57, 20)
        Me.txt_RowCountCompReporters.TabIndex = 14
        Me.txt_RowCountCompReporters.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(30, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "All reporters"
        '
        'pb_CompReporters
        '
        Me.pb_CompReporters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_CompReporters.Location = New System.Drawing.Point(11, 100)
        Me.pb_CompReporters.Name = "pb_CompReporters"
        Me.pb_CompReporters.Size = New System.Drawing.Size(15, 17)
        Me.pb_CompReporters.TabIndex = 12
        Me.pb_CompReporters.TabStop = False
        '
        'lbl_TimeCompCallSpots
        '
        Me.lbl_TimeCompCallSpots.AutoSize = True
        Me.lbl_TimeCompCallSpots.Location = New System.Drawing.Point(206, 59)
        Me.lbl_TimeCompCallSpots.Name = "lbl_TimeCompCallSpots"
        Me.lbl_TimeCompCallSpots.Size = New System.Drawing.Size(26, 13)
        Me.lbl_TimeCompCallSpots.TabIndex = 10
        Me.lbl_TimeCompCallSpots.Text = "time"
        '
        'txt_RowCountCompSpots
        '
        Me.txt_RowCountCompSpots.Location = New System.Drawing.Point(143, 54)
        Me.txt_RowCountCompSpots.Name = "txt_RowCountCompSpots"
        Me.txt_RowCountCompSpots.Size = New System.Drawing.Size(57, 20)
        Me.txt_RowCountCompSpots.TabIndex = 9
        Me.txt_RowCountCompSpots.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(67, 15)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Date range"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(24, 106)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 15)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Time range"
        '
        'txt_Startdate
        '
        Me.txt_Startdate.Enabled = False
        Me.txt_Startdate.Location = New System.Drawing.Point(109, 69)
        Me.txt_Startdate.Name = "txt_Startdate"
        Me.txt_Startdate.Size = New System.Drawing.Size(73, 20)
        Me.txt_Startdate.TabIndex = 13
        Me.txt_Startdate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_EndDate
        '
        Me.txt_EndDate.Enabled = False
        Me.txt_EndDate.Location = New System.Drawing.Point(209, 70)
        Me.txt_EndDate.Name = "txt_EndDate"
        Me.txt_EndDate.Size = New System.Drawing.Size(73, 20)
        Me.txt_EndDate.TabIndex = 14
        Me.txt_EndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(186, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(19, 15)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "to"
        '
        'txt_Endtime
        '
        Me.txt_Endtime.Enabled = False
        Me.txt_Endtime.Location = New System.Drawing.Point(209, 103)
        Me.txt_Endtime.Name = "txt_Endtime"
        Me.txt_Endtime.Size = New System.Drawing.Size(73, 20)
        Me.txt_Endtime.TabIndex = 17
        Me.txt_Endtime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Starttime
        '
        Me.txt_Starttime.Enabled = False
        Me.txt_Starttime.Location = New System.Drawing.Point(109, 99)
        Me.txt_Starttime.Name = "txt_Starttime"
        Me.txt_Starttime.Size = New System.Drawing.Size(73, 20)
        Me.txt_Starttime.TabIndex = 16
        Me.txt_Starttime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(308, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(175, 15)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Data refresh rate in minutes"
        '
        'ud_refreshRate
        '
        Me.ud_refreshRate.Location = New System.Drawing.Point(510, 38)
        Me.ud_refreshRate.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_refreshRate.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.ud_refreshRate.Name = "ud_refreshRate"
        Me.ud_refreshRate.Size = New System.Drawing.Size(55, 20)
        Me.ud_refreshRate.TabIndex = 19
        Me.ud_refreshRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ud_refreshRate.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'pb_Minimizing
        '
        Me.pb_Minimizing.Location = New System.Drawing.Point(177, 424)
        Me.pb_Minimizing.Maximum = 10
        Me.pb_Minimizing.Name = "pb_Minimizing"
        Me.pb_Minimizing.Size = New System.Drawing.Size(385, 5)
        Me.pb_Minimizing.Step = 50
        Me.pb_Minimizing.TabIndex = 20
        Me.pb_Minimizing.Visible = False
        '
        'lbl_Minimizing
        '
        Me.lbl_Minimizing.AutoSize = True
        Me.lbl_Minimizing.Location = New System.Drawing.Point(17, 420)
        Me.lbl_Minimizing.Name = "lbl_Minimizing"
        Me.lbl_Minimizing.Size = New System.Drawing.Size(139, 15)
        Me.lbl_Minimizing.TabIndex = 21
        Me.lbl_Minimizing.Text = "Minimizing this window"
        Me.lbl_Minimizing.Visible = False
        '
        'Timer_MinimizePB
        '
        Me.Timer_MinimizePB.Interval = 1000
        '
        'Timer_Close
        '
        Me.Timer_Close.Interval = 5000
        '
        'Timer_checkAllTablesReady
        '
        Me.Timer_checkAllTablesReady.Interval = 500
        '
        'txt_hamBand
        '
        Me.txt_hamBand.Enabled = False
        Me.txt_hamBand.Location = New System.Drawing.Point(109, 36)
        Me.txt_hamBand.Name = "txt_hamBand"
        Me.txt_hamBand.Size = New System.Drawing.Size(173, 20)
        Me.txt_hamBand.TabIndex = 23
        Me.txt_hamBand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frequency
        '
        Me.Frequency.AutoSize = True
        Me.Frequency.Location = New System.Drawing.Point(24, 39)
        Me.Frequency.Name = "Frequency"
        Me.Frequency.Size = New System.Drawing.Size(67, 15)
        Me.Frequency.TabIndex = 22
        Me.Frequency.Text = "Freq. band"
        '
        'btn_AutoMinimizeOn
        '
        Me.btn_AutoMinimizeOn.Location = New System.Drawing.Point(311, 102)
        Me.btn_AutoMinimizeOn.Name = "btn_AutoMinimizeOn"
        Me.btn_AutoMinimizeOn.Size = New System.Drawing.Size(184, 22)
        Me.btn_AutoMinimizeOn.TabIndex = 24
        Me.btn_AutoMinimizeOn.Text = "Auto minimize ON"
        Me.btn_AutoMinimizeOn.UseVisualStyleBackColor = True
        '
        'RetrieveData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 439)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_AutoMinimizeOn)
        Me.Controls.Add(Me.txt_hamBand)
        Me.Controls.Add(Me.Frequency)
        Me.Controls.Add(Me.lbl_Minimizing)
        Me.Controls.Add(Me.pb_Minimizing)
        Me.Controls.Add(Me.ud_refreshRate)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txt_Endtime)
        Me.Controls.Add(Me.txt_Starttime)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txt_EndDate)
        Me.Controls.Add(Me.txt_Startdate)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.grp_Comp)
        Me.Controls.Add(Me.grp_Main)
        Me.Controls.Add(Me.pb_XsecondsRequery)
        Me.Controls.Add(Me.btn_Run)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Cascadia Mono", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "RetrieveData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pb_MainSpots, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_CompSpots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_Main.ResumeLayout(False)
        Me.grp_Main.PerformLayout()
        CType(Me.pb_MainSortSpotCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_SpotsPerSlotMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_MainAzimData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_MainReporters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_Comp.ResumeLayout(False)
        Me.grp_Comp.PerformLayout()
        CType(Me.pb_SpotsPerSlotComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_CompAzimData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_CompReporters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_refreshRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
