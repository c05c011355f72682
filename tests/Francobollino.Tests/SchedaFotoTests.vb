Imports GarraTix

' The photo strip of a card (Visualizzatore) and the windows it opens: FrmFoto to crop and save,
' FrmFotoLocalizzazione for the album placements, FrmXRayC to compare.
<Collection("Program")>
Public Class SchedaFotoTests

    Public Sub New()
        Programma.Avvia()
    End Sub

    Private Shared Function Elenco(v As Visualizzatore) As String()
        Return v.Lst.Items.Cast(Of ListViewItem).Select(Function(i) i.Name).OrderBy(Function(n) CInt(n)).ToArray()
    End Function

    Private Shared Sub Seleziona(v As Visualizzatore, ParamArray foto() As Integer)
        For Each i As ListViewItem In v.Lst.Items
            i.Selected = foto.Contains(CInt(i.Name))
        Next
        Attendi()
    End Sub

    ''' <summary>Picks the file in the open-file dialog (Mono's own) and opens it.</summary>
    Private Shared Function ScegliFile(file As String) As Action(Of Form)
        Return Sub(o)
                   o.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   o.Controls.OfType(Of Button).First(Function(c) c.Text = "Open").PerformClick()
               End Sub
    End Function

    <Fact>
    Sub Striscia_ImpostaLaFotoPrincipaleSoloTraLeProprie()
        Dim id = Scheda()
        Dim f1 = Foto(id, True), f2 = Foto(id, False), altrui = Foto(id, False, "Luigi")
        Dim cambiate As New List(Of Integer)
        Dim cambiata As EventiGestione.FrancobolloFotoPrincipaleCambiataEventHandler = Sub(i, f) cambiate.Add(f)
        AddHandler EventiGestione.FrancobolloFotoPrincipaleCambiata, cambiata
        Dim pulsanti As New List(Of String)
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           Seleziona(v, altrui)
                           pulsanti.Add(String.Join(",", v.BtnFotoPrincipale.Enabled, v.BtnElimina.Enabled, v.BtnScollega.Enabled, v.BtnLocalizzazione.Enabled, v.BtnXRay.Enabled))
                           Seleziona(v, f2)
                           pulsanti.Add(String.Join(",", v.BtnFotoPrincipale.Enabled, v.BtnElimina.Enabled, v.BtnScollega.Enabled, v.BtnLocalizzazione.Enabled, v.BtnXRay.Enabled))
                           v.BtnFotoPrincipale.PerformClick()
                           pulsanti.Add(v.BtnFotoPrincipale.Enabled.ToString)
                           s.Close()
                       End Sub)
        RemoveHandler EventiGestione.FrancobolloFotoPrincipaleCambiata, cambiata
        Assert.Equal({"False,False,False,True,True", "True,True,True,True,True", "False"}, pulsanti)
        Assert.Equal({f1 & "|False", f2 & "|True", altrui & "|False"}, Righe("Select ID, Principale from ArchivioBasiFoto"))
        Assert.Equal({f2}, cambiate)
    End Sub

    <Fact>
    Sub ScollegaEElimina_LUltimaFotoLasciaLInterrogativaAlSuoPosto()
        Dim id = Scheda()
        Dim f1 = Foto(id, True), f2 = Foto(id, False)
        Dim r = Raccoglitore(f1, 1, True, f2, 2, True, f2, 3, False)
        Db.ExecuteCmd("Insert into ArchivioBasiPalette (IdArchivioBasiFoto,X,Valore) values (" & f2 & ",0,100)")
        Dim testi As New List(Of String)
        Dim passi As New List(Of String)
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           Seleziona(v, f1)
                           v.BtnScollega.PerformClick()
                           passi.Add(String.Join(",", Elenco(v)) & " " & v.LblNumero.Text)
                           Seleziona(v, f2)
                           Using Dialoghi(Risposta(DialogResult.No, testi))
                               v.BtnElimina.PerformClick()
                           End Using
                           passi.Add(String.Join(",", Elenco(v)))
                           Using Dialoghi(Risposta(DialogResult.Yes, testi))
                               v.BtnElimina.PerformClick()
                           End Using
                           passi.Add(String.Join(",", Elenco(v)) & " " & v.LblNumero.Text)
                           s.Close()
                       End Sub)
        Dim interrogativa As Integer = Db.ExecuteCmd("Select ID from ArchivioBasiFoto where DpiW = -1", True)
        Assert.Equal({f2 & " 1 francobollo posseduto.", f2.ToString, interrogativa & " 1 francobollo posseduto."}, passi)
        Assert.StartsWith("L'immagine selezionata sarà eliminata dall'archivio.", testi.Distinct.Single())
        ' Unlinked, the photo stays in the archive without its placements; deleted, it is marked
        ' and its files go, and its placements pass to the question mark.
        Assert.Equal({f1 & "||False|False", f2 & "|" & id & "|True|True", interrogativa & "|" & id & "|True|False"},
                     Righe("Select ID, IdIntestazione, Principale, Cancellazione from ArchivioBasiFoto"))
        Assert.True(File.Exists(Immagine(300, f1)))
        Assert.False(File.Exists(Immagine(300, f2)) OrElse File.Exists(Immagine(72, f2)))
        Assert.Equal({"True"}, Righe("Select Cancellazione from ArchivioBasiPalette"))
        Assert.Equal({interrogativa & "|2", interrogativa & "|3"}, Righe("Select IdArchivioBasiFoto, Pagina from ArchivioBasiFotoRaccoglitori"))
    End Sub

    <Fact>
    Sub AggiungiDaFile_SoloUnJpeg_RitagliatoESalvatoPrendeIlPostoDellInterrogativa()
        Dim id = Scheda()
        Dim interrogativa = Foto(id, True, dpi:=-1)
        Raccoglitore(interrogativa, 1, True)
        Dim testi As New List(Of String)
        Dim elencate As String() = Nothing
        Dim annulla, apribile As Boolean
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           Using Dialoghi(ScegliFile(Jpeg(Imaging.ImageFormat.Png)), Risposta(DialogResult.OK, testi))
                               v.MnuApriImmagine.PerformClick()
                           End Using
                           Using Dialoghi(ScegliFile(Jpeg()), Sub(f)
                                                                  annulla = CType(f, FrmFoto).BtnAnnulla.Visible
                                                                  CType(f, FrmFoto).BtnSalva.PerformClick()
                                                              End Sub)
                               v.MnuApriImmagine.PerformClick()
                           End Using
                           elencate = Elenco(v)
                           ' It opens and compares at once.
                           Seleziona(v, CInt(elencate(0)))
                           apribile = v.BtnXRay.Enabled AndAlso v.BtnLocalizzazione.Enabled
                           s.Close()
                       End Sub)
        Assert.True(apribile)
        Assert.Equal({"Il formato dell'immagine non è valido!"}, testi)
        Assert.True(annulla)
        Dim nuova As Integer = Db.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        Assert.Equal({nuova.ToString}, elencate)
        Assert.Equal({interrogativa & "|" & id & "|True", nuova & "|" & id & "|False"}, Righe("Select ID, IdIntestazione, Cancellazione from ArchivioBasiFoto"))
        Assert.Equal({"True|300|200|300|300|1,5|Mario"}, Righe("Select Principale, Base, Altezza, DpiW, DpiH, Rapporto, Utente from ArchivioBasiFoto where ID = " & nuova))
        Using grande As New Bitmap(Immagine(300, nuova)), piccola As New Bitmap(Immagine(72, nuova))
            Assert.Equal({New Size(300, 200), New Size(150, 100)}, {grande.Size, piccola.Size})
        End Using
        Assert.False(File.Exists(Immagine(300, interrogativa)))
        Assert.Equal(11, CInt(Db.ExecuteCmd("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & nuova, True)))
        Assert.Equal({nuova.ToString}, Righe("Select IdArchivioBasiFoto from ArchivioBasiFotoRaccoglitori"))
        Assert.Equal(1, Punteggi(6))
    End Sub

    <Fact>
    Sub AggiungiDaFile_AnnullatoOChiusoScartaLaFoto()
        Dim id = Scheda()
        Dim f1 = Foto(id, True)
        Dim elencate As String() = Nothing
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           Using Dialoghi(ScegliFile(Jpeg()), Sub(f) CType(f, FrmFoto).BtnAnnulla.PerformClick())
                               v.MnuApriImmagine.PerformClick()
                           End Using
                           Using Dialoghi(ScegliFile(Jpeg()), Sub(f) f.Close())
                               v.MnuApriImmagine.PerformClick()
                           End Using
                           elencate = Elenco(v)
                           s.Close()
                       End Sub)
        Assert.Equal({f1.ToString}, elencate)
        Assert.Equal({f1 & "|False", (f1 + 1) & "|True", (f1 + 2) & "|True"}, Righe("Select ID, Cancellazione from ArchivioBasiFoto"))
        Assert.Equal({f1 & ".jpg"}, Directory.GetFiles(Mod1.PercorsoBase & "Immagini/300").Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Sub DoppioClic_ApreLaFotoCheSalvataAggiornaPaletteEStriscia()
        Dim id = Scheda()
        Dim f1 = Foto(id, True)
        Dim interrogativa = Foto(id, False, dpi:=-1)
        Dim salvate As New List(Of Integer)
        Dim salvata As EventiGestione.FrancobolloFotoSalvataEventHandler = Sub(i, f, b, img) salvate.Add(f)
        AddHandler EventiGestione.FrancobolloFotoSalvata, salvata
        Dim aperte As New List(Of String)
        Dim appunti As Boolean
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           For Each scelta In {f1, interrogativa, f1}
                               Seleziona(v, scelta)
                               Dim b = v.Lst.Items(scelta.ToString).Bounds
                               Using Dialoghi(Sub(f)
                                                  Dim ff = CType(f, FrmFoto)
                                                  aperte.Add(scelta & " " & ff.PnlBottom.Visible & " " & ff.PicAnteprima.Pic.CropAttivo)
                                                  Clipboard.Clear()
                                                  ff.BtnCopiaSuAppunti.PerformClick()
                                                  appunti = Clipboard.ContainsImage()
                                                  ff.BtnSalva.PerformClick()
                                              End Sub)
                                   GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(v.Lst, {New MouseEventArgs(MouseButtons.Left, 2, b.X + 5, b.Y + 5, 0)})
                               End Using
                           Next
                           s.Close()
                       End Sub)
        RemoveHandler EventiGestione.FrancobolloFotoSalvata, salvata
        ' The question mark does not open.
        Assert.Equal({f1 & " True True", f1 & " True True"}, aperte)
        Assert.True(appunti)
        Assert.Equal({f1, f1}, salvate)
        ' Saved twice: the eleven palette rows are written once and then updated.
        Assert.Equal(11, CInt(Db.ExecuteCmd("Select count(*) from ArchivioBasiPalette", True)))
        Assert.Equal({"300|200|300|300|1,5"}, Righe("Select Base, Altezza, DpiW, DpiH, Rapporto from ArchivioBasiFoto where ID = " & f1))
    End Sub

    <Fact>
    Sub Localizzazione_PosizioniNeiRaccoglitoriConILinkEModifiche()
        Voci("StatoUso|Usato|-")
        Dim id = Scheda()
        Dim f1 = Foto(id, True)
        Dim r = Raccoglitore(f1, 2, True, f1, 3, False)
        Dim primo As Integer = Db.ExecuteCmd("Select min(ID) from ArchivioBasiFotoRaccoglitori", True)
        Dim testi As New List(Of String)
        Dim posizioni As String() = Nothing, ritaglio As String = "", album As String = ""
        Dim evidenziata As PictureBoxPlus.CHighLight = Nothing
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           Seleziona(v, f1)
                           Using Dialoghi(Sub(l)
                                              Dim g = CType(l, FrmFotoLocalizzazione).GrdDati
                                              posizioni = g.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(x) String.Join("|", {"Foto", "Raccoglitore", "Pagina", "Tag", "StatoUso", "Posseduto"}.Select(Function(k) x.Cells(k).Value))).ToArray()
                                              Using Dialoghi(Sub(f)
                                                                 ritaglio = CType(f, FrmFoto).PicAnteprima.Pic.CropAttivo.ToString
                                                                 f.Close()
                                                             End Sub)
                                                  Mouse(g, 0, "Foto")
                                              End Using
                                              Using Dialoghi(Sub(f)
                                                                 album = f.Text
                                                                 evidenziata = f.Controls.OfType(Of UcRaccoglitoreVisualizzatore).Single().Pp.Pic.HighLight
                                                                 f.Close()
                                                             End Sub)
                                                  Mouse(g, 0, "Raccoglitore")
                                              End Using
                                              Using Dialoghi(Risposta(DialogResult.OK, testi))
                                                  Scrivi(g, 0, "Tag", New String("x"c, 51))
                                              End Using
                                              Scrivi(g, 0, "Tag", "angolo")
                                              Mouse(g, 1, "Posseduto")
                                              CType(l, FrmFotoLocalizzazione).BtnSalva.PerformClick()
                                          End Sub)
                               v.BtnLocalizzazione.PerformClick()
                           End Using
                           s.Close()
                       End Sub)
        Assert.Equal({"Foto|Italia|2||Usato|True", "Foto|Italia|3||Usato|False"}, posizioni)
        ' The photo opens to be seen only; the album opens with the placement highlighted.
        Assert.Equal("False", ritaglio)
        Assert.Equal("Raccoglitore Italia", album)
        Assert.Equal({2, primo}, {CInt(evidenziata.Pagina), evidenziata.IDABFR})
        Assert.Equal({"La lunghezza del campo è superiore al numero di caratteri consentiti (50 caratteri). E' stato ripristinato il valore precedente!"}, testi)
        Assert.Equal({"2|angolo|True", "3||True"}, Righe("Select Pagina, Tag, Posseduto from ArchivioBasiFotoRaccoglitori"))
    End Sub

    <Fact>
    Sub XRay_ConfrontaLeFotoSceltePerDoppioniOMiste()
        Dim id = Scheda()
        Dim f1 = Foto(id, True), f2 = Foto(id, False)
        Dim aperte As New List(Of String)
        ApriScheda(id, Sub(s)
                           Dim v = Striscia(s)
                           Seleziona(v, f1, f2)
                           For Each voce In {v.BtnXRayDoppioni, v.BtnXRayMisto}
                               Using Dialoghi(Sub(f)
                                                  aperte.Add(f.Text & " " & CType(f, FrmXRayC).xRayON)
                                                  f.Close()
                                              End Sub)
                                   voce.PerformClick()
                               End Using
                           Next
                           s.Close()
                       End Sub)
        Assert.Equal({"XRay - modalità doppioni True", "XRay - modalità mista True"}, aperte)
    End Sub
End Class
