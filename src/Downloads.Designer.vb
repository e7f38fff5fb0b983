<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Downloads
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Downloads))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbo_Year = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_CallSign = New System.Windows.Forms.TextBox()
        Me.btn_Start = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(47, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Year"
        '
        'cbo_Year
        '
        Me.cbo_Year.Enabled = False
        Me.cbo_Year.FormattingEnabled = True
        Me.cbo_Year.Location = New System.Drawing.Point(108, 66)
        Me.cbo_Year.Name = "cbo_Year"
        Me.cbo_Year.Size = New System.Drawing.Size(70, 21)
        Me.cbo_Year.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(46, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Call-sign"
        '
        'txt_CallSign
        '
        Me.txt_CallSign.Enabled = False
        Me.txt_CallSign.Location = New System.Drawing.Point(108, 29)
        Me.txt_CallSign.Name = "txt_CallSign"
        Me.txt_CallSign.Size = New System.Drawing.Size(70, 20)
        Me.txt_CallSign.TabIndex = 3
        '
        'btn_Start
        '
        Me.btn_Start.Enabled = False
        Me.btn_Start.Location = New System.Drawing.Point(108, 102)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(70, 29)
        Me.btn_Start.TabIndex = 4
        Me.btn_Start.Text = "Start"
        Me.btn_Start.UseVisualStyleBackColor = True
        '
        'Downloads
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(273, 143)
        Me.Controls.Add(Me.btn_Start)
        Me.Controls.Add(Me.txt_CallSign)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbo_Year)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Downloads"
        Me.Text = "Download all your WSPR spots for one year"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cbo_Year As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_CallSign As TextBox
    Friend WithEvents btn_Start As Button
End Class
