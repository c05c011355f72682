Imports GarraTix
Imports GarraTix.Mod1

' The archive window FrmXRayC (FrmMain "Archivio ▸ Apri…", the series view, the X-Ray), with
' FrmXRaySettings and FrmCopiaPiuVolte, on a database of cards, photos and palettes made here.
<Collection("Program")>
Public Class ArchiveTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so Programma.Avvia runs before each
    ''' one. The "Program" collection keeps these tests from running in parallel with the others in
    ''' that collection.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
    End Sub

    ''' <summary>
    ''' xUnit calls this after every test, closing each archive or X-Ray window that is still open.
    ''' ToList takes a copy first, because closing a form removes it from Application.OpenForms, and
    ''' that would break the enumeration.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.OfType(Of FrmXRayC).ToList
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Inserts one card and returns its ID. Valore and anno are written unquoted, so valore must be
    ''' a SQL number with a dot, such as "0.8". Ricerca stores the search words, then a space, then
    ''' the title, so "milano" gives "milano Sant'Ambrogio" and a free-text search can match the
    ''' title as well.
    ''' </summary>
    Private Shared Function Scheda(titolo As String, nazione As String, periodo As String, anno As Integer, valore As String, valuta As String, colore As String,
                                   Optional serie As String = "", Optional utente As String = "Mario", Optional ricerca As String = "") As Integer
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Nazione,Periodo,EmissioneAnno,Valore,Valuta,Colore,Serie,Utente,Ricerca,Descrizione,Cancellazione) values (" &
                       Dbl.FixSql(titolo) & "," & Dbl.FixSql(nazione) & "," & Dbl.FixSql(periodo) & "," & anno & "," & valore & "," & Dbl.FixSql(valuta) & "," &
                       Dbl.FixSql(colore) & "," & Dbl.FixSql(serie, False, True) & "," & Dbl.FixSql(utente) & "," & Dbl.FixSql(ricerca & " " & titolo) & ",'',0)")
        ' Reading max(ID) right after the insert gives the new card's ID, provided each insert
        ' gets a higher ID than the rows before it.
        Return Dbl.ExecuteCmd("Select max(ID) from Intestazioni", True)
    End Function

    ''' <summary>A photo of the card as the laboratory saves it: row, 300 and 72 dpi files, palette.</summary>
    Private Shared Function Foto(idIntestazione As Integer, colore As Color, Optional utente As String = "Mario", Optional largo As Integer = 160) As Integer
        ' An idIntestazione of 0 stores null, so the photo belongs to no card. The X-Ray tests use
        ' this for an unknown source stamp. Principale is -1, the value VB gives True, and both
        ' DPI values are 300.
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,DpiH,DataAcquisizione,Utente,Cancellazione) values (" &
                       If(idIntestazione = 0, "null", idIntestazione.ToString) & ",-1,300,300,now()," & Dbl.FixSql(utente) & ",0)")
        Dim id As Integer = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        ' The image goes to EventiGestione.SalvaFoto as JPEG bytes, under the new photo ID, so
        ' later file reads can find it by that ID.
        EventiGestione.SalvaFoto(idIntestazione, PercorsoImmagini, Immagine(colore, largo), id.ToString, True)
        Return id
    End Function

    ''' <summary>
    ''' Draws a 240 x 300 beige JPEG with an ellipse of the given colour, centred across the width.
    ''' With largo 160 the ellipse spans x 40 to 200 (120 - 80 = 40), and with 120 it spans 60 to
    ''' 180. It always spans y 60 to 240. Other tests expect the 240 x 300 size.
    ''' </summary>
    Private Shared Function Immagine(colore As Color, largo As Integer) As Byte()
        Using bmp As New Bitmap(240, 300), ms As New MemoryStream
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Beige)
                g.FillEllipse(New SolidBrush(colore), 120 - largo \ 2, 60, largo, 180)
            End Using
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>
    ''' Fills the lookup lists in Voci from "Tipo|Voce|SottoVoce" strings, then adds four cards.
    ''' Only Aquila and Sant'Ambrogio get photos. On an empty database the tests rely on the insert
    ''' order: card 1 is Aquila and card 2 is Sant'Ambrogio, and photo 1 is Aquila's.
    ''' </summary>
    Private Shared Sub Archivio()
        For Each v In {"Nazione|Italia|-", "Nazione|Repubblica di San Marino|-", "NazionePeriodo|Italia|Regno", "NazionePeriodo|Italia|Repubblica Italiana",
                       "PeriodoPeriodoDettaglio|Regno|Vittorio Emanuele III", "Colore|Rosso|-", "Colore|Verde|-", "Serie|Santi d'Italia|-", "Valuta|€|-", "Valuta|L.|-"}
            Dim p = v.Split("|"c)
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values (" & Dbl.FixSql(p(0)) & "," & Dbl.FixSql(p(1)) & "," & Dbl.FixSql(p(2)) & ")")
        Next
        ' Reloads the cached Voci table, which was read before the inserts above, so the lists can
        ' show the new entries.
        Dbl.DtVoci = Dbl.GetVoci
        Dim aquila = Scheda("Aquila", "Italia", "Regno", 1901, "5", "c", "Rosso", "Floreale", ricerca:="stemma sabaudo")
        ' Scheda has no parameter for the period detail, so it is set afterwards. The period
        ' filters need it to narrow the search down to Aquila.
        Dbl.ExecuteCmd("Update Intestazioni set PeriodoDettaglio = 'Vittorio Emanuele III' where ID = " & aquila)
        ' Gives Aquila catalogue number 70 in "Unificato", which the catalogue filter looks for.
        Dbl.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Cancellazione) values (" & aquila & ",'Unificato','70',0)")
        Foto(aquila, Color.Red)
        Dim santo = Scheda("Sant'Ambrogio", "Italia", "Repubblica Italiana", 1974, "50", "L.", "Verde", "Santi d'Italia", ricerca:="milano")
        Foto(santo, Color.Green)
        ' Castello belongs to Luigi and has no period or series. "Blu" is not among the colours in
        ' Voci, yet the colour filter still has to find it.
        Scheda("Castello", "Repubblica di San Marino", "", 1960, "1", "€", "Blu", utente:="Luigi")
        ' Colosseo's user is "Unificato", the same word as the catalogue name. A catalogue search
        ' that matched the user column would therefore return Colosseo as well as Aquila.
        Scheda("Colosseo", "Italia", "Repubblica Italiana", 2000, "0.8", "€", "Blu", utente:="Unificato")
    End Sub

    ''' <summary>
    ''' Opens the archive the way a user does, from FrmMain's menu. Then it pumps messages once so
    ''' the window exists before GetFrmFrancobolliArchivio returns it.
    ''' </summary>
    Private Shared Function ApriArchivio() As FrmXRayC
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        main.Size = New Size(1280, 1000)
        main.MnuArchivioApri.PerformClick()
        Application.DoEvents()
        Return GetFrmFrancobolliArchivio(False)
    End Function

    ''' <summary>
    ''' Returns the Titolo of each grid row in the order the grid currently shows, so assertions
    ''' also check the sorting.
    ''' </summary>
    Private Shared Function Titoli(f As FrmXRayC) As String()
        Return f.GrdDati.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(r) CStr(r.Cells("Titolo").Value)).ToArray
    End Function

    ''' <summary>
    ''' Resets the filters before applying the new ones, so conditions never carry over between
    ''' searches. Passing Sub() Return searches with no filter at all.
    ''' </summary>
    Private Shared Function Cerca(f As FrmXRayC, filtro As Action) As String()
        f.BtnFiltriReset.PerformClick()
        filtro()
        f.BtnCerca.PerformClick()
        Application.DoEvents()
        Return Titoli(f)
    End Function

    <Fact>
    Sub Cerca_OgniFiltroTrovaLeSueSchede()
        Archivio()
        Dim f = ApriArchivio()
        Assert.Equal("Archivio", f.Text)
        ' With no filter, all four cards come back in title order.
        Assert.Equal({"Aquila", "Castello", "Colosseo", "Sant'Ambrogio"}, Cerca(f, Sub() Return))
        ' The counter label uses "Schede" for several cards and "Scheda" for one, as the next
        ' assertion shows.
        Assert.Equal("4 Schede", f.LblRisultati.Text)
        ' Lowercase text with an apostrophe still finds Sant'Ambrogio, through the title stored in
        ' Ricerca.
        Assert.Equal({"Sant'Ambrogio"}, Cerca(f, Sub() f.TxtRicercaLibera.Text = "sant'ambrogio"))
        Assert.Equal("1 Scheda", f.LblRisultati.Text)
        ' A word in double quotes finds Aquila, whose Ricerca holds "stemma sabaudo Aquila".
        Assert.Equal({"Aquila"}, Cerca(f, Sub() f.TxtRicercaLibera.Text = """sabaudo"""))
        Assert.Equal({"Aquila", "Colosseo", "Sant'Ambrogio"}, Cerca(f, Sub() f.CmbNazione.Text = "Italia"))
        ' Each combo gets focus before its text is set, as a user would move through them. The
        ' Filtri test shows that the period list holds Italia's periods once it takes focus. Only
        ' Aquila has "Vittorio Emanuele III".
        Assert.Equal({"Aquila"}, Cerca(f, Sub()
                                               f.CmbNazione.Focus()
                                               f.CmbNazione.Text = "Italia"
                                               f.CmbPeriodo.Focus()
                                               f.CmbPeriodo.Text = "Regno"
                                               f.CmbPeriodoDettaglio.Focus()
                                               f.CmbPeriodoDettaglio.Text = "Vittorio Emanuele III"
                                           End Sub))
        Assert.Equal({"Sant'Ambrogio"}, Cerca(f, Sub() f.CmbSerie.Text = "Santi d'Italia"))
        Assert.Equal("1 Scheda", f.LblRisultati.Text)
        ' The range includes both ends. Castello (1960) and Sant'Ambrogio (1974) fall inside it,
        ' while Aquila (1901) and Colosseo (2000) do not.
        Assert.Equal({"Castello", "Sant'Ambrogio"}, Cerca(f, Sub()
                                                                 f.TxtAnnoDal.Text = "1950"
                                                                 f.TxtAnnoAl.Text = "1980"
                                                             End Sub))
        ' The value is typed with a decimal comma and must match Colosseo's stored 0.8.
        Assert.Equal({"Colosseo"}, Cerca(f, Sub() f.TxtValore.Text = "0,8"))
        Assert.Equal({"Castello", "Colosseo"}, Cerca(f, Sub() f.CmbColore.Text = "Blu"))
        Assert.Equal({"Aquila"}, Cerca(f, Sub()
                                              f.CmbCatalogo.Text = "Unificato"
                                              f.TxtCatalogoNumero.Text = "70"
                                          End Sub))
        ' The user is picked by SelectedValue instead of text. Luigi owns only Castello.
        Assert.Equal({"Castello"}, Cerca(f, Sub() f.CmbUtente.SelectedValue = "Luigi"))
        ' Unchecking the box drops Castello, Luigi's card. Colosseo, whose Utente is "Unificato",
        ' stays in the list.
        Assert.Equal({"Aquila", "Colosseo", "Sant'Ambrogio"}, Cerca(f, Sub() f.ChkCondivisione.Checked = False))
    End Sub

    ''' <summary>
    ''' OnMouseDown is protected on Control, so reflection raises it directly on the grid. The point
    ''' is 5 pixels inside the left edge of the column's first cell and 3 pixels from the top of the
    ''' grid, which lands on the column header.
    ''' </summary>
    Private Shared Sub ClicIntestazione(f As FrmXRayC, colonna As String)
        Dim r = f.GrdDati.Cells(0, colonna).GetBounds(True)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.GrdDati, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, 3, 0)})
        Application.DoEvents()
    End Sub

    <Fact>
    Sub Pagine_DimensioneEOrdinamentoRileggonoLaPaginaDallArchivio()
        ' Card i gets title "Carta 0i", year 1900+i and Valore i. It also gets a main photo row,
        ' but no image file.
        For i = 1 To 30
            Dim id = Scheda("Carta " & i.ToString("00"), "Italia", "Regno", 1900 + i, i.ToString, "€", "Rosso")
            Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,Utente,Cancellazione) values (" & id & ",-1,300,'Mario',0)")
        Next
        Dim f = ApriArchivio()
        ' Before any search: the first page of the whole archive.
        f.CmbPageSize.SelectedItem = "25"
        ' Lets the page-size change be applied before the first page is read.
        Application.DoEvents()
        ' Before any search, the grid already shows the start of the archive in title order.
        Assert.Equal("Carta 01", Titoli(f)(0))
        f.BtnCerca.PerformClick()
        Application.DoEvents()
        ' The total counts all 30 cards, while the grid holds a single page of 25.
        Assert.Equal("30 Schede", f.LblRisultati.Text)
        Assert.Equal(25, f.GrdDati.Rows.Count)
        f.BindingNavigatorMoveNextItem.PerformClick()
        Application.DoEvents()
        ' The second page holds the five cards that did not fit on the first.
        Assert.Equal({"Carta 26", "Carta 27", "Carta 28", "Carta 29", "Carta 30"}, Titoli(f))
        ' The first click sorts by Valore and the second reverses the sort. Page 2 then shows
        ' Valore 5 down to 1, not a re-sort of the 26–30 it held before, so the page is read again
        ' under the new order. The sort is numeric: text order would put 9 at the top.
        ClicIntestazione(f, "Valore")
        ClicIntestazione(f, "Valore")
        Assert.Equal({"Carta 05", "Carta 04", "Carta 03", "Carta 02", "Carta 01"}, Titoli(f))
        f.BindingNavigatorMoveFirstItem.PerformClick()
        Application.DoEvents()
        ' Going back to page 1 keeps the descending order, so it starts with Valore 30.
        Assert.Equal("Carta 30", Titoli(f)(0))
    End Sub

    ''' <summary>
    ''' Presses at the centre of the cell. For a double click, the same arguments are used with a
    ''' click count of 2, followed by OnMouseDoubleClick. Both are raised by reflection because they
    ''' are protected.
    ''' </summary>
    Private Shared Sub Clic(f As FrmXRayC, riga As Integer, colonna As String, Optional doppio As Boolean = False)
        Dim r = f.GrdDati.Cells(riga, colonna).GetBounds(True)
        Dim e As New MouseEventArgs(MouseButtons.Left, If(doppio, 2, 1), r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.GrdDati, {e})
        If doppio Then GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.GrdDati, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Gives the row index of a title in the current grid order, or -1 if the title is not shown.
    ''' </summary>
    Private Shared Function Riga(f As FrmXRayC, titolo As String) As Integer
        Return Array.IndexOf(Titoli(f), titolo)
    End Function

    ''' <summary>The modal windows a job opens, each closed (a MessageBox answered) as it comes.</summary>
    Private Shared Function Finestre(job As Action, Optional risposta As DialogResult = DialogResult.No) As List(Of Form)
        ' Each modal window that appears is recorded, given the requested DialogResult and closed,
        ' so job can return without anyone answering it. The same closure goes to all three
        ' handler slots of Dialoghi. The Using block ends the interception after job has run and
        ' messages have been pumped once.
        Dim viste As New List(Of Form)
        Dim chiudi = Sub(m As Form)
                         viste.Add(m)
                         m.DialogResult = risposta
                         m.Close()
                     End Sub
        Using Dialoghi(chiudi, chiudi, chiudi)
            job()
            Application.DoEvents()
        End Using
        Return viste
    End Function

    <Fact>
    Sub Scheda_ApriNuovaELocalizzazione()
        Archivio()
        ' Owned once, in an album.
        Dbl.ExecuteCmd("Insert into Raccoglitori (Raccoglitore,IsModello) values ('Italia',0)")
        ' Adds one placement of photo 1 in the album just created. The localisation window later
        ' lists it as its only row.
        Dbl.ArchivioBasiFotoRaccoglitoriINS(1, 2, 1, "Usato", "True", "", 10, 10)
        Dim f = ApriArchivio()
        Cerca(f, Sub() Return)
        Dim aquila = Riga(f, "Aquila")
        ' A single click selects Aquila's row, which turns on the open-card button.
        Clic(f, aquila, "Titolo")
        Assert.True(f.BtnApriScheda.Enabled)

        Dim schede = Finestre(Sub() f.BtnApriScheda.PerformClick())
        Assert.IsType(Of FrmScheda)(schede(0))
        ' The card window opens with the selected card loaded.
        Assert.Equal("Aquila", CType(schede(0), FrmScheda).TxtTitolo.Text)
        ' A double click on the title opens the same card window.
        Assert.IsType(Of FrmScheda)(Finestre(Sub() Clic(f, aquila, "Titolo", True))(0))
        Dim nuova = Finestre(Sub() f.BtnNuovo.PerformClick())
        ' BtnNuovo opens an empty card.
        Assert.Equal("", CType(nuova(0), FrmScheda).TxtTitolo.Text)

        Clic(f, aquila, "Posseduti")
        ' On the Posseduti column, a double click opens the localisation window instead of the
        ' card.
        Assert.IsType(Of FrmFotoLocalizzazione)(Finestre(Sub() Clic(f, aquila, "Posseduti", True))(0))
        f.CmsGriglia.Show(f.GrdDati, 5, 5)
        Assert.True(f.MnuLocalizzazione.Enabled)
        Dim luoghi = Finestre(Sub() f.MnuLocalizzazione.PerformClick())
        ' The one album placement added above.
        Assert.Equal(1, CType(luoghi(0), FrmFotoLocalizzazione).GrdDati.Rows.Count)
        f.CmsGriglia.Close()
    End Sub

    <Fact>
    Sub VisualizzaFoto_ApreLaFotoA300Dpi()
        Archivio()
        Dim f = ApriArchivio()
        Cerca(f, Sub() Return)
        Clic(f, Riga(f, "Aquila"), "Titolo")
        f.CmsGriglia.Show(f.GrdDati, 5, 5)
        Assert.True(f.MnuVisualizzaFoto.Enabled)
        Dim dimensione As Size
        ' Reads the size of the image inside the photo window, then closes the window with Cancel.
        Using Dialoghi(Sub(m)
                           dimensione = CType(m, FrmFoto).PicAnteprima.Pic.ImgCorrente.Size
                           m.DialogResult = DialogResult.Cancel
                       End Sub)
            f.MnuVisualizzaFoto.PerformClick()
        End Using
        f.CmsGriglia.Close()
        ' 240 x 300 is the full size of the image drawn by Immagine, so the window shows the 300
        ' dpi file unscaled.
        Assert.Equal(New Size(240, 300), dimensione)
    End Sub

    <Fact>
    Sub Elimina_ChiedeConfermaETogliLaScheda()
        Archivio()
        Dim f = ApriArchivio()
        Cerca(f, Sub() Return)
        Clic(f, Riga(f, "Castello"), "Titolo")
        ' Answering No leaves all four rows.
        Dim no = Finestre(Sub() f.BtnElimina.PerformClick(), DialogResult.No)
        Assert.Equal("Confermate la cancellazione della scheda selezionata ?", TestoMessaggio(no(0)))
        Assert.Equal(4, f.GrdDati.Rows.Count)
        Finestre(Sub() f.BtnElimina.PerformClick(), DialogResult.Yes)
        Assert.Equal({"Aquila", "Colosseo", "Sant'Ambrogio"}, Titoli(f))
        Assert.Equal("3 Schede", f.LblRisultati.Text)
        ' The card is gone from Intestazioni itself, not only hidden from the grid.
        Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from Intestazioni where Titolo = 'Castello'", True)))
    End Sub

    <Fact>
    Sub Copia_UnaOPiuVoltePerIncollareNelRaccoglitore()
        Archivio()
        Dim f = ApriArchivio()
        Cerca(f, Sub() Return)
        Clic(f, Riga(f, "Aquila"), "Titolo")
        ' The grid's ID column holds the photo ID that the cut-out rows refer to.
        Dim idFoto As Integer = f.GrdDati.CurRow.Cells("ID").Value
        f.MnuCopia.PerformClick()
        ' A plain copy adds one row and leaves the multiple-copy flag off.
        Assert.Equal(1, Dbl.DtFrancobolliTagliati.Rows.Count)
        Assert.False(IsCopiaPiùVolte)

        Using Dialoghi(Sub(m)
                           ' The dialog is asked for three copies.
                           CType(m, FrmCopiaPiuVolte).TxtValore.Text = "3"
                           CType(m, FrmCopiaPiuVolte).BtnCopia.PerformClick()
                       End Sub)
            f.MnuCopiaPiùVolte.PerformClick()
        End Using
        Assert.True(IsCopiaPiùVolte)
        Assert.Equal(3, Dbl.DtFrancobolliTagliati.Rows.Count)
        For Each r As DataRow In Dbl.DtFrancobolliTagliati.Rows
            ' Each copy refers to the same photo, on page 0 and album -1, at 300 dpi in both
            ' directions.
            Assert.Equal({idFoto, 0, 300, 300, -1}, {r("IdArchivioBasiFoto"), r("Pagina"), r("DpiH"), r("DpiW"), r("IdRaccoglitore")})
            Assert.Equal({"Non specificato", "Mario"}, {r("StatoUso"), r("Utente")})
            Assert.Equal(True, r("Posseduto"))
        Next
    End Sub

    <Fact>
    Sub Filtri_CampiCollegatiEAzzeramento()
        Archivio()
        Dim f = ApriArchivio()
        f.CmbNazione.Focus()
        f.CmbNazione.Text = "Italia"
        f.CmbPeriodo.Focus()
        ' Once focus moves on, the period list holds only Italia's two periods, read from the
        ' SottoVoce column.
        Assert.Equal({"Regno", "Repubblica Italiana"}, f.CmbPeriodo.Items.Cast(Of DataRowView).Select(Function(r) r("SottoVoce").ToString).ToArray)
        f.CmbPeriodo.Text = "Regno"
        f.CmbPeriodoDettaglio.Focus()
        ' Regno has a single period detail.
        Assert.Equal(1, f.CmbPeriodoDettaglio.Items.Count)
        f.CmbCatalogo.Text = "Unificato"
        ' A catalogue name makes the number box available.
        Assert.True(f.TxtCatalogoNumero.Enabled)
        f.TxtAnnoDal.Focus()
        f.TxtAnnoDal.Text = "1950"
        f.TxtValore.Focus()
        ' Leaving the start year copies it into the end year, so 1950 becomes a one-year range.
        Assert.Equal("1950", f.TxtAnnoAl.Text)
        Dim lettera As New KeyPressEventArgs("a"c), cifra As New KeyPressEventArgs("7"c)
        Dim tasto = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        tasto.Invoke(f.TxtValore, {lettera})
        tasto.Invoke(f.TxtValore, {cifra})
        ' KeyPress is raised by reflection. The letter is marked as handled, so it is kept out,
        ' while the digit goes through.
        Assert.Equal({True, False}, {lettera.Handled, cifra.Handled})
        f.ChkRaccoglitori.Checked = True
        ' Checking the album filter turns on the album grid and the tag combo.
        Assert.True(f.GrdRaccoglitori.Enabled AndAlso f.CmbTag.Enabled)

        ' A new album and a new user's card appear in the lists once the filters are reset.
        Dbl.ExecuteCmd("Insert into Raccoglitori (Raccoglitore,IsModello) values ('Europa',0)")
        ' A card with a new user, Giulia, added while the window is open.
        Scheda("Torre", "Italia", "", 1990, "1", "€", "Blu", utente:="Giulia")
        f.BtnFiltriReset.PerformClick()
        ' The reset empties the year, number, nation and period boxes.
        Assert.Equal({"", "", "", "", ""}, {f.TxtAnnoDal.Text, f.TxtAnnoAl.Text, f.TxtCatalogoNumero.Text, f.CmbNazione.Text, f.CmbPeriodo.Text})
        Assert.False(f.ChkRaccoglitori.Checked Or f.GrdRaccoglitori.Enabled Or f.TxtCatalogoNumero.Enabled)
        ' The album list is read again: Europa, created after the window opened, is now its first
        ' row.
        Assert.Equal("Europa", f.GrdRaccoglitori.Cells(0, "Raccoglitore").Value)
        Assert.Contains("Giulia", f.CmbUtente.Items.Cast(Of DataRowView).Select(Function(r) r("Utente").ToString))
        ' A period picked from the list goes too: the next search by series finds the series' cards.
        f.CmbNazione.Focus()
        f.CmbNazione.Text = "Italia"
        f.CmbPeriodo.Focus()
        ' In the order asserted above, index 1 is "Repubblica Italiana". Cerca's reset must clear
        ' this choice along with the nation.
        f.CmbPeriodo.SelectedIndex = 1
        Assert.Equal({"Sant'Ambrogio"}, Cerca(f, Sub() f.CmbSerie.Text = "Santi d'Italia"))
    End Sub

    <Fact>
    Sub Raccoglitori_VistaIncorporataSiAccendeESiSpegne()
        Dim f = ApriArchivio()
        ' The album button swaps the filter panel for an album viewer embedded in PnlTrova, and
        ' changes its own text. A second click swaps them back.
        f.BtnRaccoglitori.PerformClick()
        Dim urv = f.PnlTrova.Controls.OfType(Of UcRaccoglitoreVisualizzatore).Single
        Assert.True(urv.Visible)
        Assert.False(f.PnlFiltro.Visible)
        Assert.Equal("Disattiva visualizzazione raccoglitori", f.BtnRaccoglitori.Text)
        f.BtnRaccoglitori.PerformClick()
        Assert.False(urv.Visible)
        Assert.True(f.PnlFiltro.Visible)
    End Sub

    Private Shared Function ApriXRay(doppioni As Boolean, ParamArray foto() As Integer) As FrmXRayC
        ' As the laboratory's X-Ray: the chosen photos with their 300 dpi image.
        Dim dt = Dbl.GetArchivioBasiFotoByID(foto(0))
        ' The first photo supplies the table with its schema. ImportRow then adds each further
        ' photo's row into that same table.
        For i = 1 To foto.Length - 1
            dt.ImportRow(Dbl.GetArchivioBasiFotoByID(foto(i)).Rows(0))
        Next
        For Each r As DataRow In dt.Rows
            ' Loads the 300 dpi file of each photo into the Foto column, as the X-Ray expects
            ' images to arrive with the rows.
            r("Foto") = LeggiFoto(PercorsoImmagini300 & r("ID").ToString, False)
        Next
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Size = New Size(1280, 1000)
        main.Show()
        ' The window is an MDI child of FrmMain, maximised, and pumped once so it is laid out
        ' before the test uses it.
        Dim f As New FrmXRayC(dt, doppioni)
        f.MdiParent = main
        f.Show()
        f.WindowState = FormWindowState.Maximized
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Clicks search, then keeps pumping messages until the Bw1 background worker is done and the
    ''' progress panel is hidden. A single DoEvents would read the grid while the comparison is
    ''' still running.
    ''' </summary>
    Private Shared Sub CercaXRay(f As FrmXRayC)
        f.BtnCerca.PerformClick()
        Do
            Application.DoEvents()
        Loop While f.Bw1.IsBusy OrElse f.PnlAvanzamento.Visible
    End Sub

    <Fact>
    Sub XRay_ConfrontaPaletteEImmagineEClassifica()
        Archivio()
        ' Garofano is a darker red with a narrower ellipse, so it looks similar to the source
        ' without being the same.
        Foto(Scheda("Garofano", "Italia", "Regno", 1910, "10", "c", "Rosso"), Color.FromArgb(190, 40, 60), largo:=120)
        ' The source photo belongs to no card, which is why the label below says the stamp is
        ' unknown.
        Dim rosso = Foto(0, Color.FromArgb(230, 20, 30))
        Dim f = ApriXRay(False, rosso)
        Assert.Equal("XRay - modalità mista", f.Text)
        Assert.Equal(Space(6) & "Francobollo sconosciuto", f.LblInfo.Text)
        CercaXRay(f)
        ' The red cards only (the green one is out by its palette), best first at 100 %.
        Assert.Equal({"Aquila", "Garofano"}, Titoli(f).OrderBy(Function(t) t).ToArray)
        Dim voti = f.GrdDati.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(r) CDbl(r.Cells("Voto").Value)).ToArray
        ' The best match scores 100 and the other scores strictly between 1 and 99.99.
        Assert.Equal(100.0, voti(0))
        Assert.InRange(voti(1), 1, 99.99)
        ' Cpt1 has an image exactly when its Tag value is not below Cpt2's.
        Assert.Equal(CDbl(f.Cpt1.Tag) >= CDbl(f.Cpt2.Tag), f.Cpt1.Image IsNot Nothing)
        Assert.Equal("2 Schede", f.LblRisultati.Text)
    End Sub

    <Fact>
    Sub XRay_ScollegaSpostaECollegaLaFotoSorgente()
        Archivio()
        ' The photo of card 2, Sant'Ambrogio.
        Dim santo As Integer = Dbl.ExecuteCmd("Select ID from ArchivioBasiFoto where IdIntestazione = 2", True)
        Dim rosso = Foto(0, Color.FromArgb(230, 20, 30))
        ' The first source is known: its card is in the grid while the window loads.
        Dim f = ApriXRay(False, santo, rosso)
        Assert.Equal(Space(6) & "Francobollo conosciuto", f.LblInfo.Text)
        Assert.Equal({"Sant'Ambrogio"}, Titoli(f))
        Assert.NotEqual(0, f.CmbNazione.Items.Count)
        ' This window starts with pages of 100.
        Assert.Equal("100", f.CmbPageSize.Text)

        Clic(f, 0, "Titolo")
        ' The source photo is linked, so the button offers to unlink it.
        Assert.Equal("&Scollega", f.BtnAssociaDissocia.Text)
        Finestre(Sub() f.BtnAssociaDissocia.PerformClick(), DialogResult.Yes)
        ' Confirming sets the photo's IdIntestazione to null, and the label goes back to unknown.
        Assert.True(Dbl.ExecuteDa("Select IdIntestazione from ArchivioBasiFoto where ID = " & santo).Rows(0).IsNull(0))
        Assert.Equal(Space(6) & "Francobollo sconosciuto", f.LblInfo.Text)

        ' BtnNext moves BsSorgenti on to the second source photo.
        f.BtnNext.PerformClick()
        Application.DoEvents()
        Assert.Equal(rosso, CInt(f.BsSorgenti.Current("ID")))
        CercaXRay(f)
        Clic(f, Riga(f, "Aquila"), "Titolo")
        ' The current source is unlinked, so the button now offers to link it to the selected
        ' card.
        Assert.Equal("&Collega", f.BtnAssociaDissocia.Text)
        Dim domanda = Finestre(Sub() f.BtnAssociaDissocia.PerformClick(), DialogResult.No)
        Assert.Equal("Il francobollo sarà collegato alla scheda corrente, confermate l'operazione ?", TestoMessaggio(domanda.Single))
        ' Answering No leaves the photo unlinked.
        Assert.True(Dbl.ExecuteDa("Select IdIntestazione from ArchivioBasiFoto where ID = " & rosso).Rows(0).IsNull(0))
        Finestre(Sub() f.BtnAssociaDissocia.PerformClick(), DialogResult.Yes)
        ' Answering Yes links it to Aquila, card 1.
        Assert.Equal(1, CInt(Dbl.ExecuteCmd("Select IdIntestazione from ArchivioBasiFoto where ID = " & rosso, True)))
        Assert.Equal(Space(6) & "Francobollo conosciuto", f.LblInfo.Text)
    End Sub

    <Fact>
    Sub XRay_InterrompiClassificaSoloIConfrontati()
        Archivio()
        ' Thirty more cards with the Aquila's photo and palette.
        For i = 1 To 30
            Dim id = Scheda("Copia " & i, "Italia", "Regno", 1901, "5", "c", "Rosso")
            ' Base 240, Altezza 300 and Rapporto 0.8 (240 / 300) match the size Immagine draws.
            Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,Base,Altezza,DpiW,DpiH,Rapporto,Utente,Cancellazione) values (" & id & ",-1,240,300,300,300,0.8,'Mario',0)")
            Dim foto As Integer = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
            ' Photo 1 is Aquila's, so each copy shares its 300 dpi file, saved under the copy's
            ' own ID.
            File.Copy(PercorsoImmagini300 & "1.jpg", PercorsoImmagini300 & foto & ".jpg")
            ' Also copies photo 1's palette rows under the new photo, so the palette check lets
            ' every copy through.
            Dbl.ExecuteCmd("Insert into ArchivioBasiPalette (IdArchivioBasiFoto,X,Valore) Select " & foto & ",X,Valore from ArchivioBasiPalette where IdArchivioBasiFoto = 1")
        Next
        Dim f = ApriXRay(False, Foto(0, Color.FromArgb(230, 20, 30)))
        ' The first progress report presses the stop button, so the search ends early.
        AddHandler f.Bw1.ProgressChanged, Sub() f.BtnAvanzamentoInterrompi.PerformClick()
        CercaXRay(f)
        ' Only the cards compared before the stop are ranked, which means at least one and at most
        ' the 30 copies.
        Assert.InRange(f.GrdDati.Rows.Count, 1, 30)
        ' The filter panel is usable again after the stop.
        Assert.True(f.PnlFiltro.Enabled)
    End Sub

    Private Shared Sub Quotazione(idIntestazione As Integer, statoUso As String, quotazione As String, data As String)
        ' The state goes between single quotes unescaped, so it must not contain an apostrophe.
        ' The quotation is an unquoted number with a dot, and the date is a literal between #
        ' signs.
        Dbl.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,StatoUso,Quotazione,Data,Cancellazione) values (" & idIntestazione & ",'" & statoUso & "'," & quotazione & ",#" & data & "#,0)")
    End Sub

    <Fact>
    Sub Serie_ElencaLaSerieConIlTotaleDelleQuotazioni()
        Archivio()
        Dim francesco = Scheda("San Francesco", "Italia", "Repubblica Italiana", 1976, "150", "L.", "Verde", "Santi d'Italia")
        Quotazione(2, "Nuovo con gomma integra", "1.5", "01/01/2000")
        Quotazione(2, "Nuovo con gomma integra", "2", "01/06/2010")
        Quotazione(francesco, "Nuovo con gomma integra", "3.25", "01/01/2010")
        Quotazione(francesco, "Usato", "0.5", "01/01/2010")
        Dim serie As FrmXRayC = Nothing
        Using Dialoghi(Sub(m)
                           ' The series window opens modally. The handler keeps a reference to it
                           ' and closes it with Cancel, so its labels can be read afterwards.
                           serie = m
                           m.DialogResult = DialogResult.Cancel
                       End Sub)
            VisualizzaSerie("Santi d'Italia", "I santi", "Italia", "Repubblica Italiana", "", "Mario")
        End Using
        Assert.Equal("Serie Santi d'Italia", serie.Text)
        ' This order is not alphabetical, since "San " sorts before "Sant'". It matches both the
        ' card IDs and the years, 1974 then 1976.
        Assert.Equal({"Sant'Ambrogio", "San Francesco"}, Titoli(serie))
        Assert.Equal("2 francobolli", serie.LblSerieTotali.Text)
        Assert.Equal("I santi", serie.LblSerieDescrizione.Text)
        ' Each card counts with its latest mint quotation: Sant'Ambrogio's 2 from 2010 rather than
        ' 1.5 from 2000, plus San Francesco's 3.25, gives 5.25. Nothing is hinged, so that total
        ' is 0, and the used total is 0.5.
        Assert.Equal({Format(5.25, "c2"), Format(0, "c2"), Format(0.5, "c2")}, {serie.LblQuotazioniNuovo.Text, serie.LblQuotazioniNuovoLinguellato.Text, serie.LblQuotazioniUsato.Text})
    End Sub

    <Fact>
    Sub Celle_MiniaturaQuotazioniEIconaSincronizzata()
        Archivio()
        Quotazione(2, "Nuovo con gomma integra", "2", "01/06/2010")
        Quotazione(2, "Usato", "0.75", "01/06/2010")
        ' Gives Colosseo a last-modified date for the assertions at the end.
        Dbl.ExecuteCmd("Update Intestazioni set UltimaModifica = #01/01/2001# where Titolo = 'Colosseo'")
        Dim f = ApriArchivio()
        Cerca(f, Sub() Return)
        f.GrdDati.Refresh()
        Dim santo = Riga(f, "Sant'Ambrogio"), colosseo = Riga(f, "Colosseo")
        ' The cell joins the mint, hinged and used quotations with "#", and shows "-" where one is
        ' missing. Sant'Ambrogio has 2, nothing and 0.75.
        Assert.Equal(Format(2, "c2") & "#-#" & Format(0.75, "c2"), f.GrdDati.Cells(santo, "Quotazioni").Value)
        Assert.Equal("-#-#-", f.GrdDati.Cells(colosseo, "Quotazioni").Value)
        ' The photo read from the 72 dpi file, fitted in 100 x 100; the question mark for a card without.
        Assert.Equal(New Size(80, 100), f.GrdDati.Cells(santo, "Foto").AuxValue.Sz)
        Assert.NotNull(f.GrdDati.Cells(santo, "Foto").Value)
        Assert.Null(f.GrdDati.Cells(colosseo, "Foto").Value)
        ' A synchronised card shows its icon in place of the date.
        Assert.Equal("", f.GrdDati.Cells(colosseo, "UltimaModifica").Value)
        Assert.Equal(#1/1/2001#, f.GrdDati.Cells(colosseo, "UltimaModifica").AuxValue)
    End Sub

    <Fact>
    Sub Eventi_AggiornanoLaGrigliaELeListe()
        Archivio()
        Dim f = ApriArchivio()
        Cerca(f, Sub() f.CmbNazione.Text = "Italia")
        Dim aquila = Riga(f, "Aquila")
        Dbl.ExecuteCmd("Update Intestazioni set Titolo = 'Aquila sabauda' where ID = 1")
        ' The card-saved event rewrites the row in place, at the same index.
        EventiGestione.SchedaSalvata(1)
        Assert.Equal("Aquila sabauda", f.GrdDati.Cells(aquila, "Titolo").Value)

        Dbl.ExecuteCmd("Insert into Raccoglitori (Raccoglitore,IsModello) values ('Italia',0)")
        Dbl.ArchivioBasiFotoRaccoglitoriINS(1, 2, 1, "Usato", "True", "", 10, 10)
        ' The ownership event updates both the row's count and the total in the column header.
        EventiGestione.ProprietàPossedutoChanged(New List(Of record) From {New record(Rectangle.Empty, 1, 1)}, True)
        Assert.Equal(1, CInt(f.GrdDati.Cells(aquila, "Posseduti").Value))
        Assert.Equal("Posseduti (1)", f.GrdDati.Cols("Posseduti").Text)
        ' Saving an album reloads the album list in the filters.
        EventiGestione.RaccoglitoreSalvataggio(2, False)
        Assert.Equal("Italia", f.GrdRaccoglitori.Cells(0, "Raccoglitore").Value)

        ' A new nation from a synchronisation: the list shows it, the filter of the last search stays.
        Cerca(f, Sub() f.CmbSerie.Text = "Santi d'Italia")
        ' The doubled apostrophe is SQL escaping, so the stored name is "Costa d'Avorio".
        Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Nazione','Costa d''Avorio','-')")
        f.CmbSerie.Text = ""
        ' After the refresh the nation list includes the new name, and the series box is set back
        ' to the last search's filter, even though it was cleared by hand.
        EventiGestione.DtVociRefresh()
        Assert.Contains("Costa d'Avorio", f.CmbNazione.Items.Cast(Of DataRowView).Select(Function(r) r("Voce").ToString))
        Assert.Equal("Santi d'Italia", f.CmbSerie.Text)
    End Sub

    Private Shared Sub Impostazioni(azione As Action(Of FrmXRaySettings))
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        ' Opens the settings from FrmMain's button, and the Dialoghi handler passes the window to
        ' azione while it is shown.
        Using Dialoghi(Sub(m) azione(m))
            main.BtnImpostazioniXray.PerformClick()
        End Using
    End Sub

    <Fact>
    Sub Impostazioni_TolleranzaERitaglioSalvatiInVoci()
        Impostazioni(Sub(m)
                         ' The defaults are 20 for palette tolerance and 2 for cropping.
                         Assert.Equal({20, 2}, {m.TkTolleranzaPalette.Value, m.TkRitaglio.Value})
                         m.TkTolleranzaPalette.Value = 35
                         m.TkRitaglio.Value = 4
                         m.BtnSalva.PerformClick()
                     End Sub)
        ' Saving updates TolleranzaPalette and Obj.MargineCornice2 at once.
        Assert.Equal({35, 4}, {CInt(TolleranzaPalette), CInt(Obj.MargineCornice2)})
        ' Read back at the next start.
        TolleranzaPalette = 20
        ' Building a new DbLayer reads the saved values again, which brings back 35 after
        ' TolleranzaPalette was forced to 20.
        Dbl = New DbLayer
        Assert.Equal({35, 4}, {CInt(TolleranzaPalette), CInt(Obj.MargineCornice2)})
        Impostazioni(Sub(m)
                         Assert.Equal({35, 4}, {m.TkTolleranzaPalette.Value, m.TkRitaglio.Value})
                         m.BtnPredefiniti.PerformClick()
                         m.BtnSalva.PerformClick()
                     End Sub)
        ' The default button brings back 20 and 2, which are stored as text in Voci.
        Assert.Equal({"20", "2"}, {Dbl.ExecuteCmd("Select Voce from Voci where Tipo = 'XRTolleranzaColore'", True), Dbl.ExecuteCmd("Select Voce from Voci where Tipo = 'LBRitaglioMargine'", True)})
        ' Saving again leaves exactly one row for each of the two settings.
        Assert.Equal(2, CInt(Dbl.ExecuteCmd("Select count(*) from Voci where Tipo in ('XRTolleranzaColore','LBRitaglioMargine')", True)))
    End Sub

    <Fact>
    Sub Cerca_OltreTrentaduemilaSchede()
        ' One card to start from.
        Scheda("Carta", "Italia", "Regno", 1901, "5", "c", "Rosso")
        For i = 1 To 15
            ' Each Insert … Select copies every row the table already has, so the count doubles
            ' each time: 1 × 2^15 = 32 768, one more than the largest 16-bit integer.
            Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Nazione,EmissioneAnno,Valore,Utente,Cancellazione) Select Titolo,Nazione,EmissioneAnno,Valore,Utente,Cancellazione from Intestazioni")
        Next
        Dim f = ApriArchivio()
        f.BtnCerca.PerformClick()
        Application.DoEvents()
        ' The total is shown with thousands grouping and counts every row, while the grid holds
        ' only the first page of 100.
        Assert.Equal(Format(32768, "n0") & " Schede", f.LblRisultati.Text)
        Assert.Equal(100, f.GrdDati.Rows.Count)
    End Sub
End Class
