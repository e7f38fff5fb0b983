''' <summary>
''' Shows a splash form whose load event starts a timer. Each tick rebuilds the welcome text with
''' the product version and draws it straight onto the picture box.
''' </summary>
Public Class Splash
    Private Sub Splash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
        Application.DoEvents()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim s As String
        s = "Welcome to the N0CALL WSPR spot analyser" & vbNewLine & vbNewLine
        s = s & "Version " & Application.ProductVersion
        s = s & vbNewLine & vbNewLine
        s = s & "Send feedback and comments to ham.operator@mail.example"
        s = s & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine
        s = s & "14-Feb-2026"
        ' Drawing through CreateGraphics is not kept when the control repaints, so each tick draws
        ' the text again.
        printTxt(s)
    End Sub

    Private Sub printTxt(ByVal T As String)
        Dim g As Graphics
        Dim F As Font
        Dim B As SolidBrush
        Dim sf As StringFormat
        Dim R As Rectangle

        g = pb_WSPR.CreateGraphics
        F = New Font("ARIAL", 19, FontStyle.Regular)
        B = New SolidBrush(Drawing.Color.White)
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' The height is divided by 1.3 to centre the text in the upper part, e.g. a height of 390
        ' gives 300.
        R = New Rectangle(0, 0, pb_WSPR.Width, pb_WSPR.Height / 1.3)
        g.DrawString(T, F, B, R, sf)
        ' These GDI objects are created anew on each call, so all of them are disposed here.
        F.Dispose()
        B.Dispose()
        sf.Dispose()
        g.Dispose()
    End Sub
End Class
