Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

''' <summary>
''' Form that reprojects the rectangular world map into a round map centred on the locator in
''' txt_QRAcentre.
''' </summary>
Public Class MapTransform


    Private Sub MapTransform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pb_Rect.Image = Image.FromFile(currentMap)
        pb_Rect.Refresh()

        ' Fills the longitude and latitude boxes from the default locator. A locator shorter than
        ' 4 characters throws here.
        MaidenheadToLatLon(txt_QRAcentre.Text)
    End Sub

    Private Sub btn_CreateMap_Click(sender As Object, e As EventArgs) Handles btn_CreateMap.Click
        ' The locator is reparsed on each click so edits take effect. Lat and lon below are read
        ' back from the 3-decimal text. A locator shorter than 4 characters is refused.
        Try
            MaidenheadToLatLon(txt_QRAcentre.Text)
        Catch ex As ArgumentException
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Dim srcBmp As New Bitmap(currentMap) ' Your Mercator projection map
        Dim outputSize As Integer = 750      ' Size of the output azim square
        Dim lat As Double = CDbl(txt_Lat.Text)           ' Latitude at center
        Dim lon As Double = CDbl(txt_Lon.Text)           ' Longitude at center

        ' NOW calculate!
        Dim azimMap = RenderAzimuthalEquidistant(srcBmp, outputSize, lat, lon)
        srcBmp.Dispose()

        ' Display azimMap
        If pb_Azim.Image IsNot Nothing Then pb_Azim.Image.Dispose()
        pb_Azim.Image = azimMap
    End Sub

    ''' <summary>
    ''' Writes the centre of the locator's square into the four text boxes and returns nothing.
    ''' </summary>
    Private Sub MaidenheadToLatLon(locator As String)

        locator = locator.Trim.ToUpper
        If locator.Length < 4 Then Throw New ArgumentException("Locator must be at least 4 characters long.")

        ' --- Fixed and subsquare (4 digit) resolution
        ' --- 4 characters = 2x2 degree precision (square size)

        ' --- Fixed 4-digit parsing ---
        Dim lon As Double = (Asc(locator(0)) - Asc("A"c)) * 20 - 180
        ' Field letters step 20° of longitude and 10° of latitude. For JO22FD, J gives 0 and O
        ' gives 50, the digits add 4 and 2, F adds 5/12 and D adds 1/8.
        Dim lat As Double = (Asc(locator(1)) - Asc("A"c)) * 10 - 90
        lon += Val(locator(2)) * 2
        lat += Val(locator(3)) * 1

        ' --- For 6+ character locator, parse subsquare (fine) ---
        If locator.Length >= 6 Then
            ' Subsquare from chars 4 and 5 (A-X), 24 letters
            lon += (Asc(locator(4)) - Asc("A"c)) * (2.0 / 24.0)
            lat += (Asc(locator(5)) - Asc("A"c)) * (1.0 / 24.0)
        End If

        ' --- Center of the locator square ---
        ' 6-char = subsquare size, 4-char = 2°x1°
        Dim cLon As Double = 2
        Dim cLat As Double = 1
        If locator.Length >= 6 Then
            cLon = 2.0 / 24.0
            cLat = 1.0 / 24.0
        End If

        ' Moves from the south-west corner to the middle of the square, so JO22FD ends at 4.458,
        ' 52.146.
        lon += cLon / 2
        lat += cLat / 2

        ' For debugging
        txt_Lon.Text = Format(lon, "0.000")
        txt_Lat.Text = Format(lat, "0.000")
        ' The pixel scale assumes the 1500 by 750 map box, north at the top. Longitude 4.458 gives
        ' column 768 and latitude 52.146 gives row 157.
        txt_PixLon.Text = CStr(Int(750 + (lon / 180) * 750))
        txt_PixLat.Text = CStr(Int(375 - (lat / 90) * 375))

    End Sub

    Public Shared Function RenderAzimuthalEquidistant(src As Bitmap, outSize As Integer, centerLatDeg As Double, centerLonDeg As Double) As Bitmap
        ' centerLatDeg and centerLonDeg are in degrees
        Dim dst As New Bitmap(outSize, outSize, PixelFormat.Format24bppRgb)
        ' Locking as 24bpp gives 3 bytes per pixel whatever the file's format. Rows are indexed by
        ' stride, which can include padding. Bytes sit in blue, green, red order, so any new fixed
        ' colour must be given in that order.
        Dim srcData = src.LockBits(New Rectangle(0, 0, src.Width, src.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
        Dim srcStride = srcData.Stride
        Dim srcBytes(srcStride * src.Height - 1) As Byte
        Marshal.Copy(srcData.Scan0, srcBytes, 0, srcBytes.Length)

        Dim dstData = dst.LockBits(New Rectangle(0, 0, dst.Width, dst.Height), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
        Dim dstStride = dstData.Stride
        Dim dstBytes(dstStride * dst.Height - 1) As Byte

        Dim centerLat = centerLatDeg * Math.PI / 180.0
        Dim centerLon = centerLonDeg * Math.PI / 180.0
        Dim outCenterX = (outSize - 1) / 2.0
        Dim outCenterY = (outSize - 1) / 2.0
        Dim outRadius = Math.Min(outCenterX, outCenterY)

        ' The edge radius maps to pi radians, the antipode. At 750 pixels R is about 119.2,
        ' roughly 0.48° per pixel.
        Dim R = outRadius / Math.PI ' Project full sphere (pi radians) to outRadius

        For y = 0 To outSize - 1
            For x = 0 To outSize - 1
                Dim dx = x - outCenterX
                ' Flipped so dy grows northward, as the projection formulas expect.
                Dim dy = outCenterY - y
                Dim rho = Math.Sqrt(dx * dx + dy * dy)
                If rho <= outRadius Then
                    ' This avoids dividing by rho. With an even outSize no pixel lands on the
                    ' centre, so this branch runs only for odd sizes.
                    If rho < 0.000000001 Then
                        ' Exactly at center
                        WriteDstPixel(dstBytes, dstStride, x, y, SampleBilinear(srcBytes, srcStride, src.Width, src.Height, centerLat, centerLon))
                    Else
                        Dim c = rho / R
                        Dim sinc = Math.Sin(c)
                        Dim cosc = Math.Cos(c)
                        Dim lat = Math.Asin(cosc * Math.Sin(centerLat) + (dy * sinc * Math.Cos(centerLat)) / rho)
                        Dim lon = centerLon + Math.Atan2(dx * sinc, rho * Math.Cos(centerLat) * cosc - dy * Math.Sin(centerLat) * sinc)
                        ' centerLon plus the Atan2 result can pass ±pi, so it is folded back
                        ' before sampling.
                        lon = NormalizeLon(lon)
                        WriteDstPixel(dstBytes, dstStride, x, y, SampleBilinear(srcBytes, srcStride, src.Width, src.Height, lat, lon))
                    End If
                Else
                    ' Outside outRadius, fill with background color
                    WriteDstPixel(dstBytes, dstStride, x, y, (240, 240, 240))
                End If
            Next
        Next

        ' The buffer must be copied back before UnlockBits, or the drawn pixels are lost.
        Marshal.Copy(dstBytes, 0, dstData.Scan0, dstBytes.Length)
        dst.UnlockBits(dstData)
        src.UnlockBits(srcData)

        Return dst
    End Function

    Private Shared Function NormalizeLon(lon As Double) As Double
        ' Fold to -PI..PI range
        Dim twoPi = 2 * Math.PI
        lon += Math.PI
        ' For example, 3.5 rad becomes 6.64, drops 2pi to 0.36, and ends at -2.78.
        lon -= twoPi * Math.Floor(lon / twoPi)
        lon -= Math.PI
        Return lon
    End Function

    ' Sample source map with bilinear interpolation
    Private Shared Function SampleBilinear(srcBytes As Byte(), stride As Integer, w As Integer, h As Integer, lat As Double, lon As Double) As (Byte, Byte, Byte)
        ' Convert lat/lon to source pixel coordinates
        Dim x = (lon + Math.PI) / (2 * Math.PI) * (w - 1)
        Dim y = (Math.PI / 2 - lat) / Math.PI * (h - 1)

        ' Wrap longitude (i.e., modulo width), clamp latitude
        While x < 0
            x += w
        End While
        While x >= w
            x -= w
        End While
        If y < 0 Then y = 0
        If y > h - 1 Then y = h - 1

        Dim x0 = CInt(Math.Floor(x))
        Dim y0 = CInt(Math.Floor(y))
        ' Wraps to column 0 at the right edge so colours blend across the 180° seam. The bottom
        ' row is clamped instead.
        Dim x1 = (x0 + 1) Mod w
        Dim y1 = Math.Min(y0 + 1, h - 1)
        Dim dx = x - x0
        Dim dy = y - y0

        Dim c00 = ReadSrcPixel(srcBytes, stride, x0, y0)
        Dim c10 = ReadSrcPixel(srcBytes, stride, x1, y0)
        Dim c01 = ReadSrcPixel(srcBytes, stride, x0, y1)
        Dim c11 = ReadSrcPixel(srcBytes, stride, x1, y1)

        Dim r = Lerp(Lerp(c00.Item1, c10.Item1, dx), Lerp(c01.Item1, c11.Item1, dx), dy)
        Dim g = Lerp(Lerp(c00.Item2, c10.Item2, dx), Lerp(c01.Item2, c11.Item2, dx), dy)
        Dim b = Lerp(Lerp(c00.Item3, c10.Item3, dx), Lerp(c01.Item3, c11.Item3, dx), dy)

        ' Each channel is a weighted mean of four bytes, so it stays within 0 to 255.
        Return (CByte(r), CByte(g), CByte(b))
    End Function

    Private Shared Function Lerp(a As Double, b As Double, t As Double) As Double
        Return a + (b - a) * t
    End Function

    Private Shared Function ReadSrcPixel(srcBytes As Byte(), stride As Integer, x As Integer, y As Integer) As (Byte, Byte, Byte)
        Dim i = y * stride + x * 3
        Return (srcBytes(i + 0), srcBytes(i + 1), srcBytes(i + 2))
    End Function

    Private Shared Sub WriteDstPixel(dstBytes As Byte(), stride As Integer, x As Integer, y As Integer, c As (Byte, Byte, Byte))
        Dim i = y * stride + x * 3
        dstBytes(i + 0) = c.Item1
        dstBytes(i + 1) = c.Item2
        dstBytes(i + 2) = c.Item3
    End Sub

End Class
