''' <summary>
''' Drucken_Zeile beider Teile (Liste der Auswertung in 2.0, Fahrtenbuch in 2.1): ein Text, der an
''' Leerzeichen mehrmals umbricht, bleibt in seiner Zelle.
''' </summary>
Public Class DruckZeileTests

    <Fact>
    Public Sub Mehrfacher_Umbruch_bleibt_in_der_Zelle()
        Neuer_HomePfad()
        Const Breite As Single = 90
        Dim Bild As New Drawing.Bitmap(300, 300)
        Dim Flaeche As Drawing.Graphics = Drawing.Graphics.FromImage(Bild)
        Flaeche.Clear(Drawing.Color.White)
        Dim Seite As New Drawing.Rectangle(0, 0, 300, 300)
        Dim e As New Drawing.Printing.PrintPageEventArgs(Flaeche, Seite, Seite, New Drawing.Printing.PageSettings)
        Dim Schrift As New Drawing.Font("Arial", 10)
        Dim Y As Single = 0
        Drucken_Zeile(0, Y, Schrift, {"Reifen und Felgen beim Händler am Ring wechseln lassen"}, {Breite}, False, Nothing, e)
        Assert.True(Y > 3 * Flaeche.MeasureString("XX", Schrift).Height)
        ' Rechts neben der Zelle (und ihrem Rahmen) bleibt alles weiß.
        For x As Integer = CInt(Breite) + 2 To 299
            For yy As Integer = 0 To 299
                Assert.Equal(Drawing.Color.White.ToArgb, Bild.GetPixel(x, yy).ToArgb)
            Next
        Next
    End Sub

End Class
