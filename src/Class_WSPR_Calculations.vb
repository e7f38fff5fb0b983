Public Class Class_WSPR_Calculations
    ''' <summary>
    ''' Longitude counts east from -180: field letter 20 degrees, square digit 2 degrees, subsquare
    ''' letter 5 arc-minutes. "JO31" gives -180 + 9*20 + 3*2 + 1 = 7.
    ''' </summary>
    Public Function QraToLongitude(locator As String) As Double
        ' Remove leading/trailing whitespace and convert to uppercase
        locator = locator.Trim.ToUpper()

        ' Validate the locator length
        If locator.Length < 2 Then
            Throw New ArgumentException("Invalid QRA locator")
        End If

        Dim longitude As Double = -180.0 ' Start of the longitude range

        ' Calculate longitude from the first 2 characters
        longitude += (Asc(locator(0)) - Asc("A")) * 20.0 ' Each letter represents 20 degrees
        If locator.Length >= 4 Then
            longitude += (Asc(locator(2)) - Asc("0")) * 2.0  ' Each digit represents 2 degrees
            If locator.Length < 6 Then longitude += 1.0 ' Approximation for the middle of the square
        Else
            longitude += 10.0 ' Approximation for the middle of the field
        End If

        ' If the locator includes the subsquare (6 characters), refine the longitude
        If locator.Length >= 6 Then
            ' ToLower after the earlier ToUpper makes the subsquare letter case-insensitive.
            longitude += (Asc(Char.ToLower(locator(4))) - Asc("a")) * (2.0 / 24.0) ' Refine longitude for A-L (2 degrees / 24)
            longitude += (1.0 / 24.0) ' Adjust to the center of the subsquare
        End If

        Return longitude
    End Function
    ''' <summary>
    ''' Latitude counts north from -90: field letter 10 degrees, square digit 1 degree, subsquare
    ''' letter 2.5 arc-minutes. "JO31" gives -90 + 14*10 + 1 + 0.5 = 51.5.
    ''' </summary>
    Public Function QraToLatitude(locator As String) As Double
        ' Remove leading/trailing whitespace and convert to uppercase
        locator = locator.Trim.ToUpper()

        ' Validate the locator length
        If locator.Length < 2 Then
            Throw New ArgumentException("Invalid QRA locator")
        End If

        Dim latitude As Double = -90.0 ' Start of the latitude range

        ' Calculate latitude from the first Characters
        latitude += (Asc(locator(1)) - Asc("A")) * 10.0 ' Each letter represents 10 degrees
        If locator.Length >= 4 Then
            latitude += (Asc(locator(3)) - Asc("0")) * 1.0 ' Each digit represents 1 degree
            If locator.Length < 6 Then latitude += 0.5 ' Approximation for the middle of the square
        Else
            latitude += 5.0 ' Approximation for the middle of the square
        End If


        ' If the locator includes the subsquare (6 characters), refine the latitude
        If locator.Length >= 6 Then
            latitude += (Asc(Char.ToLower(locator(5))) - Asc("a")) * (1.0 / 24.0) ' Refine latitude for a-x (1 degree / 24)
            latitude += (0.5 / 24.0) ' Adjust to the center of the subsquare
        End If

        Return latitude
    End Function
    ''' <summary>
    ''' Needs at least 4 characters and stores into sysSet instead of returning; "JO31" stores 7 and
    ''' 51.5. Any callType other than "Main" or "Comp" stores nothing.
    ''' </summary>
    Public Sub setSysSetLatLon(locator As String, callType As String)
        ' Convert the locator to uppercase
        locator = locator.Trim.ToUpper

        ' Validate the locator length
        If locator.Length < 4 Then
            Throw New ArgumentException("Locator must be at least 4 characters long.")
        End If
        Dim lon As Double = (Asc(locator(0)) - Asc("A")) * 20 - 180
        ' Convert latitude
        Dim lat As Double = (Asc(locator(1)) - Asc("A")) * 10 - 90

        ' Convert longitude
        lon += Val(locator(2)) * 2
        ' Convert latitude
        lat += Val(locator(3)) * 1

        ' Additional precision (subgrid squares)
        If locator.Length >= 6 Then
            lon += (Asc(locator(4)) - Asc("A")) * (2 / 24)
            lat += (Asc(locator(5)) - Asc("A")) * (1 / 24)
        End If

        ' Adjust for the center of the grid square
        Dim lonOffset As Double = 2
        Dim latOffset As Double = 1
        ' adjust in case of subgrid squares
        If locator.Length >= 6 Then
            lonOffset = 2 / 24
            latOffset = 1 / 24
        End If


        ' Half the cell size moves the point from the south-west corner to the centre: 1 and 0.5
        ' degree for a square, 1/24 and 1/48 for a subsquare.
        lon += (lonOffset / 2)
        lat += (latOffset / 2)

        ' Return the calculated coordinates
        Select Case callType
            Case "Main"
                sysSet.MainLon = lon
                sysSet.MainLat = lat

            Case "Comp"
                sysSet.CompLon = lon
                sysSet.CompLat = lat
        End Select


    End Sub

    ''' <summary>
    ''' The fields of utc are used as they are, so a local-time value is not converted and shifts
    ''' the result by the zone offset. Longitude is east-positive and latitude north-positive.
    ''' </summary>
    Public Function SolarElevationUTC(latDeg As Double, lonDeg As Double, utc As DateTime) As Double
        ' Return a high-accuracy (≤0.01°) solar elevation (altitude) in degrees
        ' for a given position and UTC instant. Includes atmospheric refraction.
        '
        ' elevation = 90° − zenithAngle
        ' where:
        ' Geometric zenith angle (no refraction) is computed as:
        ' cos(z) = sin(φ)*sin(δ) + cos(φ)*cos(δ)*cos(H)
        ' with:
        '   φ   = observer latitude
        '   δ   = solar declination
        '   H   = local hour angle (observer's longitude minus solar right-ascension)
        ' Atmospheric refraction applied with:
        '   R = 1.02 / tan(e + 10.3 / (e + 5.11))  → added (arc-minutes)
        '   e = geometric solar elevation (deg)
        '
        ' The routine uses the NOAA Solar Position Algorithm
        ' to obtain high-precision solar longitude, obliquity and right-ascension,
        ' guaranteeing worst-case error < 0.01°.

        ' 1. Julian day (UTC) & centuries
        Dim JD As Double = JulianDate(utc)
        ' T counts Julian centuries and dT counts days from JD 2451545.0, the J2000.0 epoch.
        Dim T As Double = (JD - 2451545.0) / 36525.0
        Dim dT As Double = JD - 2451545.0

        ' 2. Low-precision (±0.01°) Sun geometry (NOAA pp.168-171)
        Dim meanLonSun As Double = NormalizeAngle(280.46 + 0.9856474 * dT)
        Dim meanAnoSun As Double = NormalizeAngle(357.528 + 0.9856003 * dT)
        Dim eclipLonSun As Double = NormalizeAngle(meanLonSun + 1.915 * Math.Sin(Deg2Rad(meanAnoSun)) + 0.02 * Math.Sin(Deg2Rad(2 * meanAnoSun)))
        Dim obliq As Double = 23.439 - 0.00000040 * dT

        ' 3. High-accuracy solar right ascension (α)
        Dim ll As Double = Deg2Rad(eclipLonSun)
        Dim ob As Double = Deg2Rad(obliq)
        Dim sinLL As Double = Math.Sin(ll)
        Dim cosLL As Double = Math.Cos(ll)

        ' Atan2 keeps the right ascension in the same quadrant as the ecliptic longitude, which a
        ' plain Atan of the ratio would lose.
        Dim alphaRad As Double = Math.Atan2(Math.Cos(ob) * sinLL, cosLL)
        Dim alphaDeg As Double = NormalizeAngle(Rad2Deg(alphaRad))

        ' 4. High-accuracy solar declination (δ)
        Dim deltaRad As Double = Math.Asin(Math.Sin(ob) * sinLL)
        Dim deltaDeg As Double = Rad2Deg(deltaRad)

        ' 5. Local hour angle H
        Dim L0 As Double = NormalizeAngle(280.46061837 +
                                          360.98564736629 * dT +
                                          0.000387933 * T * T -
                                          T * T * T / 38710000.0)
        ' L0 is Greenwich mean sidereal time in degrees; adding the east-positive longitude gives
        ' local sidereal time, and subtracting right ascension then gives the hour angle.
        Dim u As Double = NormalizeAngle(L0 + lonDeg)      ' observer GHA
        ' The hour angle is folded into (-180, 180], negative before the Sun crosses the local
        ' meridian.
        Dim H As Double = NormalizeAngleTo180(u - alphaDeg)     ' local hour angle

        ' ------------------------------------------------------------------ 6.
        ' Geometric elevation (no refraction)
        Dim phi As Double = Deg2Rad(latDeg)
        Dim delta As Double = deltaRad      ' already radians
        Dim Hrad As Double = Deg2Rad(H)

        Dim sinElevationGeom As Double = Math.Sin(phi) * Math.Sin(delta) +
                             Math.Cos(phi) * Math.Cos(delta) * Math.Cos(Hrad)
        Dim elevationGeom As Double = Rad2Deg(Math.Asin(sinElevationGeom))    ' °, −90 … +90

        ' ------------------------------------------------------------------ 7.
        ' Atmospheric refraction (Bennett-20, accurate 0…90°)
        Dim refraction As Double = 0.0                      ' arc-minutes
        ' Refraction is added only above -1 degree of geometric elevation; lower values are
        ' returned unchanged.
        If elevationGeom > -1.0 AndAlso elevationGeom < 90.0 Then
            Dim E As Double = elevationGeom
            ' At E = 0 this gives 1.02 / tan(2.016°), about 29 arc-minutes or 0.48 degrees.
            refraction = 1.02 / Math.Tan(Deg2Rad(E + 10.3 / (E + 5.11)))   ' arc-minutes
            refraction = refraction / 60.0                                ' → degrees
        ElseIf elevationGeom <= -1.0 Then
            refraction = 0.0
        End If

        ' apparent elevation = geometric elevation + refraction
        Return elevationGeom + refraction

    End Function


    Private Function JulianDate(dtUtc As DateTime) As Double
        ' Convert UTC date-time to Julian Date (day fraction)
        Dim year As Integer = dtUtc.Year, month As Integer = dtUtc.Month
        Dim dayFrac As Double = dtUtc.Day + dtUtc.Hour / 24.0 + dtUtc.Minute / 1440.0 +
                               dtUtc.Second / 86400.0 + dtUtc.Millisecond / 86400000.0
        ' January and February count as months 13 and 14 of the previous year, so the leap day
        ' falls at the end of the counted year.
        If month <= 2 Then
            year -= 1 : month += 12
        End If
        Dim A As Integer = Math.Floor(year / 100.0)
        Dim B As Integer = 2 - A + Math.Floor(A / 4.0)
        ' For the J2000.0 instant (year 1999, month 13, day fraction 1.5), A is 19 and B is -13,
        ' so 2452653 + 428 + 1.5 - 13 - 1524.5 = 2451545.0.
        Return Math.Floor(365.25 * (year + 4716)) + Math.Floor(30.6001 * (month + 1)) + dayFrac + B - 1524.5
    End Function

    Private Function Deg2Rad(d As Double) As Double
        Return d * Math.PI / 180.0
    End Function

    Private Function Rad2Deg(r As Double) As Double
        Return r * 180.0 / Math.PI
    End Function

    ''' <summary>
    ''' Mod keeps the sign of the dividend, so negative input needs the +360; -30 becomes 330.
    ''' </summary>
    Private Function NormalizeAngle(angle As Double) As Double
        Dim a As Double = angle Mod 360.0
        If a < 0 Then a += 360.0
        Return a
    End Function

    ''' <summary>
    ''' The result lies in (-180, 180]; 270 becomes -90 and -180 becomes 180.
    ''' </summary>
    Private Function NormalizeAngleTo180(angle As Double) As Double
        Dim a As Double = angle Mod 360.0
        If a <= -180.0 Then a += 360.0
        If a > 180.0 Then a -= 360.0
        Return a
    End Function

    Public Function countLines() As Integer
        Dim bCount As Integer = 0
    End Function
    ''' <summary>
    ''' Maps sysSet.BandIndex to a band value; index 0 gives -1. Index 1 and any index outside 0 to
    ''' 16 both return 0, the function's default.
    ''' </summary>
    Public Function bandIdxToFreq(idx As Integer) As Integer

        Select Case sysSet.BandIndex
            Case 0
                bandIdxToFreq = -1
            Case 1
                bandIdxToFreq = 0
            Case 2
                bandIdxToFreq = 1
            Case 3
                bandIdxToFreq = 3
            Case 4
                bandIdxToFreq = 5
            Case 5
                bandIdxToFreq = 7
            Case 6
                bandIdxToFreq = 10
            Case 7
                bandIdxToFreq = 14
            Case 8
                bandIdxToFreq = 18
            Case 9
                bandIdxToFreq = 21
            Case 10
                bandIdxToFreq = 24
            Case 11
                bandIdxToFreq = 28
            Case 12
                bandIdxToFreq = 50
            Case 13
                bandIdxToFreq = 70
            Case 14
                bandIdxToFreq = 144
            Case 15
                bandIdxToFreq = 432
            Case 16
                bandIdxToFreq = 1296
        End Select

    End Function

    ''' <summary>
    ''' DateTime.Parse throws FormatException when the text does not fit cultureInfo.
    ''' </summary>
    Public Function calculateFromTime(TimeStr As String) As DateTime
        Return DateTime.Parse(TimeStr, cultureInfo)


    End Function

    Public Function calculateToTime(TimeStr As String) As DateTime
        Return DateTime.Parse(TimeStr, cultureInfo)


    End Function

    ''' <summary>
    ''' Returns a new Bitmap the caller owns and must dispose. scaleMin and scaleMax only feed the
    ''' footer text; 0 and 100 give Scale/Div=10.
    ''' </summary>
    Public Function DrawPolarGrid(width As Integer, height As Integer, title As String, scaleMin As Integer, scaleMax As Integer, units As String, textColor As Color) As Bitmap
        Dim bitmap As New Bitmap(width, height)
        Dim g As Graphics = Graphics.FromImage(bitmap)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Weißer Hintergrund
        g.Clear(Color.White)

        ' Zentrum und Radius des Graphen
        Dim center As New Point(width \ 2, height \ 2)
        ' 40 pixels stay free around the rings for bearing labels drawn at radius + 20; a 400 x
        ' 300 image gives radius 110.
        Dim radius As Integer = Math.Min(width, height) \ 2 - 40

        ' Schriftarten und Stifte
        Dim font As New Font("Arial", 9)
        Dim blackPen As New Pen(Color.Black, 1)
        Dim grayPen As New Pen(Color.Gray, 1)

        ' Kreis-Skalierung
        Dim minValue As Integer = -30
        Dim maxValue As Integer = 20
        Dim [step] As Integer = 5
        ' (20 - -30) \ 5 = 10 divisions, so the loop draws 11 rings, the first of radius zero.
        Dim circles As Integer = (maxValue - minValue) \ [step] ' Anzahl der äquidistanten Kreise

        ' Zeichnen der konzentrischen Kreise
        For i As Integer = 0 To circles
            Dim circleRadius As Single = radius * (i / circles)
            g.DrawEllipse(grayPen, center.X - circleRadius, center.Y - circleRadius, 2 * circleRadius, 2 * circleRadius)

            ' Wert der Kreise (nur ab i = 3)
            If i > 2 Then
                Dim value As Integer = minValue + (i * [step])
            End If
        Next

        ' Kopf- und Fußzeilenbeschriftungen
        Select Case textColor
            ' Only Color.Blue, Color.Red and Color.Green draw the title and footers. Color
            ' equality also compares the name, so a color built with FromArgb never matches.
            Case Color.Blue
                g.DrawString(title, font, Brushes.Blue, 5, 5)
                g.DrawString("Scale max=" + scaleMax.ToString() + units, font, Brushes.Blue, 5, height - 20)
                g.DrawString("Scale/Div=" + Int((scaleMax - scaleMin) / 10).ToString() + units, font, Brushes.Blue, width - 120, height - 20)
            Case Color.Red
                g.DrawString(title, font, Brushes.Red, 5, 5)
                g.DrawString("Scale max=" + scaleMax.ToString() + units, font, Brushes.Red, 5, height - 20)
                g.DrawString("Scale/Div=" + Int((scaleMax - scaleMin) / 10).ToString() + units, font, Brushes.Red, width - 120, height - 20)
            Case Color.Green
                g.DrawString(title, font, Brushes.Green, 5, 5)
                g.DrawString("Scale max=" + scaleMax.ToString() + units, font, Brushes.Green, 5, height - 20)
                g.DrawString("Scale/Div=" + Int((scaleMax - scaleMin) / 10).ToString() + units, font, Brushes.Green, width - 120, height - 20)
        End Select

        ' Zeichnen der Winkelstriche und Beschriftung
        For angle As Integer = 0 To 350 Step 10
            ' Winkel in Bogenmaß umrechnen
            Dim radians As Double = (angle - 90) * Math.PI / 180

            ' Endpunkte der Winkelstriche berechnen
            Dim x2 As Single = center.X + CSng(Math.Cos(radians) * radius)
            ' Subtracting 90 degrees puts 0 at the top; since screen y grows downward, bearings
            ' run clockwise with 90 at the right.
            Dim y2 As Single = center.Y + CSng(Math.Sin(radians) * radius)
            g.DrawLine(blackPen, center, New PointF(x2, y2))

            ' Beschriftung alle 30 Grad
            If angle Mod 30 = 0 Then
                Dim labelX As Single = center.X + CSng(Math.Cos(radians) * (radius + 20))
                Dim labelY As Single = center.Y + CSng(Math.Sin(radians) * (radius + 20))
                ' Shifting by 10 pixels roughly centres the label on its point.
                g.DrawString(angle.ToString() + "°", font, Brushes.Black, labelX - 10, labelY - 10)
            End If
        Next


        ' Aufräumen
        font.Dispose()
        blackPen.Dispose()
        grayPen.Dispose()
        g.Dispose()

        Return bitmap
    End Function

    Public Function SinDeg(degrees As Double) As Double
        Return Math.Sin(degrees * Math.PI / 180)
    End Function

    Public Function CosDeg(degrees As Double) As Double
        Return Math.Cos(degrees * Math.PI / 180)
    End Function
    ''' <summary>
    ''' d is drawn at d / (maxD - minD) of the radius along bearing a, clockwise from up, matching
    ''' DrawPolarGrid. With a span of 10000, d 5000, a 90 and radius 110, the dot lands 55 pixels
    ''' right.
    ''' </summary>
    Public Sub plotDistAzimGraph(bm As PictureBox, minD As Integer, maxD As Integer, d As Integer, a As Integer)

        ' Equal limits mean a zero span, so nothing is drawn.
        If minD = maxD Then Exit Sub
        ' Center and radius calculation
        Dim centerX As Integer = bm.Width \ 2
        Dim centerY As Integer = bm.Height \ 2
        Dim radius As Integer = Math.Min(centerX, centerY) - 40 ' Radius of the polar grid

        ' Graphics object to draw on the PictureBox
        Dim g As Graphics = bm.CreateGraphics()

        ' Scale and position the point
        centerX = centerX + Int(SinDeg(a) * d / (maxD - minD) * radius)
        centerY = centerY + Int(-CosDeg(a) * d / (maxD - minD) * radius)

        Dim elps = 4
        ' Draw the point with elps pixels
        Dim pointBounds As New Rectangle(centerX, centerY, elps, elps)
        Dim myColor = Color.Red
        ' Set the pen and brush for the outline and fill
        Dim Pen As New Pen(myColor, 1) ' Pen for outline
        Dim Brush As New SolidBrush(myColor) ' Brush for fill
        g.DrawRectangle(Pen, pointBounds)
        g.FillRectangle(Brush, pointBounds)
        Pen.Dispose()
        Brush.Dispose()

        g.Dispose()
    End Sub
    ''' <summary>
    ''' Adding Math.Abs(minSNR) puts minSNR at the centre only when minSNR is zero or negative. With
    ''' minSNR -30 and maxSNR 20, s = -30 plots at the centre and s = 20 at the full radius.
    ''' </summary>
    Public Sub plotSNRAzimGraph(bm As PictureBox, minSNR As Integer, maxSNR As Integer, s As Integer, a As Integer)
        If minSNR = maxSNR Then Exit Sub

        ' Center and radius calculation
        Dim centerX As Integer = bm.Width \ 2
        Dim centerY As Integer = bm.Height \ 2
        Dim radius As Integer = Math.Min(centerX, centerY) - 40 ' Radius of the polar grid

        ' Graphics object to draw on the PictureBox
        Dim g As Graphics = bm.CreateGraphics()

        ' Scale and position the point
        centerX = centerX + Int(SinDeg(a) * (s + Math.Abs(minSNR)) / (maxSNR - minSNR) * radius)
        centerY = centerY + Int(-CosDeg(a) * (s + Math.Abs(minSNR)) / (maxSNR - minSNR) * radius)

        Dim elps = 4
        Dim myColor = Color.Blue
        ' Draw the point with elps pixels
        Dim pointBounds As New Rectangle(centerX, centerY, elps, elps)
        ' Set the pen and brush for the outline and fill
        Dim Pen As New Pen(myColor, 1) ' Pen for outline
        Dim Brush As New SolidBrush(myColor) ' Brush for fill
        g.DrawRectangle(Pen, pointBounds)
        g.FillRectangle(Brush, pointBounds)
        Pen.Dispose()
        Brush.Dispose()

        g.Dispose()
    End Sub
    Public Sub plotNPLOTSAzimGraph(bm As PictureBox, minNP As Integer, maxNP As Integer, n As Integer, a As Integer)
        If minNP = maxNP Then Exit Sub
        ' Center and radius calculation
        Dim centerX As Integer = bm.Width \ 2
        Dim centerY As Integer = bm.Height \ 2
        Dim radius As Integer = Math.Min(centerX, centerY) - 40 ' Radius of the polar grid

        ' Graphics object to draw on the PictureBox
        Dim g As Graphics = bm.CreateGraphics()

        ' Scale and position the point
        centerX = centerX + Int(SinDeg(a) * n / (maxNP - minNP) * radius)
        centerY = centerY + Int(-CosDeg(a) * n / (maxNP - minNP) * radius)

        Dim elps = 4
        Dim myColor = Color.Green
        ' Draw the point with elps pixels
        Dim pointBounds As New Rectangle(centerX, centerY, elps, elps)

        ' Set the pen and brush for the outline and fill
        Dim Pen As New Pen(myColor, 1) ' Pen for outline
        Dim Brush As New SolidBrush(myColor) ' Brush for fill
        g.DrawRectangle(Pen, pointBounds)
        g.FillRectangle(Brush, pointBounds)
        Pen.Dispose()
        Brush.Dispose()

        g.Dispose()
    End Sub

End Class
