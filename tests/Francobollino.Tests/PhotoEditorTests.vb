Imports System.Reflection
Imports GarraTix

' The photo editor (PicPlus toolbar over the PictureBoxPlus canvas) as FrmFoto holds it, on a drawn
' 400 x 300 image: red, blue, green and yellow quarters (top left, top right, bottom left, bottom
' right). The toolbar's buttons are pressed, the mouse is driven through the canvas' own handlers,
' and what the canvas paints is read back from the screen image.
<Collection("Program")>
Public Class PhotoEditorTests
    Implements IDisposable

    Private F As FrmFoto
    Private Pp As PicPlus
    Private Pic As PictureBoxPlus
    Private ReadOnly _tmp As String = Path.Combine(Path.GetTempPath, "Francobollino-test-" & Guid.NewGuid.ToString)
    Private ReadOnly _img As New Bitmap(400, 300)

    Public Sub New()
        PercorsoTmp = _tmp
        Using g = Graphics.FromImage(_img)
            g.FillRectangle(Brushes.Red, 0, 0, 200, 150)
            g.FillRectangle(Brushes.Blue, 200, 0, 200, 150)
            g.FillRectangle(Brushes.Lime, 0, 150, 200, 150)
            g.FillRectangle(Brushes.Yellow, 200, 150, 200, 150)
        End Using
        F = New FrmFoto(_img, -1, Nothing)
        Pp = F.PicAnteprima
        Pic = Pp.Pic
        ' As Mod1.VisualizzaFoto opens it: the zoom follows the window's size.
        Pic.onSizeChangeResetZoom = True
        F.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Dispose()
        Directory.Delete(_tmp, True)
    End Sub

    ' Opens the drawn image as a photo of the archive (Immagini\300\ID.jpg and its row, of the given
    ' user) with Mod1.VisualizzaFoto, as the program does: a modal FrmFoto, where the action runs.
    Private Function ApriDallArchivio(utente As String, azione As Action) As Integer
        Programma.Avvia()
        PercorsoTmp = _tmp
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (Base, Altezza, DpiW, DpiH, Rapporto, Utente) values (400, 300, 300, 300, 1.33, '" & utente & "')")
        Dim id As Integer = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        _img.Save(PercorsoBase & "Immagini/300/" & id & ".jpg", Imaging.ImageFormat.Jpeg)
        F.Dispose()
        Dim errore As Exception = Nothing
        Using Dialoghi(Sub(finestra)
                           F = finestra
                           Pp = F.PicAnteprima
                           Pic = Pp.Pic
                           Try
                               azione()
                           Catch ex As Exception
                               errore = ex
                           End Try
                           If F.Visible Then F.Close()
                       End Sub)
            VisualizzaFoto(id)
        End Using
        If errore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(errore).Throw()
        Return id
    End Function

    ' Client point of an image pixel: (image + corner + scroll) * zoom.
    Private Function Punto(x As Single, y As Single) As Point
        Dim s = Pic.GetLivelloCorrente, z As Single = s.Zoom
        Return New Point(CInt((x + s.CornerLeft.X) * z + Pic.AutoScrollPosition.X), CInt((y + s.CornerLeft.Y) * z + Pic.AutoScrollPosition.Y))
    End Function

    Private Sub Evento(nome As String, e As EventArgs)
        GetType(Control).GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Pic, {e})
    End Sub

    Private Sub Mouse(evento As String, p As Point, Optional tasto As MouseButtons = MouseButtons.Left)
        Me.Evento("OnMouse" & evento, New MouseEventArgs(tasto, 1, p.X, p.Y, 0))
    End Sub

    Private Sub Trascina(da As Point, a As Point)
        Mouse("Down", da)
        Mouse("Move", New Point((da.X + a.X) \ 2, (da.Y + a.Y) \ 2))
        Mouse("Move", a)
        Mouse("Up", a)
    End Sub

    Private Shared Sub Invio(casella As ToolStripTextBox, testo As String, evento As String)
        casella.Text = testo
        GetType(ToolStripControlHost).GetMethod(evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(casella, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ' What the canvas shows.
    Private Function Schermo() As Bitmap
        Dim b As New Bitmap(Pic.ClientSize.Width, Pic.ClientSize.Height)
        Pic.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
        Return b
    End Function

    Private Shared Sub Simile(atteso As Color, c As Color)
        Assert.True(Math.Abs(CInt(atteso.R) - c.R) < 40 AndAlso Math.Abs(CInt(atteso.G) - c.G) < 40 AndAlso Math.Abs(CInt(atteso.B) - c.B) < 40, atteso.ToString & " <> " & c.ToString)
    End Sub

    <Fact>
    Sub Mostra_AdattataEIngrandita()
        ' Fitted: the whole image in the canvas, centred, as the canvas paints it.
        Dim z = Pic.GetLivelloCorrente.Zoom
        Assert.Equal(CInt(z * 100).ToString, Pp.TxtZoom.Text)
        Dim s = Schermo()
        Simile(Color.Red, s.GetPixel(Punto(10, 10).X, Punto(10, 10).Y))
        Simile(Color.Yellow, s.GetPixel(Punto(390, 290).X, Punto(390, 290).Y))
        Simile(Color.Lime, s.GetPixel(Punto(100, 200).X, Punto(100, 200).Y))

        Pp.BtnZoomPiù.PerformClick()
        Assert.Equal(z + 0.1, Pic.GetLivelloCorrente.Zoom, 3)
        Invio(Pp.TxtZoom, "200", "OnKeyUp")
        Assert.Equal(2.0!, Pic.GetLivelloCorrente.Zoom)
        Assert.Equal(New Size(800, 600), Pic.AutoScrollMinSize)
        ' The zoom tool adds 0.3 a click, about the clicked point.
        Pp.BtnZoom.PerformClick()
        Mouse("Down", Punto(100, 100))
        Mouse("Up", Punto(100, 100))
        Assert.Equal(2.3!, Pic.GetLivelloCorrente.Zoom, 3)
        s = Schermo()
        Dim p = Punto(190, 140)
        Simile(Color.Red, s.GetPixel(p.X, p.Y))
        p = Punto(210, 160)
        Simile(Color.Yellow, s.GetPixel(p.X, p.Y))
        Pp.BtnZoomReset.PerformClick()
        Assert.Equal(z, Pic.GetLivelloCorrente.Zoom, 2)
    End Sub

    <Fact>
    Sub Muovi_SpostaLaVista()
        Invio(Pp.TxtZoom, "300", "OnKeyUp")
        Pp.BtnMuovi.PerformClick()
        Dim prima = Pic.AutoScrollPosition
        Trascina(New Point(300, 100), New Point(250, 70))
        Assert.Equal(New Point(prima.X - 50, prima.Y - 30), Pic.AutoScrollPosition)
        ' The image pixel under a client point moved with the drag.
        Dim p = Punto(200, 150)
        Dim s = Schermo()
        Simile(Color.Red, s.GetPixel(p.X - 5, p.Y - 5))
        Simile(Color.Yellow, s.GetPixel(p.X + 5, p.Y + 5))
    End Sub

    <Fact>
    Sub Ruota90_AnnullaERipeti()
        Pp.BtnRuotaDx.PerformClick()
        Assert.Equal(New Size(300, 400), Pic.ImgCorrente.Size)
        ' Clockwise: the bottom-left quarter is now at the top left.
        Simile(Color.Lime, Pic.ImgCorrente.GetPixel(10, 10))
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(290, 10))
        Assert.True(Pp.BtnUndo.Enabled)
        Assert.False(Pp.BtnRedo.Enabled)

        Pp.BtnUndo.PerformClick()
        Assert.Equal(New Size(400, 300), Pic.ImgCorrente.Size)
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(10, 10))
        Simile(Color.Yellow, Pic.ImgCorrente.GetPixel(390, 290))
        Assert.False(Pp.BtnUndo.Enabled)
        Assert.True(Pp.BtnRedo.Enabled)
        Dim s = Schermo()
        Simile(Color.Blue, s.GetPixel(Punto(390, 10).X, Punto(390, 10).Y))

        Pp.BtnRedo.PerformClick()
        Assert.Equal(New Size(300, 400), Pic.ImgCorrente.Size)
        Simile(Color.Lime, Pic.ImgCorrente.GetPixel(10, 10))

        Pp.BtnRuotaSx.PerformClick()
        Assert.Equal(New Size(400, 300), Pic.ImgCorrente.Size)
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(10, 10))
    End Sub

    <Fact>
    Sub RotazioneLibera_DiGradiScritti()
        Invio(Pp.TxtRotazioneLibera, "30", "OnKeyDown")
        ' The canvas grows to the rotated bounds: 400 cos 30 + 300 sin 30 by 400 sin 30 + 300 cos 30.
        Assert.Equal(496, Pic.ImgCorrente.Width, 2)
        Assert.Equal(460, Pic.ImgCorrente.Height, 2)
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(Pic.ImgCorrente.Width \ 2 - 20, Pic.ImgCorrente.Height \ 2 - 20))
        Assert.Equal("0", Pp.TxtRotazioneLibera.Text)
        Pp.BtnUndo.PerformClick()
        Assert.Equal(New Size(400, 300), Pic.ImgCorrente.Size)
    End Sub

    <Fact>
    Sub RotazioneLibera_ConIlMouse()
        Pp.BtnFreeRotate.PerformClick()
        ' From the right of the centre to below it: a quarter turn clockwise, previewed while dragging.
        Mouse("Down", Punto(380, 150))
        Mouse("Move", Punto(200, 280))
        Dim s = Schermo()
        Simile(Color.Red, s.GetPixel(Punto(300, 140).X, Punto(300, 140).Y))
        Mouse("Up", Punto(200, 280))
        Assert.Equal(New Size(300, 400), Pic.ImgCorrente.Size, New TolleranzaDimensione(3))
        Simile(Color.Lime, Pic.ImgCorrente.GetPixel(20, 20))
    End Sub

    Private Class TolleranzaDimensione
        Implements IEqualityComparer(Of Size)
        Private ReadOnly _t As Integer
        Sub New(t As Integer)
            _t = t
        End Sub
        Function Equals1(a As Size, b As Size) As Boolean Implements IEqualityComparer(Of Size).Equals
            Return Math.Abs(a.Width - b.Width) <= _t AndAlso Math.Abs(a.Height - b.Height) <= _t
        End Function
        Function GetHashCode1(a As Size) As Integer Implements IEqualityComparer(Of Size).GetHashCode
            Return 0
        End Function
    End Class

    <Fact>
    Sub Raddrizza_LungoUnaLinea()
        Pp.BtnAlign.PerformClick()
        Dim a = 5.71 * Math.PI / 180
        ' A steep line, 10 across in 100 down, is made vertical: the image turns by 5.71.
        Trascina(Punto(100, 100), Punto(110, 200))
        Assert.Equal(400 * Math.Cos(a) + 300 * Math.Sin(a), Pic.ImgCorrente.Width, 0)
        Pp.BtnUndo.PerformClick()
        Pp.BtnUndo.PerformClick()
        ' A line rising 10 in 100 (5.71 degrees) is made level: the image turns by -5.71.
        Trascina(Punto(100, 200), Punto(200, 190))
        Assert.Equal(400 * Math.Cos(a) + 300 * Math.Sin(a), Pic.ImgCorrente.Width, 0)
        Assert.Equal(400 * Math.Sin(a) + 300 * Math.Cos(a), Pic.ImgCorrente.Height, 0)
        ' Turned anticlockwise: the top-left corner opened up, the left edge of the red quarter
        ' leans in at the bottom.
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(25, 40))
        ' Undo goes back through the state saved at the press.
        Pp.BtnUndo.PerformClick()
        Pp.BtnUndo.PerformClick()
        Assert.Equal(New Size(400, 300), Pic.ImgCorrente.Size)
    End Sub

    <Fact>
    Sub Ritaglio_SalvaLaFotoDellaMisuraDellaCornice()
        Dim id = ApriDallArchivio("Mario",
            Sub()
                ' Opened fitted in the window, with its size in cm at 300 dpi (a JPEG read under Mono
                ' has no resolution).
                Assert.Equal(Math.Min(Math.Truncate(Pic.Width / 400 * 100), Math.Truncate(Pic.Height / 300 * 100)) / 100, Pic.GetLivelloCorrente.Zoom, 2)
                Assert.Equal("3,39 x 2,54", Pp.LblDimensioni.Text)
                ' The frame starts on the whole image; its bottom-right anchor is dragged to
                ' (300, 200), then the whole frame is moved 50 right and beyond the bottom edge,
                ' where it stops.
                Assert.Equal(New Rectangle(0, 0, 400, 300), Pic.TheCrop.Rec)
                Trascina(Punto(398, 298), Punto(300, 200))
                Assert.Equal(New Rectangle(0, 0, 300, 200), Pic.TheCrop.Rec)
                Trascina(Punto(150, 100), Punto(200, 250))
                Assert.Equal(New Rectangle(50, 100, 300, 200), Pic.TheCrop.Rec)
                ' The part outside the frame is shaded.
                Dim s = Schermo()
                Assert.True(s.GetPixel(Punto(20, 20).X, Punto(20, 20).Y).R < 200)
                Simile(Color.Yellow, s.GetPixel(Punto(340, 290).X, Punto(340, 290).Y))
                F.BtnSalva.PerformClick()
            End Sub)
        Using salvata = Image.FromStream(New MemoryStream(File.ReadAllBytes(PercorsoBase & "Immagini/300/" & id & ".jpg")))
            Assert.Equal(New Size(300, 200), salvata.Size)
            Simile(Color.Lime, CType(salvata, Bitmap).GetPixel(10, 190))
            Simile(Color.Blue, CType(salvata, Bitmap).GetPixel(290, 10))
        End Using
        Assert.Equal(300, CInt(Dbl.GetArchivioBasiFotoByID(id).Rows(0)("Base")))
    End Sub

    <Fact>
    Sub FotoDiUnAltroUtente_SoloDaVedere()
        ApriDallArchivio("Luigi",
            Sub()
                Assert.False(Pic.CropAttivo)
                Assert.False(F.PnlBottom.Visible)
                Assert.False(Pp.BtnRuotaDx.Visible)
                Assert.False(Pp.BtnGomma.Visible)
                Assert.True(Pp.BtnZoomPiù.Visible)
                ' No frame is drawn: the image's corner shows unshaded.
                Simile(Color.Red, Schermo().GetPixel(Punto(5, 5).X, Punto(5, 5).Y))
            End Sub)
    End Sub

    <Fact>
    Sub Gomma_CancellaColColoreDiSfondo()
        ' The background colour is picked from the blue quarter, then the large brush erases a dab
        ' of 10 screen pixels around a point of the red quarter with it.
        Pp.BtnSfondoColore.PerformClick()
        Mouse("Move", Punto(300, 50), MouseButtons.None)
        Mouse("Move", Punto(300, 50), MouseButtons.None)
        Mouse("Up", Punto(300, 50))
        Assert.Equal(Color.Blue.ToArgb, Pic.SfondoColore.ToArgb)
        Pp.BtnGomma.PerformClick()
        Pp.BtnBrushSizeLarge.PerformClick()
        Dim z = Pic.GetLivelloCorrente.Zoom
        Mouse("Down", Punto(100, 75))
        Mouse("Up", Punto(100, 75))
        Dim r As Integer = CInt(10 / z)
        Simile(Color.Blue, Pic.ImgCorrente.GetPixel(100, 75))
        Simile(Color.Blue, Pic.ImgCorrente.GetPixel(100 + r \ 2, 75))
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(100 + r + 3, 75))
        Simile(Color.Blue, Schermo().GetPixel(Punto(100, 75).X, Punto(100, 75).Y))
        ' A second stroke: Undo takes back that one only, then the first.
        Mouse("Down", Punto(150, 75))
        Mouse("Up", Punto(150, 75))
        Simile(Color.Blue, Pic.ImgCorrente.GetPixel(150, 75))
        Pp.BtnUndo.PerformClick()
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(150, 75))
        Simile(Color.Blue, Pic.ImgCorrente.GetPixel(100, 75))
        Pp.BtnUndo.PerformClick()
        Simile(Color.Red, Pic.ImgCorrente.GetPixel(100, 75))
    End Sub

    <Fact>
    Sub EvidenziazioneDiDueSecondi()
        ' An album row ID beyond the Short range.
        Dim hl As New PictureBoxPlus.CHighLight(3, 40000)
        Assert.Equal(40000, hl.IDABFR)
        Pic.HighLight = hl
        hl.Rettangolo = New Rectangle(20, 20, 100, 80)
        hl.Attiva()
        Dim prima = Schermo().GetPixel(Punto(60, 60).X, Punto(60, 60).Y)
        Assert.True(prima.G > 60, prima.ToString)
        Dim ridisegni = 0
        AddHandler Pic.Invalidated, Sub() ridisegni += 1
        Dim t = Stopwatch.StartNew
        Do While hl.Attivo AndAlso t.ElapsedMilliseconds < 4000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.InRange(t.ElapsedMilliseconds, 1800, 2600)
        ' The canvas is redrawn as the highlight ends, without it.
        Assert.Equal(1, ridisegni)
        Simile(Color.Red, Schermo().GetPixel(Punto(60, 60).X, Punto(60, 60).Y))
    End Sub

    <Fact>
    Sub Rilascio_PrimaODopoIlFrancobolloSotto()
        ' The album viewer drops stamps before the stamp under the pointer from its left half,
        ' after it from its right half, and only on a page.
        Dim esito = ""
        AddHandler Pic.DragPrima, Sub() esito = "prima"
        AddHandler Pic.DragDopo, Sub() esito = "dopo"
        Pic.ImpostaSelezione(New List(Of Rectangle) From {New Rectangle(20, 20, 100, 80)})
        For Each caso In {(0, 40, DragDropEffects.None, "dopo"), (1, 40, DragDropEffects.Move, "prima"), (1, 100, DragDropEffects.Move, "dopo")}
            Pic.paginaCorrente = caso.Item1
            Dim p = Pic.PointToScreen(Punto(caso.Item2, 60))
            Dim e As New DragEventArgs(New DataObject("x"), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.None)
            Evento("OnDragOver", e)
            Assert.Equal(caso.Item3, e.Effect)
            If caso.Item1 = 0 Then Continue For
            Dim s = Schermo()
            ' The drop marker stands on that side of the stamp.
            Dim lato = Punto(If(caso.Item4 = "prima", 20, 120), 60)
            Simile(Color.Blue, s.GetPixel(lato.X, lato.Y))
            Evento("OnDragDrop", e)
            Assert.Equal(caso.Item4, esito)
        Next
    End Sub
End Class
