Imports GarraTix
Imports GarraTix.Mod1

' Albums and templates: the list FrmRaccoglitoriElenco, the editor FrmRaccoglitore and the
' viewer UcRaccoglitoreVisualizzatore they hold, opened from FrmMain's menus on data made here.
<Collection("Program")>
Public Class AlbumTests
    Implements IDisposable

    ' The windows open before the test (FrmMain, FrmInizio: closing them ends or asks) stay open.
    Private ReadOnly _aperte As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Programma.Avvia runs before every
    ''' test. VB runs the _aperte initializer before this body, so the snapshot is taken before
    ''' Avvia. The Collection attribute puts this class in the "Program" collection, whose tests
    ''' xUnit runs one at a time, so they never share the forms or the database at once.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes every form opened since the snapshot except FrmMain, which stays open even when a
        ' test showed it. ToList copies the list first, because closing a form changes
        ' Application.OpenForms while the loop would still be reading it.
        For Each f In Application.OpenForms.Cast(Of Form).Except(_aperte).Where(Function(x) TypeOf x IsNot FrmMain).ToList
            f.Close()
        Next
    End Sub

    ''' <summary>An album (or template) as FrmRaccoglitore saves it: 2*Base x Altezza in a 1680x1050 spread.</summary>
    Private Shared Function Raccoglitore(nome As String, Optional pagine As Integer = 4, Optional base As Integer = 200, Optional altezza As Integer = 250,
                                        Optional modello As Boolean = False, Optional colore As Integer = -16776961) As Integer
        ' Fixed values: 4 rows a page, margins of 10, row margin 5, interior colour -1, user
        ' 'Mario'. Booleans are written as -1 and 0. FixSql is applied to the name only; every
        ' other value is a number put straight into the SQL.
        Dbl.ExecuteCmd("Insert into Raccoglitori (Raccoglitore,Pagine,PaginaRighe,Base,Altezza,margineTop,margineLeft,margineRight,margineBottom,margineRiga," &
                       "CopertinaSfondoColore,InternoSfondoColore,StampaTitolo,ReportGraficiVisibile,OrdinamentoComeRaccoglitore,ReportElencoVisibile,Utente,IsModello) values (" &
                       Dbl.FixSql(nome) & "," & pagine & ",4," & base & "," & altezza & ",10,10,10,10,5," & colore & ",-1,0,0,-1,0,'Mario'," & If(modello, "-1", "0") & ")")
        ' Reads back the new ID as max(ID). This is right only because nothing else inserts
        ' between the two commands. ExecuteCmd with True is used throughout to read one value,
        ' which VB converts to Integer here.
        Return Dbl.ExecuteCmd("Select max(ID) from Raccoglitori", True)
    End Function

    ''' <summary>A card with its photo (72 and 300 dpi files) placed in an album; returns the placement's ID.</summary>
    Private Shared Function Francobollo(album As Integer, titolo As String, pagina As Integer, offX As Integer, offY As Integer, colore As Color) As Integer
        ' The card is 30x40 mm. The photo row's Rapporto of 0.75 is that 30/40 ratio. Each Select
        ' max(ID) relies on the row inserted just before it.
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Base,Altezza,EmissioneAnno,Utente,Cancellazione) values (" & Dbl.FixSql(titolo) & ",30,40,1950,'Mario',0)")
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,DpiH,Rapporto,DataAcquisizione,Utente,Cancellazione) values ((Select max(ID) from Intestazioni),-1,300,300,0.75,now(),'Mario',0)")
        Dim foto As Integer = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        ' Writes the image files under the photo's ID. The viewer later reads them from there to
        ' draw the placement.
        EventiGestione.SalvaFoto(-1, PercorsoImmagini, Immagine(colore), foto.ToString, False)
        ' OffX and OffY are pixels of the 1680x1050 spread, not millimetres. The placement is
        ' marked used and owned (Posseduto -1).
        Dbl.ExecuteCmd("Insert into ArchivioBasiFotoRaccoglitori (IdArchivioBasiFoto,IdRaccoglitore,Pagina,StatoUso,Posseduto,OffX,OffY) values (" & foto & "," & album & "," & pagina & ",'Usato',-1," & offX & "," & offY & ")")
        Return Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFotoRaccoglitori", True)
    End Function

    Private Shared Function Immagine(colore As Color) As Byte()
        ' A 240x300 bitmap filled with one colour and saved as JPEG. JPEG compression shifts the
        ' colours slightly, so pixels read back are matched with Vicino rather than compared
        ' exactly.
        Using bmp As New Bitmap(240, 300), ms As New MemoryStream
            Using g = Graphics.FromImage(bmp)
                g.Clear(colore)
            End Using
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>The plain colour a JPEG pixel stands for.</summary>
    Private Shared Function Vicino(c As Color) As Color
        ' Picks the reference colour at the least Manhattan distance in RGB. CInt turns the
        ' subtraction into Integer, so a negative difference does not overflow Byte. Example: a
        ' JPEG red of (250,3,2) is 10 from Red, 260 from Yellow and 495 from Blue, so it gives
        ' Red. OrderBy is stable, so on a tie the colour listed first wins.
        Return {Color.Red, Color.Yellow, Color.Blue, Color.White, Color.Black}.OrderBy(Function(x) Math.Abs(CInt(x.R) - c.R) + Math.Abs(CInt(x.G) - c.G) + Math.Abs(CInt(x.B) - c.B)).First
    End Function

    Private Shared Function Elenco(Optional modelli As Boolean = False) As FrmRaccoglitoriElenco
        ' Uses FrmMain's default instance, the same one the program uses, and shows it so its menu
        ' items can be clicked.
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        If modelli Then main.MnuModelliElenco.PerformClick() Else main.MnuRaccoglitoriElenco.PerformClick()
        ' Lets the list form that the menu opened finish loading before it is looked up.
        Application.DoEvents()
        ' Single fails if no list of the requested kind is open, or if more than one is. One album
        ' list and one template list can be open together; IsModello tells them apart.
        Return Application.OpenForms.OfType(Of FrmRaccoglitoriElenco).Single(Function(f) f.UcRV.IsModello = modelli)
    End Function

    ''' <summary>Raises a control's event as the user's action does (the protected On... method).</summary>
    Private Shared Sub Evento(c As Object, metodo As String, e As EventArgs)
        ' Looks up the On... method whose single parameter is exactly the runtime type of e.
        ' OnMouseMove needs a MouseEventArgs, not a plain EventArgs. NonPublic with Instance finds
        ' the protected overrides inherited from the WinForms control. Invoking one runs the
        ' control's own handling and then its event handlers.
        c.GetType.GetMethod(metodo, Privato, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    Private Const Privato = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Answers Mono's open-file dialog with a file, as typing its name and pressing Open does.</summary>
    Private Shared Function ScegliFile(d As FileDialog, file As String) As Action(Of Form)
        Return Sub(f)
                   ' The action ignores the form it receives. It works on the dialog object d
                   ' given here. It puts the file name into the dialog's private combo box and
                   ' then runs the Open button's handler, so the dialog returns that file.
                   CType(GetType(FileDialog).GetField("fileNameComboBox", Privato).GetValue(d), ComboBox).Text = file
                   GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Privato).Invoke(d, {Nothing, EventArgs.Empty})
               End Sub
    End Function

    ''' <summary>Answers Mono's colour dialog with a colour and OK.</summary>
    Private Shared Function ScegliColore(d As ColorDialog, colore As Color) As Action(Of Form)
        Return Sub(f)
                   ' Sets the colour first, because the OK handler closes the dialog with whatever
                   ' colour it holds at that moment.
                   d.Color = colore
                   GetType(ColorDialog).GetMethod("OnClickOkButton", Privato).Invoke(d, {Nothing, EventArgs.Empty})
               End Sub
    End Function

    ''' <summary>Answers the next MessageBox with a button and keeps its text.</summary>
    Private Shared Function Risposta(bottone As DialogResult, Optional testi As List(Of String) = Nothing) As Action(Of Form)
        Return Sub(m)
                   ' The text is read before DialogResult is set, because setting DialogResult on
                   ' a modal box closes it.
                   If testi IsNot Nothing Then testi.Add(TestoMessaggio(m))
                   m.DialogResult = bottone
               End Sub
    End Function

    <Fact>
    Sub Visualizzatore_FinestraDallaLocalizzazioneETitoloAlPassaggio()
        ' Default size 200x250 mm, so the spread is 1680x1050 px: 4.2 px a mm over the 400 mm of
        ' two pages.
        Dim blu = Raccoglitore("Blu")
        ' A 30x40 mm stamp on page 1, the right half of the first spread (4.2 px a mm).
        Dim aquila = Francobollo(blu, "Aquila", 1, 1000, 300, Color.Red)
        ' The highlight asks the viewer to open at placement aquila of page 1.
        Dim f = GetFrmRaccoglitoreVisualizzatore("Blu", blu, New PictureBoxPlus.CHighLight(1, aquila))
        f.Show()
        Application.DoEvents()
        Dim uc = f.Controls.OfType(Of UcRaccoglitoreVisualizzatore).Single
        Assert.Equal("Raccoglitore Blu", f.Text)
        Assert.Equal(blu.ToString, f.Tag)
        Assert.Equal(2, uc.Bs.Position)
        ' The pointer rests on the stamp: the timer then names it.
        Dim lv = uc.Pp.Pic.GetLivelloCorrente
        ' 63 and 84 are half of 30x40 mm at 4.2 px a mm (126/2 and 168/2), so the point is the
        ' stamp's centre. The image point is moved by the page corner, scaled by Zoom, and then
        ' shifted by AutoScrollPosition, which is zero or negative when scrolled, to give control
        ' coordinates.
        Dim x = CInt((1000 + 63 + lv.CornerLeft.X) * lv.Zoom + uc.Pp.Pic.AutoScrollPosition.X)
        Dim y = CInt((300 + 84 + lv.CornerLeft.Y) * lv.Zoom + uc.Pp.Pic.AutoScrollPosition.Y)
        Evento(uc.Pp.Pic, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        ' The name appears only when a timer ticks after the pointer rests. DoEvents lets the
        ' timer run, for at most two seconds.
        Dim fine = Now.AddSeconds(2)
        While uc.Tlt.GetToolTip(uc.Pp.Pic) = "" AndAlso Now < fine
            Application.DoEvents()
        End While
        Assert.Equal("Aquila", uc.Tlt.GetToolTip(uc.Pp.Pic))
        Assert.Equal(1, uc.PaginaCorrente)
    End Sub

    <Fact>
    Sub Visualizzatore_RidisegnaAgliEventiDelProgramma()
        Dim blu = Raccoglitore("Blu")
        Dim aquila = Francobollo(blu, "Aquila", 1, 1000, 300, Color.Red)
        ' The photo's ID is needed to save its image again and to report the placement as removed.
        Dim foto As Integer = Dbl.ExecuteCmd("Select IdArchivioBasiFoto from ArchivioBasiFotoRaccoglitori where ID = " & aquila, True)
        Dim uc = Elenco().UcRV
        ' The list's items are keyed by the album ID as text.
        uc.Lst.Items(blu.ToString).Selected = True
        Evento(uc.Lst, "OnDoubleClick", EventArgs.Empty)
        ' Moves to the spread after the cover, the one holding page 1.
        uc.BtnNext.PerformClick()
        ' (1063,384) is (1000+63, 300+84): the stamp's centre in the image's own pixels, with no
        ' zoom or scroll involved.
        Assert.Equal(Color.Red, Vicino(uc.Pp.Pic.ImgCorrente.GetPixel(1063, 384)))
        ' The card's photo saved again elsewhere (the laboratory, the card) shows at once.
        EventiGestione.SalvaFoto(-1, PercorsoImmagini, Immagine(Color.Blue), foto.ToString, False)
        Assert.Equal(Color.Blue, Vicino(uc.Pp.Pic.ImgCorrente.GetPixel(1063, 384)))
        ' A placement removed elsewhere leaves the page.
        Dbl.ExecuteCmd("Delete from ArchivioBasiFotoRaccoglitori where ID = " & aquila)
        EventiGestione.RaccoglitoreFotoScollegate(New List(Of record) From {New record(Rectangle.Empty, aquila, foto)})
        Assert.Empty(uc.DtRaccoglitoriPagine.Rows)
        Assert.NotEqual(Color.Blue, Vicino(uc.Pp.Pic.ImgCorrente.GetPixel(1063, 384)))
    End Sub

    <Fact>
    Sub Nuovo_DalMenuSalvaICampi()
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        ' The action runs on the FrmRaccoglitore that the menu opens, filling it in and saving it.
        Using Dialoghi(Sub(f)
                           Dim r = DirectCast(f, FrmRaccoglitore)
                           r.TxtTitolo.Text = "Europa"
                           r.TxtBase.Text = "230"
                           r.TxtAltezza.Text = "300"
                           r.TxtPagine.Text = "10"
                           r.TxtRighe.Text = "5"
                           r.BtnSalva.PerformClick()
                       End Sub)
            main.MnuRaccoglitoreNuovo.PerformClick()
        End Using
        ' A second new album of the same name is refused.
        Dim testi As New List(Of String)
        ' The inner Dialoghi answers the message box that BtnSalva raises inside the editor. The
        ' editor stays open after a refused save, so the action closes it.
        Using Dialoghi(Sub(f)
                           Dim r = DirectCast(f, FrmRaccoglitore)
                           r.TxtTitolo.Text = "Europa"
                           Using Dialoghi(Risposta(DialogResult.OK, testi))
                               r.BtnSalva.PerformClick()
                           End Using
                           r.Close()
                       End Sub)
            main.MnuRaccoglitoreNuovo.PerformClick()
        End Using
        Assert.StartsWith("Esiste già un raccoglitore con lo stesso", testi.Single)
        ' Only the first album exists: the duplicate left no row. Values are compared as text, so
        ' the boolean column reads "False".
        Dim dt = Dbl.ExecuteDa("Select * from Raccoglitori where IsModello = 0")
        Assert.Equal(1, dt.Rows.Count)
        Dim r0 = dt.Rows(0)
        Assert.Equal({"Europa", "230", "300", "10", "5", "False", "Mario"}, {r0("Raccoglitore"), r0("Base"), r0("Altezza"), r0("Pagine"), r0("PaginaRighe"), r0("IsModello"), r0("Utente")}.Select(Function(x) x.ToString).ToArray)
    End Sub

    <Fact>
    Sub Nuovo_CopertinaEColoreDelleFacciate()
        Dim copertina = Path.Combine(PercorsoBase, "copertina.jpg")
        File.WriteAllBytes(copertina, Immagine(Color.Red))
        ' ID 0 opens the editor for a new album.
        Dim r As New FrmRaccoglitore(0, False)
        r.Show()
        r.TxtTitolo.Text = "Europa"
        ' Two answers, in the order the dialogs open: the file for the cover button, then the
        ' colour for the interior background.
        Using Dialoghi(ScegliFile(r.Ofd, copertina), ScegliColore(r.Cd, Color.FromArgb(255, 0, 128, 0)))
            r.BtnCopertinaAdd.PerformClick()
            Evento(r.LblInternoSfondo, "OnClick", EventArgs.Empty)
        End Using
        Assert.NotNull(r.PicCopertina.Image)
        r.BtnSalva.PerformClick()
        Dim id As Integer = Dbl.ExecuteCmd("Select ID from Raccoglitori where IsModello = 0", True)
        ' Colours are stored as ARGB integers, so the expected value is compared through ToArgb.
        Assert.Equal(Color.FromArgb(255, 0, 128, 0).ToArgb, CInt(Dbl.ExecuteCmd("Select InternoSfondoColore from Raccoglitori where IsModello = 0", True)))
        ' The cover is kept in two sizes, large and small, each named by the album ID.
        Assert.True(File.Exists(PercorsoRaccoglitori & "/Grandi/Copertina/" & id & ".jpg"))
        Assert.True(File.Exists(PercorsoRaccoglitori & "/Piccole/Copertina/" & id & ".jpg"))
        ' A colour for the cover, once confirmed, takes the place of its image.
        r = New FrmRaccoglitore(id, False)
        r.Show()
        Assert.NotNull(r.PicCopertina.Image)
        Dim testi As New List(Of String)
        ' Choosing a cover colour asks for confirmation because it deletes the cover image. Yes
        ' accepts that.
        Using Dialoghi(ScegliColore(r.Cd, Color.Blue), Risposta(DialogResult.Yes, testi))
            Evento(r.LblCopertinaSfondo, "OnClick", EventArgs.Empty)
        End Using
        Assert.StartsWith("La scelta del colore comporta la cancellazione", testi.Single)
        r.BtnSalva.PerformClick()
        Assert.Equal(Color.Blue.ToArgb, CInt(Dbl.ExecuteCmd("Select CopertinaSfondoColore from Raccoglitori where ID = " & id, True)))
        ' Both cover files are gone once the colour is saved.
        Assert.False(File.Exists(PercorsoRaccoglitori & "/Grandi/Copertina/" & id & ".jpg"))
        Assert.False(File.Exists(PercorsoRaccoglitori & "/Piccole/Copertina/" & id & ".jpg"))
    End Sub

    <Fact>
    Sub Misure_FuoriDaiLimitiNonSalvano()
        Dim r As New FrmRaccoglitore(0, False)
        r.Show()
        Dim testi As New List(Of String)
        ' Five answers: one for the save with no title, and one for each of the four bad measures.
        Using Dialoghi(Risposta(DialogResult.OK, testi), Risposta(DialogResult.OK, testi), Risposta(DialogResult.OK, testi), Risposta(DialogResult.OK, testi), Risposta(DialogResult.OK, testi))
            ' The first save has an empty title and gives the general error message.
            r.BtnSalva.PerformClick()
            r.TxtTitolo.Text = "Europa"
            ' One field at a time is made invalid and then restored. So each save shows that
            ' field's error mark, while the other fields keep the values they had.
            For Each campo In {({r.TxtPagine, "7"}), ({r.TxtBase, "99"}), ({r.TxtRighe, "31"}), ({r.TxtMargineSinistro, "101"})}
                Dim t = DirectCast(campo(0), TextBox)
                Dim prima = t.Text
                t.Text = campo(1)
                r.BtnSalva.PerformClick()
                ' A non-empty ErrorProvider text on the field shows which measure was refused.
                Assert.NotEqual("", r.Err1.GetError(t))
                t.Text = prima
            Next
        End Using
        Assert.StartsWith("Sono presenti degli errori", testi(0))
        Assert.Equal(4, testi.Skip(1).Count(Function(t) t.StartsWith("Sono state rilevati degli errori nelle misure")))
        Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from Raccoglitori where IsModello = 0", True)))
        ' Empty sizes take their least values, and the album is saved.
        r.BtnSalva.PerformClick()
        Assert.Equal("100,2,2,1", String.Join(",", Dbl.ExecuteDa("Select Base, Pagine, PaginaRighe, margineLeft from Raccoglitori where IsModello = 0").Rows(0).ItemArray))
    End Sub

    <Fact>
    Sub Modifica_NomeUnicoFrancobolliCheStannoERiscalati()
        ' This album exists only so that renaming Blu to Rosso clashes with it.
        Raccoglitore("Rosso")
        Dim blu = Raccoglitore("Blu")
        ' A stamp on a left page and one on a right page of a 1680x1050 spread (200x250 mm pages).
        Dbl.ExecuteCmd("Insert into ArchivioBasiFotoRaccoglitori (IdArchivioBasiFoto,IdRaccoglitore,Pagina,OffX,OffY) values (1," & blu & ",2,100,200)")
        Dbl.ExecuteCmd("Insert into ArchivioBasiFotoRaccoglitori (IdArchivioBasiFoto,IdRaccoglitore,Pagina,OffX,OffY) values (2," & blu & ",3,1600,200)")
        Dim r As New FrmRaccoglitore(blu, False)
        r.Show()
        Assert.Equal("Raccoglitore Blu", r.Text)
        Dim testi As New List(Of String)
        Using Dialoghi(Risposta(DialogResult.OK, testi), Risposta(DialogResult.OK, testi))
            r.TxtTitolo.Text = "Rosso"
            ' Refused: the name clashes with an existing album.
            r.BtnSalva.PerformClick()
            r.TxtTitolo.Text = "Blu scuro"
            ' With placements on the pages, a Base of 100 is refused as too small, and the album
            ' keeps its name too.
            r.TxtBase.Text = "100"
            r.BtnSalva.PerformClick()
        End Using
        Assert.StartsWith("Esiste già un raccoglitore con lo stesso", testi(0))
        Assert.StartsWith("Le misure impostate sono troppo piccole", testi(1))
        Assert.Equal("Blu", Dbl.ExecuteCmd("Select Raccoglitore from Raccoglitori where ID = " & blu, True))
        ' With Base 250 the spread is still 1680 px wide, but now for 500 mm: 3.36 px a mm instead
        ' of 4.2, height 250x3.36 = 840. Offsets scale by 0.8. The left page gives 100,200 to
        ' 80,160. A right page is scaled from the middle: (1600-840)x0.8+840 = 1448.
        r.TxtBase.Text = "250"
        r.BtnSalva.PerformClick()
        Assert.Equal("Blu scuro,250", String.Join(",", Dbl.ExecuteDa("Select Raccoglitore, Base from Raccoglitori where ID = " & blu).Rows(0).ItemArray))
        ' The spread is now 1680x840: offsets shrink by 250/200, right pages from the middle.
        Assert.Equal("80,160|1448,160", String.Join("|", Dbl.ExecuteDa("Select OffX, OffY from ArchivioBasiFotoRaccoglitori order by Pagina").Rows.Cast(Of DataRow).Select(Function(x) x(0) & "," & x(1))))
    End Sub

    <Fact>
    Sub Modello_CaricatoESalvatoComeCopia()
        ' A template 300x200 mm with 20 pages and a Navy background, whose ARGB value is
        ' -16777088.
        Dim modello = Raccoglitore("Quaderno", pagine:=20, base:=300, altezza:=200, modello:=True, colore:=Color.Navy.ToArgb)
        ' Saves a cover for the template under its ID in the albums folder.
        EventiGestione.SalvaFoto(-1, PercorsoRaccoglitori, Immagine(Color.Yellow), modello.ToString, False, True, False)
        Dim r As New FrmRaccoglitore(0, False)
        r.Show()
        ' Choosing the template in the combo box and pressing load copies its measures and cover
        ' into the new album.
        r.CmbModelli.SelectedValue = modello
        r.BtnCaricaModello.PerformClick()
        Assert.Equal({"300", "200", "20"}, {r.TxtBase.Text, r.TxtAltezza.Text, r.TxtPagine.Text})
        Assert.NotNull(r.PicCopertina.Image)
        r.TxtTitolo.Text = "Francia"
        ' Saves a second copy as a new template under another name. So one save creates two rows,
        ' both with the template's Base and colour.
        r.ChkModelloSalva.Checked = True
        r.TxtModelloNome.Text = "Quaderno grande"
        r.BtnSalva.PerformClick()
        Dim dt = Dbl.ExecuteDa("Select ID, Raccoglitore, IsModello, Base, CopertinaSfondoColore from Raccoglitori where ID > " & modello & " order by ID")
        Assert.Equal("Francia,False,300,-16777088|Quaderno grande,True,300,-16777088", String.Join("|", dt.Rows.Cast(Of DataRow).Select(Function(x) String.Join(",", x.ItemArray.Skip(1)))))
        For Each x As DataRow In dt.Rows
            ' Each new row gets its own copy of the cover file.
            Assert.True(File.Exists(PercorsoRaccoglitori & "/Grandi/Copertina/" & x("ID").ToString & ".jpg"))
        Next
        ' Saved again under that template's name: the overwrite, once confirmed, updates it.
        r = New FrmRaccoglitore(0, False)
        r.Show()
        r.CmbModelli.SelectedValue = modello
        r.BtnCaricaModello.PerformClick()
        r.TxtTitolo.Text = "Spagna"
        r.TxtPagine.Text = "30"
        r.ChkModelloSalva.Checked = True
        r.TxtModelloNome.Text = "Quaderno grande"
        ' The template name now exists. Yes confirms the overwrite, so the existing template row
        ' is updated and no second one is added.
        Using Dialoghi(Risposta(DialogResult.Yes))
            r.BtnSalva.PerformClick()
        End Using
        Assert.Equal({"Quaderno grande|30"}, Righe("Select Raccoglitore, Pagine from Raccoglitori where Raccoglitore = 'Quaderno grande'"))
    End Sub

    ''' <summary>A PDF of red A4 pages, made by mutool.</summary>
    Private Shared Function Pdf(pagine As Integer) As String
        Dim file = Path.Combine(PercorsoBase, "pagine.pdf")
        Dim pagina = Path.Combine(PercorsoBase, "pagina.txt")
        ' A page description for mutool create: a 595x842 pt MediaBox (A4) filled with red, where
        ' "1 0 0 rg" sets the RGB fill and "re f" fills the rectangle.
        IO.File.WriteAllText(pagina, "%%MediaBox 0 0 595 842" & vbLf & "1 0 0 rg 0 0 595 842 re f" & vbLf)
        ' The page file is passed once per page wanted. UseShellExecute False runs mutool
        ' directly, and mutool must be on the PATH. WaitForExit makes sure the PDF is complete
        ' before it is read.
        Using p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mutool", "create -o """ & file & """" & String.Concat(Enumerable.Repeat(" """ & pagina & """", pagine))) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Return file
    End Function

    <Fact>
    Sub ImportaDaPdf_PagineComeSfondi()
        Dim pdf = AlbumTests.Pdf(3)
        Dim r As New FrmRaccoglitore(0, False)
        r.Show()
        ' The value -1 makes the load button ask for a PDF file instead of loading a template.
        r.CmbModelli.SelectedValue = -1
        Using Dialoghi(ScegliFile(r.Ofd, pdf))
            r.BtnCaricaModello.PerformClick()
        End Using
        ' Three A4 pages: four pages (even), 210x297 mm.
        Assert.Equal({"4", "210", "297", "7"}, {r.TxtPagine.Text, r.TxtBase.Text, r.TxtAltezza.Text, r.TxtRighe.Text})
        r.TxtTitolo.Text = "Dal PDF"
        ' Also kept as a template: the pages still go to the album.
        r.ChkModelloSalva.Checked = True
        r.TxtModelloNome.Text = "Modello PDF"
        r.BtnSalva.PerformClick()
        Dim id As Integer = Dbl.ExecuteCmd("Select ID from Raccoglitori where Raccoglitore = 'Dal PDF'", True)
        ' Only the three PDF pages are written as interior backgrounds, named ID_n.png. The fourth
        ' album page has no file.
        Dim pagine = Directory.GetFiles(PercorsoRaccoglitori & "/Grandi/Interno", id & "_*").Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray
        Assert.Equal({id & "_1.png", id & "_2.png", id & "_3.png"}, pagine)
        Using b As New Bitmap(PercorsoRaccoglitori & "/Grandi/Interno/" & id & "_2.png")
            Assert.Equal(Color.Red, Vicino(b.GetPixel(b.Width \ 2, b.Height \ 2)))
        End Using
    End Sub

    <Fact>
    Sub ImportaDaPdf_RiparatoOIllegibile()
        ' A wrong cross-reference offset: PdfSharp refuses it, iTextSharp rebuilds it.
        Dim pdf = AlbumTests.Pdf(1)
        ' The file is read as ASCII text so that the xref markers can be found with string
        ' searches.
        Dim dati = File.ReadAllBytes(pdf)
        Dim testo = Text.Encoding.ASCII.GetString(dati)
        ' Everything after the last startxref is replaced by an offset that points nowhere.
        File.WriteAllText(pdf, testo.Substring(0, testo.LastIndexOf("startxref")) & "startxref" & vbLf & "99999" & vbLf & "%%EOF" & vbLf, Text.Encoding.ASCII)
        Dim r As New FrmRaccoglitore(0, False)
        r.Show()
        r.CmbModelli.SelectedValue = -1
        Using Dialoghi(ScegliFile(r.Ofd, pdf))
            r.BtnCaricaModello.PerformClick()
        End Using
        ' The one page is still read: two album pages at A4 size.
        Assert.Equal({"2", "210", "297"}, {r.TxtPagine.Text, r.TxtBase.Text, r.TxtAltezza.Text})
        ' With no cross-reference at all neither reads it.
        File.WriteAllText(pdf, testo.Substring(0, testo.IndexOf("xref")) & "%%EOF" & vbLf, Text.Encoding.ASCII)
        Dim testi As New List(Of String)
        ' The file answer is given again because the button reopens the dialog. The second answer
        ' is for the error box.
        Using Dialoghi(ScegliFile(r.Ofd, pdf), Risposta(DialogResult.OK, testi))
            r.BtnCaricaModello.PerformClick()
        End Using
        Assert.Equal({"Errore nella lettura del file!"}, testi)
    End Sub

    <Fact>
    Sub ChiudiECancella_RigaEFile()
        Dim blu = Raccoglitore("Blu")
        EventiGestione.SalvaFoto(-1, PercorsoRaccoglitori, Immagine(Color.Red), blu.ToString, False, True, False)
        ' A one-byte interior page file. Only its name matters here, since it must be removed
        ' along with the album.
        Directory.CreateDirectory(PercorsoRaccoglitori & "/Grandi/Interno")
        File.WriteAllBytes(PercorsoRaccoglitori & "/Grandi/Interno/" & blu & "_1.png", {0})
        ' Chiudi leaves the album as it was.
        Dim r As New FrmRaccoglitore(blu, False)
        r.Show()
        r.TxtTitolo.Text = "Rosso"
        ' Chiudi closes without saving the changed title.
        r.BtnChiudi.PerformClick()
        Assert.Equal("Blu", Dbl.ExecuteCmd("Select Raccoglitore from Raccoglitori where ID = " & blu, True))
        r = New FrmRaccoglitore(blu, False)
        r.Show()
        ' No keeps the album.
        Using Dialoghi(Risposta(DialogResult.No))
            r.BtnDelete.PerformClick()
        End Using
        Assert.Equal(1, CInt(Dbl.ExecuteCmd("Select count(*) from Raccoglitori where ID = " & blu, True)))
        r = New FrmRaccoglitore(blu, False)
        r.Show()
        Using Dialoghi(Risposta(DialogResult.Yes))
            r.BtnDelete.PerformClick()
        End Using
        Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from Raccoglitori where ID = " & blu, True)))
        ' The search covers every subfolder of the albums folder for files whose names start with
        ' the ID.
        Assert.Empty(Directory.GetFiles(PercorsoRaccoglitori, blu & "*", SearchOption.AllDirectories))
    End Sub

    <Fact>
    Sub Elenco_CopertineSchedeEChiusura()
        Dim blu = Raccoglitore("Blu")
        Dim rosso = Raccoglitore("Rosso")
        ' A template, which must not appear in the album list.
        Raccoglitore("Modello A4", modello:=True)
        EventiGestione.SalvaFoto(-1, PercorsoRaccoglitori, Immagine(Color.Red), rosso.ToString, False, True, False)
        Dim f = Elenco()
        Dim uc = f.UcRV
        Assert.Equal({"Blu", "Rosso"}, uc.Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        ' The cover file gives the red icon; the other the stored colour.
        Dim icona As Bitmap = uc.ImgGrandi.Images(uc.ImgGrandi.Images.IndexOfKey(rosso.ToString))
        Assert.Equal(Color.Red, Vicino(icona.GetPixel(icona.Width \ 2, icona.Height \ 2)))
        ' Double-click opens the album in a tab and draws its cover.
        uc.Lst.Items(blu.ToString).Selected = True
        Evento(uc.Lst, "OnDoubleClick", EventArgs.Empty)
        Application.DoEvents()
        ' One tab for the list and one for the opened album.
        Assert.Equal(2, uc.Tbc.TabPages.Count)
        Assert.Equal("Blu", uc.Tbc.SelectedTab.Text)
        Assert.True(uc.Pp.Visible)
        Assert.NotNull(uc.Pp.Pic.imgCorrente)
        ' A second album in its own tab; the close icon, the tab's top-left corner, closes it.
        uc.Lst.Items(blu.ToString).Selected = False
        uc.Lst.Items(rosso.ToString).Selected = True
        uc.Tbc.SelectedIndex = 0
        Evento(uc.Lst, "OnDoubleClick", EventArgs.Empty)
        ' The list tab has an empty title.
        Assert.Equal({"", "Blu", "Rosso"}, uc.Tbc.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
        ' Five pixels in from the top-left corner of Rosso's tab is where the close icon sits.
        Dim angolo = uc.Tbc.GetTabRect(2).Location + New Size(5, 5)
        Evento(uc.Tbc, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, angolo.X, angolo.Y, 0))
        Assert.Equal({"", "Blu"}, uc.Tbc.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
        ' After closing Rosso, the remaining album tab is the selected one.
        Assert.Equal("Blu", uc.Tbc.SelectedTab.Text)
    End Sub

    <Fact>
    Sub Elenco_NuovoModificaCancellaDaiPulsanti()
        Dim blu = Raccoglitore("Blu")
        Dim uc = Elenco().UcRV
        Using Dialoghi(Sub(f)
                           Dim r = DirectCast(f, FrmRaccoglitore)
                           r.TxtTitolo.Text = "Verde"
                           r.BtnSalva.PerformClick()
                       End Sub)
            ' The button opens the editor modally, and the action saves Verde from it.
            uc.BtnRaccoglitoreNuovo.PerformClick()
        End Using
        Dim verde As Integer = Dbl.ExecuteCmd("Select ID from Raccoglitori where Raccoglitore = 'Verde'", True)
        Assert.Equal({"Blu", "Verde"}, uc.Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        uc.Lst.Items(verde.ToString).Selected = True
        Assert.True(uc.BtnRaccoglitoreModifica.Enabled)
        Using Dialoghi(Sub(f)
                           Dim r = DirectCast(f, FrmRaccoglitore)
                           Assert.Equal("Verde", r.TxtTitolo.Text)
                           r.TxtTitolo.Text = "Azzurro"
                           r.BtnSalva.PerformClick()
                       End Sub)
            uc.BtnRaccoglitoreModifica.PerformClick()
        End Using
        ' After the edit, the item keyed by Verde's ID shows the new title.
        Assert.Equal("Azzurro", uc.Lst.Items(verde.ToString).Text)
        ' The small icon view holds one icon for it.
        Assert.Equal(1, uc.ImgPiccole.Images.Keys.Cast(Of String).Count(Function(k) k = verde.ToString))
        uc.Lst.Items(blu.ToString).Selected = True
        ' Verde is still selected together with Blu, so a single Yes deletes both, which leaves
        ' the list empty.
        Using Dialoghi(Risposta(DialogResult.Yes))
            uc.BtnRaccoglitoreDelete.PerformClick()
        End Using
        Assert.Empty(uc.Lst.Items)
        Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from Raccoglitori where IsModello = 0", True)))
    End Sub

    <Fact>
    Sub Modelli_ElencoApreLeImpostazioniECancellaSenzaDomanda()
        Dim quaderno = Raccoglitore("Quaderno", modello:=True)
        Raccoglitore("Blu")
        Dim uc = Elenco(True).UcRV
        ' The template list shows no tabs, since templates are not opened for viewing.
        Assert.False(uc.Tbc.Visible)
        ' Blu is an album and is missing from the list. Items are compared by text in list order.
        Assert.Equal({"Blu Piccolo", "Quaderno"}, uc.Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        uc.Lst.Items(quaderno.ToString).Selected = True
        Dim titolo As String = Nothing
        ' In the template list a double-click opens the settings editor instead of a viewer. Its
        ' title is read and it is closed.
        Using Dialoghi(Sub(f)
                           titolo = f.Text
                           f.Close()
                       End Sub)
            Evento(uc.Lst, "OnDoubleClick", EventArgs.Empty)
        End Using
        Assert.Equal("Modello Quaderno", titolo)
        ' No Dialoghi here: deleting a template asks no question, and a message box would have
        ' nothing to answer it.
        uc.BtnRaccoglitoreDelete.PerformClick()
        Assert.Equal({"Blu Piccolo"}, uc.Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from Raccoglitori where ID = " & quaderno, True)))
    End Sub

    <Fact>
    Sub Elenco_EliminaDalleImpostazioniLasciaIlProgrammaAperto()
        Dim quaderno = Raccoglitore("Quaderno", modello:=True)
        Dim modelli = Elenco(True).UcRV
        modelli.Lst.Items(quaderno.ToString).Selected = True
        ' Delete is pressed from within the settings editor opened by the double-click. The list
        ' must still update.
        Using Dialoghi(Sub(f) DirectCast(f, FrmRaccoglitore).BtnDelete.PerformClick())
            Evento(modelli.Lst, "OnDoubleClick", EventArgs.Empty)
        End Using
        Assert.Equal({"Blu Piccolo"}, modelli.Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
        Dim blu = Raccoglitore("Blu")
        Dim album = Elenco().UcRV
        album.Lst.Items(blu.ToString).Selected = True
        ' From the album editor, deleting asks for confirmation, and the second action answers
        ' Yes.
        Using Dialoghi(Sub(f) DirectCast(f, FrmRaccoglitore).BtnDelete.PerformClick(), Risposta(DialogResult.Yes))
            album.BtnRaccoglitoreModifica.PerformClick()
        End Using
        Assert.Empty(album.Lst.Items)
        Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from Raccoglitori where ID in (" & quaderno & "," & blu & ")", True)))
        ' Deleting from these editors must not hide or close FrmMain.
        Assert.True(GarraTix.My.MyProject.Forms.FrmMain.Visible)
    End Sub
End Class
