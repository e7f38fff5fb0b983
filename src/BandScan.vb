''' <summary>
''' Keeps a set of band checkboxes and the matching Boolean fields of the shared sysSet record in
''' step, and writes that record to iniFile whenever a box changes. On load the boxes are filled
''' from sysSet, and the All ON and All OFF buttons set every box and every field at once. Each
''' box's CheckedChanged handler copies its state into one sysSet field and then calls SaveINI,
''' which rewrites the whole record as record 1 of a random-access file. Setting Checked in code
''' raises CheckedChanged when the value changes, so loading and the bulk buttons also trigger
''' saves, one per box that flips.
''' </summary>
Public Class BandScan
    Private Sub btn_AllON_Click(sender As Object, e As EventArgs) Handles btn_AllON.Click
        Call Me.allBandsOn()
    End Sub

    Private Sub btn_AllOFF_Click(sender As Object, e As EventArgs) Handles btn_AllOFF.Click
        Call Me.allBandsOff()
    End Sub

    ''' <summary>
    ''' Any assignment here that flips a box raises that box's handler, which copies the same value
    ''' back into sysSet and saves. For example, if chk_40m starts unchecked and sysSet.m40 is True,
    ''' the 40m assignment flips it, m40 is written as True again and the file is saved once. Boxes
    ''' that already match their field raise nothing.
    ''' </summary>
    Private Sub BandScan_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.chk_LF.Checked = sysSet.LF
        Me.chk_MF.Checked = sysSet.MF
        Me.chk_160m.Checked = sysSet.m160
        Me.chk_80m.Checked = sysSet.m80
        Me.chk_60m.Checked = sysSet.m60
        Me.chk_40m.Checked = sysSet.m40
        Me.chk_30m.Checked = sysSet.m30
        Me.chk_20m.Checked = sysSet.m20
        Me.chk_17m.Checked = sysSet.m17
        Me.chk_15m.Checked = sysSet.m15
        Me.chk_12m.Checked = sysSet.m12
        Me.chk_10m.Checked = sysSet.m10
        Me.chk_6m.Checked = sysSet.m6
        Me.chk_4m.Checked = sysSet.m4
        Me.chk_2m.Checked = sysSet.m2
        Me.chk_70cm.Checked = sysSet.cm70
        Me.chk_23cm.Checked = sysSet.cm23
    End Sub
    ''' <summary>
    ''' Every box that was unchecked flips and runs its handler, so the file is written once per
    ''' flipped box, each time with the flags set so far. The direct sysSet assignments that follow
    ''' set all seventeen fields in memory but write nothing to the file themselves.
    ''' </summary>
    Private Sub allBandsOn()
        Me.chk_LF.Checked = True
        Me.chk_MF.Checked = True
        Me.chk_160m.Checked = True
        Me.chk_80m.Checked = True
        Me.chk_60m.Checked = True
        Me.chk_40m.Checked = True
        Me.chk_30m.Checked = True
        Me.chk_20m.Checked = True
        Me.chk_17m.Checked = True
        Me.chk_15m.Checked = True
        Me.chk_12m.Checked = True
        Me.chk_10m.Checked = True
        Me.chk_6m.Checked = True
        Me.chk_4m.Checked = True
        Me.chk_2m.Checked = True
        Me.chk_70cm.Checked = True
        Me.chk_23cm.Checked = True

        sysSet.LF = True
        sysSet.MF = True
        sysSet.m160 = True
        sysSet.m80 = True
        sysSet.m60 = True
        sysSet.m40 = True
        sysSet.m30 = True
        sysSet.m20 = True
        sysSet.m17 = True
        sysSet.m15 = True
        sysSet.m12 = True
        sysSet.m10 = True
        sysSet.m6 = True
        sysSet.m4 = True
        sysSet.m2 = True
        sysSet.cm70 = True
        sysSet.cm23 = True
    End Sub
    ''' <summary>
    ''' Works like allBandsOn with False, so only boxes that were checked raise a handler and a
    ''' save.
    ''' </summary>
    Private Sub allBandsOff()
        Me.chk_LF.Checked = False
        Me.chk_MF.Checked = False
        Me.chk_160m.Checked = False
        Me.chk_80m.Checked = False
        Me.chk_60m.Checked = False
        Me.chk_40m.Checked = False
        Me.chk_30m.Checked = False
        Me.chk_20m.Checked = False
        Me.chk_17m.Checked = False
        Me.chk_15m.Checked = False
        Me.chk_12m.Checked = False
        Me.chk_10m.Checked = False
        Me.chk_6m.Checked = False
        Me.chk_4m.Checked = False
        Me.chk_2m.Checked = False
        Me.chk_70cm.Checked = False
        Me.chk_23cm.Checked = False

        sysSet.LF = False
        sysSet.MF = False
        sysSet.m160 = False
        sysSet.m80 = False
        sysSet.m60 = False
        sysSet.m40 = False
        sysSet.m30 = False
        sysSet.m20 = False
        sysSet.m17 = False
        sysSet.m15 = False
        sysSet.m12 = False
        sysSet.m10 = False
        sysSet.m6 = False
        sysSet.m4 = False
        sysSet.m2 = False
        sysSet.cm70 = False
        sysSet.cm23 = False
    End Sub
    ''' <summary>
    ''' FreeFile picks an unused file number, which is kept in the shared FileNumber and reset to 0
    ''' after closing. OpenMode.Random opens or creates iniFile with fixed records of RecLenSysFile
    ''' bytes, and that length must be large enough to hold sysSet. FilePut then writes the whole
    ''' structure as record 1, replacing what was there.
    ''' </summary>
    Private Sub SaveINI()
        FileNumber = FreeFile()
        FileOpen(FileNumber, iniFile, OpenMode.Random, , , RecLenSysFile)
        FilePut(FileNumber, sysSet, 1)
        FileClose(FileNumber)
        FileNumber = 0
    End Sub
    ''' <summary>
    ''' Every handler below follows the same two steps: store one flag, then rewrite the full
    ''' record. Each toggle therefore costs one file open, write and close.
    ''' </summary>
    Private Sub chk_LF_CheckedChanged(sender As Object, e As EventArgs) Handles chk_LF.CheckedChanged
        sysSet.LF = Me.chk_LF.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_MF_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MF.CheckedChanged
        sysSet.MF = Me.chk_MF.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_160m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_160m.CheckedChanged
        sysSet.m160 = Me.chk_160m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_80m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_80m.CheckedChanged
        sysSet.m80 = Me.chk_80m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_60m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_60m.CheckedChanged
        sysSet.m60 = Me.chk_60m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_40m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_40m.CheckedChanged
        sysSet.m40 = Me.chk_40m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_30m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_30m.CheckedChanged
        sysSet.m30 = Me.chk_30m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_20m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_20m.CheckedChanged
        sysSet.m20 = Me.chk_20m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_17m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_17m.CheckedChanged
        sysSet.m17 = Me.chk_17m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_15m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_15m.CheckedChanged
        sysSet.m15 = Me.chk_15m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_12m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_12m.CheckedChanged
        sysSet.m12 = Me.chk_12m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_10m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_10m.CheckedChanged
        sysSet.m10 = Me.chk_10m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_6m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_6m.CheckedChanged
        sysSet.m6 = Me.chk_6m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_4m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_4m.CheckedChanged
        sysSet.m4 = Me.chk_4m.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_2m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_2m.CheckedChanged
        sysSet.m2 = Me.chk_2m.Checked
        Call SaveINI()
    End Sub

    ''' <summary>
    ''' The centimetre bands use cm-prefixed fields (cm70, cm23) instead of the m prefix. A new band
    ''' needs a checkbox and a sysSet field wired in four places: a handler like these, Load,
    ''' allBandsOn and allBandsOff.
    ''' </summary>
    Private Sub chk_70cm_CheckedChanged(sender As Object, e As EventArgs) Handles chk_70cm.CheckedChanged
        sysSet.cm70 = Me.chk_70cm.Checked
        Call SaveINI()
    End Sub

    Private Sub chk_23cm_CheckedChanged(sender As Object, e As EventArgs) Handles chk_23cm.CheckedChanged
        sysSet.cm23 = Me.chk_23cm.Checked
        Call SaveINI()
    End Sub
End Class
