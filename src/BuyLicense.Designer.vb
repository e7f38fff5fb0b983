<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuyLicense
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BuyLicense))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_FirstName = New System.Windows.Forms.TextBox()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.txt_LastName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_EmailAddress = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_Subject = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_SendRequest = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_Start = New System.Windows.Forms.Button()
        Me.grp_YourData = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_CallSign = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btn_ViaEmail = New System.Windows.Forms.Button()
        Me.txt_Request = New System.Windows.Forms.TextBox()
        Me.btn_Copy = New System.Windows.Forms.Button()
        Me.grp_YourData.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1162, 512)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Your first name"
        Me.Label2.UseWaitCursor = True
        '
        'txt_FirstName
        '
        Me.txt_FirstName.Location = New System.Drawing.Point(202, 38)
        Me.txt_FirstName.Name = "txt_FirstName"
        Me.txt_FirstName.Size = New System.Drawing.Size(332, 20)
        Me.txt_FirstName.TabIndex = 2
        Me.txt_FirstName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_FirstName.UseWaitCursor = True
        '
        'txt_LastName
        '
        Me.txt_LastName.Location = New System.Drawing.Point(202, 73)
        Me.txt_LastName.Name = "txt_LastName"
        Me.txt_LastName.Size = New System.Drawing.Size(332, 20)
        Me.txt_LastName.TabIndex = 3
        Me.txt_LastName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_LastName.UseWaitCursor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Your last name"
        Me.Label3.UseWaitCursor = True
        '
        'txt_EmailAddress
        '
        Me.txt_EmailAddress.Location = New System.Drawing.Point(202, 149)
        Me.txt_EmailAddress.Name = "txt_EmailAddress"
        Me.txt_EmailAddress.Size = New System.Drawing.Size(332, 20)
        Me.txt_EmailAddress.TabIndex = 5
        Me.txt_EmailAddress.Text = "BE SURE TO ENTER THE CORRECT EMAIL ADDRESS"
        Me.txt_EmailAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_EmailAddress.UseWaitCursor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Your e-mail address"
        Me.Label4.UseWaitCursor = True
        '
        'txt_Subject
        '
        Me.txt_Subject.Enabled = False
        Me.txt_Subject.Location = New System.Drawing.Point(202, 187)
        Me.txt_Subject.Name = "txt_Subject"
        Me.txt_Subject.Size = New System.Drawing.Size(332, 20)
        Me.txt_Subject.TabIndex = 8
        Me.txt_Subject.Text = "WSPR analyser license."
        Me.txt_Subject.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_Subject.UseWaitCursor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Subject"
        Me.Label5.UseWaitCursor = True
        '
        'btn_SendRequest
        '
        Me.btn_SendRequest.Enabled = False
        Me.btn_SendRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_SendRequest.Location = New System.Drawing.Point(15, 226)
        Me.btn_SendRequest.Name = "btn_SendRequest"
        Me.btn_SendRequest.Size = New System.Drawing.Size(519, 26)
        Me.btn_SendRequest.TabIndex = 11
        Me.btn_SendRequest.Text = "Please wait"
        Me.btn_SendRequest.UseVisualStyleBackColor = True
        Me.btn_SendRequest.UseWaitCursor = True
        '
        'Timer1
        '
        '
        'btn_Start
        '
        Me.btn_Start.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Start.Location = New System.Drawing.Point(13, 639)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(223, 32)
        Me.btn_Start.TabIndex = 12
        Me.btn_Start.Text = "Start"
        Me.btn_Start.UseVisualStyleBackColor = True
        Me.btn_Start.UseWaitCursor = True
        '
        'grp_YourData
        '
        Me.grp_YourData.Controls.Add(Me.Label6)
        Me.grp_YourData.Controls.Add(Me.txt_CallSign)
        Me.grp_YourData.Controls.Add(Me.txt_FirstName)
        Me.grp_YourData.Controls.Add(Me.Label2)
        Me.grp_YourData.Controls.Add(Me.btn_SendRequest)
        Me.grp_YourData.Controls.Add(Me.Label3)
        Me.grp_YourData.Controls.Add(Me.txt_Subject)
        Me.grp_YourData.Controls.Add(Me.txt_LastName)
        Me.grp_YourData.Controls.Add(Me.Label5)
        Me.grp_YourData.Controls.Add(Me.Label4)
        Me.grp_YourData.Controls.Add(Me.txt_EmailAddress)
        Me.grp_YourData.Enabled = False
        Me.grp_YourData.Location = New System.Drawing.Point(13, 687)
        Me.grp_YourData.Name = "grp_YourData"
        Me.grp_YourData.Size = New System.Drawing.Size(552, 262)
        Me.grp_YourData.TabIndex = 13
        Me.grp_YourData.TabStop = False
        Me.grp_YourData.Text = "Data entry"
        Me.grp_YourData.UseWaitCursor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Your call sign [when available]"
        Me.Label6.UseWaitCursor = True
        '
        'txt_CallSign
        '
        Me.txt_CallSign.Location = New System.Drawing.Point(202, 112)
        Me.txt_CallSign.Name = "txt_CallSign"
        Me.txt_CallSign.Size = New System.Drawing.Size(332, 20)
        Me.txt_CallSign.TabIndex = 4
        Me.txt_CallSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt_CallSign.UseWaitCursor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(238, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(731, 66)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "The price for WSPR analyser, a life time license including all future updates, is" &
    " Euro 19.95." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "* Special introduction price till 30-April-2026 with 30% disco" &
    "unt is Eur 14,="
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_ViaEmail
        '
        Me.btn_ViaEmail.Enabled = False
        Me.btn_ViaEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ViaEmail.Location = New System.Drawing.Point(861, 639)
        Me.btn_ViaEmail.Name = "btn_ViaEmail"
        Me.btn_ViaEmail.Size = New System.Drawing.Size(314, 32)
        Me.btn_ViaEmail.TabIndex = 15
        Me.btn_ViaEmail.Text = "Manual request via contact form"
        Me.btn_ViaEmail.UseVisualStyleBackColor = True
        Me.btn_ViaEmail.UseWaitCursor = True
        '
        'txt_Request
        '
        Me.txt_Request.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Request.Location = New System.Drawing.Point(585, 697)
        Me.txt_Request.Multiline = True
        Me.txt_Request.Name = "txt_Request"
        Me.txt_Request.Size = New System.Drawing.Size(590, 83)
        Me.txt_Request.TabIndex = 16
        Me.txt_Request.Visible = False
        '
        'btn_Copy
        '
        Me.btn_Copy.Location = New System.Drawing.Point(1106, 795)
        Me.btn_Copy.Name = "btn_Copy"
        Me.btn_Copy.Size = New System.Drawing.Size(69, 24)
        Me.btn_Copy.TabIndex = 17
        Me.btn_Copy.Text = "Copy"
        Me.btn_Copy.UseVisualStyleBackColor = True
        '
        'BuyLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1193, 959)
        Me.Controls.Add(Me.btn_Copy)
        Me.Controls.Add(Me.txt_Request)
        Me.Controls.Add(Me.btn_ViaEmail)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.grp_YourData)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BuyLicense"
        Me.Text = "Buy your user license"
        Me.grp_YourData.ResumeLayout(False)
        Me.grp_YourData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_FirstName As TextBox
    Friend WithEvents DirectoryEntry1 As DirectoryServices.DirectoryEntry
    Friend WithEvents txt_LastName As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_EmailAddress As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txt_Subject As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents btn_SendRequest As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btn_Start As Button
    Friend WithEvents grp_YourData As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_CallSign As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents btn_ViaEmail As Button
    Friend WithEvents txt_Request As TextBox
    Friend WithEvents btn_Copy As Button
End Class
