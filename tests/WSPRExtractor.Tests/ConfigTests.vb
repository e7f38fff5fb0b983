Imports System.Reflection

Public Class ConfigTests

    ''' <summary>Leaving a box raises Validated; the test raises it as focus leaving would.</summary>
    Private Sub Leave(box As Control)
        GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ConfirmSavesCallsLocatorsFromTheDatabaseBandAndTheDemoWindow()
        Run(Sub()
                LoadINI()
                LicenseStatus = False
                Program.Forms.Frm_WSPRextract.Show()
                Dim config = Program.Forms.Config_Queries
                config.Show()
                config.txt_MainCallSign.Text = "pa1abc"
                Leave(config.txt_MainCallSign)
                config.chk_Compare_CallSign.Checked = True
                config.txt_CompareCallSign.Text = "pa2xyz"
                Leave(config.txt_CompareCallSign)
            End Sub)
        ' The locators are looked up on wspr.live.
        Assert.True(WaitFor(Function() Program.Forms.Config_Queries.txt_qraMain.Text = "JO22NC" And Program.Forms.Config_Queries.txt_qraComp.Text = "JO21EX"))
        Run(Sub()
                Dim config = Program.Forms.Config_Queries
                Leave(config.txt_qraMain)
                Leave(config.txt_qraComp)
                config.lst_HamBands.SelectedIndex = 7
                config.btn_createQuery.PerformClick()
                sysSet = New SystemSettings()
                LoadINI()
            End Sub)
        Assert.Equal({"PA1ABC", "JO22NC", "PA2XYZ", "JO21EX"}, {MainCall, MainQRA, CompCall, CompQRA})
        Assert.True(sysSet.doCompare)
        Assert.Equal(7, sysSet.BandIndex)
        Assert.InRange(sysSet.MainLat, 52.0, 52.2)
        Assert.InRange(sysSet.MainLon, 5.0, 5.2)
        ' Demo mode keeps the window to 31 December 2025, 07:00 to 19:00.
        Assert.Equal(#12/31/2025#, sysSet.startDate.Date)
        Assert.Equal(#12/31/2025#, sysSet.endDate.Date)
        Assert.Equal({"07:00:00", "19:00:00"}, {Trim(sysSet.startTimeStr), Trim(sysSet.endTimeStr)})
        ' That day is over, so its data is historical.
        Assert.True(Historical)
    End Sub

    <Fact>
    Public Sub LocatorCalculationsAndBandCodes()
        Dim WC As New Class_WSPR_Calculations
        Assert.Equal(52.104, WC.QraToLatitude("JO22nc"), 3)
        Assert.Equal(5.125, WC.QraToLongitude("JO22nc"), 3)
        ' A field alone gives the field's centre.
        Assert.Equal({55.0, 10.0}, {WC.QraToLatitude("JO"), WC.QraToLongitude("JO")})
        ' Equal scale limits (one spot) draw nothing, as both limits zero do.
        Run(Sub() WC.plotDistAzimGraph(New PictureBox With {.Size = New Size(400, 300)}, 5000, 5000, 5000, 90))
        ' The band code follows the band chosen in the settings.
        Assert.Equal({-1, 7, 14, 1296}, {0, 5, 7, 16}.Select(Function(i)
                                                                  sysSet.BandIndex = i
                                                                  Return WC.bandIdxToFreq(i)
                                                              End Function).ToArray())
        ' The sun stands high at noon on the equator at the equinox, and below the horizon at midnight.
        Assert.InRange(WC.SolarElevationUTC(0, 0, New DateTime(2025, 3, 20, 12, 0, 0, DateTimeKind.Utc)), 85, 90)
        Assert.True(WC.SolarElevationUTC(52.1, 5.1, New DateTime(2025, 12, 31, 0, 0, 0, DateTimeKind.Utc)) < 0)
    End Sub
End Class
