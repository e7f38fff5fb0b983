<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapTransform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapTransform))
        Me.pb_Rect = New System.Windows.Forms.PictureBox()
        Me.pb_Azim = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_QRAcentre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Lon = New System.Windows.Forms.TextBox()
        Me.txt_Lat = New System.Windows.Forms.TextBox()
        Me.btn_CreateMap = New System.Windows.Forms.Button()
        Me.txt_PixLat = New System.Windows.Forms.TextBox()
        Me.txt_PixLon = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.pb_Rect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_Azim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pb_Rect
        '
        Me.pb_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Rect.Location = New System.Drawing.Point(16, 23)
        Me.pb_Rect.Name = "pb_Rect"
        Me.pb_Rect.Size = New System.Drawing.Size(1500, 750)
        Me.pb_Rect.TabIndex = 0
        Me.pb_Rect.TabStop = False
        '
        'pb_Azim
        '
        Me.pb_Azim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb_Azim.Location = New System.Drawing.Point(16, 791)
        Me.pb_Azim.Name = "pb_Azim"
        Me.pb_Azim.Size = New System.Drawing.Size(750, 750)
        Me.pb_Azim.TabIndex = 1
        Me.pb_Azim.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(797, 801)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Centre QRA Locator"
        '
        'txt_QRAcentre
        '
        Me.txt_QRAcentre.Location = New System.Drawing.Point(918, 798)
        Me.txt_QRAcentre.Name = "txt_QRAcentre"
        Me.txt_QRAcentre.Size = New System.Drawing.Size(55, 20)
        Me.txt_QRAcentre.TabIndex = 3
        Me.txt_QRAcentre.Text = "JO22FD"
        Me.txt_QRAcentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(797, 837)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Longtitude"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(797, 870)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Lattitude"
        '
        'txt_Lon
        '
        Me.txt_Lon.Location = New System.Drawing.Point(918, 834)
        Me.txt_Lon.Name = "txt_Lon"
        Me.txt_Lon.Size = New System.Drawing.Size(55, 20)
        Me.txt_Lon.TabIndex = 6
        Me.txt_Lon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Lat
        '
        Me.txt_Lat.Location = New System.Drawing.Point(918, 868)
        Me.txt_Lat.Name = "txt_Lat"
        Me.txt_Lat.Size = New System.Drawing.Size(55, 20)
        Me.txt_Lat.TabIndex = 7
        Me.txt_Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_CreateMap
        '
        Me.btn_CreateMap.Location = New System.Drawing.Point(1423, 792)
        Me.btn_CreateMap.Name = "btn_CreateMap"
        Me.btn_CreateMap.Size = New System.Drawing.Size(93, 43)
        Me.btn_CreateMap.TabIndex = 8
        Me.btn_CreateMap.Text = "Create map"
        Me.btn_CreateMap.UseVisualStyleBackColor = True
        '
        'txt_PixLat
        '
        Me.txt_PixLat.Location = New System.Drawing.Point(988, 867)
        Me.txt_PixLat.Name = "txt_PixLat"
        Me.txt_PixLat.Size = New System.Drawing.Size(63, 20)
        Me.txt_PixLat.TabIndex = 12
        Me.txt_PixLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_PixLon
        '
        Me.txt_PixLon.Location = New System.Drawing.Point(988, 834)
        Me.txt_PixLon.Name = "txt_PixLon"
        Me.txt_PixLon.Size = New System.Drawing.Size(63, 20)
        Me.txt_PixLon.TabIndex = 11
        Me.txt_PixLon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(997, 816)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Pixels"
        '
        'MapTransform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1853, 1786)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_PixLat)
        Me.Controls.Add(Me.txt_PixLon)
        Me.Controls.Add(Me.btn_CreateMap)
        Me.Controls.Add(Me.txt_Lat)
        Me.Controls.Add(Me.txt_Lon)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_QRAcentre)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pb_Azim)
        Me.Controls.Add(Me.pb_Rect)
        Me.Font = New System.Drawing.Font("Cascadia Mono", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MapTransform"
        Me.Text = "MapTransform"
        CType(Me.pb_Rect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_Azim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pb_Rect As PictureBox
    Friend WithEvents pb_Azim As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_QRAcentre As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txt_Lon As TextBox
    Friend WithEvents txt_Lat As TextBox
    Friend WithEvents btn_CreateMap As Button
    Friend WithEvents txt_PixLat As TextBox
    Friend WithEvents txt_PixLon As TextBox
    Friend WithEvents Label4 As Label
End Class
