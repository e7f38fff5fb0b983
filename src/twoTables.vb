''' <summary>
''' Shows the two WSPRComp tables in two grids, each bound to its table and labelled with its row
''' count, so twelve main rows read "MAIN:12". It then maximizes the window and sets a small Tahoma
''' font for the cells.
''' </summary>
Public Class twoTables

    Private Sub twoTables_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dgv_Main.DataSource = WSPRComp_Table_Main
        dgv_Main.Refresh()
        dgv_Comp.DataSource = WSPRComp_Table_Comp
        dgv_Comp.Refresh()

        lbl_Main.Text = "MAIN:" & WSPRComp_Table_Main.Rows.Count
        lbl_Comp.Text = "COMP:" & WSPRComp_Table_Comp.Rows.Count

        Me.WindowState = FormWindowState.Maximized
        dgv_Main.DefaultCellStyle.Font = New Font("Tahoma", 7)
        dgv_Comp.DefaultCellStyle.Font = New Font("Tahoma", 7)
        Application.DoEvents()

    End Sub

    Private Sub dgv_Comp_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_Comp.CellContentClick

    End Sub

End Class
