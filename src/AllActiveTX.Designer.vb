<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllActiveTX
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AllActiveTX))
        Me.DGV_allTX = New System.Windows.Forms.DataGridView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.ud_PowerLow = New System.Windows.Forms.NumericUpDown()
        Me.ud_PowerHigh = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbo_Distance = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_CountStations = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl_info = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.DGV_allTX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_PowerLow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ud_PowerHigh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_allTX
        '
        Me.DGV_allTX.AllowUserToAddRows = False
        Me.DGV_allTX.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_allTX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_allTX.Location = New System.Drawing.Point(12, 55)
        Me.DGV_allTX.Name = "DGV_allTX"
        Me.DGV_allTX.Size = New System.Drawing.Size(305, 545)
        Me.DGV_allTX.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(329, 24)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 610)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Power level from"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(163, 900)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(48, 20)
        Me.NumericUpDown1.TabIndex = 3
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ud_PowerLow
        '
        Me.ud_PowerLow.Location = New System.Drawing.Point(103, 608)
        Me.ud_PowerLow.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_PowerLow.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.ud_PowerLow.Name = "ud_PowerLow"
        Me.ud_PowerLow.Size = New System.Drawing.Size(48, 20)
        Me.ud_PowerLow.TabIndex = 4
        Me.ud_PowerLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ud_PowerLow.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'ud_PowerHigh
        '
        Me.ud_PowerHigh.Location = New System.Drawing.Point(176, 608)
        Me.ud_PowerHigh.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.ud_PowerHigh.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.ud_PowerHigh.Name = "ud_PowerHigh"
        Me.ud_PowerHigh.Size = New System.Drawing.Size(48, 20)
        Me.ud_PowerHigh.TabIndex = 5
        Me.ud_PowerHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ud_PowerHigh.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(156, 612)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "to"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(224, 612)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "dBm"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(68, 553)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Distance range"
        Me.Label4.Visible = False
        '
        'cbo_Distance
        '
        Me.cbo_Distance.FormattingEnabled = True
        Me.cbo_Distance.Items.AddRange(New Object() {"n.a.", "100", "250", "500", "1000", "2000", "3000", "4000", "5000"})
        Me.cbo_Distance.Location = New System.Drawing.Point(159, 550)
        Me.cbo_Distance.Name = "cbo_Distance"
        Me.cbo_Distance.Size = New System.Drawing.Size(48, 21)
        Me.cbo_Distance.TabIndex = 9
        Me.cbo_Distance.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(210, 554)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "km"
        Me.Label5.Visible = False
        '
        'lbl_CountStations
        '
        Me.lbl_CountStations.AutoSize = True
        Me.lbl_CountStations.Location = New System.Drawing.Point(12, 39)
        Me.lbl_CountStations.Name = "lbl_CountStations"
        Me.lbl_CountStations.Size = New System.Drawing.Size(60, 13)
        Me.lbl_CountStations.TabIndex = 11
        Me.lbl_CountStations.Text = "No stations"
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'lbl_info
        '
        Me.lbl_info.AutoSize = True
        Me.lbl_info.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_info.ForeColor = System.Drawing.Color.Red
        Me.lbl_info.Location = New System.Drawing.Point(35, 640)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(240, 20)
        Me.lbl_info.TabIndex = 12
        Me.lbl_info.Text = "Double click on call sign to select"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'AllActiveTX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(329, 669)
        Me.Controls.Add(Me.lbl_info)
        Me.Controls.Add(Me.lbl_CountStations)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbo_Distance)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ud_PowerHigh)
        Me.Controls.Add(Me.ud_PowerLow)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DGV_allTX)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "AllActiveTX"
        Me.ToolTip1.SetToolTip(Me, "Double click a call sign to select")
        CType(Me.DGV_allTX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_PowerLow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ud_PowerHigh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DGV_allTX As DataGridView
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents ud_PowerLow As NumericUpDown
    Friend WithEvents ud_PowerHigh As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cbo_Distance As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lbl_CountStations As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lbl_info As Label
    Friend WithEvents Timer1 As Timer
End Class
