<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Alarm_Setting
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Alarm_Setting))
        Me.grp_Alarms = New System.Windows.Forms.GroupBox()
        Me.chk_Compact = New System.Windows.Forms.CheckBox()
        Me.chk_SpeechExisting = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ud_SpeechSpeed = New System.Windows.Forms.NumericUpDown()
        Me.cbo_spellingAlphabet = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_TestVoice = New System.Windows.Forms.Button()
        Me.chk_PlaySound_NewReporter = New System.Windows.Forms.CheckBox()
        Me.chk_Continent = New System.Windows.Forms.CheckBox()
        Me.chk_ReporterAgain = New System.Windows.Forms.CheckBox()
        Me.chk_NewReporter = New System.Windows.Forms.CheckBox()
        Me.cbo_Reporters = New System.Windows.Forms.ComboBox()
        Me.cbo_Continent = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grp_AlarmActions = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btn_testMail = New System.Windows.Forms.Button()
        Me.txt_MailTo = New System.Windows.Forms.TextBox()
        Me.chk_sendMail = New System.Windows.Forms.CheckBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.chk_EnableAlarm = New System.Windows.Forms.CheckBox()
        Me.lbl_Info = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer_AlarmsCheck = New System.Windows.Forms.Timer(Me.components)
        Me.RTB = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_ClearLst = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grp_Alarms.SuspendLayout()
        CType(Me.ud_SpeechSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.grp_AlarmActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_Alarms
        '
        Me.grp_Alarms.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grp_Alarms.Controls.Add(Me.chk_Compact)
        Me.grp_Alarms.Controls.Add(Me.chk_SpeechExisting)
        Me.grp_Alarms.Controls.Add(Me.Label2)
        Me.grp_Alarms.Controls.Add(Me.ud_SpeechSpeed)
        Me.grp_Alarms.Controls.Add(Me.cbo_spellingAlphabet)
        Me.grp_Alarms.Controls.Add(Me.Label1)
        Me.grp_Alarms.Controls.Add(Me.btn_TestVoice)
        Me.grp_Alarms.Controls.Add(Me.chk_PlaySound_NewReporter)
        Me.grp_Alarms.Controls.Add(Me.chk_Continent)
        Me.grp_Alarms.Controls.Add(Me.chk_ReporterAgain)
        Me.grp_Alarms.Controls.Add(Me.chk_NewReporter)
        Me.grp_Alarms.Controls.Add(Me.cbo_Reporters)
        Me.grp_Alarms.Controls.Add(Me.cbo_Continent)
        Me.grp_Alarms.Enabled = False
        Me.grp_Alarms.Location = New System.Drawing.Point(12, 74)
        Me.grp_Alarms.Name = "grp_Alarms"
        Me.grp_Alarms.Size = New System.Drawing.Size(473, 253)
        Me.grp_Alarms.TabIndex = 0
        Me.grp_Alarms.TabStop = False
        Me.grp_Alarms.Text = "Spoken alarms"
        '
        'chk_Compact
        '
        Me.chk_Compact.AutoSize = True
        Me.chk_Compact.Location = New System.Drawing.Point(14, 88)
        Me.chk_Compact.Name = "chk_Compact"
        Me.chk_Compact.Size = New System.Drawing.Size(116, 19)
        Me.chk_Compact.TabIndex = 22
        Me.chk_Compact.Text = "Compact message"
        Me.chk_Compact.UseVisualStyleBackColor = True
        '
        'chk_SpeechExisting
        '
        Me.chk_SpeechExisting.AutoSize = True
        Me.chk_SpeechExisting.Location = New System.Drawing.Point(290, 168)
        Me.chk_SpeechExisting.Name = "chk_SpeechExisting"
        Me.chk_SpeechExisting.Size = New System.Drawing.Size(80, 19)
        Me.chk_SpeechExisting.TabIndex = 21
        Me.chk_SpeechExisting.Text = "Speech ON"
        Me.chk_SpeechExisting.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(135, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Speed"
        '
        'ud_SpeechSpeed
        '
        Me.ud_SpeechSpeed.Location = New System.Drawing.Point(173, 55)
        Me.ud_SpeechSpeed.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.ud_SpeechSpeed.Minimum = New Decimal(New Integer() {2, 0, 0, -2147483648})
        Me.ud_SpeechSpeed.Name = "ud_SpeechSpeed"
        Me.ud_SpeechSpeed.Size = New System.Drawing.Size(65, 20)
        Me.ud_SpeechSpeed.TabIndex = 19
        Me.ud_SpeechSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbo_spellingAlphabet
        '
        Me.cbo_spellingAlphabet.FormattingEnabled = True
        Me.cbo_spellingAlphabet.Items.AddRange(New Object() {"NATO", "Alt1", "Alt2"})
        Me.cbo_spellingAlphabet.Location = New System.Drawing.Point(290, 84)
        Me.cbo_spellingAlphabet.Name = "cbo_spellingAlphabet"
        Me.cbo_spellingAlphabet.Size = New System.Drawing.Size(122, 23)
        Me.cbo_spellingAlphabet.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(175, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 15)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Spelling alphabet"
        '
        'btn_TestVoice
        '
        Me.btn_TestVoice.Location = New System.Drawing.Point(290, 50)
        Me.btn_TestVoice.Name = "btn_TestVoice"
        Me.btn_TestVoice.Size = New System.Drawing.Size(122, 28)
        Me.btn_TestVoice.TabIndex = 16
        Me.btn_TestVoice.Text = "Test"
        Me.ToolTip1.SetToolTip(Me.btn_TestVoice, "You can change the voice in Config System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.btn_TestVoice.UseVisualStyleBackColor = True
        '
        'chk_PlaySound_NewReporter
        '
        Me.chk_PlaySound_NewReporter.AutoSize = True
        Me.chk_PlaySound_NewReporter.Location = New System.Drawing.Point(14, 56)
        Me.chk_PlaySound_NewReporter.Name = "chk_PlaySound_NewReporter"
        Me.chk_PlaySound_NewReporter.Size = New System.Drawing.Size(80, 19)
        Me.chk_PlaySound_NewReporter.TabIndex = 15
        Me.chk_PlaySound_NewReporter.Text = "Speech ON"
        Me.chk_PlaySound_NewReporter.UseVisualStyleBackColor = True
        '
        'chk_Continent
        '
        Me.chk_Continent.AutoSize = True
        Me.chk_Continent.Enabled = False
        Me.chk_Continent.Location = New System.Drawing.Point(14, 216)
        Me.chk_Continent.Name = "chk_Continent"
        Me.chk_Continent.Size = New System.Drawing.Size(200, 19)
        Me.chk_Continent.TabIndex = 14
        Me.chk_Continent.Text = "Selected continent is spotted"
        Me.chk_Continent.UseVisualStyleBackColor = True
        '
        'chk_ReporterAgain
        '
        Me.chk_ReporterAgain.AutoSize = True
        Me.chk_ReporterAgain.Location = New System.Drawing.Point(14, 141)
        Me.chk_ReporterAgain.Name = "chk_ReporterAgain"
        Me.chk_ReporterAgain.Size = New System.Drawing.Size(266, 19)
        Me.chk_ReporterAgain.TabIndex = 13
        Me.chk_ReporterAgain.Text = "Selected existing reporter reports again"
        Me.chk_ReporterAgain.UseVisualStyleBackColor = True
        '
        'chk_NewReporter
        '
        Me.chk_NewReporter.AutoSize = True
        Me.chk_NewReporter.Location = New System.Drawing.Point(13, 25)
        Me.chk_NewReporter.Name = "chk_NewReporter"
        Me.chk_NewReporter.Size = New System.Drawing.Size(404, 19)
        Me.chk_NewReporter.TabIndex = 12
        Me.chk_NewReporter.Text = "A new reporter that delivers an SNR report on your transmission"
        Me.chk_NewReporter.UseVisualStyleBackColor = True
        '
        'cbo_Reporters
        '
        Me.cbo_Reporters.FormattingEnabled = True
        Me.cbo_Reporters.Location = New System.Drawing.Point(290, 139)
        Me.cbo_Reporters.Name = "cbo_Reporters"
        Me.cbo_Reporters.Size = New System.Drawing.Size(122, 23)
        Me.cbo_Reporters.Sorted = True
        Me.cbo_Reporters.TabIndex = 10
        Me.cbo_Reporters.Visible = False
        '
        'cbo_Continent
        '
        Me.cbo_Continent.Enabled = False
        Me.cbo_Continent.FormattingEnabled = True
        Me.cbo_Continent.Location = New System.Drawing.Point(290, 212)
        Me.cbo_Continent.Name = "cbo_Continent"
        Me.cbo_Continent.Size = New System.Drawing.Size(122, 23)
        Me.cbo_Continent.TabIndex = 9
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(498, 24)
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
        'grp_AlarmActions
        '
        Me.grp_AlarmActions.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grp_AlarmActions.Controls.Add(Me.CheckBox1)
        Me.grp_AlarmActions.Controls.Add(Me.btn_testMail)
        Me.grp_AlarmActions.Controls.Add(Me.txt_MailTo)
        Me.grp_AlarmActions.Controls.Add(Me.chk_sendMail)
        Me.grp_AlarmActions.Controls.Add(Me.ComboBox4)
        Me.grp_AlarmActions.Controls.Add(Me.CheckBox2)
        Me.grp_AlarmActions.Enabled = False
        Me.grp_AlarmActions.Location = New System.Drawing.Point(12, 348)
        Me.grp_AlarmActions.Name = "grp_AlarmActions"
        Me.grp_AlarmActions.Size = New System.Drawing.Size(473, 153)
        Me.grp_AlarmActions.TabIndex = 2
        Me.grp_AlarmActions.TabStop = False
        Me.grp_AlarmActions.Text = "Alarm actions"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(18, 35)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(170, 19)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "Create a desktop message"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btn_testMail
        '
        Me.btn_testMail.Location = New System.Drawing.Point(334, 106)
        Me.btn_testMail.Name = "btn_testMail"
        Me.btn_testMail.Size = New System.Drawing.Size(83, 23)
        Me.btn_testMail.TabIndex = 5
        Me.btn_testMail.Text = "Test e-mail"
        Me.btn_testMail.UseVisualStyleBackColor = True
        Me.btn_testMail.Visible = False
        '
        'txt_MailTo
        '
        Me.txt_MailTo.Location = New System.Drawing.Point(152, 107)
        Me.txt_MailTo.Name = "txt_MailTo"
        Me.txt_MailTo.Size = New System.Drawing.Size(168, 20)
        Me.txt_MailTo.TabIndex = 4
        Me.txt_MailTo.Text = "your email address"
        Me.txt_MailTo.Visible = False
        Me.txt_MailTo.WordWrap = False
        '
        'chk_sendMail
        '
        Me.chk_sendMail.AutoSize = True
        Me.chk_sendMail.Location = New System.Drawing.Point(18, 109)
        Me.chk_sendMail.Name = "chk_sendMail"
        Me.chk_sendMail.Size = New System.Drawing.Size(122, 19)
        Me.chk_sendMail.TabIndex = 2
        Me.chk_sendMail.Text = "Send an email to"
        Me.chk_sendMail.UseVisualStyleBackColor = True
        '
        'ComboBox4
        '
        Me.ComboBox4.Enabled = False
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(152, 68)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(168, 23)
        Me.ComboBox4.TabIndex = 1
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Enabled = False
        Me.CheckBox2.Location = New System.Drawing.Point(18, 70)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(98, 19)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "Play a sound"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'chk_EnableAlarm
        '
        Me.chk_EnableAlarm.AutoSize = True
        Me.chk_EnableAlarm.Location = New System.Drawing.Point(26, 45)
        Me.chk_EnableAlarm.Name = "chk_EnableAlarm"
        Me.chk_EnableAlarm.Size = New System.Drawing.Size(104, 19)
        Me.chk_EnableAlarm.TabIndex = 4
        Me.chk_EnableAlarm.Text = "Enable alarms"
        Me.ToolTip1.SetToolTip(Me.chk_EnableAlarm, "When this checkbox is set, the Auto Query" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "checkbox on th emain window is also activ" & "ated")
        Me.chk_EnableAlarm.UseVisualStyleBackColor = True
        '
        'lbl_Info
        '
        Me.lbl_Info.AutoSize = True
        Me.lbl_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Info.Location = New System.Drawing.Point(186, 40)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(207, 24)
        Me.lbl_Info.TabIndex = 5
        Me.lbl_Info.Text = "Keep this window open"
        Me.lbl_Info.Visible = False
        '
        'Timer_AlarmsCheck
        '
        Me.Timer_AlarmsCheck.Interval = 360000
        '
        'RTB
        '
        Me.RTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RTB.Location = New System.Drawing.Point(16, 534)
        Me.RTB.Name = "RTB"
        Me.RTB.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RTB.Size = New System.Drawing.Size(469, 484)
        Me.RTB.TabIndex = 6
        Me.RTB.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 516)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(385, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Nreptrs     Time        SpotType    Callsign    QRA         SNR"
        '
        'btn_ClearLst
        '
        Me.btn_ClearLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ClearLst.Location = New System.Drawing.Point(16, 1029)
        Me.btn_ClearLst.Name = "btn_ClearLst"
        Me.btn_ClearLst.Size = New System.Drawing.Size(62, 23)
        Me.btn_ClearLst.TabIndex = 8
        Me.btn_ClearLst.Text = "Clear"
        Me.btn_ClearLst.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(316, 1033)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Auto update every 6 minutes"
        '
        'Alarm_Setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(498, 1058)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btn_ClearLst)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RTB)
        Me.Controls.Add(Me.lbl_Info)
        Me.Controls.Add(Me.chk_EnableAlarm)
        Me.Controls.Add(Me.grp_AlarmActions)
        Me.Controls.Add(Me.grp_Alarms)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Cascadia Mono", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Alarm_Setting"
        Me.TopMost = True
        Me.grp_Alarms.ResumeLayout(False)
        Me.grp_Alarms.PerformLayout()
        CType(Me.ud_SpeechSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.grp_AlarmActions.ResumeLayout(False)
        Me.grp_AlarmActions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grp_Alarms As GroupBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents FileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents grp_AlarmActions As GroupBox
    Friend WithEvents chk_EnableAlarm As CheckBox
    Friend WithEvents cbo_Reporters As ComboBox
    Friend WithEvents cbo_Continent As ComboBox
    Friend WithEvents chk_sendMail As CheckBox
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents lbl_Info As Label
    Friend WithEvents btn_testMail As Button
    Friend WithEvents txt_MailTo As TextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Timer_AlarmsCheck As Timer
    Friend WithEvents chk_NewReporter As CheckBox
    Friend WithEvents chk_ReporterAgain As CheckBox
    Friend WithEvents chk_Continent As CheckBox
    Friend WithEvents RTB As RichTextBox
    Friend WithEvents chk_PlaySound_NewReporter As CheckBox
    Friend WithEvents btn_TestVoice As Button
    Friend WithEvents cbo_spellingAlphabet As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ud_SpeechSpeed As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents chk_Compact As CheckBox
    Friend WithEvents chk_SpeechExisting As CheckBox
    Friend WithEvents btn_ClearLst As Button
    Friend WithEvents Label4 As Label
End Class
