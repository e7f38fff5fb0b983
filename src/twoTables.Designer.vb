<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class twoTables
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
        dgv_Main = New DataGridView()
        dgv_Comp = New DataGridView()
        lbl_Main = New Label()
        lbl_Comp = New Label()
        CType(dgv_Main, ComponentModel.ISupportInitialize).BeginInit()
        CType(dgv_Comp, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' dgv_Main
        ' 
        dgv_Main.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        dgv_Main.AllowUserToAddRows = False
        dgv_Main.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgv_Main.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgv_Main.Location = New Point(20, 12)
        dgv_Main.Name = "dgv_Main"
        dgv_Main.Size = New Size(572, 960)
        dgv_Main.TabIndex = 0
        ' 
        ' dgv_Comp
        ' 
        dgv_Comp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        dgv_Comp.AllowUserToAddRows = False
        dgv_Comp.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgv_Comp.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgv_Comp.Location = New Point(607, 12)
        dgv_Comp.Name = "dgv_Comp"
        dgv_Comp.Size = New Size(553, 960)
        dgv_Comp.TabIndex = 1
        ' 
        ' lbl_Main
        ' 
        lbl_Main.AutoSize = True
        lbl_Main.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lbl_Main.Location = New Point(1189, 58)
        lbl_Main.Name = "lbl_Main"
        lbl_Main.Size = New Size(57, 24)
        lbl_Main.TabIndex = 2
        lbl_Main.Text = "MAIN"
        ' 
        ' lbl_Comp
        ' 
        lbl_Comp.AutoSize = True
        lbl_Comp.Font = New Font("Microsoft Sans Serif", 14F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lbl_Comp.Location = New Point(1179, 82)
        lbl_Comp.Name = "lbl_Comp"
        lbl_Comp.Size = New Size(105, 24)
        lbl_Comp.TabIndex = 3
        lbl_Comp.Text = "COMPARE"
        ' 
        ' twoTables
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1278, 997)
        Controls.Add(lbl_Comp)
        Controls.Add(lbl_Main)
        Controls.Add(dgv_Comp)
        Controls.Add(dgv_Main)
        Name = "twoTables"
        Text = "twoTables"
        CType(dgv_Main, ComponentModel.ISupportInitialize).EndInit()
        CType(dgv_Comp, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents dgv_Main As DataGridView
    Friend WithEvents dgv_Comp As DataGridView
    Friend WithEvents lbl_Main As Label
    Friend WithEvents lbl_Comp As Label
End Class
