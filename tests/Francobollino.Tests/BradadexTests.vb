' The BRADADEX rules that the programs' jobs rest on: stamp separation (FrmLaboratorio), the
' X-Ray comparison (FrmXRayC) and the colour palette (GetPaletteJpg). GDI+ runs under Xvfb.
Public Class BradadexTests

    Private Shared Function Separa(foglio As Bitmap, trovati As List(Of Rectangle), ByRef sfondoErrato As Boolean) As Integer
        ' As FrmLaboratorio's Bw1_DoWork: a half-size copy is traced, the full sheet is cropped.
        Dim obj As New BRADADEX.ImageUtlity2()
        Dim massimo = 0, rimasti = -1, errato = False
        AddHandler obj.InitPgr, Sub(m) massimo = m
        AddHandler obj.PgrValueChanged, Sub(v) rimasti = v
        AddHandler obj.SfondoErrato, Sub() errato = True
        AddHandler obj.FrancobolloRiconosciuto,
            Sub(jpg, rect, w, h, hr, vr)
                ' The straightened stamp fills the middle of its picture.
                Using img As New Bitmap(New MemoryStream(jpg))
                    Assert.Equal(New Size(w, h), img.Size)
                    Assert.True(img.GetPixel(w \ 2, h \ 2).GetSaturation() > 0.5)
                End Using
                Assert.Equal(300, hr)
                trovati.Add(rect)
            End Sub
        obj.Decodifica(New Bitmap(foglio, foglio.Width \ 2, foglio.Height \ 2), foglio, New Point(10, 20), 0.5)
        Assert.True(massimo > 0)
        sfondoErrato = errato
        Return rimasti
    End Function

    Private Shared Function Foglio(disegna As Action(Of Graphics)) As Bitmap
        Dim bmp As New Bitmap(1000, 700)
        bmp.SetResolution(300, 300)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.FromArgb(240, 240, 230))
            disegna(g)
        End Using
        Return bmp
    End Function

    <Fact>
    Sub Decodifica_TrovaOgniFrancobolloConIlSuoRiquadro()
        Dim trovati As New List(Of Rectangle), sfondoErrato As Boolean
        Dim rimasti = Separa(Foglio(Sub(g)
                                        g.FillRectangle(Brushes.Red, 60, 80, 160, 200)
                                        g.FillRectangle(Brushes.Blue, 320, 120, 240, 140)
                                        ' Tilted by 4° about (800, 450): bounds 734,356 132×188.
                                        g.TranslateTransform(800, 450)
                                        g.RotateTransform(4)
                                        g.FillRectangle(Brushes.Green, -60, -90, 120, 180)
                                    End Sub), trovati, sfondoErrato)

        Assert.Equal(3, trovati.Count)
        Assert.Equal(0, rimasti)
        Assert.False(sfondoErrato)
        ' Each stamp, moved by the crop's corner, lies inside one found box with a small margin.
        For Each atteso In {New Rectangle(70, 100, 160, 200), New Rectangle(330, 140, 240, 140), New Rectangle(744, 376, 132, 188)}
            Assert.Contains(trovati, Function(r) r.Contains(atteso) AndAlso r.Width - atteso.Width < 40 AndAlso r.Height - atteso.Height < 40)
        Next
    End Sub

    <Fact>
    Sub Decodifica_SfondoNonOmogeneo_LoSegnala()
        ' Long stripes on the sheet: every trace runs past its length limit until the search stops.
        Dim trovati As New List(Of Rectangle), sfondoErrato As Boolean
        Separa(Foglio(Sub(g)
                          For y = 0 To 680 Step 40
                              g.FillRectangle(Brushes.Gray, 40, y, 960, 20)
                          Next
                      End Sub), trovati, sfondoErrato)

        Assert.True(sfondoErrato)
        Assert.Empty(trovati)
    End Sub

    Private Shared Function Figura(sfondo As Color, colore As Color, x As Integer, w As Integer, h As Integer) As Bitmap
        Dim bmp As New Bitmap(w, h)
        Using g = Graphics.FromImage(bmp)
            g.Clear(sfondo)
            g.FillEllipse(New SolidBrush(colore), x, 30, 60, 90)
            g.FillRectangle(Brushes.Black, 10, h - 30, 100, 15)
        End Using
        Return bmp
    End Function

    <Fact>
    Sub CompareImg2_UnaCopiaSuperaUnaFotoDiversa()
        ' As FrmXRayC: the source once with ImpostaA, each candidate with ImpostaB, ranked by X + Y.
        Dim obj As New BRADADEX.ImageUtlity2()
        obj.ImpostaA(Figura(Color.Beige, Color.DarkBlue, 20, 120, 160))
        obj.ImpostaB(Figura(Color.Beige, Color.DarkBlue, 20, 120, 160))
        Dim copia As Point = obj.CompareImg2()
        obj.ImpostaB(Figura(Color.LightGreen, Color.DarkRed, 50, 150, 180))
        Dim diversa As Point = obj.CompareImg2()

        Assert.True(copia.X + copia.Y > diversa.X + diversa.Y, copia.ToString & " " & diversa.ToString)
    End Sub

    <Fact>
    Sub ColorToHSV_ValoriPerLeFasceDellaPalette()
        Dim obj As New BRADADEX.ImageUtlity2()
        ' Declared as GetPaletteJpg declares them: the hue goes into a Short.
        Dim h As Short, s, v As Double
        obj.ColorToHSV(Color.White, h, s, v)
        Assert.Equal({0.0, 1.0}, {s, v})
        obj.ColorToHSV(Color.FromArgb(128, 128, 128), h, s, v)
        Assert.Equal(0.0, s)
        Assert.InRange(v, 0.5, 0.51)
        obj.ColorToHSV(Color.FromArgb(0, 0, 10), h, s, v)
        Assert.True(v < 0.05)
        obj.ColorToHSV(Color.FromArgb(255, 128, 128), h, s, v)
        Assert.Equal({0.0, 1 - 128 / 255.0}, {CDbl(h), s})
        obj.ColorToHSV(Color.FromArgb(0, 160, 0), h, s, v)
        Assert.Equal(120, h)
        obj.ColorToHSV(Color.FromArgb(40, 40, 200), h, s, v)
        Assert.Equal(240, h)
    End Sub

    <Fact>
    Sub Palette_ColoriLettiDalBufferDellImmagine()
        ' GetPaletteJpg's steps on a picture half red and half blue: resize to about 20000 pixels,
        ' brighten towards 0.8, then read Colors.bits (B, G, R, A per pixel) into ColorToHSV.
        Dim img As New Bitmap(200, 100)
        Using g = Graphics.FromImage(img)
            g.Clear(Color.Red)
            g.FillRectangle(Brushes.Blue, 100, 0, 100, 100)
        End Using
        Dim obj As New BRADADEX.ImageUtlity2()
        Dim H As Int16 = Math.Round(Math.Sqrt(20000 / 2.0), 0)
        Dim ridotta = obj.ResizeimageClassico(img, 2 * H, H)
        Dim img2 As Bitmap = obj.AdjustBContrast(ridotta, 1, 1 + (0.8 - obj.CalcolaMediaBrightness(ridotta)), 1)
        Dim obj2 As New BRADADEX.ImageUtlity2(img2)

        Dim rossi = 0, blu = 0, bits = obj2.Colors.bits
        Dim hue As Short, s, v As Double
        For i = 0 To bits.Length - 1 Step 4
            obj2.ColorToHSV(Color.FromArgb(bits(i + 2), bits(i + 1), bits(i)), hue, s, v)
            If s >= 0.05 AndAlso (hue <= 15 Or hue >= 335) Then rossi += 1
            If s >= 0.05 AndAlso hue > 210 AndAlso hue <= 260 Then blu += 1
        Next
        Assert.Equal(2 * H * H, bits.Length \ 4)
        Assert.Equal(H * H, rossi)
        Assert.Equal(H * H, blu)
    End Sub
End Class
