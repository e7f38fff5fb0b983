<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_WSPRextract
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NVISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LongTermToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompareSpotsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwoTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapTransformToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BandScanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlarmsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlarmSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BuyLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PassWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenseCodingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_ConfigSQL = New System.Windows.Forms.Button()
        Me.btn_Start = New System.Windows.Forms.Button()
        Me.btn_Update = New System.Windows.Forms.Button()
        Me.btn_Graph = New System.Windows.Forms.Button()
        Me.lbl_MainCall = New System.Windows.Forms.Label()
        Me.lbl_CompCall = New System.Windows.Forms.Label()
        Me.txt_recordsLoadedCOMP = New System.Windows.Forms.TextBox()
        Me.lbl_minKmON = New System.Windows.Forms.Label()
        Me.pb_Speech = New System.Windows.Forms.PictureBox()
        Me.lbl_licStatus = New System.Windows.Forms.Label()
        Me.DGV_spots = New System.Windows.Forms.DataGridView()
        Me.DGV_reporters = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TS_ReportersTot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ts_QRA = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer_DGV = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.pb_Speech, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_spots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_reporters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.AlarmsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1352, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DownloadsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'DownloadsToolStripMenuItem
        '
        Me.DownloadsToolStripMenuItem.Name = "DownloadsToolStripMenuItem"
        Me.DownloadsToolStripMenuItem.Text = "Download a year of spots"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivityToolStripMenuItem, Me.NVISToolStripMenuItem, Me.LongTermToolStripMenuItem, Me.StatsToolStripMenuItem, Me.CompareSpotsToolStripMenuItem, Me.TwoTablesToolStripMenuItem, Me.MapTransformToolStripMenuItem, Me.BandScanToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Text = "&Analysis"
        '
        'ActivityToolStripMenuItem
        '
        Me.ActivityToolStripMenuItem.Name = "ActivityToolStripMenuItem"
        Me.ActivityToolStripMenuItem.Text = "Band activity maps"
        '
        'NVISToolStripMenuItem
        '
        Me.NVISToolStripMenuItem.Name = "NVISToolStripMenuItem"
        Me.NVISToolStripMenuItem.Text = "NVIS"
        '
        'LongTermToolStripMenuItem
        '
        Me.LongTermToolStripMenuItem.Name = "LongTermToolStripMenuItem"
        Me.LongTermToolStripMenuItem.Text = "Long-term SNR per reporter"
        '
        'StatsToolStripMenuItem
        '
        Me.StatsToolStripMenuItem.Name = "StatsToolStripMenuItem"
        Me.StatsToolStripMenuItem.Text = "Statistics"
        '
        'CompareSpotsToolStripMenuItem
        '
        Me.CompareSpotsToolStripMenuItem.Name = "CompareSpotsToolStripMenuItem"
        Me.CompareSpotsToolStripMenuItem.Text = "Compare spots slot by slot"
        '
        'TwoTablesToolStripMenuItem
        '
        Me.TwoTablesToolStripMenuItem.Name = "TwoTablesToolStripMenuItem"
        Me.TwoTablesToolStripMenuItem.Text = "Both spot tables"
        '
        'MapTransformToolStripMenuItem
        '
        Me.MapTransformToolStripMenuItem.Name = "MapTransformToolStripMenuItem"
        Me.MapTransformToolStripMenuItem.Text = "Azimuthal map"
        '
        'BandScanToolStripMenuItem
        '
        Me.BandScanToolStripMenuItem.Name = "BandScanToolStripMenuItem"
        Me.BandScanToolStripMenuItem.Text = "Band scan selection"
        '
        'AlarmsToolStripMenuItem
        '
        Me.AlarmsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlarmSettingToolStripMenuItem, Me.AudioToolStripMenuItem})
        Me.AlarmsToolStripMenuItem.Name = "AlarmsToolStripMenuItem"
        Me.AlarmsToolStripMenuItem.Text = "A&larms"
        '
        'AlarmSettingToolStripMenuItem
        '
        Me.AlarmSettingToolStripMenuItem.Name = "AlarmSettingToolStripMenuItem"
        Me.AlarmSettingToolStripMenuItem.Text = "Alarm settings"
        '
        'AudioToolStripMenuItem
        '
        Me.AudioToolStripMenuItem.Name = "AudioToolStripMenuItem"
        Me.AudioToolStripMenuItem.Text = "Voice test"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdatesToolStripMenuItem, Me.BuyLicenseToolStripMenuItem, Me.PassWordToolStripMenuItem, Me.LicenseCodingToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'UpdatesToolStripMenuItem
        '
        Me.UpdatesToolStripMenuItem.Name = "UpdatesToolStripMenuItem"
        Me.UpdatesToolStripMenuItem.Text = "Update notes"
        '
        'BuyLicenseToolStripMenuItem
        '
        Me.BuyLicenseToolStripMenuItem.Name = "BuyLicenseToolStripMenuItem"
        Me.BuyLicenseToolStripMenuItem.Text = "Request a licence"
        '
        'PassWordToolStripMenuItem
        '
        Me.PassWordToolStripMenuItem.Name = "PassWordToolStripMenuItem"
        Me.PassWordToolStripMenuItem.Text = "Admin password"
        '
        'LicenseCodingToolStripMenuItem
        '
        Me.LicenseCodingToolStripMenuItem.Name = "LicenseCodingToolStripMenuItem"
        Me.LicenseCodingToolStripMenuItem.Text = "Licence code tool"
        '
        'btn_ConfigSQL
        '
        Me.btn_ConfigSQL.Location = New System.Drawing.Point(12, 32)
        Me.btn_ConfigSQL.Size = New System.Drawing.Size(110, 30)
        Me.btn_ConfigSQL.Text = "CONFIGURE"
        Me.btn_ConfigSQL.BackColor = System.Drawing.Color.LightGreen
        Me.btn_ConfigSQL.Name = "btn_ConfigSQL"
        Me.btn_ConfigSQL.TabIndex = 1
        Me.btn_ConfigSQL.UseVisualStyleBackColor = False
        '
        'btn_Start
        '
        Me.btn_Start.Location = New System.Drawing.Point(128, 32)
        Me.btn_Start.Size = New System.Drawing.Size(110, 30)
        Me.btn_Start.Text = "START"
        Me.btn_Start.BackColor = System.Drawing.Color.Orange
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.TabIndex = 2
        Me.btn_Start.UseVisualStyleBackColor = False
        '
        'btn_Update
        '
        Me.btn_Update.Location = New System.Drawing.Point(244, 32)
        Me.btn_Update.Size = New System.Drawing.Size(110, 30)
        Me.btn_Update.Text = "UPDATE"
        Me.btn_Update.Name = "btn_Update"
        Me.btn_Update.TabIndex = 3
        Me.btn_Update.UseVisualStyleBackColor = False
        '
        'btn_Graph
        '
        Me.btn_Graph.Location = New System.Drawing.Point(360, 32)
        Me.btn_Graph.Size = New System.Drawing.Size(110, 30)
        Me.btn_Graph.Text = "GRAPHS"
        Me.btn_Graph.Enabled = False
        Me.btn_Graph.Name = "btn_Graph"
        Me.btn_Graph.TabIndex = 4
        Me.btn_Graph.UseVisualStyleBackColor = False
        '
        'lbl_MainCall
        '
        Me.lbl_MainCall.AutoSize = True
        Me.lbl_MainCall.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_MainCall.Location = New System.Drawing.Point(490, 38)
        Me.lbl_MainCall.Text = "?"
        Me.lbl_MainCall.Name = "lbl_MainCall"
        Me.lbl_MainCall.TabIndex = 5
        '
        'lbl_CompCall
        '
        Me.lbl_CompCall.AutoSize = True
        Me.lbl_CompCall.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_CompCall.ForeColor = System.Drawing.Color.Blue
        Me.lbl_CompCall.Location = New System.Drawing.Point(620, 38)
        Me.lbl_CompCall.Text = "?"
        Me.lbl_CompCall.Name = "lbl_CompCall"
        Me.lbl_CompCall.TabIndex = 6
        '
        'txt_recordsLoadedCOMP
        '
        Me.txt_recordsLoadedCOMP.Location = New System.Drawing.Point(750, 37)
        Me.txt_recordsLoadedCOMP.Size = New System.Drawing.Size(60, 20)
        Me.txt_recordsLoadedCOMP.ReadOnly = True
        Me.txt_recordsLoadedCOMP.Text = "?"
        Me.txt_recordsLoadedCOMP.Name = "txt_recordsLoadedCOMP"
        Me.txt_recordsLoadedCOMP.TabIndex = 7
        '
        'lbl_minKmON
        '
        Me.lbl_minKmON.AutoSize = True
        Me.lbl_minKmON.ForeColor = System.Drawing.Color.Red
        Me.lbl_minKmON.Location = New System.Drawing.Point(820, 40)
        Me.lbl_minKmON.Text = "min. km ON"
        Me.lbl_minKmON.Visible = False
        Me.lbl_minKmON.Name = "lbl_minKmON"
        Me.lbl_minKmON.TabIndex = 8
        '
        'pb_Speech
        '
        Me.pb_Speech.BackColor = System.Drawing.Color.Red
        Me.pb_Speech.Location = New System.Drawing.Point(910, 37)
        Me.pb_Speech.Size = New System.Drawing.Size(20, 20)
        Me.pb_Speech.Name = "pb_Speech"
        Me.pb_Speech.TabIndex = 9
        '
        'lbl_licStatus
        '
        Me.lbl_licStatus.AutoSize = True
        Me.lbl_licStatus.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_licStatus.Location = New System.Drawing.Point(950, 39)
        Me.lbl_licStatus.Text = "DEMO"
        Me.lbl_licStatus.Name = "lbl_licStatus"
        Me.lbl_licStatus.TabIndex = 10
        '
        'DGV_spots
        '
        Me.DGV_spots.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DGV_spots.Location = New System.Drawing.Point(12, 70)
        Me.DGV_spots.Size = New System.Drawing.Size(760, 620)
        Me.DGV_spots.Name = "DGV_spots"
        Me.DGV_spots.TabIndex = 11
        '
        'DGV_reporters
        '
        Me.DGV_reporters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_reporters.Location = New System.Drawing.Point(780, 70)
        Me.DGV_reporters.Size = New System.Drawing.Size(560, 620)
        Me.DGV_reporters.Name = "DGV_reporters"
        Me.DGV_reporters.TabIndex = 12
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_ReportersTot, Me.ts_QRA})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 698)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1352, 22)
        Me.StatusStrip1.TabIndex = 13
        '
        'TS_ReportersTot
        '
        Me.TS_ReportersTot.Name = "TS_ReportersTot"
        Me.TS_ReportersTot.Text = "Number of reporters counted: 0 | "
        '
        'ts_QRA
        '
        Me.ts_QRA.Name = "ts_QRA"
        Me.ts_QRA.Text = "QRA"
        '
        'Timer_DGV
        '
        Me.Timer_DGV.Interval = 5000
        '
        'Frm_WSPRextract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1352, 720)
        Me.Controls.Add(Me.btn_ConfigSQL)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.btn_Update)
        Me.Controls.Add(Me.btn_Graph)
        Me.Controls.Add(Me.lbl_MainCall)
        Me.Controls.Add(Me.lbl_CompCall)
        Me.Controls.Add(Me.txt_recordsLoadedCOMP)
        Me.Controls.Add(Me.lbl_minKmON)
        Me.Controls.Add(Me.pb_Speech)
        Me.Controls.Add(Me.lbl_licStatus)
        Me.Controls.Add(Me.DGV_spots)
        Me.Controls.Add(Me.DGV_reporters)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Frm_WSPRextract"
        Me.Text = "WSPR Extractor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.pb_Speech, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_spots, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_reporters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NVISToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LongTermToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompareSpotsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TwoTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapTransformToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BandScanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlarmsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlarmSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuyLicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PassWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenseCodingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_ConfigSQL As System.Windows.Forms.Button
    Friend WithEvents btn_Start As System.Windows.Forms.Button
    Friend WithEvents btn_Update As System.Windows.Forms.Button
    Friend WithEvents btn_Graph As System.Windows.Forms.Button
    Friend WithEvents lbl_MainCall As System.Windows.Forms.Label
    Friend WithEvents lbl_CompCall As System.Windows.Forms.Label
    Friend WithEvents txt_recordsLoadedCOMP As System.Windows.Forms.TextBox
    Friend WithEvents lbl_minKmON As System.Windows.Forms.Label
    Friend WithEvents pb_Speech As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_licStatus As System.Windows.Forms.Label
    Friend WithEvents DGV_spots As System.Windows.Forms.DataGridView
    Friend WithEvents DGV_reporters As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TS_ReportersTot As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ts_QRA As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer_DGV As System.Windows.Forms.Timer
End Class
