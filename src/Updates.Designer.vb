<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Updates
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Updates))
        rtb = New RichTextBox()
        chk_NotShow = New CheckBox()
        SuspendLayout()
        ' 
        ' rtb
        ' 
        rtb.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        rtb.Font = New Font("Courier New", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        rtb.Location = New Point(15, 25)
        rtb.Name = "rtb"
        rtb.Size = New Size(1540, 810)
        rtb.TabIndex = 0
        rtb.Text = ""
        ' 
        ' chk_NotShow
        ' 
        chk_NotShow.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        chk_NotShow.AutoSize = True
        chk_NotShow.Location = New Point(15, 845)
        chk_NotShow.Name = "chk_NotShow"
        chk_NotShow.Size = New Size(200, 19)
        chk_NotShow.TabIndex = 1
        chk_NotShow.Text = "Close and do not show anymore"
        chk_NotShow.UseVisualStyleBackColor = True
        ' 
        ' Updates
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1578, 872)
        Controls.Add(chk_NotShow)
        Controls.Add(rtb)
        Font = New Font("Cascadia Mono", 8.25F)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "Updates"
        Text = "Updates"
        TopMost = True
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents rtb As RichTextBox
    Friend WithEvents chk_NotShow As CheckBox
End Class
