Imports GarraTix
Imports GarraTix.Mod1

' The album viewer's jobs (UcRaccoglitoreVisualizzatore, as FrmMain's "Elenco raccoglitori" holds it)
' on an album of 10 pages 200 x 280 mm with stamps placed here.
<Collection("Program")>
Public Class AlbumViewerTests
    Implements IDisposable

    ''' <summary>
    ''' ID of the album the constructor inserts, read back with max(ID). Posa and Pagina filter on
    ''' it, so every placement a test reads belongs to this album.
    ''' </summary>
    Private ReadOnly _album As Integer
    ''' <summary>
    ''' Photo IDs in insert order: red Aquila, green Leone, blue Torre, orange with no card. Tests
    ''' index them 0 to 3, and EsportaImmagini expects the same order back.
    ''' </summary>
    Private ReadOnly _foto As New List(Of Integer)
    ''' <summary>
    ''' Placement IDs. Index i places photo _foto(i), so _posa(0) is the red stamp at (900, 100) on
    ''' page 1.
    ''' </summary>
    Private ReadOnly _posa As New List(Of Integer)
    ''' <summary>
    ''' Windows the test disposes itself in Dispose, besides closing them.
    ''' </summary>
    Private ReadOnly _finestre As New List(Of Form)
    ' The windows open before the test (FrmInizio before the start: closing it ends the process) stay open.
    Private ReadOnly _aperte As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList

    ''' <summary>
    ''' xUnit builds a fresh instance for each test, so every test starts from a new album and four
    ''' new photos. Tests in the "Program" collection do not run in parallel.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
        ' 10 pages of 200 x 280 mm, 4 rows a page, 10 mm margins and a 5 mm row margin, a dark
        ' blue cover and a white inside. The tests' pixel numbers use 3.75 px per mm (10 mm = 37.5
        ' px), so a page is 750 px wide and page 1 fills x 750 to 1500 of its spread.
        Dbl.ExecuteCmd("Insert into Raccoglitori (Raccoglitore,Pagine,PaginaRighe,Base,Altezza,margineTop,margineLeft,margineRight,margineBottom,margineRiga," &
                       "CopertinaSfondoColore,InternoSfondoColore,StampaTitolo,ReportGraficiVisibile,ReportElencoVisibile,OrdinamentoComeRaccoglitore,Utente,IsModello) " &
                       "values ('Regno',10,4,200,280,10,10,10,10,5," & Color.DarkBlue.ToArgb & "," & Color.White.ToArgb & ",-1,-1,-1,-1,'Mario',0)")
        ' ExecuteCmd with True returns the scalar. max(ID) is the row just inserted because
        ' nothing else writes in between.
        _album = Dbl.ExecuteCmd("Select max(ID) from Raccoglitori", True)
        ' Three stamps on page 1 (the right half of the first inner spread), the third not owned,
        ' and one photo with no card on page 2.
        _foto.Add(Foto(Scheda("Aquila", 1901), Color.Red))
        ' The cards are 30 x 40 mm, so each stamp covers 112.5 x 150 px. The stamp at (1100, 100)
        ' spans x 1100 to 1212 and y 100 to 250.
        _foto.Add(Foto(Scheda("Leone", 1910), Color.Green))
        _foto.Add(Foto(Scheda("Torre", 1920), Color.Blue))
        ' IdIntestazione 0 becomes null in Foto, giving a photo with no card. The CSV and the
        ' "unknown" selection look for it.
        _foto.Add(Foto(0, Color.Orange))
        ' Stamps sit 200 px apart on page 1. Clicks at (950, 150), (1150, 150) and (1350, 150)
        ' each land inside one of them.
        _posa.Add(Posa(_foto(0), 1, 900, 100, "Usato", True))
        _posa.Add(Posa(_foto(1), 1, 1100, 100, "Nuovo linguellato", True))
        _posa.Add(Posa(_foto(2), 1, 1300, 100, "Nuovo con gomma integra", False))
        ' An empty state string; only this placement is on page 2.
        _posa.Add(Posa(_foto(3), 2, 100, 300, "", True))
    End Sub

    ''' <summary>
    ''' Runs after each test, while FrmMain and the windows open before the test stay alive for the
    ''' next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The hover timer's last look runs before the window closes.
        Attendi(200)
        ' FrmMain is left open because Elenco reuses its default instance. Except(_aperte) spares
        ' windows that existed when the instance was built.
        For Each f In Application.OpenForms.Cast(Of Form).Except(_aperte).Where(Function(x) TypeOf x IsNot FrmMain).ToList
            f.Close()
        Next
        ' Windows left to the finalizer take Mono down (a tool strip's text box measured after its font).
        For Each f In _finestre
            ' Close does not dispose windows shown with Show, so the list and dialog windows are
            ' released here explicitly.
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Inserts a card worth 5 'c', 30 x 40, plus an Unificato catalogue number of anno - 1800. For
    ''' 1901 that gives "101", the CSV's last column.
    ''' </summary>
    Private Shared Function Scheda(titolo As String, anno As Integer) As Integer
        ' FixSql wraps the title for SQL, so it goes in without extra quotes.
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,EmissioneAnno,Valore,Valuta,Base,Altezza,Utente,Cancellazione) values (" & Dbl.FixSql(titolo) & "," & anno & ",5,'c',30,40,'Mario',0)")
        Dim id As Integer = Dbl.ExecuteCmd("Select max(ID) from Intestazioni", True)
        Dbl.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Cancellazione) values (" & id & ",'Unificato','" & anno - 1800 & "',0)")
        Return id
    End Function

    ''' <summary>A photo as the laboratory saves it: row, 300 and 72 dpi files.</summary>
    Private Shared Function Foto(idIntestazione As Integer, colore As Color) As Integer
        ' The photo is marked main (-1) at 300 x 300 dpi and timestamped with now(). A card ID of
        ' 0 is written as null, not 0.
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,DpiH,DataAcquisizione,Utente,Cancellazione) values (" &
                       If(idIntestazione = 0, "null", idIntestazione.ToString) & ",-1,300,300,now(),'Mario',0)")
        Dim id As Integer = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        ' A 300 x 400 image filled with one colour, so a pixel anywhere inside a drawn stamp tells
        ' which photo it shows.
        Using bmp As New Bitmap(300, 400), ms As New MemoryStream
            Using g = Graphics.FromImage(bmp)
                g.Clear(colore)
            End Using
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            ' SalvaFoto receives the JPEG bytes and the photo ID as the file name. The Qualità
            ' test overwrites the 300 dpi file under that same name.
            EventiGestione.SalvaFoto(idIntestazione, PercorsoImmagini, ms.ToArray, id.ToString, True)
        End Using
        Return id
    End Function

    ''' <summary>
    ''' Goes through the program's own insert for placements. Posseduto travels as the text "True"
    ''' or "False", and the empty string fills the title parameter.
    ''' </summary>
    Private Function Posa(idFoto As Integer, pagina As Integer, x As Integer, y As Integer, stato As String, posseduto As Boolean) As Integer
        Dbl.ArchivioBasiFotoRaccoglitoriINS(idFoto, _album, pagina, stato, posseduto.ToString, "", x, y)
        Return Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFotoRaccoglitori", True)
    End Function

    ''' <summary>The album list from FrmMain's menu.</summary>
    Private Function Elenco() As UcRaccoglitoreVisualizzatore
        ' The default instance, shown before its menu item is clicked so the list window opens as
        ' it would for a user.
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        main.MnuRaccoglitoriElenco.PerformClick()
        ' First assumes no earlier list window is still open; Dispose closes them after each test.
        Dim f = Application.OpenForms.OfType(Of FrmRaccoglitoriElenco).First
        _finestre.Add(f)
        Return f.UcRV
    End Function

    ''' <summary>The album open in its tab of the list, as a double click opens it.</summary>
    Private Function Apri() As UcRaccoglitoreVisualizzatore
        Dim uc = Elenco()
        ' Loads the album as a double click would. DoEvents then lets queued layout and painting
        ' run before the test reads pixels.
        uc.ImpostaRaccoglitore(_album)
        Application.DoEvents()
        Return uc
    End Function

    Private Shared Sub Evento(c As Object, nome As String, e As EventArgs)
        ' Calls a protected On… method by reflection, raising the event without real input. The
        ' argument array carries just the event args.
        c.GetType.GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Waits while pumping messages every 10 ms, so timers and BeginInvoke calls on the UI thread
    ''' get to run. A plain Sleep would block them.
    ''' </summary>
    Private Shared Sub Attendi(ms As Integer)
        Dim fine = Now.AddMilliseconds(ms)
        Do While Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>The mouse on the spread's pixel (x, y), as the canvas's zoom, corner and scroll place it.</summary>
    Private Shared Function Mouse(uc As UcRaccoglitoreVisualizzatore, x As Integer, y As Integer, Optional tasto As MouseButtons = MouseButtons.None) As MouseEventArgs
        ' Reverses the canvas's mapping from spread pixel to control point: add the current
        ' level's corner, scale by zoom, then shift by the (negative) scroll position. At zoom 1,
        ' with no corner and no scroll, (950, 150) stays (950, 150).
        Dim l = uc.Pp.Pic.GetLivelloCorrente
        ' Clicks carry a count of 1 and a plain move a count of 0, as real mouse events do.
        Return New MouseEventArgs(tasto, If(tasto = MouseButtons.None, 0, 1), CInt((x + l.CornerLeft.X) * l.Zoom + uc.Pp.Pic.AutoScrollPosition.X), CInt((y + l.CornerLeft.Y) * l.Zoom + uc.Pp.Pic.AutoScrollPosition.Y), 0)
    End Function

    ''' <summary>The pointer rests on (x, y) until the hover timer has looked under it.</summary>
    Private Shared Sub Sopra(uc As UcRaccoglitoreVisualizzatore, x As Integer, y As Integer)
        ' Both the real cursor and a synthetic move are set, then 400 ms of pumping gives the
        ' hover timer time to fire and read what lies under the point.
        Cursor.Position = uc.Pp.Pic.PointToScreen(Mouse(uc, x, y).Location)
        Attendi(100)
        Evento(uc.Pp.Pic, "OnMouseMove", Mouse(uc, x, y))
        Attendi(400)
    End Sub

    Private Shared Sub Clic(uc As UcRaccoglitoreVisualizzatore, x As Integer, y As Integer, Optional ctrl As Boolean = False)
        ' Ctrl is pressed first so the canvas sees the modifier while the click is handled. The
        ' key up always releases ControlKey, leaving no modifier held for the next click.
        Evento(uc.Pp.Pic, "OnKeyDown", New KeyEventArgs(If(ctrl, Keys.ControlKey Or Keys.Control, Keys.None)))
        Evento(uc.Pp.Pic, "OnMouseDown", Mouse(uc, x, y, MouseButtons.Left))
        Evento(uc.Pp.Pic, "OnMouseUp", Mouse(uc, x, y, MouseButtons.Left))
        Evento(uc.Pp.Pic, "OnKeyUp", New KeyEventArgs(Keys.ControlKey))
    End Sub

    Private Shared Function Selezionati(uc As UcRaccoglitoreVisualizzatore) As Integer()
        ' The private _Avanzate field is read late bound, and its Selezionati list is projected to
        ' placement IDs.
        Dim a = uc.GetType.GetField("_Avanzate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(uc)
        ' Sorted, so the asserts do not depend on the order in which stamps were picked.
        Return CType(a.Selezionati, List(Of record)).Select(Function(r) r.IdArchivioBasiFotoRaccoglitore).OrderBy(Function(i) i).ToArray
    End Function

    Private Shared Function Riga(id As Integer) As DataRow
        ' Rows(0) throws if the placement was deleted. Rimuovi therefore checks removal through
        ' Pagina, not Riga.
        Return Dbl.ExecuteDa("Select * from ArchivioBasiFotoRaccoglitori where ID = " & id).Rows(0)
    End Function

    Private Shared Function Pixel(uc As UcRaccoglitoreVisualizzatore, x As Integer, y As Integer) As Color
        ' Reads the canvas's rendered bitmap in spread pixels, the same space Mouse maps from.
        Return uc.Pp.Pic.ImgCorrente.GetPixel(x, y)
    End Function

    ''' <summary>The item chosen from the stamp menu, opened as a right click opens it.</summary>
    Private Shared Sub Menu(uc As UcRaccoglitoreVisualizzatore, voce As ToolStripItem)
        ' Opening the menu first lets its opening code run. StatoEProprietà depends on this, since
        ' the captions of the state and ownership items are filled in there.
        uc.Cms.Show(uc.Pp, 10, 10)
        voce.PerformClick()
        uc.Cms.Close()
    End Sub

    ''' <summary>Answers a file dialog (Mono's) with the given path.</summary>
    Private Shared Function Scegli(d As FileDialog, percorso As String) As Action(Of Form)
        Return Sub(f)
                   ' Reads the dialog's private fields by name from the FileDialog base class.
                   ' These names belong to the Mono implementation.
                   Dim campo = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                   CType(campo("fileNameComboBox"), ComboBox).Text = percorso
                   ' Pressing the open/save button accepts the typed path and closes the dialog.
                   CType(campo("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Private Function Pagina(n As Integer) As DataRow()
        ' Ordered by ID, so originals come before copies and copies follow in the order they were
        ' pasted.
        Return Dbl.ExecuteDa("Select * from ArchivioBasiFotoRaccoglitori where IdRaccoglitore = " & _album & " and Pagina = " & n & " order by ID").Select
    End Function

    ''' <summary>The dark pixels of a part of the spread (text, frames).</summary>
    Private Shared Function Scuri(uc As UcRaccoglitoreVisualizzatore, r As Rectangle) As Integer
        ' Counts pixels darker than half brightness in r, with Right and Bottom excluded. On a
        ' white page this is 0 until frames or text are drawn.
        Dim n As Integer
        For x = r.Left To r.Right - 1
            For y = r.Top To r.Bottom - 1
                If uc.Pp.Pic.ImgCorrente.GetPixel(x, y).GetBrightness < 0.5 Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub Naviga()
        ' Opens on the cover, so the label shows only the total.
        Dim uc = Apri()
        ' Pages 0 to 10 are 11 pages; page 0 is the chart page left of page 1.
        Assert.Equal("11 pagine", uc.LblPosizione.Text)
        uc.BtnNext.PerformClick()
        Assert.Equal("0-1 di 11 pagine", uc.LblPosizione.Text)
        ' The images of spread 0-1, one per stamp on page 1, captured before leaving it.
        Dim foto = CType(GetType(UcRaccoglitoreVisualizzatore).GetField("_immagini", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(uc), List(Of Image)).ToArray
        uc.BtnLast.PerformClick()
        Assert.Equal("10-11 di 11 pagine", uc.LblPosizione.Text)
        ' The photos of the spread left are released.
        Assert.Equal(3, foto.Length)
        ' A disposed GDI+ image throws ArgumentException when a property such as Width is read,
        ' which shows the images were released on the page change.
        Assert.Throws(Of ArgumentException)(Function() foto(0).Width)
        uc.TxtPagine.Text = "5"
        ' Enter jumps to the spread holding the typed page: 5 gives 4-5.
        Evento(uc.TxtPagine.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("4-5 di 11 pagine", uc.LblPosizione.Text)
        Dim messaggio As String = Nothing
        Using Dialoghi(Sub(f)
                           messaggio = TestoMessaggio(f)
                           f.Close()
                       End Sub)
            ' Page 30 is out of range. The message is shown and the position stays at 4-5, as the
            ' later BtnPrevious result (2-3) confirms.
            uc.TxtPagine.Text = "30"
            Evento(uc.TxtPagine.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        End Using
        Assert.Equal("Pagina inesistente!", messaggio)
        uc.BtnPrevious.PerformClick()
        Assert.Equal("2-3 di 11 pagine", uc.LblPosizione.Text)
    End Sub

    <Fact>
    Public Sub Disegna()
        ' Each drawing check below reads pixels, so it depends on the 3.75 px per mm scale.
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' The chart page on the left, page 1 on the right: owned in colour, not owned in grey.
        Assert.Equal(Color.LightGray.ToArgb, Pixel(uc, 100, 282).ToArgb)
        ' (950, 170) falls on the owned red stamp and (1350, 170) on the unowned blue one. Blue
        ' converted to grey gives a dark pixel whose R and B are nearly equal.
        Dim rosso = Pixel(uc, 950, 170), grigio = Pixel(uc, 1350, 170)
        Assert.True(rosso.R > 200 AndAlso rosso.G < 50, rosso.ToString)
        Assert.True(grigio.R < 60 AndAlso Math.Abs(CInt(grigio.R) - grigio.B) < 10, grigio.ToString)
        ' Frames and titles under the stamps.
        Assert.Equal(0, Scuri(uc, New Rectangle(880, 250, 150, 60)))
        ' Each toggle repaints, and the dark pixel count grows with every layer switched on.
        uc.Pp.BtnCorniciOnOff.PerformClick()
        Dim cornici = Scuri(uc, New Rectangle(880, 250, 150, 60))
        Assert.True(cornici > 100)
        uc.Pp.BtnTitoliOnOff.PerformClick()
        Assert.True(Scuri(uc, New Rectangle(880, 250, 150, 60)) > cornici)
        ' The last spread: page 10 and the list page, its header row grey.
        uc.BtnLast.PerformClick()
        ' The list page's header row on the right half of the last spread.
        Assert.Equal(Color.LightGray.ToArgb, Pixel(uc, 1100, 45).ToArgb)
        ' The chart: with the photo with no card not owned, two of the four entries are owned, and
        ' the pie's upper left quarter has the colour of those not owned (the chart has a margin of
        ' 38 x 27).
        Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set Posseduto = 0 where ID = " & _posa(3))
        ' The chart bitmap is built straight from the database, with no viewer involved.
        Using grafico As Bitmap = RptGDIElencoFrancobolli.GetImgReportGraph(_album)
            Assert.Equal(Color.LightBlue.ToArgb, grafico.GetPixel(38 + 114, 27 + 122).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub Qualità()
        Using bmp As New Bitmap(300, 400)
            ' Replaces the red 300 dpi picture with yellow while the 72 dpi file stays red. The
            ' colour then shows which file the viewer drew from.
            Graphics.FromImage(bmp).Clear(Color.Yellow)
            bmp.Save(PercorsoBase & "Immagini/300/" & _foto(0) & ".jpg", Imaging.ImageFormat.Jpeg)
        End Using
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' High quality draws from the 300 dpi file, so the first stamp turns yellow. Standard goes
        ' back to the red picture.
        uc.MnuQualitàAlta.PerformClick()
        Dim giallo = Pixel(uc, 950, 170)
        Assert.True(giallo.R > 200 AndAlso giallo.G > 200, giallo.ToString)
        uc.MnuQualitàStandard.PerformClick()
        Assert.True(Pixel(uc, 950, 170).G < 50)
    End Sub

    <Fact>
    Public Sub TitoloSotto()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Hovering the second stamp puts its card title in the tooltip and makes its page current.
        Sopra(uc, 1150, 150)
        Assert.Equal("Leone", uc.Tlt.GetToolTip(uc.Pp.Pic))
        Assert.Equal(1, uc.PaginaCorrente)
        ' x 300 lies in the left half (0 to 750) of spread 0-1, so the current page becomes 0.
        Sopra(uc, 300, 150)
        Assert.Equal(0, uc.PaginaCorrente)
    End Sub

    <Fact>
    Public Sub Seleziona()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' A plain click replaces the selection, and a Ctrl click toggles one stamp in or out.
        Clic(uc, 950, 150)
        Assert.Equal({_posa(0)}, Selezionati(uc))
        Clic(uc, 1150, 150, True)
        Assert.Equal({_posa(0), _posa(1)}, Selezionati(uc))
        Clic(uc, 950, 150, True)
        Assert.Equal({_posa(1)}, Selezionati(uc))
        ' A band from the empty corner over the second and third stamps.
        Evento(uc.Pp.Pic, "OnMouseDown", Mouse(uc, 1450, 400, MouseButtons.Left))
        Evento(uc.Pp.Pic, "OnMouseMove", Mouse(uc, 1120, 200, MouseButtons.Left))
        Evento(uc.Pp.Pic, "OnMouseUp", Mouse(uc, 1120, 200, MouseButtons.Left))
        Assert.Equal({_posa(1), _posa(2)}, Selezionati(uc))
        ' Clearing and selecting all act on the current spread: page 0 has nothing, so page 1's
        ' three stamps are selected.
        uc.MnuCancellaSelezione.PerformClick()
        Assert.Empty(Selezionati(uc))
        uc.MnuSelezionaTutto.PerformClick()
        Assert.Equal({_posa(0), _posa(1), _posa(2)}, Selezionati(uc))
        uc.BtnNext.PerformClick()
        ' On spread 2-3, only the photo with no card counts as unknown.
        uc.MnuSelezionaSconosciuti.PerformClick()
        Assert.Equal({_posa(3)}, Selezionati(uc))
    End Sub

    <Fact>
    Public Sub Sposta()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' The stamp is selected first, then pressed and released at the new point.
        Clic(uc, 950, 150)
        Evento(uc.Pp.Pic, "OnMouseDown", Mouse(uc, 950, 150, MouseButtons.Left))
        ' Dropped with its centre on the left page.
        Evento(uc.Pp.Pic, "OnMouseUp", Mouse(uc, 300, 600, MouseButtons.Left))
        Dim r = Riga(_posa(0))
        Assert.Equal(0, CInt(r("Pagina")))
        ' The ranges bracket the centre drop: 300 - 112.5 / 2 = 243.75 and 600 - 150 / 2 = 525.
        Assert.InRange(CInt(r("OffX")), 240, 250)
        Assert.InRange(CInt(r("OffY")), 520, 530)
    End Sub
    <Fact>
    Public Sub CopiaEIncollaClassico()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Copy, then hover over the empty page 3 on the next spread to choose where the paste
        ' goes.
        Clic(uc, 950, 150)
        Menu(uc, uc.MnuCopia)
        uc.BtnNext.PerformClick()
        Sopra(uc, 1000, 600)
        Menu(uc, uc.MnuIncollaClassico)
        ' A copy on the clicked row, halfway between the page's margins.
        Dim r = Pagina(3).Single
        ' Only a new placement of the same photo goes to page 3.
        Assert.Equal({_foto(0), 1069, 449}, {CInt(r("IdArchivioBasiFoto")), CInt(r("OffX")), CInt(r("OffY"))})
        ' The original stays where it was, since a copy leaves it untouched.
        Assert.Equal(1, CInt(Riga(_posa(0))("Pagina")))
    End Sub

    <Fact>
    Public Sub CopiaPiùVolteEIncollaDopo()
        ' The count window is a default instance: a new one, so that no earlier test has seen it.
        GarraTix.My.MyProject.Forms.FrmCopiaPiuVolte = Nothing
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' The count window is answered with 2, so the buffer holds two copies of the second stamp.
        Clic(uc, 1150, 150)
        Using Dialoghi(Sub(f)
                           CType(f, FrmCopiaPiuVolte).TxtValore.Text = "2"
                           CType(f, FrmCopiaPiuVolte).BtnCopia.PerformClick()
                       End Sub)
            Menu(uc, uc.MnuCopiaPiùVolte)
        End Using
        ' Selecting and hovering the first stamp makes it the anchor for "paste after".
        Clic(uc, 950, 150)
        Sopra(uc, 950, 150)
        Menu(uc, uc.MnuIncollaDopo)
        ' Two copies fanned out after the first stamp, where there is no room for them.
        Dim r = Pagina(1).Where(Function(x) x("IdArchivioBasiFoto") = _foto(1)).Select(Function(x) x("OffX") & "," & x("OffY"))
        Assert.Equal({"1100,100", "1022,100", "1048,100"}, r)
    End Sub

    <Fact>
    Public Sub TagliaEIncollaInPosizione()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Cut the unowned third stamp, then paste it on page 3 of the next spread.
        Clic(uc, 1350, 150)
        Menu(uc, uc.MnuTaglia)
        uc.BtnNext.PerformClick()
        Sopra(uc, 1000, 600)
        Menu(uc, uc.MnuIncollaInPosizione)
        Dim r = Riga(_posa(2))
        ' A cut and paste in place moves the same placement row: only Pagina changes, and the
        ' offsets stay 1300 and 100.
        Assert.Equal({3, 1300, 100}, {CInt(r("Pagina")), CInt(r("OffX")), CInt(r("OffY"))})
    End Sub

    <Fact>
    Public Sub IncollaPrimaEDalLaboratorio()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 1150, 150)
        Menu(uc, uc.MnuCopia)
        ' "Paste before" anchors on the hovered stamp itself; the new row is the last of that
        ' photo.
        Sopra(uc, 1150, 150)
        Menu(uc, uc.MnuIncollaPrima)
        Dim r = Pagina(1).Where(Function(x) x("IdArchivioBasiFoto") = _foto(1)).Last
        Assert.Equal({978, 100}, {CInt(r("OffX")), CInt(r("OffY"))})
        ' The laboratory's selection, as TagliaL puts it in the buffer, dropped on the right half of the third stamp.
        Dim l = Dbl.GetArchivioBasiFotoByID(_foto(3)).Rows(0)
        ' Adds one row to the shared buffer the viewer reads when dropping from the laboratory.
        ' The values come from the photo with no card, and its 72 dpi image is loaded from disk.
        Dbl.DtFrancobolliTagliati.Rows.Add(l("ID"), Nothing, Nothing, 0, "", l("Base"), l("Altezza"), "Non specificato", l("DpiH"), l("DpiW"), True, Nothing, True,
                                           l("DataAcquisizione"), "", l("Rapporto"), LeggiFoto(PercorsoImmagini72 & _foto(3)), l("Utente"), l("UltimaModifica"))
        Dim m = Mouse(uc, 1390, 150)
        Dim schermo = uc.Pp.Pic.PointToScreen(m.Location)
        ' Two drag-over events one pixel apart, each followed by a wait, so the canvas sees the
        ' pointer moving and its timers can run before the drop.
        For i = 1 To 2
            Evento(uc.Pp.Pic, "OnDragOver", New DragEventArgs(New DataObject(""), 0, schermo.X + i, schermo.Y, DragDropEffects.Move, DragDropEffects.None))
            Attendi(400)
        Next
        ' The DataObject is empty; the dropped stamp is taken from the buffer filled above.
        Evento(uc.Pp.Pic, "OnDragDrop", New DragEventArgs(New DataObject(""), 0, schermo.X, schermo.Y, DragDropEffects.Move, DragDropEffects.Move))
        Dim d = Pagina(1).Where(Function(x) x("IdArchivioBasiFoto") = _foto(3)).Single
        Assert.Equal({1422, 100}, {CInt(d("OffX")), CInt(d("OffY"))})
    End Sub

    <Fact>
    Public Sub Rimuovi()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 950, 150)
        Dim testi As New List(Of String)
        ' The confirmation is answered Yes, and its text is kept to check the wording.
        Using Dialoghi(Risposta(DialogResult.Yes, testi))
            Menu(uc, uc.MnuRimuovi)
        End Using
        Assert.Equal("I francobolli selezionati saranno rimossi dal raccoglitore. Confermate l'operazione ?", testi.Single)
        ' The first stamp's placement is deleted. The two others remain in ID order.
        Assert.Equal({_posa(1), _posa(2)}, Pagina(1).Select(Function(r) CInt(r("ID"))))
        ' Its area is repainted with the white inside background.
        Assert.Equal(Color.White.ToArgb, Pixel(uc, 950, 170).ToArgb)
    End Sub

    <Fact>
    Public Sub StatoEProprietà()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Click plus Ctrl click selects the first and third stamps, and each menu command then
        ' applies to both.
        Clic(uc, 950, 150)
        Clic(uc, 1350, 150, True)
        Menu(uc, uc.MnuNuovoLinguellato)
        Clic(uc, 950, 150)
        Clic(uc, 1350, 150, True)
        Menu(uc, uc.MnuNonPosseduto)
        ' The selection is rebuilt because the menu commands may clear it. The menu captions then
        ' show the state the two stamps share.
        Clic(uc, 950, 150)
        Clic(uc, 1350, 150, True)
        uc.Cms.Show(uc.Pp, 10, 10)
        Assert.Equal("Stato d'uso (Nuovo linguellato)", uc.MnuStatoUso.Text)
        Assert.Equal("Proprietà (Non posseduto)", uc.MnuProprietà.Text)
        uc.Cms.Close()
        For Each id In {_posa(0), _posa(2)}
            Assert.Equal("Nuovo linguellato", Riga(id)("StatoUso"))
            Assert.False(CBool(Riga(id)("Posseduto")))
        Next
    End Sub

    <Fact>
    Public Sub Tag()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 950, 150)
        Using Dialoghi(Sub(f)
                           ' The input window's first text box takes the tag, and its accept
                           ' button confirms it.
                           Dim t = f.Controls.OfType(Of TextBox).First
                           t.Text = "doppio"
                           f.AcceptButton.PerformClick()
                       End Sub)
            Menu(uc, uc.MnuTagImposta)
        End Using
        Assert.Equal("doppio", Riga(_posa(0))("Tag"))
    End Sub

    <Fact>
    Public Sub Titolo()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Titles are switched on so the title band under the first stamp can be measured before
        ' and after.
        uc.Pp.BtnTitoliOnOff.PerformClick()
        Dim prima = Scuri(uc, New Rectangle(900, 250, 113, 50))
        Clic(uc, 950, 150)
        Dim letto As String = Nothing
        Using Dialoghi(Sub(f)
                           Dim t = CType(f, FrmCambioTitolo)
                           ' The window opens with the card's title, "Aquila".
                           letto = t.TxtTitolo.Text
                           t.TxtTitolo.Text = "Aquila sabauda"
                           t.BtnOk.PerformClick()
                       End Sub)
            Menu(uc, uc.MnuModificaTitolo)
        End Using
        Assert.Equal("Aquila", letto)
        ' The new title is stored on the placement row, not on the card.
        Assert.Equal("Aquila sabauda", Riga(_posa(0))("Titolo"))
        ' The longer title draws more dark pixels in the same band.
        Assert.True(Scuri(uc, New Rectangle(900, 250, 113, 50)) > prima)
        ' With nothing selected, hovering shows the placement's new title in the tooltip.
        uc.MnuCancellaSelezione.PerformClick()
        Sopra(uc, 950, 150)
        Assert.Equal("Aquila sabauda", uc.Tlt.GetToolTip(uc.Pp.Pic))
    End Sub

    <Fact>
    Public Sub ApriScheda()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 1150, 150)
        Dim titolo As String = Nothing
        Using Dialoghi(Sub(f)
                           ' The card window opens on the selected stamp's card, "Leone" for the
                           ' second stamp.
                           titolo = CType(f, FrmScheda).TxtTitolo.Text
                           f.Close()
                       End Sub)
            Menu(uc, uc.MnuApriScheda)
        End Using
        Assert.Equal("Leone", titolo)
    End Sub

    <Fact>
    Public Sub ModificaImmagine()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 1150, 150)
        Dim foto As String = Nothing
        Using Dialoghi(Sub(f)
                           ' Only the type of the opened window is checked. It goes to _finestre
                           ' to be disposed.
                           foto = f.GetType.Name
                           _finestre.Add(f)
                           f.Close()
                       End Sub)
            Menu(uc, uc.BtnModifica)
        End Using
        Assert.Equal("FrmFoto", foto)
    End Sub

    <Fact>
    Public Sub CambiaImmagine()
        ' A second, purple photo for the first stamp's card, which the chooser will list.
        Dim altra = Foto(CInt(Dbl.ExecuteCmd("Select IdIntestazione from ArchivioBasiFoto where ID = " & _foto(0), True)), Color.Purple)
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 950, 150)
        Using Dialoghi(Sub(f)
                           Dim v = f.Controls.OfType(Of Visualizzatore).Single
                           ' Selects exactly the item keyed by the new photo's ID and deselects
                           ' all others.
                           For Each i As ListViewItem In v.Lst.Items
                               i.Selected = i.Name = altra.ToString
                           Next
                       End Sub)
            Menu(uc, uc.MnuCambiaImmagine)
        End Using
        Assert.Equal(altra, CInt(Riga(_posa(0))("IdArchivioBasiFoto")))
        Dim viola = Pixel(uc, 950, 170)
        ' Purple is about (128, 0, 128), hence R > 80 and G < 50 once the stamp is repainted.
        Assert.True(viola.R > 80 AndAlso viola.G < 50, viola.ToString)
    End Sub

    <Fact>
    Public Sub XRay()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Clic(uc, 950, 150)
        ' Two stamps selected give the X-ray window two sources.
        Clic(uc, 1150, 150, True)
        Dim sorgenti As Integer
        Using Dialoghi(Sub(f)
                           sorgenti = CType(f, FrmXRayC).BsSorgenti.Count
                           _finestre.Add(f)
                           f.Close()
                       End Sub)
            Menu(uc, uc.MnuXrayMisto)
        End Using
        Assert.Equal(2, sorgenti)
    End Sub

    <Fact>
    Public Sub Sfondo()
        Dim sfondo = Path.Combine(PercorsoBase, "sfondo.png")
        ' A 200 x 280 khaki image, the page's size in mm, used as a background.
        Using bmp As New Bitmap(200, 280)
            Graphics.FromImage(bmp).Clear(Color.Khaki)
            bmp.Save(sfondo, Imaging.ImageFormat.Png)
        End Using
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Spread 2-3: x 300 hovers page 2.
        uc.BtnNext.PerformClick()
        Sopra(uc, 300, 800)
        ' The file dialog is answered with the khaki image's path.
        Using Dialoghi(Scegli(uc.Ofd, sfondo))
            Menu(uc, uc.MnuSfondoApri)
        End Using
        ' The background is copied as <album>_<page>.png under Grandi/Interno.
        Assert.True(File.Exists(PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_2.png"))
        Assert.Equal(Color.Khaki.ToArgb, Pixel(uc, 300, 800).ToArgb)
        Menu(uc, uc.MnuSfondoRimuovi)
        Assert.False(File.Exists(PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_2.png"))
        Assert.Equal(Color.White.ToArgb, Pixel(uc, 300, 800).ToArgb)
        ' Page 1's background goes, page 10's stays.
        File.Copy(sfondo, PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_1.png")
        File.Copy(sfondo, PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_10.png")
        uc.BtnPrevious.PerformClick()
        ' x 1300 is the right half of spread 0-1, which is page 1.
        Sopra(uc, 1300, 800)
        Menu(uc, uc.MnuSfondoRimuovi)
        Assert.False(File.Exists(PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_1.png"))
        Assert.True(File.Exists(PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_10.png"))
        ' The cover: the right half of the first spread.
        uc.BtnFirst.PerformClick()
        Sopra(uc, 1100, 500)
        ' On the first spread the right half is the cover, which is page -1.
        Assert.Equal(-1, uc.PaginaCorrente)
        Using Dialoghi(Scegli(uc.Ofd, sfondo))
            Menu(uc, uc.MnuSfondoApri)
        End Using
        Assert.True(File.Exists(PercorsoRaccoglitori & "/Grandi/Copertina/" & _album & ".jpg"))
        Dim cachi = Pixel(uc, 1100, 500)
        ' The cover is saved as JPEG, so its colour is compared with a tolerance.
        Assert.True(Math.Abs(CInt(cachi.R) - Color.Khaki.R) < 10 AndAlso Math.Abs(CInt(cachi.B) - Color.Khaki.B) < 10, cachi.ToString)
    End Sub

    <Fact>
    Public Sub Allinea()
        ' The second stamp is moved down first, so aligning has something to change.
        Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffY = 160 where ID = " & _posa(1))
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Hovering a blank spot on page 1 makes it the current page for the alignment commands.
        Sopra(uc, 1000, 600)
        uc.MnuSelezionaTutto.PerformClick()
        uc.Pp.MnuAllinea1.PerformClick()
        Assert.Equal({100, 100, 100}, Pagina(1).Select(Function(r) CInt(r("OffY"))))
        ' Spaced between the page's margins (10 mm, 37.5 px).
        uc.Pp.MnuAllinea7.PerformClick()
        ' 788 = 750 + 37.5 rounded up, 1350 = 1500 - 37.5 - 112.5, and 1069 is centred: 1125 -
        ' 56.25 = 1068.75.
        Assert.Equal({788, 1069, 1350}, Pagina(1).Select(Function(r) CInt(r("OffX"))))
        ' (1075, 170) now falls on the moved green stamp, which shows the canvas was repainted.
        Assert.True(Pixel(uc, 1075, 170).G > 100)
        ' The group moved to the page's left margin keeps its spacing.
        uc.Pp.MnuAllinea11.PerformClick()
        Dim x = Pagina(1).Select(Function(r) CInt(r("OffX"))).ToArray
        ' The 281 px gaps from the spacing step (1069 - 788 and 1350 - 1069) are kept.
        Assert.Equal({281, 281}, {x(1) - x(0), x(2) - x(1)})
        Assert.InRange(x(0), 760, 780)
    End Sub

    <Fact>
    Public Sub Disponi()
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        ' Each call answers the layout window with a number of stamps per row.
        Dim disponi = Sub(quanti As String)
                          Using Dialoghi(Sub(f)
                                             CType(f, FrmDisponi).TxtNumero.Text = quanti
                                             CType(f, FrmDisponi).BtnOk.PerformClick()
                                         End Sub)
                              uc.Pp.MnuAllinea9.PerformClick()
                          End Using
                      End Sub
        disponi("2")
        ' Two a row on rows of 65 mm under a 10 mm margin, each stamp on its row's bottom line.
        Assert.Equal({"788,131", "1350,131", "1069,375"}, Pagina(1).Select(Function(r) r("OffX") & "," & r("OffY")))
        Dim grigio = Pixel(uc, 1120, 450)
        ' (1120, 450) is inside the third, unowned stamp in its new place, so it is drawn grey.
        Assert.True(grigio.R < 60 AndAlso Math.Abs(CInt(grigio.R) - grigio.B) < 10, grigio.ToString)
        ' One a row: each centred.
        disponi("1")
        Assert.Equal({1069, 1069, 1069}, Pagina(1).Select(Function(r) CInt(r("OffX"))))
    End Sub

    <Fact>
    Public Sub ElencoSuPiùPagine()
        ' 41 rows on a page 1008 px high: the list holds 40 rows a page, so it takes two pages.
        Dbl.ExecuteCmd("Update Raccoglitori set Base = 250, Altezza = 300 where ID = " & _album)
        ' 37 more placements on page 3 bring the list to 41 entries.
        For i = 1 To 37
            Posa(_foto(1), 3, 100 + i, 100, "Usato", True)
        Next
        Dim uc = Apri()
        Dim testi As New List(Of String)
        ' Two OK answers are ready in case message boxes appear; an empty testi means none did.
        Using Dialoghi(Risposta(DialogResult.OK, testi), Risposta(DialogResult.OK, testi))
            uc.BtnLast.PerformClick()
            uc.BtnPrevious.PerformClick()
            Attendi(300)
        End Using
        Assert.Empty(testi)
        ' The list now takes two pages, so the total rises from 11 to 12.
        Assert.Equal("10-11 di 12 pagine", uc.LblPosizione.Text)
    End Sub

    <Fact>
    Public Sub CatalogoPdf()
        Dim pdf = Path.Combine(PercorsoBase, "Regno.pdf")
        Using bmp As New Bitmap(200, 280)
            Graphics.FromImage(bmp).Clear(Color.Khaki)
            ' A background only for page 2, to tell it apart from page 1 in the PDF.
            bmp.Save(PercorsoRaccoglitori & "/Grandi/Interno/" & _album & "_2.png", Imaging.ImageFormat.Png)
        End Using
        ' From the list, the album never opened.
        Dim uc = Elenco()
        ' Items are keyed by album ID. Only selecting the item is needed for the export.
        uc.Lst.Items(_album.ToString).Selected = True
        Using Dialoghi(Scegli(uc.Sfd, pdf))
            ' The catalogue is written, then opened with the desktop's program (xdg-open).
            uc.BtnEsportaPDF.PerformClick()
        End Using
        ' A page a half spread, the cover's left half left out: the cover, pages 0 to 10, the list.
        Dim png = Path.Combine(PercorsoBase, "pagina%d.png")
        ' mutool renders each PDF page to pagina<n>.png, numbered from 1, at 10 dpi.
        Process.Start(New ProcessStartInfo("mutool", "draw -r 10 -o """ & png & """ """ & pdf & """") With {.UseShellExecute = False}).WaitForExit()
        ' 13 = cover + pages 0 to 10 + the list page.
        Assert.Equal(13, Directory.GetFiles(PercorsoBase, "pagina*.png").Length)
        ' Page 2 (the fourth) on its background, page 1 on none.
        Using p4 As New Bitmap(png.Replace("%d", "4")), p3 As New Bitmap(png.Replace("%d", "3"))
            ' File 4 is page 2 (cover, 0, 1, 2). A pixel near its bottom centre shows the
            ' background, and file 3 (page 1) is white there.
            Assert.Equal(Color.Khaki.ToArgb, p4.GetPixel(p4.Width \ 2, p4.Height - 5).ToArgb)
            Assert.Equal(Color.White.ToArgb, p3.GetPixel(p3.Width \ 2, p3.Height - 5).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub RiepilogoCsv()
        Dim csv = Path.Combine(PercorsoBase, "Regno.csv")
        Dim uc = Apri()
        ' The first tab holds the album list, where the album is selected by its ID key.
        uc.Tbc.SelectedIndex = 0
        uc.Lst.Items(_album.ToString).Selected = True
        Dim testi As New List(Of String)
        ' The save dialog gets the path; the OK handler would catch an error message.
        Using Dialoghi(Scegli(uc.Sfd, csv), Risposta(DialogResult.OK, testi))
            uc.BtnEsportaCSV.PerformClick()
            Attendi(300)
        End Using
        ' Opened with the desktop's program, with no error to show.
        Assert.Empty(testi)
        ' The file is read in the system's default encoding so "Sì" compares as written.
        Dim righe = File.ReadAllLines(csv, Text.Encoding.Default)
        Assert.Equal("Pagina;Raccoglitore;Posizione;Valore;Valuta;Titolo;StatoUso;Posseduto Globale;Posseduto Locale;Quotazione (Euro);Anno;Numero (Unificato)", righe(0))
        ' One line per placement in page order. The unowned Torre shows No twice, the photo with
        ' no card is "Sconosciuto" with empty card fields, and 1901 gives catalogue number 101.
        Assert.Equal({"1;Regno;1;5;c;Aquila;Usato;Sì;Sì;;1901;101", "1;Regno;1;5;c;Leone;Nuovo linguellato;Sì;Sì;;1910;110",
                      "1;Regno;1;5;c;Torre;Nuovo con gomma integra;No;No;;1920;120", "2;Regno;2;;;Sconosciuto;;Sì;Sì;;;"}, righe.Skip(1))
    End Sub

    <Fact>
    Public Sub EsportaImmagini()
        Dim cartella = Path.Combine(PercorsoBase, "esportate")
        Directory.CreateDirectory(cartella)
        Dim uc = Apri()
        uc.BtnNext.PerformClick()
        Dim testi As New List(Of String)
        Dim esporta As FrmEsportaImmagini = Nothing
        Using Dialoghi(Sub(f)
                           ' Fills the export window, then queues its steps with BeginInvoke so
                           ' they run once the window is up. The link opens the folder browser,
                           ' which the second handler confirms; export and close follow.
                           esporta = CType(f, FrmEsportaImmagini)
                           esporta.Fbd.SelectedPath = cartella
                           esporta.TxtSuffisso.Text = "fb"
                           esporta.TxtNumerazione.Text = "001"
                           esporta.BeginInvoke(Sub()
                                                   Evento(esporta.LnkCartella, "OnClick", EventArgs.Empty)
                                                   esporta.BtnEsporta.PerformClick()
                                                   esporta.Close()
                                               End Sub)
                       End Sub,
                       Sub(f) CType(GetType(FolderBrowserDialog).GetField("okButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(esporta.Fbd), Button).PerformClick(),
                       Risposta(DialogResult.OK, testi))
            Menu(uc, uc.MnuImmaginiEsportaTutto)
        End Using
        Assert.Equal("Esportazione completata, sono state esportate n. 4 immagini", testi.Single)
        ' The 300 dpi photos in album order.
        Dim colori = {Color.Red, Color.Green, Color.Blue, Color.Orange}
        For i = 1 To 4
            ' Files are named suffix + numbering: fb001 to fb004, in album order from page 1 to
            ' page 2.
            Using b As New Bitmap(Path.Combine(cartella, "fb00" & i & ".jpg"))
                Dim c = b.GetPixel(150, 200)
                ' The 300 dpi JPEGs are compared by colour with a summed tolerance of 30 across
                ' the three channels.
                Assert.True(Math.Abs(CInt(c.R) - colori(i - 1).R) + Math.Abs(CInt(c.G) - colori(i - 1).G) + Math.Abs(CInt(c.B) - colori(i - 1).B) < 30, c.ToString)
            End Using
        Next
    End Sub
End Class
