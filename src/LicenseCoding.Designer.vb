<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseCoding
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseCoding))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Received_Code = New System.Windows.Forms.TextBox()
        Me.btn_CreateCode = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_reply = New System.Windows.Forms.TextBox()
        Me.txt_email_address = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Received request code"
        '
        'txt_Received_Code
        '
        Me.txt_Received_Code.Location = New System.Drawing.Point(175, 17)
        Me.txt_Received_Code.Name = "txt_Received_Code"
        Me.txt_Received_Code.Size = New System.Drawing.Size(341, 20)
        Me.txt_Received_Code.TabIndex = 1
        '
        'btn_CreateCode
        '
        Me.btn_CreateCode.Location = New System.Drawing.Point(175, 102)
        Me.btn_CreateCode.Name = "btn_CreateCode"
        Me.btn_CreateCode.Size = New System.Drawing.Size(341, 37)
        Me.btn_CreateCode.TabIndex = 2
        Me.btn_CreateCode.Text = "Create a user license code"
        Me.btn_CreateCode.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "E-mail text with new user code"
        '
        'txt_reply
        '
        Me.txt_reply.Location = New System.Drawing.Point(175, 158)
        Me.txt_reply.Multiline = True
        Me.txt_reply.Name = "txt_reply"
        Me.txt_reply.Size = New System.Drawing.Size(341, 195)
        Me.txt_reply.TabIndex = 4
        '
        'txt_email_address
        '
        Me.txt_email_address.Location = New System.Drawing.Point(175, 43)
        Me.txt_email_address.Name = "txt_email_address"
        Me.txt_email_address.Size = New System.Drawing.Size(341, 20)
        Me.txt_email_address.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "E-mail address"
        '
        'LicenseCoding
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 370)
        Me.Controls.Add(Me.txt_email_address)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_reply)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_CreateCode)
        Me.Controls.Add(Me.txt_Received_Code)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LicenseCoding"
        Me.Text = "License Coding"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_Received_Code As TextBox
    Friend WithEvents btn_CreateCode As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_reply As TextBox
    Friend WithEvents txt_email_address As TextBox
    Friend WithEvents Label3 As Label
End Class
