<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stats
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Stats))
        lbl_Title = New Label()
        DGV = New DataGridView()
        MenuStrip1 = New MenuStrip()
        FileToolStripMenuItem = New ToolStripMenuItem()
        ExitToolStripMenuItem = New ToolStripMenuItem()
        btn_Refresh = New Button()
        StatusStrip1 = New StatusStrip()
        lbl_LastUpdate = New ToolStripStatusLabel()
        Timer_Update = New Timer(components)
        chk_MinDistance = New CheckBox()
        Label1 = New Label()
        pb_Timer = New ProgressBar()
        Timer_PB = New Timer(components)
        CType(DGV, ComponentModel.ISupportInitialize).BeginInit()
        MenuStrip1.SuspendLayout()
        StatusStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' lbl_Title
        ' 
        lbl_Title.AutoSize = True
        lbl_Title.Font = New Font("Cascadia Mono", 10F)
        lbl_Title.Location = New Point(12, 47)
        lbl_Title.Name = "lbl_Title"
        lbl_Title.Size = New Size(160, 18)
        lbl_Title.TabIndex = 18
        lbl_Title.Text = "Statistics overview"
        ' 
        ' DGV
        ' 
        DGV.AllowUserToAddRows = False
        DGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DGV.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DGV.Location = New Point(12, 68)
        DGV.Name = "DGV"
        DGV.Size = New Size(815, 95)
        DGV.TabIndex = 19
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.Items.AddRange(New ToolStripItem() {FileToolStripMenuItem})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Size = New Size(839, 24)
        MenuStrip1.TabIndex = 20
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' FileToolStripMenuItem
        ' 
        FileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {ExitToolStripMenuItem})
        FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        FileToolStripMenuItem.Size = New Size(37, 20)
        FileToolStripMenuItem.Text = "File"
        ' 
        ' ExitToolStripMenuItem
        ' 
        ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        ExitToolStripMenuItem.Size = New Size(92, 22)
        ExitToolStripMenuItem.Text = "Exit"
        ' 
        ' btn_Refresh
        ' 
        btn_Refresh.Location = New Point(744, 39)
        btn_Refresh.Name = "btn_Refresh"
        btn_Refresh.Size = New Size(83, 23)
        btn_Refresh.TabIndex = 21
        btn_Refresh.Text = "Refresh"
        btn_Refresh.UseVisualStyleBackColor = True
        ' 
        ' StatusStrip1
        ' 
        StatusStrip1.Items.AddRange(New ToolStripItem() {lbl_LastUpdate})
        StatusStrip1.Location = New Point(0, 210)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New Size(839, 22)
        StatusStrip1.TabIndex = 22
        StatusStrip1.Text = "StatusStrip1"
        ' 
        ' lbl_LastUpdate
        ' 
        lbl_LastUpdate.Name = "lbl_LastUpdate"
        lbl_LastUpdate.Size = New Size(120, 17)
        lbl_LastUpdate.Text = "ToolStripStatusLabel1"
        ' 
        ' Timer_Update
        ' 
        Timer_Update.Enabled = True
        ' 
        ' chk_MinDistance
        ' 
        chk_MinDistance.AutoSize = True
        chk_MinDistance.Location = New Point(12, 170)
        chk_MinDistance.Name = "chk_MinDistance"
        chk_MinDistance.Size = New Size(170, 19)
        chk_MinDistance.TabIndex = 23
        chk_MinDistance.Text = "Use the minimum distance"
        chk_MinDistance.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(610, 174)
        Label1.Name = "Label1"
        Label1.Size = New Size(217, 15)
        Label1.TabIndex = 24
        Label1.Text = "This window updates every 6 minutes" & vbCrLf
        ' 
        ' pb_Timer
        ' 
        pb_Timer.Location = New Point(613, 197)
        pb_Timer.Maximum = 360
        pb_Timer.Name = "pb_Timer"
        pb_Timer.Size = New Size(214, 5)
        pb_Timer.TabIndex = 25
        ' 
        ' Timer_PB
        ' 
        Timer_PB.Interval = 1000
        ' 
        ' Stats
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(839, 232)
        Controls.Add(pb_Timer)
        Controls.Add(Label1)
        Controls.Add(chk_MinDistance)
        Controls.Add(StatusStrip1)
        Controls.Add(btn_Refresh)
        Controls.Add(DGV)
        Controls.Add(lbl_Title)
        Controls.Add(MenuStrip1)
        Font = New Font("Cascadia Mono", 8.25F)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MainMenuStrip = MenuStrip1
        MaximizeBox = False
        Name = "Stats"
        Text = "Statistics overview"
        TopMost = True
        CType(DGV, ComponentModel.ISupportInitialize).EndInit()
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lbl_Title As Label
    Friend WithEvents DGV As DataGridView
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btn_Refresh As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lbl_LastUpdate As ToolStripStatusLabel
    Friend WithEvents Timer_Update As Timer
    Friend WithEvents chk_MinDistance As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents pb_Timer As ProgressBar
    Friend WithEvents Timer_PB As Timer
End Class
