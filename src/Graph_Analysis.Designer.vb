<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graph_Analysis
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
        Me.zg_Slots = New ZedGraph.ZedGraphControl()
        Me.pb_DistAzim = New System.Windows.Forms.PictureBox()
        Me.pb_SNRAzim = New System.Windows.Forms.PictureBox()
        Me.pb_NspotsAzim = New System.Windows.Forms.PictureBox()
        Me.pb_DistAzimComp = New System.Windows.Forms.PictureBox()
        Me.pb_SNRAzimComp = New System.Windows.Forms.PictureBox()
        Me.pb_NspotsAzimComp = New System.Windows.Forms.PictureBox()
        Me.dgv_SortSptCnt = New System.Windows.Forms.DataGridView()
        Me.timer_Refresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pb_DistAzim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_SNRAzim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_NspotsAzim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_DistAzimComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_SNRAzimComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_NspotsAzimComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_SortSptCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'zg_Slots
        '
        Me.zg_Slots.Location = New System.Drawing.Point(12, 12)
        Me.zg_Slots.Name = "zg_Slots"
        Me.zg_Slots.Size = New System.Drawing.Size(780, 280)
        Me.zg_Slots.TabIndex = 0
        '
        'pb_DistAzim
        '
        Me.pb_DistAzim.Location = New System.Drawing.Point(12, 298)
        Me.pb_DistAzim.Name = "pb_DistAzim"
        Me.pb_DistAzim.Size = New System.Drawing.Size(256, 276)
        Me.pb_DistAzim.TabIndex = 1
        Me.pb_DistAzim.TabStop = False
        '
        'pb_SNRAzim
        '
        Me.pb_SNRAzim.Location = New System.Drawing.Point(274, 298)
        Me.pb_SNRAzim.Name = "pb_SNRAzim"
        Me.pb_SNRAzim.Size = New System.Drawing.Size(256, 276)
        Me.pb_SNRAzim.TabIndex = 2
        Me.pb_SNRAzim.TabStop = False
        '
        'pb_NspotsAzim
        '
        Me.pb_NspotsAzim.Location = New System.Drawing.Point(536, 298)
        Me.pb_NspotsAzim.Name = "pb_NspotsAzim"
        Me.pb_NspotsAzim.Size = New System.Drawing.Size(256, 276)
        Me.pb_NspotsAzim.TabIndex = 3
        Me.pb_NspotsAzim.TabStop = False
        '
        'pb_DistAzimComp
        '
        Me.pb_DistAzimComp.Location = New System.Drawing.Point(12, 580)
        Me.pb_DistAzimComp.Name = "pb_DistAzimComp"
        Me.pb_DistAzimComp.Size = New System.Drawing.Size(256, 276)
        Me.pb_DistAzimComp.TabIndex = 5
        Me.pb_DistAzimComp.TabStop = False
        '
        'pb_SNRAzimComp
        '
        Me.pb_SNRAzimComp.Location = New System.Drawing.Point(274, 580)
        Me.pb_SNRAzimComp.Name = "pb_SNRAzimComp"
        Me.pb_SNRAzimComp.Size = New System.Drawing.Size(256, 276)
        Me.pb_SNRAzimComp.TabIndex = 6
        Me.pb_SNRAzimComp.TabStop = False
        '
        'pb_NspotsAzimComp
        '
        Me.pb_NspotsAzimComp.Location = New System.Drawing.Point(536, 580)
        Me.pb_NspotsAzimComp.Name = "pb_NspotsAzimComp"
        Me.pb_NspotsAzimComp.Size = New System.Drawing.Size(256, 276)
        Me.pb_NspotsAzimComp.TabIndex = 7
        Me.pb_NspotsAzimComp.TabStop = False
        '
        'dgv_SortSptCnt
        '
        Me.dgv_SortSptCnt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgv_SortSptCnt.AllowUserToAddRows = False
        Me.dgv_SortSptCnt.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgv_SortSptCnt.Location = New System.Drawing.Point(800, 12)
        Me.dgv_SortSptCnt.Name = "dgv_SortSptCnt"
        Me.dgv_SortSptCnt.ReadOnly = True
        Me.dgv_SortSptCnt.Size = New System.Drawing.Size(440, 844)
        Me.dgv_SortSptCnt.TabIndex = 4
        '
        'timer_Refresh
        '
        Me.timer_Refresh.Interval = 500
        '
        'Graph_Analysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1252, 868)
        Me.Controls.Add(Me.dgv_SortSptCnt)
        Me.Controls.Add(Me.pb_NspotsAzimComp)
        Me.Controls.Add(Me.pb_SNRAzimComp)
        Me.Controls.Add(Me.pb_DistAzimComp)
        Me.Controls.Add(Me.pb_NspotsAzim)
        Me.Controls.Add(Me.pb_SNRAzim)
        Me.Controls.Add(Me.pb_DistAzim)
        Me.Controls.Add(Me.zg_Slots)
        Me.Name = "Graph_Analysis"
        Me.Text = "Graph analysis"
        CType(Me.pb_DistAzim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_SNRAzim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_NspotsAzim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_DistAzimComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_SNRAzimComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_NspotsAzimComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv_SortSptCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents zg_Slots As ZedGraph.ZedGraphControl
    Friend WithEvents pb_DistAzim As System.Windows.Forms.PictureBox
    Friend WithEvents pb_SNRAzim As System.Windows.Forms.PictureBox
    Friend WithEvents pb_NspotsAzim As System.Windows.Forms.PictureBox
    Friend WithEvents pb_DistAzimComp As System.Windows.Forms.PictureBox
    Friend WithEvents pb_SNRAzimComp As System.Windows.Forms.PictureBox
    Friend WithEvents pb_NspotsAzimComp As System.Windows.Forms.PictureBox
    Friend WithEvents dgv_SortSptCnt As System.Windows.Forms.DataGridView
    Friend WithEvents timer_Refresh As System.Windows.Forms.Timer
End Class
