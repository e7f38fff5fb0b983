<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class enterPassWord
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(enterPassWord))
        Me.txt_PassWord = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxShowPassword = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txt_PassWord
        '
        Me.txt_PassWord.Location = New System.Drawing.Point(12, 12)
        Me.txt_PassWord.Name = "txt_PassWord"
        Me.txt_PassWord.Size = New System.Drawing.Size(264, 20)
        Me.txt_PassWord.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(87, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ExampleOperator"
        '
        'CheckBoxShowPassword
        '
        Me.CheckBoxShowPassword.AutoSize = True
        Me.CheckBoxShowPassword.Location = New System.Drawing.Point(282, 15)
        Me.CheckBoxShowPassword.Name = "CheckBoxShowPassword"
        Me.CheckBoxShowPassword.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxShowPassword.TabIndex = 2
        Me.CheckBoxShowPassword.UseVisualStyleBackColor = True
        '
        'enterPassWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(308, 67)
        Me.Controls.Add(Me.CheckBoxShowPassword)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_PassWord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "enterPassWord"
        Me.Text = "Enter the Admin password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txt_PassWord As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBoxShowPassword As CheckBox
End Class
