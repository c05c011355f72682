Imports GarraTix

' The cards, photos and albums the stamp-card tests make, and the clicks their windows get.
Public Module SchedaProva

    ''' <summary>
    ''' All helpers and the forms under test share this one data layer, so the rows inserted here
    ''' are what the forms read.
    ''' </summary>
    Public ReadOnly Property Db As DbLayer
        Get
            Return Mod1.Dbl
        End Get
    End Property

    ''' <summary>A card stored as the program stores it; the fields are extra "Column = value" pairs.</summary>
    Public Function Scheda(Optional utente As String = "Mario", Optional campi As String = "") As Integer
        ' Builds the insert from campi, split on ';' into pairs and each pair on '='. For example,
        ' "Colore='Rosso';Valore=5" adds the columns ",Colore,Valore" and the values ",'Rosso',5".
        ' Values must carry their own SQL quoting. Titolo and Nazione are always Aquila and
        ' Italia.
        Db.ExecuteCmd("Insert into Intestazioni (Titolo,Nazione,Utente" & If(campi = "", "", "," & String.Join(",", campi.Split(";"c).Select(Function(c) c.Split("="c)(0)))) &
                      ") values ('Aquila','Italia','" & utente & "'" & If(campi = "", "", "," & String.Join(",", campi.Split(";"c).Select(Function(c) c.Split("="c)(1)))) & ")")
        ' The new card is taken as the highest ID, which holds as long as nothing else inserts
        ' cards in between.
        Return Db.ExecuteCmd("Select max(ID) from Intestazioni", True)
    End Function

    ''' <summary>A stored photo of a card (Nothing: of none), with its 300 and 72 dpi files.</summary>
    Public Function Foto(idIntestazione As Object, principale As Boolean, Optional utente As String = "Mario", Optional dpi As Integer = 300) As Integer
        ' Nothing for the card becomes SQL null, and the main flag is stored as -1 or 0. dpi fills
        ' both DpiW and DpiH; -1 there is what the tests expect of the question-mark photo.
        Db.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,Base,Altezza,DpiW,DpiH,DataAcquisizione,Rapporto,Utente,Cancellazione) values (" &
                      If(idIntestazione, "null") & "," & If(principale, -1, 0) & ",300,200," & dpi & "," & dpi & ",'01/01/2020','1,5','" & utente & "',0)")
        Dim id As Integer = Db.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        ' One generated picture is copied to both resolution folders under the new ID. File.Copy
        ' throws if a file of that name already exists.
        Dim jpg = Jpeg()
        File.Copy(jpg, Immagine(300, id))
        File.Copy(jpg, Immagine(72, id))
        Return id
    End Function

    ''' <summary>
    ''' Builds a photo's file path from its resolution and ID: Immagine(72, 5) gives PercorsoBase
    ''' &amp; "Immagini/72/5.jpg".
    ''' </summary>
    Public Function Immagine(dpi As Integer, id As Integer) As String
        Return Mod1.PercorsoBase & "Immagini/" & dpi & "/" & id & ".jpg"
    End Function

    ''' <summary>An album, and the placements of photos on its pages.</summary>
    Public Function Raccoglitore(ParamArray posizioni() As Object) As Integer
        ' Every album gets the same fixed layout, with its two colours stored as ARGB integers.
        Db.ExecuteCmd("Insert into Raccoglitori (Raccoglitore,Pagine,PaginaRighe,Base,Altezza,margineTop,margineLeft,margineRight,margineRiga,margineBottom,CopertinaSfondoColore,InternoSfondoColore,IsModello,Utente) values ('Italia',10,5,180,230,10,20,20,5,10," & Color.Blue.ToArgb & "," & Color.White.ToArgb & ",0,'Mario')")
        Dim id As Integer = Db.ExecuteCmd("Select max(ID) from Raccoglitori", True)
        ' posizioni is read in triples of photo ID, page and owned flag, so (f1, 1, True, f2, 2,
        ' True) places two owned photos. A count that is not a multiple of three fails with an
        ' index out of range on the last triple.
        For i = 0 To posizioni.Length - 1 Step 3
            Db.ExecuteCmd("Insert into ArchivioBasiFotoRaccoglitori (IdArchivioBasiFoto,IdRaccoglitore,Pagina,StatoUso,Posseduto,Tag,OffX,OffY) values (" &
                          posizioni(i) & "," & id & "," & posizioni(i + 1) & ",'Usato'," & If(posizioni(i + 2), -1, 0) & ",'',0,0)")
        Next
        Return id
    End Function

    ''' <summary>A 300x200 picture file, in the test's data folder (a file dialog lists the folder of the last file picked): a red band on white.</summary>
    Public Function Jpeg(Optional formato As Imaging.ImageFormat = Nothing) As String
        ' Makes a unique 32-hex-digit name in the data folder. The .tmp extension is kept whatever
        ' format is saved.
        Dim nome = Mod1.PercorsoBase & Guid.NewGuid.ToString("N") & ".tmp"
        Using b As New Bitmap(300, 200), g = Graphics.FromImage(b)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Red, 50, 50, 200, 100)
            b.Save(nome, If(formato, Imaging.ImageFormat.Jpeg))
        End Using
        Return nome
    End Function

    ''' <summary>The rows of a query, each as its values joined by "|".</summary>
    Public Function Righe(sql As String) As String()
        ' String.Join calls ToString on each value, so nulls come out empty and booleans as True
        ' or False. For example, a photo with no card reads "12|".
        Return Db.ExecuteDa(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    ''' <summary>
    ''' Each entry must be "Tipo|Voce|SottoVoce" with all three parts. The parts go straight into
    ''' the SQL, so none may contain a single quote.
    ''' </summary>
    Public Sub Voci(ParamArray voci() As String)
        For Each v In voci
            Dim p = v.Split("|"c)
            Db.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('" & p(0) & "','" & p(1) & "','" & p(2) & "')")
        Next
        ' Reloads the cached DtVoci that the forms read. Rows inserted straight into the table
        ' would not appear in it otherwise.
        Db.DtVoci = Db.GetVoci()
    End Sub

    ''' <summary>Opens a card as the archive does (Mod1.ApriScheda, as a dialog) and hands it to the job.</summary>
    Public Sub ApriScheda(id As Integer, lavoro As Action(Of FrmScheda))
        ' Opens the card the way the archive does, with True. The resulting FrmScheda goes to the
        ' job, which here always closes the card or deletes it.
        Using Dialoghi(Sub(f) lavoro(CType(f, FrmScheda)))
            Mod1.ApriScheda(id, True)
        End Using
    End Sub

    Public Function Striscia(s As FrmScheda) As Visualizzatore
        ' The photo strip is taken as the first control of the card's photo panel.
        Return CType(s.PnlFoto.Controls(0), Visualizzatore)
    End Function

    ''' <summary>Mouse events on a grid cell, as the mouse gives them.</summary>
    Public Sub Mouse(g As TenTec.Windows.iGridLib.iGrid, riga As Integer, colonna As String, ParamArray eventi() As String)
        ' Aims at the middle of the cell's bounds.
        Dim r = g.Cells(riga, colonna).GetBounds(False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        ' With no named events, a plain click is sent: down, click, up.
        For Each ev In If(eventi.Length = 0, {"OnMouseDown", "OnMouseClick", "OnMouseUp"}, eventi)
            ' Control's protected On* methods are invoked by reflection, so the grid's own mouse
            ' handling runs as for a real click, without moving the cursor.
            GetType(Control).GetMethod(ev, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {e})
        Next
    End Sub

    ''' <summary>Types a cell's text in its edit box and commits it.</summary>
    Public Sub Scrivi(g As TenTec.Windows.iGridLib.iGrid, riga As Integer, colonna As String, testo As String)
        ' Down, click and double click open the cell's edit box. The text is then put in it and
        ' committed, as typing and leaving the cell would.
        Mouse(g, riga, colonna, "OnMouseDown", "OnMouseClick", "OnMouseDoubleClick")
        g.TextBox.Text = testo
        g.CommitEditCurCell()
    End Sub

    ''' <summary>Lets the window's timers run (the photo strip answers a selection after 100 ms).</summary>
    Public Sub Attendi(Optional ms As Integer = 250)
        Dim fine = Now.AddMilliseconds(ms)
        While Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Answers a MessageBox and keeps its text.</summary>
    Public Function Risposta(r As DialogResult, testi As List(Of String)) As Action(Of Form)
        ' The returned action records the message text, then sets DialogResult, which closes a
        ' modally shown form with that answer.
        Return Sub(m)
                   testi.Add(TestoMessaggio(m))
                   m.DialogResult = r
               End Sub
    End Function
End Module

' FrmScheda: a new card from the main menu, an existing one from Mod1.ApriScheda, with its
' lookups, checks, saving, closing, deleting, catalogue numbers, quotations and series.
<Collection("Program")>
Public Class SchedaTests

    ''' <summary>
    ''' xUnit builds a fresh instance per test, so the program is started again before each one.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
    End Sub

    <Fact>
    Sub NuovaScheda_SalvaLeNuoveVociLeCoppieLaSerieLaRicercaELaFotoInterrogativa()
        ' Italia is paired only with Regno. Repubblica, Luogotenenza, Verde and the series are
        ' typed in as new values.
        Voci("Nazione|Italia|-", "Periodo|Regno|-", "Periodo|Repubblica|-", "NazionePeriodo|Italia|Regno", "Colore|Rosso|-")
        Dim salvate As New List(Of Long)
        ' The saved event is static and shared, so the handler is removed once the window is done.
        ' This keeps later tests from adding to this list.
        Dim salvata As EventiGestione.ESchedaSalvataEventHandler = Sub(i) salvate.Add(i)
        AddHandler EventiGestione.ESchedaSalvata, salvata
        Dim s As FrmScheda = Nothing, periodiAttivi, attivi As Boolean, periodi As String() = Nothing, elencate As String() = Nothing
        Using main As New FrmMain
            ' The new card opens from the main menu. The job keeps it in s so its label can be
            ' read after it has closed.
            Using Dialoghi(Sub(f)
                               s = f
                               Assert.Equal({"Italia"}, s.CmbNazione.Items.Cast(Of DataRowView).Select(Function(r) r("Voce")))
                               ' Read before a nation is chosen, while the period list is still
                               ' disabled.
                               periodiAttivi = s.CmbPeriodi.Enabled
                               s.TxtTitolo.Text = "Aquila"
                               s.CmbNazione.Text = "Italia"
                               ' Both periods are offered, even though only Regno was paired with
                               ' Italia.
                               periodi = s.CmbPeriodi.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Voce"))).ToArray()
                               s.CmbPeriodi.Text = "Repubblica"
                               s.CmbPeriodiDettagli.Text = "Luogotenenza"
                               s.CmbColore.Text = "Verde"
                               s.CmbSerie.Text = "Aquile"
                               s.TxtSerieDescrizione.Text = "Le aquile"
                               s.TxtValore.Text = "2,5"
                               s.TxtTiratura.Text = "12500"
                               ' This first save gives the card an ID, stores the new list values
                               ' and pairs, and attaches the question-mark photo that the strip
                               ' then lists.
                               s.BtnSave.PerformClick()
                               elencate = Striscia(s).Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Name).ToArray()
                               attivi = Striscia(s).BtnAggiungi.Enabled AndAlso s.BtnCataloghi.Enabled AndAlso s.BtnQuotazioni.Enabled AndAlso s.BtnDelete.Enabled
                               s.Close()
                           End Sub)
                main.MnuNuovaScheda.PerformClick()
            End Using
        End Using
        RemoveHandler EventiGestione.ESchedaSalvata, salvata

        ' The period list opens once a nation is chosen.
        Assert.False(periodiAttivi)
        Assert.Equal({"Regno", "Repubblica"}, periodi)
        ' Only one card exists, so its ID is read without a filter.
        Dim id As Integer = Db.ExecuteCmd("Select ID from Intestazioni", True)
        Assert.Equal({"Aquila|Italia|Repubblica|Luogotenenza|Verde|Aquile|2,5|12500|Mario|False"},
                     Righe("Select Titolo, Nazione, Periodo, PeriodoDettaglio, Colore, Serie, Valore, Tiratura, Utente, Condividi from Intestazioni"))
        Assert.Equal(Today, CDate(Db.ExecuteCmd("Select UltimaModifica from Intestazioni", True)).Date)
        ' The search text holds the title and the period detail, each bounded by spaces.
        Assert.Contains("Aquila ", CStr(Db.ExecuteCmd("Select Ricerca from Intestazioni", True)))
        Assert.Contains(" Luogotenenza ", CStr(Db.ExecuteCmd("Select Ricerca from Intestazioni", True)))
        ' New values join their lists, the pairs are recorded and the series keeps its description.
        Assert.Equal({"Colore|Rosso|-", "Colore|Verde|-", "NazionePeriodo|Italia|Regno", "NazionePeriodo|Italia|Repubblica", "PeriodoDettaglio|Luogotenenza|-", "PeriodoPeriodoDettaglio|Repubblica|Luogotenenza", "Serie|Aquile|Le aquile"},
                     Righe("Select Tipo, Voce, SottoVoce from Voci where Tipo in ('Colore','NazionePeriodo','PeriodoDettaglio','PeriodoPeriodoDettaglio','Serie') order by Tipo, Voce, SottoVoce"))
        Assert.Single(Db.DtVoci.Select("Tipo = 'Colore' and Voce = 'Verde'"))
        ' With no photo the card gets the question-mark one, as its main photo, on disk.
        Dim foto As Integer = Db.ExecuteCmd("Select ID from ArchivioBasiFoto", True)
        ' DpiW -1 marks the generated photo, which is the card's main one.
        Assert.Equal({id & "|True|-1"}, Righe("Select IdIntestazione, Principale, DpiW from ArchivioBasiFoto"))
        Assert.True(File.Exists(Immagine(300, foto)) AndAlso File.Exists(Immagine(72, foto)))
        Assert.Equal({foto.ToString}, elencate)
        Assert.True(attivi)
        Assert.StartsWith("Ultimo salvaggio: ", s.LblDataSalvataggio.Text)
        ' The event fires once, carrying the new card's ID as a Long.
        Assert.Equal({CLng(id)}, salvate)
        Assert.Equal(1, Punteggi(4))
    End Sub

    <Fact>
    Sub NuovaScheda_ConLaFotoDellArchivio_LaCollegaSenzaInterrogativa()
        ' A photo with no card, placed as owned on page 1 of an album. The strip counts it as one
        ' owned stamp.
        Dim libera = Foto(Nothing, False)
        Raccoglitore(libera, 1, True)
        ' As the archive's "Nuovo" hands an unlinked photo over: IdIntestazione 0.
        Dim dt = Db.GetArchivioBasiFotoByID(libera)
        dt.Rows(0)("IdIntestazione") = 0
        Using s As New FrmScheda(True, New Visualizzatore(dt), -1)
            s.Show()
            Assert.Equal("1 francobollo posseduto.", Striscia(s).LblNumero.Text)
            s.TxtTitolo.Text = "Aquila"
            s.CmbNazione.Text = "Italia"
            s.BtnSave.PerformClick()
            s.Close()
        End Using
        Dim id As Integer = Db.ExecuteCmd("Select ID from Intestazioni", True)
        ' There is still one photo row. The archive's photo now points at the new card, as main,
        ' at 300 dpi, and no question-mark photo is added.
        Assert.Equal({libera & "|" & id & "|True|300"}, Righe("Select ID, IdIntestazione, Principale, DpiW from ArchivioBasiFoto"))
        Assert.Equal(1, Punteggi(6))
    End Sub

    <Fact>
    Sub Salva_TitoloENazioneObbligatori_LaCondivisioneVuoleINoveCampi()
        Dim testi As New List(Of String)
        Using s As New FrmScheda(True, New Visualizzatore(), -1)
            s.Show()
            s.CmbNazione.Text = "Italia"
            ' With no title, nothing is written and the error provider marks the title.
            s.BtnSave.PerformClick()
            Assert.Equal(0, CInt(Db.ExecuteCmd("Select count(*) from Intestazioni", True)))
            Assert.NotEqual("", s.Err1.GetError(s.TxtTitolo))

            ' Sharing with fields missing: saved, but not shared, and the missing ones marked.
            s.TxtTitolo.Text = "Aquila"
            s.ChkCondividi.Checked = True
            Using Dialoghi(Risposta(DialogResult.OK, testi))
                s.BtnSave.PerformClick()
            End Using
            ' A single OK-only message says the card was saved without sharing, and the sharing
            ' box is cleared.
            Assert.StartsWith("La scheda è stata salvata ma non è possibile condividerla", testi.Single())
            Assert.False(s.ChkCondividi.Checked)
            Assert.Equal("False", Righe("Select Condividi from Intestazioni").Single())
            Assert.Equal("", s.Err1.GetError(s.TxtTitolo))
            ' Fields still empty, such as value and perforation, carry errors, while the title's
            ' error is gone.
            Assert.NotEqual("", s.Err1.GetError(s.TxtValore))
            Assert.NotEqual("", s.Err1.GetError(s.CmbDentellatura))

            ' Year, value, currency, colour, perforation, width and height make the nine fields
            ' together with title and nation.
            s.TxtAnnoEmissione.Text = "1961" : s.TxtValore.Text = "25" : s.CmbValuta.Text = "Lire" : s.CmbColore.Text = "Rosso"
            s.CmbDentellatura.Text = "14" : s.TxtMisuraBase.Text = "20" : s.TxtMisuraAltezza.Text = "24"
            s.ChkCondividi.Checked = True
            ' This time sharing is kept and no message appears, so testi still holds a single
            ' entry.
            s.BtnSave.PerformClick()
            Assert.Equal("", s.Err1.GetError(s.TxtValore))
            s.Close()
        End Using
        Assert.Equal({"True|1961|25|Lire|20|24"}, Righe("Select Condividi, EmissioneAnno, Valore, Valuta, Base, Altezza from Intestazioni"))
        Assert.Single(testi)
        Assert.Equal(1, Punteggi(5))
    End Sub

    <Fact>
    Sub Salva_ICampiLasciatiVuotiRestanoVuotiAlSalvataggioSeguente()
        ' Each list has several entries, so an empty field could wrongly be filled from them.
        Voci("Periodo|Regno|-", "Periodo|Impero|-", "Valuta|Euro|-", "Valuta|Lire|-")
        Using s As New FrmScheda(True, New Visualizzatore(), -1)
            s.Show()
            s.TxtTitolo.Text = "Aquila"
            s.CmbNazione.Text = "Italia"
            s.CmbColore.Text = "Azzurro"
            s.BtnSave.PerformClick()
            ' A second save of the same form must leave Periodo and Valuta empty. Righe shows
            ' their nulls as empty text.
            s.BtnSave.PerformClick()
            s.Close()
        End Using
        Assert.Equal({"||Azzurro"}, Righe("Select Periodo, Valuta, Colore from Intestazioni"))
    End Sub

    <Fact>
    Sub ApriScheda_MostraLaSchedaSalvataConICataloghiELeFoto()
        Voci("Serie|Aquile|Le aquile")
        ' Condividi=-1 stores the card as shared. Emissione is given day first, for 12 May 1961.
        Dim id = Scheda(campi:="Emissione='12/05/1961';EmissioneAnno=1961;Tiratura=12500;Valore='2,5';Periodo='Regno';PeriodoDettaglio='Umberto';Categoria='Fauna';SottoCategoria='Uccelli';Serie='Aquile';Condividi=-1")
        Db.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Utente,Cancellazione) values (" & id & ",'Unificato','100','Mario',0)")
        Dim f1 = Foto(id, True), f2 = Foto(id, False)
        ' Three placements: f1 owned on page 1, f2 owned on page 2 and not owned on page 3, so two
        ' are owned in all.
        Raccoglitore(f1, 1, True, f2, 2, True, f2, 3, False)
        ApriScheda(id, Sub(s)
                           Assert.Equal("Aquila", s.TxtTitolo.Text)
                           ' A full emission date ticks the box and disables the year box.
                           Assert.True(s.ChkEmissione.Checked)
                           Assert.Equal(#5/12/1961#, s.DtpEmissione.Value.Date)
                           Assert.False(s.TxtAnnoEmissione.Enabled)
                           ' The print run is shown with a dot as thousands separator.
                           Assert.Equal("12.500", s.TxtTiratura.Text)
                           Assert.Equal("2,5", s.TxtValore.Text)
                           Assert.Equal({"Regno", "Umberto", "Uccelli"}, {s.CmbPeriodi.Text, s.CmbPeriodiDettagli.Text, s.CmbSottocategoria.Text})
                           Assert.True(s.CmbPeriodi.Enabled AndAlso s.CmbPeriodiDettagli.Enabled AndAlso s.CmbSottocategoria.Enabled)
                           Assert.Equal("Le aquile", s.TxtSerieDescrizione.Text)
                           Assert.True(s.ChkCondividi.Checked AndAlso s.ChkCondividi.Visible)
                           Assert.EndsWith("Mario", s.LblSchedaCurataDa.Text)
                           Assert.Equal("Unificato: 100", s.BtnCataloghi.DropDownItems(0).Text)
                           Assert.False(s.BtnRipristinaVersioneOriginale.Enabled)
                           ' The strip: both photos, the owned placements counted.
                           Assert.Equal({f1.ToString, f2.ToString}, Striscia(s).Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Name).OrderBy(Function(n) n))
                           ' Counts owned placements, not photos: two, though f2 has two
                           ' placements and only one of them is owned.
                           Assert.Equal("2 francobolli posseduti.", Striscia(s).LblNumero.Text)
                           s.Close()
                       End Sub)
        ' Someone else's card offers no sharing; the stock cards are Francobollino's.
        ApriScheda(Scheda("Unificato"), Sub(s)
                                            ' Neither the sharing box nor its picture shows.
                                            Assert.False(s.ChkCondividi.Visible OrElse s.PicCondividi.Visible)
                                            Assert.EndsWith("Francobollino", s.LblSchedaCurataDa.Text)
                                            s.Close()
                                        End Sub)
    End Sub

    <Fact>
    Sub Chiusura_UnaSchedaNonSalvataChiedeSeSalvare()
        Dim testi As New List(Of String)
        Using s As New FrmScheda(True, New Visualizzatore(), -1)
            s.Show()
            s.TxtTitolo.Text = "Falco"
            s.CmbNazione.Text = "Italia"
            ' Cancel keeps the form open, with nothing stored.
            Using Dialoghi(Risposta(DialogResult.Cancel, testi))
                s.Close()
            End Using
            Assert.True(s.Visible)
            ' No closes it, still without saving.
            Using Dialoghi(Risposta(DialogResult.No, testi))
                s.Close()
            End Using
            Assert.False(s.Visible)
        End Using
        Assert.Equal(0, CInt(Db.ExecuteCmd("Select count(*) from Intestazioni", True)))
        Using s As New FrmScheda(True, New Visualizzatore(), -1)
            s.Show()
            s.TxtTitolo.Text = "Falco"
            s.CmbNazione.Text = "Italia"
            ' Yes stores the card while closing.
            Using Dialoghi(Risposta(DialogResult.Yes, testi))
                s.Close()
            End Using
        End Using
        ' Three identical questions so far, one for each close.
        Assert.Equal(Enumerable.Repeat("Si desidera salvare la scheda ?", 3), testi)
        Assert.Equal({"Falco|Italia"}, Righe("Select Titolo, Nazione from Intestazioni"))
        ' Once saved, it closes without asking.
        ApriScheda(Db.ExecuteCmd("Select ID from Intestazioni", True), Sub(s) s.Close())
        ' Still three: closing the unchanged card asked nothing.
        Assert.Equal(3, testi.Count)
        ' Edited, it asks again; a new card without its title is not saved and stays open.
        ApriScheda(Db.ExecuteCmd("Select ID from Intestazioni", True), Sub(s)
                                                                             s.TxtTitolo.Text = "Falco pellegrino"
                                                                             Using Dialoghi(Risposta(DialogResult.Yes, testi))
                                                                                 s.Close()
                                                                             End Using
                                                                         End Sub)
        ' A new card without a title. Yes tries to save and fails, leaving the form open, and No
        ' then closes it.
        Using s As New FrmScheda(True, New Visualizzatore(), -1)
            s.Show()
            s.CmbNazione.Text = "Italia"
            Using Dialoghi(Risposta(DialogResult.Yes, testi))
                s.Close()
            End Using
            Assert.True(s.Visible)
            Using Dialoghi(Risposta(DialogResult.No, testi))
                s.Close()
            End Using
        End Using
        ' Three earlier questions, one for the edited card and two for the untitled one.
        Assert.Equal(6, testi.Count)
        ' The edit was saved, and the untitled card left no row.
        Assert.Equal({"Falco pellegrino|Italia"}, Righe("Select Titolo, Nazione from Intestazioni"))
    End Sub

    <Fact>
    Sub Elimina_CancellaLaSchedaEScollegaLeProprieFoto()
        ' A card owned by another user, carrying the web ID 77.
        Dim id = Scheda("Luigi", "IdIntestazioneWeb=77")
        ' mia belongs to the default user and sua to the card's owner.
        Dim mia = Foto(id, True), sua = Foto(id, False, "Luigi")
        ' dpi -1 makes this the question-mark photo.
        Dim interrogativa = Foto(id, False, dpi:=-1)
        Dim testi As New List(Of String)
        Dim eliminate As New List(Of Long)
        Dim eliminata As EventiGestione.ESchedaEliminataEventHandler = Sub(i) eliminate.Add(i)
        ' The deleted event is static, so the handler is detached after the window closes.
        AddHandler EventiGestione.ESchedaEliminata, eliminata
        ApriScheda(id, Sub(s)
                           Using Dialoghi(Risposta(DialogResult.No, testi))
                               ' No keeps the card.
                               s.BtnDelete.PerformClick()
                           End Using
                           Assert.Equal(1, CInt(Db.ExecuteCmd("Select count(*) from Intestazioni", True)))
                           Using Dialoghi(Risposta(DialogResult.Yes, testi))
                               s.BtnDelete.PerformClick()
                           End Using
                       End Sub)
        RemoveHandler EventiGestione.ESchedaEliminata, eliminata
        ' Both clicks asked the same question.
        Assert.Equal("Confermate la cancellazione della scheda ?", testi.Distinct.Single())
        Assert.Equal(0, CInt(Db.ExecuteCmd("Select count(*) from Intestazioni", True)))
        Assert.Equal({CLng(id)}, eliminate)
        ' Own photos are unlinked, others' left; the question mark's files go.
        Assert.Equal({mia & "|", sua & "|" & id}, Righe("Select ID, IdIntestazione from ArchivioBasiFoto where ID <> " & interrogativa))
        ' The question-mark photo's files are removed from both folders.
        Assert.False(File.Exists(Immagine(300, interrogativa)) OrElse File.Exists(Immagine(72, interrogativa)))
        ' The files of an ordinary photo stay on disk.
        Assert.True(File.Exists(Immagine(300, mia)))
        ' Someone else's card is remembered as deleted, for the next synchronisation.
        Assert.Equal({"77|-"}, Righe("Select Voce, SottoVoce from Voci where Tipo = 'IntestazioneCancellata'"))
    End Sub

    <Fact>
    Sub RipristinaVersioneOriginale_SegnaLaSchedaAltruiPerLaSincronizzazione()
        ' A card of another user: saving an edit enables restoring its original.
        Dim id = Scheda("Luigi")
        Dim testi As New List(Of String)
        Dim attivo, chiusa As Boolean
        ApriScheda(id, Sub(s)
                           Assert.False(s.BtnRipristinaVersioneOriginale.Enabled)
                           s.TxtDescrizione.Text = "Ritoccata"
                           s.BtnSave.PerformClick()
                           attivo = s.BtnRipristinaVersioneOriginale.Enabled
                           ' Saving an edit to another user's card writes this fixed date into
                           ' UltimaModifica.
                           Assert.Equal(#1/1/2099#, Db.ExecuteCmd("Select UltimaModifica from Intestazioni", True))
                           Using Dialoghi(Risposta(DialogResult.OK, testi))
                               ' Restoring warns once, answered OK, and closes the card.
                               s.BtnRipristinaVersioneOriginale.PerformClick()
                           End Using
                           chiusa = Not s.Visible
                       End Sub)
        Assert.True(attivo AndAlso chiusa)
        Assert.StartsWith("La scheda sarà riportata al suo stato originale", testi.Single())
        ' After the restore, UltimaModifica holds this other fixed date.
        Assert.Equal(#1/1/2001#, Db.ExecuteCmd("Select UltimaModifica from Intestazioni", True))
    End Sub

    <Fact>
    Sub Cataloghi_INumeriSalvatiFormanoIlMenuEVuotiSiCancellano()
        Voci("Catalogo|Sassone|False")
        Dim id = Scheda()
        Dim menu As New List(Of String)
        ApriScheda(id, Sub(s)
                           Using Dialoghi(Sub(f)
                                              Dim c = CType(f, FrmFrancobolliCataloghi)
                                              ' The grid lists the seeded catalogue and the one
                                              ' already present.
                                              Assert.Equal({"Sassone", "Unificato"}, c.GrdDati.Cols("Catalogo").Cells.Select(Function(x) x.Value))
                                              ' Catalogue numbers are free text, letters included.
                                              Scrivi(c.GrdDati, 0, "Numero", "123")
                                              Scrivi(c.GrdDati, 1, "Numero", "45a")
                                              c.BtnSalva.PerformClick()
                                          End Sub)
                               s.MnuCataloghiGestione.PerformClick()
                           End Using
                           ' Menu texts are joined by ';': one item per stored number, then an
                           ' item with empty text and the management item, hence ";;".
                           menu.Add(String.Join(";", s.BtnCataloghi.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
                           Using Dialoghi(Sub(f)
                                              Dim c = CType(f, FrmFrancobolliCataloghi)
                                              ' Emptying a number drops that catalogue from the
                                              ' menu, while its row stays with Cancellazione True.
                                              Scrivi(c.GrdDati, 0, "Numero", "")
                                              c.BtnSalva.PerformClick()
                                          End Sub)
                               s.MnuCataloghiGestione.PerformClick()
                           End Using
                           menu.Add(String.Join(";", s.BtnCataloghi.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
                           s.Close()
                       End Sub)
        Assert.Equal({"Sassone: 123;Unificato: 45a;;Gestione...", "Unificato: 45a;;Gestione..."}, menu)
        Assert.Equal({"Sassone|123|Mario|True", "Unificato|45a|Mario|False"}, Righe("Select Catalogo, Numero, Utente, Cancellazione from IntestazioniCataloghi where IdIntestazione = " & id & " order by Catalogo"))
    End Sub

    <Fact>
    Sub Quotazioni_AggiungeModificaECancellaLeProprieNonLeAltrui()
        Voci("FonteQuotazione|Bolaffi|-")
        Dim id = Scheda()
        ' The other user's quotation has an UltimaModifica, later used to show that it is not
        ' written again. The default user's quotation has none.
        Db.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,Data,FonteQuotazione,StatoUso,Quotazione,Valuta,Utente,Cancellazione,UltimaModifica) values (" & id & ",'01/02/2020','Bolaffi','Usato','3,5','Euro','Luigi',0,'01/02/2020')")
        Db.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,Data,FonteQuotazione,StatoUso,Quotazione,Valuta,Utente,Cancellazione) values (" & id & ",'01/03/2020','Bolaffi','Usato','4','Euro','Mario',0)")
        Dim testi As New List(Of String)
        Dim salvate As New List(Of Long)
        Dim salvata As EventiGestione.EQuotazioniSalvateEventHandler = Sub(i) salvate.Add(i)
        AddHandler EventiGestione.EQuotazioniSalvate, salvata
        Dim altrui As TenTec.Windows.iGridLib.iGRow = Nothing
        ApriScheda(id, Sub(s)
                           Using Dialoghi(Sub(f)
                                              Dim q = CType(f, FrmFrancobolloQuotazioni), g = q.GrdDati
                                              Using Dialoghi(Sub(a)
                                                                 Dim qa = CType(a, FrmQuotazioneAggiungi)
                                                                 qa.CmbFonte.SelectedValue = "Bolaffi"
                                                                 qa.CmbStatoUso.SelectedValue = "Nuovo linguellato"
                                                                 ' Non-numeric text is refused with an OK message,
                                                                 ' and the dialog stays open to be corrected.
                                                                 qa.TxtQuotazione.Text = "dodici"
                                                                 Using Dialoghi(Risposta(DialogResult.OK, testi))
                                                                     qa.BtnSalva.PerformClick()
                                                                 End Using
                                                                 ' A comma decimal, stored as 12,3.
                                                                 qa.TxtQuotazione.Text = "12,30"
                                                                 qa.TxtNote.Text = "Asta"
                                                                 qa.BtnSalva.PerformClick()
                                                             End Sub)
                                                  q.BtnAggiungiQuotazione.PerformClick()
                                              End Using
                                              ' Newest first; the other user's row is grey, read-only, with no delete icon.
                                              Assert.Equal({"Mario", "Mario", "Luigi"}, g.Cols("Utente").Cells.Select(Function(c) c.Value))
                                              ' The row is kept so its state can be checked after
                                              ' the window closes.
                                              altrui = g.Rows(2)
                                              ' Row 1 is the default user's older quotation, and 4
                                              ' becomes 4,5.
                                              Scrivi(g, 1, "Quotazione", "4,5")
                                              ' The date from the calendar under the cell.
                                              Mouse(g, 1, "Data")
                                              ' The click on the date cell places a DateTimePicker
                                              ' on the grid. Its protected OnCloseUp is called as
                                              ' closing the drop-down would call it, so the grid
                                              ' takes the chosen date.
                                              Dim calendario = g.Controls.OfType(Of DateTimePicker).Single()
                                              calendario.Value = #6/15/2021#
                                              GetType(DateTimePicker).GetMethod("OnCloseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(calendario, {EventArgs.Empty})
                                              Using Dialoghi(Risposta(DialogResult.Yes, testi))
                                                  ' Row 0 is the new quotation. Once confirmed, it is
                                                  ' kept with Cancellazione True.
                                                  Mouse(g, 0, "Cancella")
                                              End Using
                                              Using Dialoghi(Risposta(DialogResult.Yes, testi))
                                                  ' This click asks nothing and removes nothing: only
                                                  ' one confirmation is recorded, and the remaining
                                                  ' rows keep Cancellazione False.
                                                  Mouse(g, 1, "Cancella")
                                              End Using
                                              q.BtnSalva.PerformClick()
                                          End Sub)
                               s.BtnQuotazioni.PerformClick()
                           End Using
                           s.Close()
                       End Sub)
        RemoveHandler EventiGestione.EQuotazioniSalvate, salvata
        Assert.Equal(TenTec.Windows.iGridLib.iGBool.True, altrui.ReadOnly)
        Assert.Equal(-1, altrui.Cells("Cancella").ImageIndex)
        Assert.Equal({"Non è stato possibile salvare la nuova quotazione in quanto sono presenti degli errori. Correggere e riprovare.", "Confermi la cancellazione della quotazione ?"}, testi)
        ' Rows in insertion order. The added one carries the note in Annotazioni.
        Assert.Equal({"Bolaffi|Usato|3,5|Euro|Luigi||False", "Bolaffi|Usato|4,5|Euro|Mario||False", "Bolaffi|Nuovo linguellato|12,3|Euro|Mario|Asta|True"},
                     Righe("Select FonteQuotazione, StatoUso, Quotazione, Valuta, Utente, Annotazioni, Cancellazione from IntestazioniQuotazioni order by ID"))
        ' ID 2 is the edited row, now with the calendar's date.
        Assert.Equal(#6/15/2021#, Db.ExecuteCmd("Select Data from IntestazioniQuotazioni where ID = 2", True))
        ' The other user's row, unchanged, is not written again.
        Assert.Equal(#2/1/2020#, Db.ExecuteCmd("Select UltimaModifica from IntestazioniQuotazioni where ID = 1", True))
        Assert.Equal({CLng(id), CLng(id)}, salvate)
    End Sub

    <Fact>
    Sub Serie_ApreLArchivioDellaSerieConLeQuotazioniSommate()
        Voci("Serie|Aquile|Le aquile")
        ' Two cards in the Aquile series, and a third in another series that must stay out of the
        ' totals.
        Dim id = Scheda(campi:="Serie='Aquile';Valore=5")
        Dim altra = Scheda(campi:="Serie='Aquile';Valore=10")
        Scheda(campi:="Serie='Falchi'")
        ' Per state: Usato 3,5 + 2 = 5,50, Nuovo linguellato 1, and nothing for Nuovo, hence 0,00.
        For Each q In {id & ",'Usato','3,5'", altra & ",'Usato','2'", altra & ",'Nuovo linguellato','1'"}
            Db.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,StatoUso,Quotazione,Data,Utente,Cancellazione) values (" & q & ",'01/02/2020','Mario',0)")
        Next
        Dim testi As New List(Of String)
        Dim serie As String() = Nothing
        ApriScheda(id, Sub(s)
                           Using Dialoghi(Sub(f)
                                              Dim x = CType(f, FrmXRayC)
                                              serie = {x.Text, x.LblSerieTotali.Text, x.LblSerieDescrizione.Text, x.LblQuotazioniNuovo.Text, x.LblQuotazioniNuovoLinguellato.Text, x.LblQuotazioniUsato.Text}
                                              ' Setting DialogResult closes the series window.
                                              x.DialogResult = DialogResult.Cancel
                                          End Sub)
                               Clic(s.LinkSerie)
                           End Using
                           ' With no series, the link answers with a message instead of a window.
                           s.CmbSerie.Text = ""
                           Using Dialoghi(Risposta(DialogResult.OK, testi))
                               Clic(s.LinkSerie)
                           End Using
                           ' Clearing the series counts as an edit, so closing asks whether to
                           ' save.
                           Using Dialoghi(Risposta(DialogResult.No, testi))
                               s.Close()
                           End Using
                       End Sub)
        ' Series title, card count, description and the three sums per state.
        Assert.Equal({"Serie Aquile", "2 francobolli", "Le aquile", "€ 0,00", "€ 1,00", "€ 5,50"}, serie)
        Assert.Equal({"Il francobollo non risulta appartenere ad alcuna serie", "Si desidera salvare la scheda ?"}, testi)
    End Sub

    ''' <summary>A mouse click in the middle of the link's text, where the label draws it (blue on grey).</summary>
    Private Shared Sub Clic(l As LinkLabel)
        ' Collects pixels where blue exceeds red by more than 50: the link's blue text against the
        ' grey background, whose channels are close.
        Dim punti As New List(Of Point)
        Using b As New Bitmap(l.Width, l.Height)
            l.DrawToBitmap(b, New Rectangle(Point.Empty, l.Size))
            For x = 0 To b.Width - 1
                For y = 0 To b.Height - 1
                    ' B is widened to Integer first, because Byte minus Byte stays a Byte, and a
                    ' negative result such as 40 - 200 would overflow.
                    If CInt(b.GetPixel(x, y).B) - b.GetPixel(x, y).R > 50 Then punti.Add(New Point(x, y))
                Next
            Next
        End Using
        If punti.Count = 0 Then Exit Sub ' not drawn: nothing to click on
        ' The centre of those pixels lies on the link text, so the press lands on the link.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, CInt(punti.Average(Function(p) p.X)), CInt(punti.Average(Function(p) p.Y)), 0)
        ' A press and release over the same link are what LinkLabel turns into LinkClicked, so no
        ' click event is sent.
        For Each ev In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(ev, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(l, {e})
        Next
    End Sub
End Class
