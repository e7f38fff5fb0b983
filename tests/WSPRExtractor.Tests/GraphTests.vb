''' <summary>
''' Checks the graph window against the program's shared tables: the test fills the slot, azimuth
''' and sorted-reporter tables for the main and compare calls from the query answers, then opens the
''' graph from the main window. With sysSet.doCompare off, only the main call's two curves are
''' expected. With it on, the compare call's curves and its distance/azimuth picture also appear. Q
''' builds every query URL, and each step that touches a window is passed through Run on the UI
''' thread.
''' </summary>
Public Class GraphTests
    Private ReadOnly Q As New Class_Create_WSPR_queries

    ''' <summary>The stand-in's answer as RetrieveData parses it: quotes removed, one record a line.</summary>
    Private Shared Function Records(url As String) As String()()
        ' Chr(34) is the double quote. Stripping it leaves bare comma-separated fields, and
        ' .Result blocks until the whole answer has arrived.
        Dim answer As String = Replace(SafeGetAsync(url, Nothing).Result, Chr(34), "")
        Return answer.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(","c)).ToArray()
    End Function

    ''' <summary>Slots, azimuth and sorted reporters of one call on 40m, shaped as RetrieveData.Fetch.vb fills them.</summary>
    Private Sub Fill(callSign As String, slots As DataTable, azimuth As DataTable, Optional sorted As DataTable = Nothing)
        slots.Clear()
        azimuth.Clear()
        ' Columns 1 to 3 of each slot record fill one slot row, in the column order the slot table
        ' expects.
        For Each v In Records(Q.createCompareSpotsQuery_NEW(callSign, "2025-12-31", "07:00:00", "2025-12-31", "19:00:00", "n.a.", "n.a.", 5, 0))
            slots.Rows.Add(v(1), v(2), v(3))
        Next
        ' The reporter conditionals are appended to the reporters query, so the SNR and distance
        ' filters match those of the slot query.
        For Each v In Records(Q.createReportersQuery(callSign, "2025-12-31", "07:00:00", "2025-12-31", "19:00:00", 0) & Q.addRepConditionalsSptCnt_NEW("n.a.", "n.a.", 5))
            azimuth.Rows.Add(v(5), v(4), v(1), Int(Val(v(6))), v(7), v(8))
            ' The heading is padded to three digits and given a degree sign, so 5 becomes "005°".
            ' The reporter is upper-cased and the row starts selected.
            If sorted IsNot Nothing Then sorted.Rows.Add(True, DBNull.Value, UCase(v(0)), v(1), v(3), v(4), Format(CInt(v(5)), "000") + Chr(176), Int(Val(v(6))), v(7), v(8), Val(v(9)), Val(v(10)))
        Next
    End Sub

    Private Function OpenGraph() As ZedGraph.CurveList
        Run(Sub()
                ' RetrieveData enables the button once all tables are ready.
                Program.Forms.Frm_WSPRextract.btn_Graph.Enabled = True
                Program.Forms.Frm_WSPRextract.btn_Graph.PerformClick()
            End Sub)
        ' The graph counts as drawn once its refresh timer has stopped; the wait is limited to 10
        ' seconds.
        Assert.True(WaitFor(Function() Not Program.Forms.Graph_Analysis.timer_Refresh.Enabled, 10))
        Return Run(Function() Program.Forms.Graph_Analysis.zg_Slots.GraphPane.CurveList)
    End Function

    <Fact>
    Public Sub GraphWindowShowsSlotCurvesAndSortedReporters()
        Run(Sub()
                ' The main window reads the settings as it opens.
                Program.Forms.Frm_WSPRextract.Show()
                sysSet.doCompare = False
                MainCall = "PA1ABC"
                CompCall = "PA2XYZ"
            End Sub)
        Try
            ' Fill clears only the slot and azimuth tables, so the sorted table is emptied here to
            ' stop rows from another test adding to the count.
            RepTbl_SortSptCnt.Clear()
            Fill("PA1ABC", spotsPerSlotMain, azimuth_Table_Main, RepTbl_SortSptCnt)
            Fill("PA2XYZ", spotsPerSlotComp, azimuth_Table_Comp)
            Assert.NotEqual(0, spotsPerSlotMain.Rows.Count)
            Assert.NotEqual(0, spotsPerSlotComp.Rows.Count)
            Assert.NotEqual(0, RepTbl_SortSptCnt.Rows.Count)

            Dim curves = OpenGraph()
            Assert.Equal({"Spots PA1ABC", "Total PA1ABC"}, curves.Select(Function(c) c.Label.Text))
            ' Both main curves, spots and running total, have one point for each slot row.
            Assert.All(curves, Sub(c) Assert.Equal(spotsPerSlotMain.Rows.Count, c.Points.Count))
            Assert.Equal(RepTbl_SortSptCnt.Rows.Count, Run(Function() Program.Forms.Graph_Analysis.dgv_SortSptCnt.Rows.Count))
            Assert.False(Run(Function() Program.Forms.Graph_Analysis.pb_DistAzimComp.Visible))

            sysSet.doCompare = True
            curves = OpenGraph()
            Assert.Equal({"Spots PA1ABC", "Total PA1ABC", "Spots PA2XYZ", "Total PA2XYZ"}, curves.Select(Function(c) c.Label.Text))
            ' curves(3) is the compare call's total curve, which follows its spots curve.
            Assert.Equal(spotsPerSlotComp.Rows.Count, curves(3).Points.Count)
            Assert.True(Run(Function() Program.Forms.Graph_Analysis.pb_DistAzimComp.Visible))
        Finally
            ' Another test looks for the program's main window among the open windows.
            Run(Sub()
                    ' Both windows are closed in Finally, so a failed assertion still leaves no
                    ' window open.
                    Program.Forms.Graph_Analysis.Close()
                    Program.Forms.Frm_WSPRextract.Close()
                End Sub)
        End Try
    End Sub
End Class
