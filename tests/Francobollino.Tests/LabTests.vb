Imports GarraTix
Imports GarraTix.Mod1

' The laboratory FrmLaboratorio (FrmMain "Laboratorio"), on a drawn sheet: a JPEG, 900 x 600, pale
' grey, with three coloured stamps on it.
<Collection("Program")>
Public Class LabTests
    Implements IDisposable

    ''' <summary>
    ''' Reflection flags for the protected handlers and private fields the tests reach:
    ''' OnMouseEnter, LstLaboratorio_DrawItem and _rettangoli.
    ''' </summary>
    Private Const Privato = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    ''' <summary>
    ''' A folder unique to each test instance, deleted in Dispose. The trailing "/" lets names be
    ''' appended straight on, as Esporta does with "esportate".
    ''' </summary>
    Private ReadOnly _tmp As String = Path.Combine(Path.GetTempPath, "Francobollino-lab-" & Guid.NewGuid.ToString("N")) & "/"
    ' The files opened lie in the test's data folder, so that a file dialog lists only them. That folder
    ' stays: Mono's file dialog, back on a deleted folder, opens on a Desktop its Open button finds missing.
    Private ReadOnly _foglio, _falso As String
    ''' <summary>
    ''' The three stamps, drawn in the colours of _colori at the same index, with pale grey between
    ''' them. Separation must find exactly these shapes.
    ''' </summary>
    Private ReadOnly _francobolli As Rectangle() = {New Rectangle(80, 90, 160, 200), New Rectangle(360, 120, 200, 160), New Rectangle(650, 300, 150, 190)}
    Private ReadOnly _colori As Color() = {Color.Red, Color.Blue, Color.DarkGreen}
    ''' <summary>
    ''' Held so that Dispose can close the lab window even when a test fails midway.
    ''' </summary>
    Private F As FrmLaboratorio

    ''' <summary>
    ''' Programma.Avvia runs before PercorsoBase is read, so both file names fall in the test's data
    ''' folder.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
        _foglio = PercorsoBase & "foglio.jpg"
        _falso = PercorsoBase & "falso.jpg"
        Directory.CreateDirectory(_tmp)
        Using bmp As New Bitmap(900, 600)
            Using g = Graphics.FromImage(bmp)
                ' A uniform pale background (235, 235, 235) so each stamp stands out as a separate
                ' shape.
                g.Clear(Color.FromArgb(235, 235, 235))
                For i = 0 To 2
                    g.FillRectangle(New SolidBrush(_colori(i)), _francobolli(i))
                Next
            End Using
            ' Saved as JPEG because the lab refuses other formats, as Apri_SoloJpeg shows.
            bmp.Save(_foglio, Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ''' <summary>
    ''' The lab is closed only when it is still open. _tmp goes with everything in it, while the
    ''' sheet files in the data folder stay, as noted on the fields.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If F IsNot Nothing AndAlso Not F.IsDisposed Then F.Close()
        Directory.Delete(_tmp, True)
    End Sub

    ''' <summary>
    ''' Opens the lab as a user does, from FrmMain's menu. F then takes the default FrmLaboratorio
    ''' instance, the same one the menu shows.
    ''' </summary>
    Private Function Apri() As FrmLaboratorio
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        main.MnuLaboratorio.PerformClick()
        Application.DoEvents()
        F = GarraTix.My.MyProject.Forms.FrmLaboratorio
        Return F
    End Function

    ' Opens the lab and the drawn sheet in it.
    Private Function ApriFoglio() As FrmLaboratorio
        Dim f = Apri()
        ApriFile(f, _foglio)
        Return f
    End Function

    ' "Apri" with the file chosen in the dialog.
    Private Shared Sub ApriFile(f As FrmLaboratorio, file As String, ParamArray poi() As Action(Of Form))
        ' The file dialog is answered first with the chosen file, then each handler in poi in the
        ' order given, since Concat keeps that order.
        Using Dialoghi({SchedaFotoTests.ScegliFile(file)}.Concat(poi).ToArray)
            f.BtnApri.PerformClick()
        End Using
    End Sub

    ' Separates the sheet and waits for the worker to end.
    Private Sub Separa(f As FrmLaboratorio)
        ' The worker reports progress in LblInfo. DoEvents lets those reports run on the UI
        ' thread, and the loop ends at "Pronto." or after 60 seconds. On a timeout the loop simply
        ' ends and the assertions that follow fail.
        f.BtnSepara.PerformClick()
        Dim fine = Now.AddSeconds(60)
        Do While f.LblInfo.Text <> "Pronto." AndAlso Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Attendi()
    End Sub

    ' Closes a MessageBox and keeps its text (while the laboratory is disabled, Mono closes it only so).
    Private Shared Function Chiudi(testi As List(Of String)) As Action(Of Form)
        ' Closes the box instead of setting DialogResult, as the comment above says Mono needs
        ' while the lab is disabled.
        Return Sub(m)
                   testi.Add(TestoMessaggio(m))
                   m.Close()
               End Sub
    End Function

    Private Shared Function Privato_(Of T)(o As Object, campo As String) As T
        ' GetField returns Nothing for an unknown name, so a misspelt field ends in an exception
        ' here, not in a default value.
        Return CType(o.GetType.GetField(campo, Privato).GetValue(o), T)
    End Function

    Private Shared Function Simile(a As Color, b As Color) As Boolean
        ' Each channel may differ by up to 49, because JPEG shifts colours. Taking one side as
        ' Integer makes the subtraction Integer, so a negative difference does not overflow a
        ' Byte. For example, DarkGreen (0, 100, 0) matches (30, 120, 20).
        Return Math.Abs(CInt(a.R) - b.R) < 50 AndAlso Math.Abs(CInt(a.G) - b.G) < 50 AndAlso Math.Abs(CInt(a.B) - b.B) < 50
    End Function

    ' The colour in the middle of a list item's picture.
    Private Shared Function Colore(i As ListViewItem) As Color
        ' The Tag image is copied into a Bitmap to read a pixel. The centre pixel lies inside the
        ' stamp, away from any background margin.
        Dim img As New Bitmap(CType(i.Tag, Image))
        Return img.GetPixel(img.Width \ 2, img.Height \ 2)
    End Function

    <Fact>
    Sub Separa_UnFrancobolloPerSagoma()
        Dim f = ApriFoglio()
        Dim testi As New List(Of String)
        ' Every text LblInfo takes is recorded, so the progress messages can be checked after the
        ' worker ends.
        AddHandler f.LblInfo.TextChanged, Sub() testi.Add(f.LblInfo.Text)
        Separa(f)
        ' Progress while the worker runs, then ready.
        Assert.Contains(testi, Function(t) t.StartsWith("Attendere prego analisi immagine in corso... ") AndAlso t.EndsWith("%"))
        Assert.Equal("Pronto.", f.LblInfo.Text)
        Assert.Equal("3", f.LblNumeroValore.Text)
        ' One item per stamp, all selected, each a picture of its stamp.
        Assert.Equal(3, f.LstImporta.Items.Count)
        Assert.Equal("3", f.LblSelezionatiValore.Text)
        For i = 0 To 2
            Dim c = _colori(i)
            ' Assert.Single requires exactly one match per colour, so a stamp split in two or
            ' found twice fails.
            Assert.Single(f.LstImporta.Items.Cast(Of ListViewItem), Function(x) Simile(c, Colore(x)))
        Next
        ' The selection shows on the sheet: one rectangle round each stamp.
        Dim riquadri = Privato_(Of List(Of Rectangle))(f.PicAnteprima.Pic, "_rettangoli")
        Assert.Equal(3, riquadri.Count)
        For Each atteso In _francobolli
            ' Each rectangle must contain its stamp and be at most 39 px wider and taller. For the
            ' 160 x 200 stamp, that allows up to 199 x 239.
            Assert.Single(riquadri, Function(r) r.Contains(atteso) AndAlso r.Width - atteso.Width < 40 AndAlso r.Height - atteso.Height < 40)
        Next
        Assert.True(f.BtnParcheggia.Enabled)
        Assert.False(f.BtnModifica.Enabled)
        ' Over "Parcheggia" the arrow shows on the import list's right, and goes when the mouse leaves.
        f.BtnParcheggia.GetType.GetMethod("OnMouseEnter", Privato).Invoke(f.BtnParcheggia, {EventArgs.Empty})
        Assert.True(f.PnlFreccia.Visible)
        Assert.Equal(f.LstImporta.Width - 70, f.PnlFreccia.Left)
        f.BtnParcheggia.GetType.GetMethod("OnMouseLeave", Privato).Invoke(f.BtnParcheggia, {EventArgs.Empty})
        Assert.False(f.PnlFreccia.Visible)
    End Sub

    <Fact>
    Sub Separa_SfondoNonOmogeneo_Avvisa()
        ' Long grey stripes across the sheet.
        Using bmp As New Bitmap(900, 600)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.FromArgb(235, 235, 235))
                For y = 0 To 580 Step 40
                    g.FillRectangle(Brushes.Gray, 40, y, 860, 20)
                Next
            End Using
            bmp.Save(_foglio, Imaging.ImageFormat.Jpeg)
        End Using
        Dim f = ApriFoglio()
        Dim avviso As String = Nothing
        ' The warning box is recorded and closed. The test then expects an empty import list and
        ' the label back at "Pronto.".
        Using Dialoghi(Sub(m)
                           avviso = TestoMessaggio(m)
                           m.Close()
                       End Sub)
            Separa(f)
        End Using
        Assert.Equal("Sfondo non omogeneo, prova a selezionare un area più piccola", avviso)
        Assert.Equal(0, f.LstImporta.Items.Count)
        Assert.Equal("Pronto.", f.LblInfo.Text)
    End Sub

    ' The import list after separating the sheet.
    Private Function Separato() As FrmLaboratorio
        Dim f = ApriFoglio()
        Separa(f)
        Return f
    End Function

    ''' <summary>
    ''' Selects by position in the list, then Attendi lets the selection handlers update the counts
    ''' and rectangles.
    ''' </summary>
    Private Shared Sub Seleziona(l As ListView, ParamArray indici() As Integer)
        For Each i As ListViewItem In l.Items
            i.Selected = indici.Contains(i.Index)
        Next
        Attendi()
    End Sub

    <Fact>
    Sub Scansiona_FoglioDalloScanner()
        ' The scanner's folder (the setting CartellaScanner) is not there: nothing scanned.
        Dim scanner = Path.GetFullPath("Scanner") ' the setting, in app.config
        Dim f = Apri()
        Dim testi As New List(Of String)
        Using Dialoghi(Chiudi(testi))
            f.BtnScansiona.PerformClick()
        End Using
        Assert.Equal({"Non è stato possibile effettuare la scansione!"}, testi)
        Assert.False(f.BtnSepara.Enabled)
        ' The scanner gives the sheet.
        Directory.CreateDirectory(scanner)
        Try
            ' The sheet goes in the scanner folder just for the second press. Finally removes the
            ' folder even if the scan throws.
            File.Copy(_foglio, Path.Combine(scanner, "foglio.jpg"))
            f.BtnScansiona.PerformClick()
        Finally
            Directory.Delete(scanner, True)
        End Try
        ' After a scan the title is plain "Importa", while after Apri it also names the file.
        Assert.Equal("Importa", f.Text)
        Assert.Equal(New Size(900, 600), f.PicAnteprima.Pic.ImgCorrente.Size)
        Assert.True(f.BtnSepara.Enabled AndAlso f.Enabled)
    End Sub

    <Fact>
    Sub Apri_SoloJpeg()
        ' A PNG named .jpg is refused.
        Using bmp As New Bitmap(50, 50)
            ' PNG content under a .jpg name. The refusal shows that the lab checks the content,
            ' not the extension.
            bmp.Save(_falso, Imaging.ImageFormat.Png)
        End Using
        Dim f = Apri()
        Dim testi As New List(Of String)
        ApriFile(f, _falso, Chiudi(testi))
        Assert.Equal({"Il formato dell'immagine non è valido!"}, testi)
        Assert.False(f.BtnSepara.Enabled)
        ApriFile(f, _foglio)
        Assert.Equal("Importa (" & _foglio & ")", f.Text)
        Assert.Equal(New Size(900, 600), f.PicAnteprima.Pic.ImgCorrente.Size)
        Assert.True(f.BtnSepara.Enabled)
    End Sub

    <Fact>
    Sub MiniPaint_AggiungeIlRitaglio()
        Dim f = ApriFoglio()
        ' The crop rectangle is read before MiniPaint, since the item that MiniPaint adds must
        ' have exactly its size.
        Dim crop = f.PicAnteprima.Pic.TheCrop.Rec
        Using Dialoghi(Sub(foto) CType(foto, FrmFoto).BtnSalva.PerformClick())
            f.BtnMinipaint.PerformClick()
        End Using
        Assert.Equal(1, f.LstImporta.Items.Count)
        Assert.Equal("1", f.LblNumeroValore.Text)
        Assert.Equal(crop.Size, CType(f.LstImporta.Items(0).Tag, Image).Size)
    End Sub

    <Fact>
    Sub Modifica_CambiaIlFrancobollo()
        Dim f = Separato()
        ' The red stamp is found by colour, because the order of the separated items is not relied
        ' on.
        Dim rosso = f.LstImporta.Items.Cast(Of ListViewItem).First(Function(i) Simile(Color.Red, Colore(i))).Index
        Seleziona(f.LstImporta, rosso)
        Assert.True(f.BtnModifica.Enabled)
        Dim prima = CType(f.LstImporta.Items(rosso).Tag, Image).Size
        Using Dialoghi(Sub(foto)
                           ' A right turn then a save, so the item's picture swaps width and
                           ' height.
                           CType(foto, FrmFoto).PicAnteprima.BtnRuotaDx.PerformClick()
                           CType(foto, FrmFoto).BtnSalva.PerformClick()
                       End Sub)
            f.BtnModifica.PerformClick()
        End Using
        ' Turned a quarter: the item's picture is the edited one.
        Assert.Equal(New Size(prima.Height, prima.Width), CType(f.LstImporta.Items(rosso).Tag, Image).Size)
        Assert.Equal(3, f.LstImporta.Items.Count)
    End Sub

    <Fact>
    Sub EliminaESeleziona()
        Dim f = Separato()
        ' With no selection left the count reads "0" and Elimina is disabled. Deleting item 1 of 3
        ' leaves two items, and selecting all then draws two rectangles.
        f.MnuCancellaSelezione.PerformClick()
        Attendi()
        Assert.Equal("0", f.LblSelezionatiValore.Text)
        Assert.False(f.BtnElimina.Enabled)
        Seleziona(f.LstImporta, 1)
        f.BtnElimina.PerformClick()
        Attendi()
        Assert.Equal(2, f.LstImporta.Items.Count)
        Assert.Equal("2", f.LblNumeroValore.Text)
        f.MnuSelezionaTutto.PerformClick()
        Attendi()
        Assert.Equal("2", f.LblSelezionatiValore.Text)
        Assert.Equal(2, Privato_(Of List(Of Rectangle))(f.PicAnteprima.Pic, "_rettangoli").Count)
    End Sub

    <Fact>
    Sub Parcheggia_SalvaOgniFrancobolloComeFoto()
        Dim f = Separato()
        Seleziona(f.LstImporta, 0, 2)
        ' Items 0 and 2 leave the import list and become rows in ArchivioBasiFoto. Those rows have
        ' no card, have 300 dpi and belong to the test's user.
        f.BtnParcheggia.PerformClick()
        Attendi()
        Assert.True(f.Enabled)
        ' The two left the import list for the parking list.
        Assert.Equal(1, f.LstImporta.Items.Count)
        Assert.Equal("1", f.LblNumeroValore.Text)
        ' Righe returns one string per row, with the columns joined by "|", as later lines split
        ' them.
        Dim ids = Righe("Select ID from ArchivioBasiFoto where Utente = 'Mario' and IdIntestazione is null and DpiW = 300 and DpiH = 300 order by ID")
        Assert.Equal(2, ids.Length)
        ' Each parking item is named after its photo's ID, in the same order as the query.
        Assert.Equal(ids, f.LstLaboratorio.Items.Cast(Of ListViewItem).Select(Function(i) i.Name).ToArray)
        Assert.All(f.LstLaboratorio.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal("0,0", i.Text))
        For Each id In ids
            ' The photo at 300 dpi as separated, its 150 px copy, its palette.
            Using g As Image = Image.FromFile(Immagine(300, id)), p As Image = Image.FromFile(Immagine(72, id))
                ' Turns "Base|Altezza" into the form of Size.ToString. For example, "160|200"
                ' becomes "160,200", then "{Width=160,200", then "{Width=160, Height=200}".
                Assert.Equal(g.Size.ToString, Righe("Select Base, Altezza from ArchivioBasiFoto where ID = " & id)(0).Replace("|", ",").Insert(0, "{Width=").Replace(",", ", Height=") & "}")
                Assert.Equal(150, Math.Max(p.Width, p.Height))
            End Using
            Assert.Equal("11", Righe("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & id)(0))
        Next
    End Sub

    ' The parking list: a free photo, one in an album (no card) and one of a card (in no album).
    Private _scheda, _libera, _incollata, _schedata As Integer

    Private Function Parcheggio() As FrmLaboratorio
        ' Each test gets a fresh set: one photo with no card, one with no card placed by
        ' Raccoglitore, and one attached to a new card.
        _scheda = Scheda()
        _libera = Foto(Nothing, False) : _incollata = Foto(Nothing, False) : _schedata = Foto(_scheda, True)
        Raccoglitore(_incollata, 1, True)
        Return Apri()
    End Function

    ''' <summary>
    ''' Selects by photo ID (the item Name), so the order of the list does not matter.
    ''' </summary>
    Private Shared Sub SelezionaFoto(l As ListView, ParamArray foto() As Integer)
        For Each i As ListViewItem In l.Items
            i.Selected = foto.Contains(CInt(i.Name))
        Next
        Attendi()
    End Sub

    Private Shared Function Scelte(l As ListView) As Integer()
        ' IDs are sorted so that the result can be compared with an array in a fixed order.
        Return l.SelectedItems.Cast(Of ListViewItem).Select(Function(i) CInt(i.Name)).OrderBy(Function(i) i).ToArray
    End Function

    <Fact>
    Sub Parcheggio_SegniELegenda()
        Dim f = Parcheggio()
        ' Three photos give the plural "francobolli". One photo later gives "francobollo".
        Assert.Equal("3 francobolli", f.LblTotale.Text)
        Dim segni As New List(Of String)
        For Each id In {_libera, _incollata, _schedata}
            Dim i = f.LstLaboratorio.Items(id.ToString)
            ' The item as the list draws it: red dash = no card, blue dash = in no album.
            Dim r = i.GetBounds(ItemBoundsPortion.Entire)
            Using b As New Bitmap(r.Right, r.Bottom), g = Graphics.FromImage(b)
                f.GetType.GetMethod("LstLaboratorio_DrawItem", Privato).Invoke(f, {f.LstLaboratorio, New DrawListViewItemEventArgs(g, i, r, i.Index, ListViewItemStates.Default)})
                Dim y = r.Bottom - 12, x = r.X + r.Width \ 2
                segni.Add((b.GetPixel(x - 8, y).ToArgb = Color.Red.ToArgb) & "," & (b.GetPixel(x + 4, y).ToArgb = Color.Blue.ToArgb))
            End Using
            ' The legend of the item under the mouse.
            GetType(Control).GetMethod("OnMouseMove", Privato).Invoke(f.LstLaboratorio, {New MouseEventArgs(MouseButtons.None, 0, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
            segni.Add(f.LblRed.Visible & "," & f.LblBlu.Visible)
        Next
        Assert.Equal({"True,True", "True,True", "True,False", "True,False", "False,True", "False,True"}, segni)
    End Sub

    <Fact>
    Sub Parcheggio_SelezionaTuttiSconosciutiFuoriRaccoglitore()
        Dim f = Parcheggio()
        Dim passi As New List(Of Integer())
        For Each voce In {f.MnuSelezionaSconosciuti, f.MnuSelezionaFuoriRaccoglitore, f.MnuSelezionaTuttoL, f.MnuDeselezionaTuttoL}
            ' Each menu item replaces the selection rather than adding to it. The steps are:
            ' photos with no card, then photos in no album, then all, then none.
            voce.PerformClick()
            passi.Add(Scelte(f.LstLaboratorio))
        Next
        Assert.Equal({({_libera, _incollata}), ({_libera, _schedata}), ({_libera, _incollata, _schedata}), ({})}, passi)
    End Sub

    <Fact>
    Sub Parcheggio_CopiaPerIncollareNelRaccoglitore()
        Dim f = Parcheggio()
        ' Copia is disabled until something is selected.
        Assert.False(f.BtnCopia.Enabled)
        SelezionaFoto(f.LstLaboratorio, _schedata, _libera)
        f.BtnCopia.PerformClick()
        ' One cut row per photo, carrying its card ID, or empty for the photo with no card. The
        ' rows are compared as sorted strings.
        Assert.Equal({_libera & "|", _schedata & "|" & _scheda}, Dbl.DtFrancobolliTagliati.Rows.Cast(Of DataRow).Select(Function(r) r("IdArchivioBasiFoto").ToString & "|" & r("IdIntestazione").ToString).OrderBy(Function(x) x).ToArray)
    End Sub

    <Fact>
    Sub Parcheggio_EliminaDopoLaConferma()
        Dim f = Parcheggio()
        ' As unlinking it from its card leaves it: no placeholder photo is made for card 0.
        Dbl.ExecuteCmd("Update ArchivioBasiFoto set IdIntestazione = 0 where ID = " & _libera)
        SelezionaFoto(f.LstLaboratorio, _libera, _incollata)
        Dim testi As New List(Of String)
        ' Answered No, then Yes. Only the second answer deletes, and both confirmation texts are
        ' kept.
        For Each r In {DialogResult.No, DialogResult.Yes}
            Using Dialoghi(Risposta(r, testi))
                f.BtnEliminaL.PerformClick()
            End Using
        Next
        Assert.StartsWith("Le immagini selezionate saranno eliminate dall'archivio.", testi(0))
        Assert.Equal(2, testi.Count)
        Assert.Equal({_schedata.ToString}, f.LstLaboratorio.Items.Cast(Of ListViewItem).Select(Function(i) i.Name))
        Assert.Equal("1 francobollo", f.LblTotale.Text)
        ' Deleted photos stay as rows with Cancellation set, their album placements go, and their
        ' image files are removed.
        Assert.Equal({_libera & "|True", _incollata & "|True", _schedata & "|False"}, Righe("Select ID, Cancellazione from ArchivioBasiFoto order by ID"))
        Assert.Empty(Righe("Select ID from ArchivioBasiFotoRaccoglitori"))
        Assert.False(File.Exists(Immagine(300, _libera)) OrElse File.Exists(Immagine(72, _incollata)))
    End Sub

    <Fact>
    Sub Parcheggio_ModificaLaFoto()
        Dim f = Parcheggio()
        SelezionaFoto(f.LstLaboratorio, _libera)
        Using Dialoghi(Sub(foto)
                           CType(foto, FrmFoto).PicAnteprima.BtnRuotaDx.PerformClick()
                           CType(foto, FrmFoto).BtnSalva.PerformClick()
                       End Sub)
            f.BtnModificaL.PerformClick()
        End Using
        ' The 300 x 200 photo turned a quarter, in the list and on file.
        Assert.Equal(New Size(200, 300), CType(f.LstLaboratorio.Items(_libera.ToString).Tag, Image).Size)
        Using g = Image.FromFile(Immagine(300, _libera))
            Assert.Equal(New Size(200, 300), g.Size)
        End Using
    End Sub

    <Fact>
    Sub Parcheggio_ApriSchedaELocalizzazione()
        Dim f = Parcheggio()
        SelezionaFoto(f.LstLaboratorio, _libera)
        ' A photo with neither card nor album leaves both buttons disabled.
        Assert.False(f.BtnApriScheda.Enabled OrElse f.BtnLocalizzazione.Enabled)
        Dim viste As New List(Of String)
        SelezionaFoto(f.LstLaboratorio, _schedata)
        Using Dialoghi(Sub(s)
                           ' The card window's strip must list the photo attached to it. The
                           ' location grid must list the album and page of the placed photo.
                           viste.Add(String.Join(",", Striscia(CType(s, FrmScheda)).Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Name)))
                           s.Close()
                       End Sub)
            f.BtnApriScheda.PerformClick()
        End Using
        SelezionaFoto(f.LstLaboratorio, _incollata)
        Using Dialoghi(Sub(l)
                           viste.Add(String.Join(",", CType(l, FrmFotoLocalizzazione).GrdDati.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(r) r.Cells("Raccoglitore").Value & " " & r.Cells("Pagina").Value)))
                           l.Close()
                       End Sub)
            f.BtnLocalizzazione.PerformClick()
        End Using
        Assert.Equal({_schedata.ToString, "Italia 1"}, viste)
    End Sub

    <Fact>
    Sub Parcheggio_XRayStandardEDoppioni()
        Dim f = Parcheggio()
        SelezionaFoto(f.LstLaboratorio, _libera, _schedata)
        Dim aperte As New List(Of String)
        For Each voce In {f.BtnXrayMisto, f.BtnXrayDoppioni}
            voce.PerformClick()
            ' Each button opens one FrmXRayC inside FrmMain, fed the two selected photos in ID
            ' order. Closing and disposing it lets the next Single find only the new one.
            Dim x = Application.OpenForms.OfType(Of FrmXRayC).Single
            aperte.Add(x.Text & " " & x.MdiParent.Name & " " & String.Join(",", CType(x.BsSorgenti.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("ID"))))
            x.Close()
            x.Dispose()
        Next
        Assert.Equal({"XRay - modalità mista FrmMain " & _libera & "," & _schedata, "XRay - modalità doppioni FrmMain " & _libera & "," & _schedata}, aperte)
    End Sub

    ' Exports the images FrmEsportaImmagini gets into a folder; the names of the files written.
    Private Function Esporta(clic As Action) As String()
        ' The outer handler drives FrmEsportaImmagini. The inner one clicks OK in the folder
        ' browser, then closes the completion message and keeps its text. The result lists the
        ' messages first, then the file names sorted.
        Dim cartella = _tmp & "esportate"
        Directory.CreateDirectory(cartella)
        Dim testi As New List(Of String)
        Using Dialoghi(Sub(e)
                           Dim esp = CType(e, FrmEsportaImmagini)
                           ' The path is set before the link is clicked, so the folder browser
                           ' starts on it and OK accepts it.
                           esp.Fbd.SelectedPath = cartella
                           Using Dialoghi(Sub(b) b.Controls.OfType(Of Button).First(Function(c) c.Text = "OK").PerformClick(), Chiudi(testi))
                               GetType(Control).GetMethod("OnClick", Privato).Invoke(esp.LnkCartella, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                               esp.BtnEsporta.PerformClick()
                           End Using
                           esp.Close()
                       End Sub)
            clic()
        End Using
        Return testi.Concat(Directory.GetFiles(cartella).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x)).ToArray
    End Function

    <Fact>
    Sub Esporta_FrancobolliSeparatiEParcheggiati()
        ' The free photo is made before the lab opens, so it is already in the parking list.
        Dim libera = Foto(Nothing, False)
        Dim f = Separato()
        Seleziona(f.LstImporta, 0, 1)
        ' Two separated stamps are written as 0001.jpg and 0002.jpg, and the message counts them.
        ' One stamp gives the singular "immagine".
        Assert.Equal({"Esportazione completata, sono state esportate n. 2 immagini", "0001.jpg", "0002.jpg"}, Esporta(Sub() f.MnuEsportaImmagini.PerformClick()))
        ' Emptying the folder lets the second export list only its own file.
        Directory.Delete(_tmp & "esportate", True)
        SelezionaFoto(f.LstLaboratorio, libera)
        Assert.Equal({"Esportazione completata, sono state esportate n. 1 immagine", "0001.jpg"}, Esporta(Sub() f.MnuEsportaImmaginiDaParcheggio.PerformClick()))
    End Sub

End Class
