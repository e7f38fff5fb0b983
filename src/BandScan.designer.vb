<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BandScan
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BandScan))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chk_Panel = New System.Windows.Forms.Panel()
        Me.chk_MF = New System.Windows.Forms.CheckBox()
        Me.chk_15m = New System.Windows.Forms.CheckBox()
        Me.chk_23cm = New System.Windows.Forms.CheckBox()
        Me.chk_10m = New System.Windows.Forms.CheckBox()
        Me.chk_12m = New System.Windows.Forms.CheckBox()
        Me.chk_70cm = New System.Windows.Forms.CheckBox()
        Me.chk_17m = New System.Windows.Forms.CheckBox()
        Me.chk_20m = New System.Windows.Forms.CheckBox()
        Me.chk_2m = New System.Windows.Forms.CheckBox()
        Me.chk_6m = New System.Windows.Forms.CheckBox()
        Me.chk_LF = New System.Windows.Forms.CheckBox()
        Me.chk_30m = New System.Windows.Forms.CheckBox()
        Me.chk_4m = New System.Windows.Forms.CheckBox()
        Me.chk_40m = New System.Windows.Forms.CheckBox()
        Me.chk_160m = New System.Windows.Forms.CheckBox()
        Me.chk_60m = New System.Windows.Forms.CheckBox()
        Me.chk_80m = New System.Windows.Forms.CheckBox()
        Me.btn_AllOFF = New System.Windows.Forms.Button()
        Me.btn_AllON = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.chk_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk_Panel)
        Me.GroupBox3.Controls.Add(Me.btn_AllOFF)
        Me.GroupBox3.Controls.Add(Me.btn_AllON)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 23)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(151, 479)
        Me.GroupBox3.TabIndex = 31
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bandfilters"
        '
        'chk_Panel
        '
        Me.chk_Panel.Controls.Add(Me.chk_MF)
        Me.chk_Panel.Controls.Add(Me.chk_15m)
        Me.chk_Panel.Controls.Add(Me.chk_23cm)
        Me.chk_Panel.Controls.Add(Me.chk_10m)
        Me.chk_Panel.Controls.Add(Me.chk_12m)
        Me.chk_Panel.Controls.Add(Me.chk_70cm)
        Me.chk_Panel.Controls.Add(Me.chk_17m)
        Me.chk_Panel.Controls.Add(Me.chk_20m)
        Me.chk_Panel.Controls.Add(Me.chk_2m)
        Me.chk_Panel.Controls.Add(Me.chk_6m)
        Me.chk_Panel.Controls.Add(Me.chk_LF)
        Me.chk_Panel.Controls.Add(Me.chk_30m)
        Me.chk_Panel.Controls.Add(Me.chk_4m)
        Me.chk_Panel.Controls.Add(Me.chk_40m)
        Me.chk_Panel.Controls.Add(Me.chk_160m)
        Me.chk_Panel.Controls.Add(Me.chk_60m)
        Me.chk_Panel.Controls.Add(Me.chk_80m)
        Me.chk_Panel.Location = New System.Drawing.Point(12, 63)
        Me.chk_Panel.Name = "chk_Panel"
        Me.chk_Panel.Size = New System.Drawing.Size(125, 404)
        Me.chk_Panel.TabIndex = 37
        '
        'chk_MF
        '
        Me.chk_MF.AutoSize = True
        Me.chk_MF.Location = New System.Drawing.Point(8, 29)
        Me.chk_MF.Name = "chk_MF"
        Me.chk_MF.Size = New System.Drawing.Size(41, 17)
        Me.chk_MF.TabIndex = 46
        Me.chk_MF.Text = "MF"
        Me.chk_MF.UseVisualStyleBackColor = True
        '
        'chk_15m
        '
        Me.chk_15m.AutoSize = True
        Me.chk_15m.Location = New System.Drawing.Point(8, 213)
        Me.chk_15m.Name = "chk_15m"
        Me.chk_15m.Size = New System.Drawing.Size(46, 17)
        Me.chk_15m.TabIndex = 19
        Me.chk_15m.Text = "15m"
        Me.chk_15m.UseVisualStyleBackColor = True
        '
        'chk_23cm
        '
        Me.chk_23cm.AutoSize = True
        Me.chk_23cm.Location = New System.Drawing.Point(8, 374)
        Me.chk_23cm.Name = "chk_23cm"
        Me.chk_23cm.Size = New System.Drawing.Size(52, 17)
        Me.chk_23cm.TabIndex = 45
        Me.chk_23cm.Text = "23cm"
        Me.chk_23cm.UseVisualStyleBackColor = True
        '
        'chk_10m
        '
        Me.chk_10m.AutoSize = True
        Me.chk_10m.Location = New System.Drawing.Point(8, 259)
        Me.chk_10m.Name = "chk_10m"
        Me.chk_10m.Size = New System.Drawing.Size(46, 17)
        Me.chk_10m.TabIndex = 21
        Me.chk_10m.Text = "10m"
        Me.chk_10m.UseVisualStyleBackColor = True
        '
        'chk_12m
        '
        Me.chk_12m.AutoSize = True
        Me.chk_12m.Location = New System.Drawing.Point(8, 236)
        Me.chk_12m.Name = "chk_12m"
        Me.chk_12m.Size = New System.Drawing.Size(46, 17)
        Me.chk_12m.TabIndex = 20
        Me.chk_12m.Text = "12m"
        Me.chk_12m.UseVisualStyleBackColor = True
        '
        'chk_70cm
        '
        Me.chk_70cm.AutoSize = True
        Me.chk_70cm.Location = New System.Drawing.Point(8, 351)
        Me.chk_70cm.Name = "chk_70cm"
        Me.chk_70cm.Size = New System.Drawing.Size(52, 17)
        Me.chk_70cm.TabIndex = 44
        Me.chk_70cm.Text = "70cm"
        Me.chk_70cm.UseVisualStyleBackColor = True
        '
        'chk_17m
        '
        Me.chk_17m.AutoSize = True
        Me.chk_17m.Location = New System.Drawing.Point(8, 190)
        Me.chk_17m.Name = "chk_17m"
        Me.chk_17m.Size = New System.Drawing.Size(46, 17)
        Me.chk_17m.TabIndex = 18
        Me.chk_17m.Text = "17m"
        Me.chk_17m.UseVisualStyleBackColor = True
        '
        'chk_20m
        '
        Me.chk_20m.AutoSize = True
        Me.chk_20m.Location = New System.Drawing.Point(8, 167)
        Me.chk_20m.Name = "chk_20m"
        Me.chk_20m.Size = New System.Drawing.Size(46, 17)
        Me.chk_20m.TabIndex = 17
        Me.chk_20m.Text = "20m"
        Me.chk_20m.UseVisualStyleBackColor = True
        '
        'chk_2m
        '
        Me.chk_2m.AutoSize = True
        Me.chk_2m.Location = New System.Drawing.Point(8, 328)
        Me.chk_2m.Name = "chk_2m"
        Me.chk_2m.Size = New System.Drawing.Size(40, 17)
        Me.chk_2m.TabIndex = 43
        Me.chk_2m.Text = "2m"
        Me.chk_2m.UseVisualStyleBackColor = True
        '
        'chk_6m
        '
        Me.chk_6m.AutoSize = True
        Me.chk_6m.Location = New System.Drawing.Point(8, 282)
        Me.chk_6m.Name = "chk_6m"
        Me.chk_6m.Size = New System.Drawing.Size(40, 17)
        Me.chk_6m.TabIndex = 22
        Me.chk_6m.Text = "6m"
        Me.chk_6m.UseVisualStyleBackColor = True
        '
        'chk_LF
        '
        Me.chk_LF.AutoSize = True
        Me.chk_LF.Location = New System.Drawing.Point(8, 5)
        Me.chk_LF.Name = "chk_LF"
        Me.chk_LF.Size = New System.Drawing.Size(38, 17)
        Me.chk_LF.TabIndex = 11
        Me.chk_LF.Text = "LF"
        Me.chk_LF.UseVisualStyleBackColor = True
        '
        'chk_30m
        '
        Me.chk_30m.AutoSize = True
        Me.chk_30m.Location = New System.Drawing.Point(8, 144)
        Me.chk_30m.Name = "chk_30m"
        Me.chk_30m.Size = New System.Drawing.Size(46, 17)
        Me.chk_30m.TabIndex = 16
        Me.chk_30m.Text = "30m"
        Me.chk_30m.UseVisualStyleBackColor = True
        '
        'chk_4m
        '
        Me.chk_4m.AutoSize = True
        Me.chk_4m.Location = New System.Drawing.Point(8, 305)
        Me.chk_4m.Name = "chk_4m"
        Me.chk_4m.Size = New System.Drawing.Size(40, 17)
        Me.chk_4m.TabIndex = 42
        Me.chk_4m.Text = "4m"
        Me.chk_4m.UseVisualStyleBackColor = True
        '
        'chk_40m
        '
        Me.chk_40m.AutoSize = True
        Me.chk_40m.Location = New System.Drawing.Point(8, 121)
        Me.chk_40m.Name = "chk_40m"
        Me.chk_40m.Size = New System.Drawing.Size(46, 17)
        Me.chk_40m.TabIndex = 15
        Me.chk_40m.Text = "40m"
        Me.chk_40m.UseVisualStyleBackColor = True
        '
        'chk_160m
        '
        Me.chk_160m.AutoSize = True
        Me.chk_160m.Location = New System.Drawing.Point(8, 52)
        Me.chk_160m.Name = "chk_160m"
        Me.chk_160m.Size = New System.Drawing.Size(52, 17)
        Me.chk_160m.TabIndex = 12
        Me.chk_160m.Text = "160m"
        Me.chk_160m.UseVisualStyleBackColor = True
        '
        'chk_60m
        '
        Me.chk_60m.AutoSize = True
        Me.chk_60m.Location = New System.Drawing.Point(8, 98)
        Me.chk_60m.Name = "chk_60m"
        Me.chk_60m.Size = New System.Drawing.Size(46, 17)
        Me.chk_60m.TabIndex = 14
        Me.chk_60m.Text = "60m"
        Me.chk_60m.UseVisualStyleBackColor = True
        '
        'chk_80m
        '
        Me.chk_80m.AutoSize = True
        Me.chk_80m.Location = New System.Drawing.Point(8, 75)
        Me.chk_80m.Name = "chk_80m"
        Me.chk_80m.Size = New System.Drawing.Size(46, 17)
        Me.chk_80m.TabIndex = 13
        Me.chk_80m.Text = "80m"
        Me.chk_80m.UseVisualStyleBackColor = True
        '
        'btn_AllOFF
        '
        Me.btn_AllOFF.Location = New System.Drawing.Point(85, 30)
        Me.btn_AllOFF.Name = "btn_AllOFF"
        Me.btn_AllOFF.Size = New System.Drawing.Size(52, 24)
        Me.btn_AllOFF.TabIndex = 35
        Me.btn_AllOFF.Text = "All OFF"
        Me.btn_AllOFF.UseVisualStyleBackColor = True
        '
        'btn_AllON
        '
        Me.btn_AllON.Location = New System.Drawing.Point(12, 30)
        Me.btn_AllON.Name = "btn_AllON"
        Me.btn_AllON.Size = New System.Drawing.Size(60, 24)
        Me.btn_AllON.TabIndex = 34
        Me.btn_AllON.Text = "All ON"
        Me.btn_AllON.UseVisualStyleBackColor = True
        '
        'BandScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 514)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BandScan"
        Me.Text = "Band scan"
        Me.GroupBox3.ResumeLayout(False)
        Me.chk_Panel.ResumeLayout(False)
        Me.chk_Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents chk_Panel As Panel
    Friend WithEvents chk_MF As CheckBox
    Friend WithEvents chk_15m As CheckBox
    Friend WithEvents chk_23cm As CheckBox
    Friend WithEvents chk_10m As CheckBox
    Friend WithEvents chk_12m As CheckBox
    Friend WithEvents chk_70cm As CheckBox
    Friend WithEvents chk_17m As CheckBox
    Friend WithEvents chk_20m As CheckBox
    Friend WithEvents chk_2m As CheckBox
    Friend WithEvents chk_6m As CheckBox
    Friend WithEvents chk_LF As CheckBox
    Friend WithEvents chk_30m As CheckBox
    Friend WithEvents chk_4m As CheckBox
    Friend WithEvents chk_40m As CheckBox
    Friend WithEvents chk_160m As CheckBox
    Friend WithEvents chk_60m As CheckBox
    Friend WithEvents chk_80m As CheckBox
    Friend WithEvents btn_AllOFF As Button
    Friend WithEvents btn_AllON As Button
End Class
