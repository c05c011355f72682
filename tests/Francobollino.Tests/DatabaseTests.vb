''' <summary>
''' Tests two database layers, the setup module FrancobollinoSetup.Mod1 and GarraTix.DbLayer, each
''' against a fresh data folder from NuovaCartellaDati that the constructor sets as PercorsoBase
''' before any connection is made. The setup tests reach private Shared members by reflection and
''' feed XML records through ProcessaRicezione, then read the tables back as sorted text. The
''' DbLayer tests build rows from the layer's own empty tables, save them with RowInsUpd and check
''' what the query methods return. Both classes share the "Program" xUnit collection, so they never
''' run in parallel while sharing static state such as PercorsoBase and Dbl.
''' </summary>
<Collection("Program")>
Public Class DatabaseSetupTests
    ''' <summary>
    ''' xUnit creates a new instance for every test, so each test gets its own data folder; the path
    ''' is assigned before ImpostaConn is called.
    ''' </summary>
    Public Sub New()
        FrancobollinoSetup.Mod1.PercorsoBase = NuovaCartellaDati()
        FrancobollinoSetup.Mod1.ImpostaConn()
    End Sub

    ' The setup's own private members (ExecuteDa, ExecuteCmd, VerificaTabelleEsterne).
    Private Shared Function Mod1(ByVal nome As String, ByVal ParamArray args() As Object) As Object
        ' NonPublic Or Static finds private Shared members by name, and Invoke takes Nothing as
        ' its target because there is no instance. A misspelt name makes GetMethod return Nothing
        ' and the call fail, and exceptions from the member arrive wrapped in a
        ' TargetInvocationException.
        Return GetType(FrancobollinoSetup.Mod1).GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, args)
    End Function

    Private Shared Sub Ricevi(ByVal ParamArray schede() As String)
        ' Concatenating the cards under one <r> root lets a single call carry several records.
        FrancobollinoSetup.Mod1.ProcessaRicezione("<r>" & String.Concat(schede) & "</r>", Nothing, True)
    End Sub

    Private Shared Function Righe(ByVal sql As String) As String()
        ' Each row becomes its values joined by "|" in column order, so Colore, Rosso, - gives
        ' "Colore|Rosso|-". The ordinal sort makes the assertions independent of the order the
        ' query returns.
        Return CType(Mod1("ExecuteDa", sql), DataTable).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub ImpostaConn_ReadsTheShippedVoci()
        ' DtVoci is filled by the constructor's ImpostaConn and comes from the shipped database,
        ' with nothing inserted by the test.
        Assert.Equal("Demo", FrancobollinoSetup.Mod1.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce"))
        Assert.Single(FrancobollinoSetup.Mod1.DtVoci.Select("Tipo = 'Catalogo' and SottoVoce = 'True'"))
    End Sub

    <Fact>
    Public Sub ProcessaRicezione_StoresTheReceivedTextAsNumbersDatesAndYesNo()
        ' The values arrive as text with a decimal comma and a day/month date; the same ID is sent
        ' twice to show the second record replaces the first rather than adding a row.
        Ricevi("<x Tabella=""Intestazioni"" ID=""501"" Titolo=""Aquila"" Valore=""2,5"" Emissione=""15/03/1960 00:00:00"" Condividi=""True"" Serie="""" SerieDescrizione="""" />")
        Ricevi("<x Tabella=""Intestazioni"" ID=""501"" Titolo=""Aquila"" Valore=""3,75"" Emissione=""15/03/1960 00:00:00"" Condividi=""True"" Serie="""" SerieDescrizione="""" />")

        Dim dt As DataTable = CType(Mod1("ExecuteDa", "Select Valore, Emissione, Condividi, IdIntestazioneWeb from Intestazioni"), DataTable)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(3.75, dt.Rows(0)("Valore"))
        Assert.Equal(#3/15/1960#, dt.Rows(0)("Emissione"))
        Assert.Equal(True, dt.Rows(0)("Condividi"))
        ' The received ID is kept in IdIntestazioneWeb.
        Assert.Equal(501, dt.Rows(0)("IdIntestazioneWeb"))
    End Sub

    <Fact>
    Public Sub ProcessaRicezione_LoadsOnlyRecordsWhoseFieldsAreColumnsOfTheirTable()
        ' The second record has a field its table lacks and the third names a table that does not
        ' exist, so only "A" is stored.
        Ricevi("<x Tabella=""Intestazioni"" ID=""1"" Titolo=""A"" Serie="""" SerieDescrizione="""" />",
               "<x Tabella=""Intestazioni"" ID=""2"" Titolo=""B"" Inesistente=""1"" Serie="""" SerieDescrizione="""" />",
               "<x Tabella=""Inesistente"" ID=""3"" Titolo=""C"" />")
        Assert.Equal({"A"}, Righe("Select Titolo from Intestazioni"))
    End Sub

    <Fact>
    Public Sub VerificaTabelleEsterne_AddsTodaysNewLookupValuesToVoci()
        ' Verde is already in Voci before the records arrive, so the result holds it once.
        Mod1("ExecuteCmd", "Insert into Voci(Tipo,Voce,SottoVoce) values ('Colore','Verde','-')", False)
        ' The third record is dated 2001 through UltimaModifica, so its Blu is not added. The
        ' first yields Colore, Nazione and Periodo, a NazionePeriodo pair, and a Serie whose
        ' description becomes the SottoVoce.
        Ricevi("<x Tabella=""Intestazioni"" ID=""1"" Colore=""Rosso"" Nazione=""Italia"" Periodo=""Regno"" Serie=""Aquile"" SerieDescrizione=""Delle aquile"" />",
               "<x Tabella=""Intestazioni"" ID=""2"" Colore=""Verde"" Serie="""" SerieDescrizione="""" />",
               "<x Tabella=""Intestazioni"" ID=""3"" Colore=""Blu"" UltimaModifica=""01/01/2001 00:00:00"" Serie="""" SerieDescrizione="""" />")

        Mod1("VerificaTabelleEsterne", New ProgressBar)

        ' Ordinal order puts "NazionePeriodo|…" before "Nazione|…" because 'P' (0x50) sorts before
        ' '|' (0x7C).
        Assert.Equal({"Colore|Rosso|-", "Colore|Verde|-", "NazionePeriodo|Italia|Regno", "Nazione|Italia|-", "Periodo|Regno|-", "Serie|Aquile|Delle aquile"},
                     Righe("Select Tipo, Voce, SottoVoce from Voci where Tipo in ('Colore','Nazione','Periodo','NazionePeriodo','Serie')"))
    End Sub
End Class

<Collection("Program")>
Public Class DatabaseDbLayerTests
    ''' <summary>
    ''' Holds the same instance the constructor stores in GarraTix.Mod1.Dbl.
    ''' </summary>
    Private ReadOnly Dbl As GarraTix.DbLayer

    Public Sub New()
        GarraTix.Mod1.PercorsoBase = NuovaCartellaDati()
        GarraTix.Mod1.Dbl = New GarraTix.DbLayer
        Dbl = GarraTix.Mod1.Dbl
        ' The same user name is written into every row the helpers save.
        Dbl.CondivisioneUtente = "Mario"
    End Sub

    ' A stamp card saved as FrmScheda saves it.
    Private Function NuovaScheda(ByVal titolo As String, ByVal emissione As Date, ByVal valore As Double) As Integer
        ' ID 0 only supplies the table's columns for NewRow. After RowInsUpd the row carries the
        ' new ID, which is why r("ID") can be returned.
        Dim r As DataRow = Dbl.GetSchedaByID(0).NewRow()
        r("Titolo") = titolo : r("Emissione") = emissione : r("EmissioneAnno") = emissione.Year : r("Valore") = valore
        r("Condividi") = True : r("Utente") = "Mario" : r("UltimaModifica") = Now
        r.Table.Rows.Add(r)
        Dbl.RowInsUpd(r, "Intestazioni")
        Return r("ID")
    End Function

    ' A photo saved as Visualizzatore saves it (its Foto column left out).
    Private Function NuovaFoto(ByVal idIntestazione As Object, ByVal principale As Boolean) As Integer
        Dim r As DataRow = Dbl.GetArchivioBasiFotoByID(0).NewRow()
        r("IdIntestazione") = idIntestazione : r("Principale") = principale : r("Base") = 200 : r("Altezza") = 250
        r("DpiW") = 300 : r("DpiH") = 300 : r("DataAcquisizione") = Now : r("Rapporto") = 0.8 : r("Utente") = "Mario" : r("UltimaModifica") = Now
        r.Table.Rows.Add(r)
        ' The list names the columns RowInsUpd leaves out, here the picture bytes.
        Dbl.RowInsUpd(r, "ArchivioBasiFoto", New List(Of String) From {"Foto"})
        Return r("ID")
    End Function

    ' A quote saved as FrmFrancobolloQuotazioni saves it.
    Private Sub NuovaQuotazione(ByVal idIntestazione As Integer, ByVal statoUso As String, ByVal data As Date, ByVal quotazione As Decimal)
        Dim r As DataRow = Dbl.GetQuotazioniByIdIntestazione(0).NewRow()
        r("IdIntestazione") = idIntestazione : r("StatoUso") = statoUso : r("Data") = data : r("Quotazione") = quotazione : r("Utente") = "Mario"
        r.Table.Rows.Add(r)
        Dbl.RowInsUpd(r, "IntestazioniQuotazioni")
    End Sub

    ' One stamp in album 5 twice, used and hinged, with quotes whose dates sort otherwise as text.
    Private Function AlbumQuotato() As Integer
        ' The 2022 quote of 7 is the third inserted, ID 3 in the fresh database, and is then
        ' marked cancelled, so the latest live Usato quote is 4.25 from 2021 and the only Nuovo
        ' linguellato quote is 9.
        Dim id As Integer = NuovaScheda("Aquila", #3/15/1960#, 2.75)
        Dim foto As Integer = NuovaFoto(id, True)
        ' Two placements of the same photo in album 5 at positions 0 and 1; only the Usato one
        ' passes "True".
        Dbl.ArchivioBasiFotoRaccoglitoriINS(foto, 5, 0, "Usato", "True", "", 10, 20)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(foto, 5, 1, "Nuovo linguellato", "False", "", 10, 20)
        NuovaQuotazione(id, "Usato", #12/20/2020#, 3.5D)
        NuovaQuotazione(id, "Usato", #1/5/2021#, 4.25D)
        NuovaQuotazione(id, "Usato", #6/1/2022#, 7D)
        NuovaQuotazione(id, "Nuovo linguellato", #3/10/2019#, 9D)
        Dbl.ExecuteCmd("Update IntestazioniQuotazioni set Cancellazione = -1, UltimaModifica = now() where ID = 3", False)
        Return id
    End Function

    <Fact>
    Public Sub NewDbLayer_SeedsTheTemplateAlbumOnce()
        ' A second DbLayer on the same folder must not add another template album; the Dbl field
        ' still points at the first instance.
        GarraTix.Mod1.Dbl = New GarraTix.DbLayer

        Dim modelli As DataTable = Dbl.GetRaccoglitoriByTipo(True)
        Assert.Equal(1, modelli.Rows.Count)
        Assert.Equal("Blu Piccolo", modelli.Rows(0)("Raccoglitore"))
        Assert.Equal(True, modelli.Rows(0)("StampaTitolo"))
        Assert.Equal(Today, CDate(modelli.Rows(0)("DataCreazione")).Date)
        ' No user album exists yet, only the template.
        Assert.Equal(0, Dbl.GetRaccoglitoriNomiFiltro().Rows.Count)
    End Sub

    <Fact>
    Public Sub RowInsUpd_InsertsThenUpdatesAStampCard()
        Dim id As Integer = NuovaScheda("Aquila d'oro", #3/15/1960#, 1.5)
        Dim r As DataRow = Dbl.GetSchedaByID(id).Rows(0)
        r("Emissione") = #12/1/1961# : r("Valore") = 2.75 : r("Condividi") = False
        Dbl.RowInsUpd(r, "Intestazioni")

        Dim scheda As DataTable = Dbl.GetSchedaByID(id)
        ' The first card in a fresh database gets ID 1, and the update keeps the single row.
        Assert.Equal(1, id)
        Assert.Equal(1, scheda.Rows.Count)
        Assert.Equal("Aquila d'oro", scheda.Rows(0)("Titolo"))
        Assert.Equal(#12/1/1961#, scheda.Rows(0)("Emissione"))
        Assert.Equal(2.75, scheda.Rows(0)("Valore"))
        Assert.Equal(False, scheda.Rows(0)("Condividi"))
        ' Descrizione is never set, so it stays DBNull through insert and update.
        Assert.Equal(DBNull.Value, scheda.Rows(0)("Descrizione"))
    End Sub

    <Fact>
    Public Sub GetIntestazionePreDati_CountsOwnedPlacementsOfEveryPhotoOfTheStamp()
        Dim id As Integer = NuovaScheda("Aquila", #3/15/1960#, 2.75)
        Dim principale As Integer = NuovaFoto(id, True)
        Dim altra As Integer = NuovaFoto(id, False)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(principale, 5, 0, "Usato", "True", "", 0, 0)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(altra, 5, 1, "Usato", "True", "", 0, 0)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(principale, 5, 2, "Usato", "False", "", 0, 0)
        Dim senzaPrincipale As Integer = NuovaScheda("Senza foto principale", #1/1/1970#, 1)
        NuovaFoto(senzaPrincipale, False)

        ' Posseduti counts "True" placements over both photos: the main photo at position 0 and
        ' the other at 1 give 2, while the "False" one at position 2 is left out. A card without a
        ' main photo returns no row.
        Dim dati As DataTable = Dbl.GetIntestazionePreDati(id)
        Assert.Equal(1, dati.Rows.Count)
        Assert.Equal(2, dati.Rows(0)("Posseduti"))
        Assert.Equal(principale, dati.Rows(0)("IdArchivioBasiFotoPrincipale"))
        Assert.Equal(0, Dbl.GetIntestazionePreDati(senzaPrincipale).Rows.Count)
    End Sub

    <Fact>
    Public Sub GetRaccoglitorePagine_ReturnsBothPagesInPlaceOrder()
        Dim id As Integer = NuovaScheda("Aquila", #3/15/1960#, 2.75)
        Dim foto As Integer = NuovaFoto(id, True)
        Dim sconosciuta As Integer = NuovaFoto(DBNull.Value, False)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(foto, 5, 1, "Usato", "True", "rari", 300, 20)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(sconosciuta, 5, 0, "Usato", "False", "", 50, 20)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(foto, 5, 1, "Usato", "False", "", 100, 20)
        Dbl.ArchivioBasiFotoRaccoglitoriINS(foto, 5, 2, "Usato", "False", "", 0, 0)
        Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set Titolo = 'Mia aquila' where ID in (3)")

        ' Placement 4 is on page 2 and falls outside the range. Page 0 comes first, then on page 1
        ' placement 3 (100) precedes placement 1 (300), so the order follows that argument rather
        ' than ID. Placement 3's own title overrides the card's, and the photo without a card has
        ' an empty title.
        Dim pagine As DataTable = Dbl.GetRaccoglitorePagine(5, 0, 1)
        Assert.Equal({2, 3, 1}, pagine.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("IdArchivioBasiFotoRaccoglitore"))))
        Assert.Equal({"", "Mia aquila", "Aquila"}, pagine.Rows.Cast(Of DataRow)().Select(Function(r) r("Titolo").ToString()))
        Assert.Equal(DBNull.Value, pagine.Rows(0)("IdIntestazione"))
        Assert.Equal(True, pagine.Rows(2)("Posseduto"))
        Assert.Equal(#3/15/1960#, pagine.Rows(2)("Emissione"))
        Assert.Equal(GetType(Byte()), pagine.Columns("Foto").DataType)
    End Sub

    <Fact>
    Public Sub GetQuotazioniByIdRaccoglitore_GivesEachPlacementTheLatestLiveQuoteOfItsCondition()
        AlbumQuotato()
        ' Each placement gets the newest non-cancelled quote of its own condition: 4.25 for Usato,
        ' 9 for Nuovo linguellato.
        Assert.Equal({4.25D, 9D}, Dbl.GetQuotazioniByIdRaccoglitore(5).Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("Quotazione"))).OrderBy(Function(q) q))
    End Sub

    <Fact>
    Public Sub SQLUltimeQuotazioni_GivesTheLatestQuotePerConditionOrADash()
        Dim id As Integer = AlbumQuotato()
        Dim dt As DataTable = Dbl.ExecuteDa(Replace(Dbl.SQLUltimeQuotazioni, "@IdIntestazione", id))
        ' One column per condition as text with a decimal comma, and "-" where a condition has no
        ' quote.
        Assert.Equal({"-", "9", "4,25"}, dt.Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub GetCataloghiByIdIntestazione_ListsEveryCatalogueWithItsNumber()
        Dim id As Integer = NuovaScheda("Aquila", #3/15/1960#, 2.75)
        Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Catalogo','Sassone','False')", False)
        ' The Unificato catalogue comes from the shipped Voci and Sassone from the insert. Both
        ' are listed even without a saved number, and an unsaved one has a null ID.
        Dim riga As DataRow = Dbl.GetCataloghiByIdIntestazione(id).Select("Catalogo = 'Unificato'")(0)
        riga("Numero") = "123"
        Dbl.RowInsUpd(riga, "IntestazioniCataloghi")

        Dim cataloghi As DataTable = Dbl.GetCataloghiByIdIntestazione(id)
        Assert.Equal(2, cataloghi.Rows.Count)
        Assert.Equal("123", cataloghi.Select("Catalogo = 'Unificato'")(0)("Numero"))
        Assert.Equal(DBNull.Value, cataloghi.Select("Catalogo = 'Sassone'")(0)("ID"))
        Assert.Equal({"Mario", "Mario"}, cataloghi.Rows.Cast(Of DataRow)().Select(Function(r) r("Utente")))
    End Sub

    <Fact>
    Public Sub EsportaElencoCSV_ListsThePlacementsWithOwnershipQuoteYearAndNumber()
        Dim id As Integer = AlbumQuotato()
        Dim riga As DataRow = Dbl.GetCataloghiByIdIntestazione(id).Rows(0)
        riga("Numero") = "123"
        Dbl.RowInsUpd(riga, "IntestazioniCataloghi")
        Dbl.ArchivioBasiFotoRaccoglitoriINS(NuovaFoto(DBNull.Value, False), 5, 2, "Usato", "False", "", 0, 0)

        ' Splitting with RemoveEmptyEntries drops the trailing empty line. The photo without a
        ' card appears as "Sconosciuto" with empty value, quote, year and number, and quotes show
        ' two decimals, e.g. 9,00.
        Dim righe() As String = GarraTix.RptGDIElencoFrancobolli.EsportaElencoCSV("Album", 5, 1000, 1000, "").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"Pagina;Raccoglitore;Posizione;Valore;Valuta;Titolo;StatoUso;Posseduto Globale;Posseduto Locale;Quotazione (Euro);Anno;Numero (Unificato)",
                      "0;Album;0;2,75;;Aquila;Usato;Sì;Sì;4,25;1960;123",
                      "1;Album;1;2,75;;Aquila;Nuovo linguellato;No;No;9,00;1960;123",
                      "2;Album;2;;;Sconosciuto;Usato;No;No;;;"}, righe)
    End Sub
End Class
