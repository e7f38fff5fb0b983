<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LongTerm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LongTerm))
        Me.ZGLT = New ZedGraph.ZedGraphControl()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EarlyWSPRStationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DTP_startDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DTP_endDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ud_MinKm = New System.Windows.Forms.NumericUpDown()
        Me.btn_Refresh = New System.Windows.Forms.Button()
        Me.cbo_CallSign = New System.Windows.Forms.ComboBox()
        Me.lst_Reporters = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbo_2Yaxis = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbo_HamBands = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ud_MinKm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ZGLT
        '
        Me.ZGLT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZGLT.Location = New System.Drawing.Point(203, 37)
        Me.ZGLT.Name = "ZGLT"
        Me.ZGLT.ScrollGrace = 0R
        Me.ZGLT.ScrollMaxX = 0R
        Me.ZGLT.ScrollMaxY = 0R
        Me.ZGLT.ScrollMaxY2 = 0R
        Me.ZGLT.ScrollMinX = 0R
        Me.ZGLT.ScrollMinY = 0R
        Me.ZGLT.ScrollMinY2 = 0R
        Me.ZGLT.Size = New System.Drawing.Size(1551, 839)
        Me.ZGLT.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1769, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem, Me.EarlyWSPRStationsToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EarlyWSPRStationsToolStripMenuItem
        '
        Me.EarlyWSPRStationsToolStripMenuItem.Name = "EarlyWSPRStationsToolStripMenuItem"
        Me.EarlyWSPRStationsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.EarlyWSPRStationsToolStripMenuItem.Text = "Early WSPR Stations"
        '
        'DTP_startDate
        '
        Me.DTP_startDate.CustomFormat = "dd-MMM-yyyy"
        Me.DTP_startDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_startDate.Location = New System.Drawing.Point(81, 64)
        Me.DTP_startDate.Name = "DTP_startDate"
        Me.DTP_startDate.Size = New System.Drawing.Size(104, 20)
        Me.DTP_startDate.TabIndex = 51
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "to"
        '
        'DTP_endDate
        '
        Me.DTP_endDate.CustomFormat = "dd-MMM-yyyy"
        Me.DTP_endDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_endDate.Location = New System.Drawing.Point(81, 91)
        Me.DTP_endDate.Name = "DTP_endDate"
        Me.DTP_endDate.Size = New System.Drawing.Size(105, 20)
        Me.DTP_endDate.TabIndex = 55
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "From"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(159, 121)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(22, 13)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Km"
        '
        'ud_MinKm
        '
        Me.ud_MinKm.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ud_MinKm.Location = New System.Drawing.Point(81, 117)
        Me.ud_MinKm.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ud_MinKm.Name = "ud_MinKm"
        Me.ud_MinKm.Size = New System.Drawing.Size(71, 20)
        Me.ud_MinKm.TabIndex = 69
        Me.ud_MinKm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ud_MinKm, "Minimum distance to reporter")
        Me.ud_MinKm.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'btn_Refresh
        '
        Me.btn_Refresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Refresh.Location = New System.Drawing.Point(19, 844)
        Me.btn_Refresh.Name = "btn_Refresh"
        Me.btn_Refresh.Size = New System.Drawing.Size(165, 32)
        Me.btn_Refresh.TabIndex = 71
        Me.btn_Refresh.Text = "Refresh"
        Me.btn_Refresh.UseVisualStyleBackColor = True
        '
        'cbo_CallSign
        '
        Me.cbo_CallSign.FormattingEnabled = True
        Me.cbo_CallSign.Location = New System.Drawing.Point(81, 37)
        Me.cbo_CallSign.Name = "cbo_CallSign"
        Me.cbo_CallSign.Size = New System.Drawing.Size(105, 21)
        Me.cbo_CallSign.TabIndex = 72
        '
        'lst_Reporters
        '
        Me.lst_Reporters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lst_Reporters.FormattingEnabled = True
        Me.lst_Reporters.Location = New System.Drawing.Point(19, 208)
        Me.lst_Reporters.Name = "lst_Reporters"
        Me.lst_Reporters.Size = New System.Drawing.Size(165, 628)
        Me.lst_Reporters.Sorted = True
        Me.lst_Reporters.TabIndex = 73
        '
        'cbo_2Yaxis
        '
        Me.cbo_2Yaxis.FormattingEnabled = True
        Me.cbo_2Yaxis.Items.AddRange(New Object() {"None", "Sunspot number", "K-index", "A-Index"})
        Me.cbo_2Yaxis.Location = New System.Drawing.Point(81, 170)
        Me.cbo_2Yaxis.Name = "cbo_2Yaxis"
        Me.cbo_2Yaxis.Size = New System.Drawing.Size(103, 21)
        Me.cbo_2Yaxis.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.cbo_2Yaxis, "The SunSpots data is available once per day." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The Ap and Kp data every three hours.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Call Sign"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Min dist."
        '
        'cbo_HamBands
        '
        Me.cbo_HamBands.FormattingEnabled = True
        Me.cbo_HamBands.Location = New System.Drawing.Point(81, 143)
        Me.cbo_HamBands.Name = "cbo_HamBands"
        Me.cbo_HamBands.Size = New System.Drawing.Size(104, 21)
        Me.cbo_HamBands.TabIndex = 76
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "Band"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 173)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 79
        Me.Label6.Text = "Right Y-axis"
        '
        'LongTerm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1769, 888)
        Me.Controls.Add(Me.cbo_2Yaxis)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbo_HamBands)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lst_Reporters)
        Me.Controls.Add(Me.cbo_CallSign)
        Me.Controls.Add(Me.btn_Refresh)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ud_MinKm)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DTP_endDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DTP_startDate)
        Me.Controls.Add(Me.ZGLT)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "LongTerm"
        Me.Text = "Long Term Propagation"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ud_MinKm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ZGLT As ZedGraph.ZedGraphControl
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTP_startDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DTP_endDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ud_MinKm As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_Refresh As System.Windows.Forms.Button
    Friend WithEvents cbo_CallSign As System.Windows.Forms.ComboBox
    Friend WithEvents lst_Reporters As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents EarlyWSPRStationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbo_HamBands As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbo_2Yaxis As System.Windows.Forms.ComboBox
End Class
