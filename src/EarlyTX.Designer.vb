<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EarlyTX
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EarlyTX))
        Me.lst_ET = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lst_ET
        '
        Me.lst_ET.FormattingEnabled = True
        Me.lst_ET.Location = New System.Drawing.Point(20, 24)
        Me.lst_ET.Name = "lst_ET"
        Me.lst_ET.Size = New System.Drawing.Size(199, 368)
        Me.lst_ET.TabIndex = 0
        '
        'EarlyTX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 450)
        Me.Controls.Add(Me.lst_ET)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EarlyTX"
        Me.Text = "Early WSPR transmitters"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lst_ET As ListBox
End Class
