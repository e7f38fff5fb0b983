''' <summary>
''' Colors column 6 of the spots grid on the extraction form, depending on a user setting. When
''' coloring is on, each row's value is sorted into a band about ten units wide from -40 to 30. Each
''' band takes one entry of the shared seven-color palette as its background, with yellow text. When
''' coloring is off, every cell goes back to white with black text.
''' </summary>
Module Module_ColorSNR
    Public Sub AddColors()
        If sysSet.dgvSNRcolor Then
            Dim iVal As Integer
            ' The upper bound Count - 2 leaves the grid's final row untouched.
            For iy As Integer = 0 To Frm_WSPRextract.DGV_spots.Rows.Count - 2
                ' CInt rounds to the nearest integer, so -30.6 becomes -31 and falls in the first
                ' band.
                iVal = CInt(Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Value)
                Select Case iVal
                    Case -40 To -31
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(0)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                    Case -30 To -21
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(1)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                    Case -20 To -11
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(2)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                    Case -10 To -1
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(3)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                    Case 0 To 9
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(4)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                    Case 10 To 19
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(5)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                    ' This band is eleven values wide so that 30 is included; a value below -40 or
                    ' above 30 matches no case and keeps its previous colors.
                    Case 20 To 30
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = DGV_SNRColors(6)
                        Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Yellow
                End Select
            Next
        Else
            ' Resetting every cell undoes any coloring from an earlier pass made while the setting
            ' was on.
            For iy As Integer = 0 To Frm_WSPRextract.DGV_spots.Rows.Count - 2
                Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.BackColor = Color.White
                Frm_WSPRextract.DGV_spots.Rows(iy).Cells(6).Style.ForeColor = Color.Black
            Next

        End If
    End Sub

End Module
