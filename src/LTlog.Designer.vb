<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LTlog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LTlog))
        Me.RTB = New System.Windows.Forms.RichTextBox()
        Me.btn_Clear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RTB
        '
        Me.RTB.Location = New System.Drawing.Point(15, 18)
        Me.RTB.Name = "RTB"
        Me.RTB.Size = New System.Drawing.Size(481, 498)
        Me.RTB.TabIndex = 0
        Me.RTB.Text = ""
        '
        'btn_Clear
        '
        Me.btn_Clear.Location = New System.Drawing.Point(15, 522)
        Me.btn_Clear.Name = "btn_Clear"
        Me.btn_Clear.Size = New System.Drawing.Size(82, 24)
        Me.btn_Clear.TabIndex = 1
        Me.btn_Clear.Text = "Clear"
        Me.btn_Clear.UseVisualStyleBackColor = True
        '
        'LTlog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 554)
        Me.Controls.Add(Me.btn_Clear)
        Me.Controls.Add(Me.RTB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LTlog"
        Me.Text = "Long Term data logging screen"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RTB As RichTextBox
    Friend WithEvents btn_Clear As Button
End Class
