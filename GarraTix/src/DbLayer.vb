' Wraps one OLE DB connection to the Access database under PercorsoBase and holds the SQL text
' used to read and write albums, stamp headers, photos and quotations. The constructor opens the
' connection, fills the SQL fields through ImpostaStringheSQL, caches the Voci table and settings
' from it, and makes sure a template album exists; every other method then needs that open
' connection. Queries are built by textual Replace of @-placeholders with values, with strings
' quoted through FixSql. Reads go through ExecuteDa, which returns a DataTable and lets exceptions
' through, and writes go through ExecuteCmd, which returns Nothing when a command fails.
Imports System.Data.OleDb

Public Class DbLayer
    Public OleConn As OleDbConnection
    Private _condivisioneUtente As String
    Private SQLSchedaByID As String
    Private SQLVoci As String
    Private SQLArchivioSorgentePalette As String
    Private SQLIntestazionePreDati As String
    Private SQLRaccoglitoriNomiFiltro As String
    Private SQLRaccoglitoriByTipo As String
    Private SQLRaccoglitoreByID As String
    Private SQLArchivioBasiFotoRaccoglitoriByIdIntestazione As String
    Private SQLArchivioBasiFotoRaccoglitoriByIdArchivioBasiFoto As String
    Private SQLRaccoglitorePagine As String
    Private SQLQuotazioniByIdRaccoglitore As String
    Private SQLQuotazioniByIdIntestazione As String
    Private SQLCataloghiByIdIntestazione As String
    Private SQLArchivioBasiFotoInAnalisi As String
    Private SQLArchivioBasiFotoByID As String
    Private SQLArchivioBasiFotoByIdIntestazione As String
    Private SQLArchivioBasiFotoByIdIntestazionePrincipale As String
    Private _sQLUltimeQuotazioni As String
    Private SQLArchivioBasiFotoRaccoglitoriINS As String
    Private SQLArchivioBasiFotoRaccoglitoriUPD As String
    Private SQLArchivioBasiFotoIdIntestazioneUPD As String
    Private SQLArchivioBasiFotoDatiFotoUPD As String
    ''' <summary>
    ''' Whole Voci table as read in the constructor; later changes to Voci are not seen here unless
    ''' it is reloaded.
    ''' </summary>
    Public DtVoci As DataTable
    ''' <summary>
    ''' Rows placed on page 0 of album 0, read once at construction; stays Nothing if that query
    ''' throws.
    ''' </summary>
    Public DtFrancobolliTagliati As DataTable

    Public Sub New()
        ' The connection stays open for the object's lifetime and is shared by every command and
        ' adapter built below.
        OleConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" _
                                      & "Data Source=""" & PercorsoBase & "DB\Francobollino.mdb"";" _
                                      & "Jet OLEDB:Database Password=<database-password>;")
        If System.IO.File.Exists(PercorsoBase & "DB\Francobollino.mdb") = False Then
        End If
        ' Must come before ImpostaStringheSQL and GetVoci, since every query runs on this
        ' connection.
        OleConn.Open()

        Call ImpostaStringheSQL()
        DtVoci = GetVoci()
        ' The setting is applied only when exactly one row of that Tipo exists; zero or duplicate
        ' rows leave TolleranzaPalette unchanged.
        If DtVoci.Select("Tipo = 'XRTolleranzaColore'").Length() = 1 Then
            TolleranzaPalette = DtVoci.Select("Tipo = 'XRTolleranzaColore'")(0)("Voce")
        End If
        If DtVoci.Select("Tipo = 'LBRitaglioMargine'").Length() = 1 Then
            Obj.MargineCornice2 = DtVoci.Select("Tipo = 'LBRitaglioMargine'")(0)("Voce")
        End If
        ' A failure here is swallowed so construction can still finish.
        Try
            DtFrancobolliTagliati = GetRaccoglitorePagine(0, 0, 0)
        Catch ex As Exception

        End Try
        ' The count returns 0 when no template album (IsModello = -1) exists; in that case a
        ' default template is inserted so later template lookups find at least one row.
        If ExecuteCmd("SELECT COUNT(ID) FROM Raccoglitori WHERE IsModello = -1", True) = 0 Then
            Dim Cmd As String = ""
            ' Colours are stored as ARGB integers from Color.ToArgb, flags use -1 for true, and
            ' the dates are written from Now.ToString in the current culture's format; the
            ' template gets 30 pages of 7 rows on a 180 by 230 base.
            Cmd = Cmd & "Insert into Raccoglitori " & _
                    "(Raccoglitore,Pagine,PaginaRighe,Base,Altezza,margineTop,margineLeft,margineRight,margineRiga,margineBottom,CopertinaSfondoColore,InternoSfondoColore,ReportElencoVisibile,ReportGraficiVisibile,OrdinamentoComeRaccoglitore,IdIntestazioneWeb,UltimaModifica,Utente,StampaTitolo,IsModello,DataCreazione) " & _
                    "values ('Blu Piccolo',30,7,180,230,10,20,20,5,10," & Color.Blue.ToArgb().ToString & "," & Color.White.ToArgb.ToString & ",-1,-1,-1,-1,'" & Now.ToString & "','Francobollino',-1,-1,'" & Now.ToString & "')"
            ExecuteCmd(Cmd, False)
        End If
    End Sub

    Property CondivisioneUtente() As String
        Get
            Return _condivisioneUtente
        End Get
        Set(value As String)
            _condivisioneUtente = value
        End Set
    End Property

    Private Sub ImpostaStringheSQL()

        ' The ID placeholder is replaced by the number itself, and rows marked as deleted
        ' (Cancellazione non-zero) are left out.
        SQLSchedaByID = "Select ID, Titolo, Descrizione, Emissione, EmissioneAnno, Valore, Valuta, Colore, " &
                  "Nazione, Serie, Dentellatura, Filigrana, TipoStampa, FogliDa, Disegnatore, Scadenza, " &
                  "Categoria, SottoCategoria, StampatoDa, Base, Altezza, Tipologia, DentellaturaTipo, " &
                  "Annotazioni, Ricerca, UltimaModifica, Periodo, PeriodoDettaglio, Tiratura, Condividi, Utente " &
                  "from Intestazioni where ID=@ID and Cancellazione = 0"
        SQLVoci = "SELECT Tipo, Voce, SottoVoce FROM Voci"
        SQLArchivioSorgentePalette = "Select X,Valore from ArchivioSorgentePalette"
        ' Yields one row per principal photo (Principale = -1) of the header; the correlated
        ' subquery counts owned placements (Posseduto = -1) across every photo that shares the
        ' principal photo's IdIntestazione, not only the principal one.
        SQLIntestazionePreDati = "Select " &
                 "Intestazioni.Titolo, Intestazioni.Descrizione, Intestazioni.Emissione, Intestazioni.EmissioneAnno, " &
                 "Intestazioni.Valore, Intestazioni.Valuta, " &
                 "Intestazioni.Nazione, Intestazioni.Periodo, Intestazioni.PeriodoDettaglio, Intestazioni.UltimaModifica," &
                 "(Select COUNT(ABFR.Id) from ArchivioBasiFoto as ABF inner join ArchivioBasiFotoRaccoglitori as ABFR on ABFR.IdArchivioBasiFoto = ABF.ID where (ABFR.Posseduto=-1) and (ABF0.IdIntestazione = ABF.IdIntestazione)) as Posseduti," &
                 "ABF0.ID AS IdArchivioBasiFotoPrincipale " &
                 "FROM (Intestazioni INNER JOIN ArchivioBasiFoto as ABF0 ON Intestazioni.ID = ABF0.IdIntestazione) " &
                 "WHERE (Intestazioni.ID = @ID) AND (ABF0.Principale = - 1)"
        ' Lists non-template albums with a constant Selezionato of 1, so every row starts out
        ' selected.
        SQLRaccoglitoriNomiFiltro = "SELECT Raccoglitore, 1 AS Selezionato, ID" &
                  " FROM Raccoglitori where IsModello =0 ORDER BY Raccoglitore"
        ' The null Copertina and Interno columns add those two columns to the result table without
        ' reading any stored data; IsModello is replaced by -1 or 0.
        SQLRaccoglitoriByTipo = "SELECT ID, Raccoglitore, Pagine, PaginaRighe," &
         " Base, Altezza, Annotazioni, margineTop, margineLeft, margineRight, margineBottom," &
         " margineRiga, CopertinaSfondoColore, InternoSfondoColore," &
         " DataCreazione, StampaTitolo, ReportGraficiVisibile, OrdinamentoComeRaccoglitore," &
         " ReportElencoVisibile, Ordinamento1, Ordinamento1Direzione, Ordinamento2," &
         " Ordinamento2Direzione, UltimaModifica, Utente, IsModello, null as Copertina, null as Interno" &
         " FROM Raccoglitori WHERE (IsModello = @IsModello) ORDER BY Raccoglitore"

        SQLRaccoglitoreByID = "SELECT ID, Raccoglitore, Pagine, PaginaRighe," &
                " Base, Altezza, Annotazioni, margineTop, margineLeft, margineRight, margineBottom," &
                " margineRiga, CopertinaSfondoColore, InternoSfondoColore," &
                " DataCreazione, StampaTitolo, ReportGraficiVisibile, OrdinamentoComeRaccoglitore," &
                " ReportElencoVisibile, Ordinamento1, Ordinamento1Direzione, Ordinamento2," &
                " Ordinamento2Direzione, UltimaModifica, Utente, IsModello, null as Copertina, null as Interno" &
                " FROM Raccoglitori WHERE (ID = @ID)"
        ' Gives every album placement of any photo belonging to the header, joined to the album
        ' name and ordered by page.
        SQLArchivioBasiFotoRaccoglitoriByIdIntestazione = "SELECT ABFR.ID, ABFR.IdArchivioBasiFoto, ABFR.IdRaccoglitore, " &
                 "Rac.Raccoglitore, ABFR.Pagina, ABFR.Posseduto, ABFR.StatoUso, ABFR.Tag " &
                 "FROM Raccoglitori as RAC INNER JOIN (ArchivioBasiFoto as ABF INNER JOIN ArchivioBasiFotoRaccoglitori as ABFR " &
                 "ON ABF.ID =  ABFR.IdArchivioBasiFoto) ON Rac.ID = ABFR.IdRaccoglitore " &
                 "WHERE ABF.IdIntestazione = @IdIntestazione " &
                 "ORDER BY ABFR.Pagina"
        ' Same columns as the previous query but filtered by a single photo.
        SQLArchivioBasiFotoRaccoglitoriByIdArchivioBasiFoto =
            "SELECT ABFR.ID, ABFR.IdArchivioBasiFoto, ABFR.IdRaccoglitore, " &
            "Rac.Raccoglitore, ABFR.Pagina, ABFR.Posseduto, ABFR.StatoUso, ABFR.Tag " &
            "FROM Raccoglitori as Rac INNER JOIN ArchivioBasiFotoRaccoglitori  as ABFR" &
            " ON Rac.ID = ABFR.IdRaccoglitore " &
            "WHERE ABFR.IdArchivioBasiFoto = @IdArchivioBasiFoto " &
            "order by ABFR.Pagina"


        'Dal 2023 occorre la Pagina perchè due righe hanno lo stesso ID
        SQLRaccoglitorePagine =
            "SELECT ABF.ID AS IdArchivioBasiFoto, ABFR.ID AS IdArchivioBasiFotoRaccoglitore, Intestazioni.ID AS IdIntestazione, ABFR.Pagina, " &
            "iif(iif(isnull(ABFR.Titolo),'',ABFR.Titolo)='', Intestazioni.Titolo,iif(isnull(ABFR.Titolo),'',ABFR.Titolo)) as Titolo, " &
            "Intestazioni.Base, Intestazioni.Altezza, ABFR.StatoUso, ABF.DpiH, ABF.DpiW, ABF.Principale, " &
            "ABFR.IdRaccoglitore, ABFR.Posseduto, ABF.DataAcquisizione, ABFR.Tag, ABF.Rapporto, " &
            "null as Foto, ABF.Utente, ABF.UltimaModifica, Intestazioni.EmissioneAnno, Intestazioni.Emissione, " &
            "ABFR.OffX, ABFR.OffY " &
            "FROM ((Intestazioni RIGHT OUTER JOIN ArchivioBasiFoto ABF ON ABF.IdIntestazione = Intestazioni.ID) " &
            "INNER JOIN ArchivioBasiFotoRaccoglitori ABFR ON ABFR.IdArchivioBasiFoto = ABF.ID) " &
            "WHERE (ABFR.Pagina = @Pagina1 OR ABFR.Pagina = @Pagina2) AND (ABFR.IdRaccoglitore = @IdRaccoglitore) " &
            "ORDER BY ABFR.Pagina, ABFR.OffX, ABFR.OffY"
        ' From the inside out: TX takes the non-deleted quotations of every header placed in the
        ' album, T1 keeps the latest Data for each header and condition (StatoUso), and the join
        ' back to IntestazioniQuotazioni fetches the quotation at that date. The outer join then
        ' pairs each placement with the quotation of its own condition. Placements without a
        ' matching quotation produce no row, and two quotations sharing the latest date both
        ' appear.
        SQLQuotazioniByIdRaccoglitore = "" _
                    & "SELECT" _
                & "		IntestazioniQuotazioni.Quotazione " _
                & "FROM " _
                & "		(Intestazioni INNER JOIN " _
                & "	(ArchivioBasiFoto INNER JOIN " _
                & "	ArchivioBasiFotoRaccoglitori ON " _
                & "			ArchivioBasiFoto.ID = ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto) ON " _
                & "			Intestazioni.ID = ArchivioBasiFoto.IdIntestazione) INNER JOIN (" _
                & "				Select " _
                & "		IntestazioniQuotazioni.IdIntestazione," _
                & "							IntestazioniQuotazioni.Quotazione," _
                & "							IntestazioniQuotazioni.StatoUso " _
                & "				from" _
                & "		IntestazioniQuotazioni " _
                & "				inner join" _
                & "	(" _
                & "								Select" _
                & "		IdIntestazione," _
                & "											StatoUso, " _
                & "											max(Data) as MaxData                                from      " _
                & "  (" _
                & "								                Select" _
                & "		IdIntestazione," _
                & "											                StatoUso, " _
                & "											                Data " _
                & "								                from" _
                & "		IntestazioniQuotazioni " _
                & "								                where " _
                & "		Cancellazione = 0 " _
                & "								                and" _
                & "			IdIntestazione in (SELECT Intestazioni.ID FROM Intestazioni LEFT JOIN (ArchivioBasiFoto LEFT JOIN ArchivioBasiFotoRaccoglitori ON ArchivioBasiFoto.ID = ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto) ON Intestazioni.ID = ArchivioBasiFoto.IdIntestazione WHERE (((ArchivioBasiFotoRaccoglitori.IdRaccoglitore)=@IdRaccoglitore)))) as TX" _
                & "								group by" _
                & "	IdIntestazione, " _
                & "											StatoUso" _
                & "							) as T1 " _
                & "				on" _
                & "			T1.IdIntestazione = IntestazioniQuotazioni.IdIntestazione and " _
                & "		T1.StatoUso = IntestazioniQuotazioni.StatoUso " _
                & "				and " _
                & "		T1.MaxData = IntestazioniQuotazioni.Data " _
                & "			) as IntestazioniQuotazioni ON " _
                & "			(IntestazioniQuotazioni.StatoUso = ArchivioBasiFotoRaccoglitori.StatoUso) AND " _
                & "		(Intestazioni.ID = IntestazioniQuotazioni.IdIntestazione) " _
                & "WHERE " _
                & "(ArchivioBasiFotoRaccoglitori.IdRaccoglitore = @IdRaccoglitore)"

        ' Deleted quotations are marked with Cancellazione = -1 and left out.
        SQLQuotazioniByIdIntestazione = "SELECT ID, IdIntestazione, Data, FonteQuotazione, StatoUso, " &
                  "Quotazione, Valuta, Utente, UltimaModifica, Annotazioni FROM IntestazioniQuotazioni " &
                  "WHERE IdIntestazione = @IdIntestazione and Cancellazione <> -1"
        ' Starts from every Voci row of Tipo 'Catalogo', so each catalogue yields a row even when
        ' the header has no number in it; then ID and Numero are null, IdIntestazione comes from
        ' the placeholder, and Utente falls back to the user passed for @Utente.
        SQLCataloghiByIdIntestazione = "Select T1.ID, Voci.Voce as Catalogo, @IdIntestazione as IdIntestazione, T1.Numero, iif(T1.Utente is null,@Utente,T1.Utente) as Utente, UltimaModifica from Voci left join (SELECT ID, Catalogo, Numero, Utente, UltimaModifica" &
                  " FROM IntestazioniCataloghi where IdIntestazione =@IdIntestazione and Cancellazione <> -1) as T1 on T1.Catalogo = Voci.Voce where Voci.Tipo = 'Catalogo'"
        ' Picks the user's non-deleted photos with a positive DpiW that either have no header or
        ' are not placed in any album; DISTINCT removes the copies the left join would give for
        ' photos placed more than once.
        SQLArchivioBasiFotoInAnalisi = "SELECT distinct ABF.ID, ABF.IdIntestazione, ABF.Principale, ABF.Base, ABF.Altezza," &
                 " ABF.DpiW, ABF.DpiH, ABF.DataAcquisizione, ABF.Rapporto, ABF.Utente, ABF.UltimaModifica," &
                 " null as Foto" &
                 " FROM ArchivioBasiFoto as ABF left join	ArchivioBasiFotoRaccoglitori as ABFR on	ABFR.IdArchivioBasiFoto = ABF.ID" &
                 " WHERE ABF.Cancellazione = 0 and ABF.Utente = @Utente AND ABF.DpiW >0 and " &
                 "		( ABF.IdIntestazione IS NULL OR ABFR.ID is null)" &
                 " ORDER BY 	ABF.DataAcquisizione"

        ' No Cancellazione filter here, so a deleted photo can still be read by its ID.
        SQLArchivioBasiFotoByID = "SELECT ID, IdIntestazione, Principale, Base, Altezza," &
                 " DpiW, DpiH, DataAcquisizione, Rapporto, Utente, UltimaModifica, null as Foto" &
                 " FROM ArchivioBasiFoto WHERE ID = @ID"
        ' Access stores true as -1, so ascending order on Principale lists the principal photo
        ' (-1) before the others (0).
        SQLArchivioBasiFotoByIdIntestazione = "SELECT ID, IdIntestazione, Principale, Base, Altezza," &
                 " DpiW, DpiH, DataAcquisizione, Rapporto, Utente, UltimaModifica, null as Foto" &
                 " FROM ArchivioBasiFoto WHERE Cancellazione = 0 and IdIntestazione = @IdIntestazione ORDER BY Principale"
        SQLArchivioBasiFotoByIdIntestazionePrincipale = "SELECT ID, IdIntestazione, Principale, Base, Altezza," &
                 " DpiW, DpiH, DataAcquisizione, Rapporto, Utente, UltimaModifica, null as Foto" &
                 " FROM ArchivioBasiFoto WHERE Cancellazione = 0 and IdIntestazione = @IdIntestazione AND Principale = - 1"

        ' Riga and Posizione are always written as 0; the placement is located by page and the
        ' OffX and OffY offsets.
        SQLArchivioBasiFotoRaccoglitoriINS = "INSERT INTO ArchivioBasiFotoRaccoglitori" &
                 " (IdArchivioBasiFoto, IdRaccoglitore, Pagina, Riga, Posizione, StatoUso," &
                 " Posseduto, Tag, OffX, OffY)" &
                 " VALUES (@IdArchivioBasiFoto, @IdRaccoglitore, @Pagina, 0, 0, @StatoUso, @Posseduto, @Tag, @OffX, @OffY)"

        ' Leaves OffX and OffY untouched, so moving a placement with this command keeps its old
        ' offsets.
        SQLArchivioBasiFotoRaccoglitoriUPD = "UPDATE ArchivioBasiFotoRaccoglitori SET" &
                 " IdRaccoglitore = @IdRaccoglitore, Pagina = @Pagina, StatoUso = @StatoUso," &
                 " Posseduto = @Posseduto, Tag = @Tag" &
                 " WHERE (ID = @ID)"

        ' The modification time comes from the database's now(), not from the client clock.
        SQLArchivioBasiFotoIdIntestazioneUPD = "Update ArchivioBasiFoto set IdIntestazione = @IdIntestazione, Principale = @Principale, UltimaModifica = now() where ID = @ID"
        SQLArchivioBasiFotoDatiFotoUPD = "Update ArchivioBasiFoto set Base = @Base, Altezza = @Altezza, DpiW = @DpiW, DpiH = @DpiH, Rapporto = @Rapporto, UltimaModifica = now() where ID = @ID"
        ' Each of the three subqueries takes the newest non-deleted quotation for one condition,
        ' breaking ties on Data by the lowest ID, and shows '-' when none exists. Selecting from
        ' the top row of Voci makes the result a single row, so it needs Voci to hold at least one
        ' row. The text keeps @IdIntestazione unreplaced and is exposed through
        ' SQLUltimeQuotazioni.
        _sQLUltimeQuotazioni = "Select iif(isnull(T1.Q1),'-',T1.Q1) as Q1,iif(isnull(T1.Q2),'-',T1.Q2) as Q2,iif(isnull(T1.Q3),'-',T1.Q3) as Q3 from (Select (Select top 1 Quotazione from IntestazioniQuotazioni where IdIntestazione = @IdIntestazione and StatoUso = 'Nuovo con gomma integra' and Cancellazione = 0 order by Data desc,ID) as Q1,(Select top 1 Quotazione from IntestazioniQuotazioni where IdIntestazione = @IdIntestazione and StatoUso = 'Nuovo linguellato' and Cancellazione = 0 order by Data desc,ID) as Q2,(Select top 1 Quotazione from IntestazioniQuotazioni where IdIntestazione = @IdIntestazione and StatoUso = 'Usato' and Cancellazione = 0 order by Data desc,ID) as Q3 from (Select top 1 * from Voci)) as T1"

    End Sub

    ''' <summary>
    ''' With Scalar the first column of the first row is returned, otherwise the number of rows
    ''' affected; any exception is swallowed and the result is Nothing. RowInsUpd relies on the
    ''' affected count being 1 to detect a successful insert.
    ''' </summary>
    Public Function ExecuteCmd(ByVal Cmd As String, Optional Scalar As Boolean = False) As Object
        Dim DbCmd As New OleDbCommand(Cmd, OleConn)
        Dim RetObj As Object = Nothing
        Try
            If Scalar Then
                RetObj = DbCmd.ExecuteScalar
            Else
                RetObj = DbCmd.ExecuteNonQuery
            End If
        Catch ex As Exception
        End Try
        ' Runs after the Try block, so the command is disposed whether or not the execution threw.
        DbCmd.Dispose()
        Return RetObj
    End Function

    ''' <summary>
    ''' Unlike ExecuteCmd, a failing query throws to the caller, which is why the constructor wraps
    ''' GetRaccoglitorePagine in its own Try.
    ''' </summary>
    Public Function ExecuteDa(ByVal Cmd As String) As DataTable
        Dim Da As New OleDbDataAdapter(Cmd, OleConn)
        Dim Dt As New DataTable
        Da.Fill(Dt)
        Return Dt
    End Function

    Public Function GetSchedaByID(ByVal ID As Long) As DataTable
        ' The Long is turned into text by the implicit conversion inside Replace, so ID 42
        ' produces "where ID=42".
        Return ExecuteDa(Replace(SQLSchedaByID, "@ID", ID))
    End Function

    Public Function GetVoci() As DataTable
        Return ExecuteDa(SQLVoci)
    End Function

    Public Function GetArchivioSorgentePalette() As DataTable
        Return ExecuteDa(SQLArchivioSorgentePalette)
    End Function

    Public Function GetIntestazionePreDati(ByVal ID As Long) As DataTable
        Return ExecuteDa(Replace(SQLIntestazionePreDati, "@ID", ID))
    End Function

    Public Function GetRaccoglitoriNomiFiltro() As DataTable
        Return ExecuteDa(SQLRaccoglitoriNomiFiltro)
    End Function

    Function GetRaccoglitoriByTipo(ByVal IsModello As Boolean) As DataTable
        ' Access booleans are -1 for true, so True selects templates and False ordinary albums.
        Return ExecuteDa(Replace(SQLRaccoglitoriByTipo, "@IsModello", IIf(IsModello, "-1", "0")))
    End Function

    Public Function GetRaccoglitoreByID(ByVal ID As Long) As DataTable
        Return ExecuteDa(Replace(SQLRaccoglitoreByID, "@ID", ID))
    End Function

    Public Function GetArchivioBasiFotoRaccoglitoriByIdIntestazione(ByVal IdIntestazione As Long) As DataTable
        Return ExecuteDa(Replace(SQLArchivioBasiFotoRaccoglitoriByIdIntestazione, "@IdIntestazione", IdIntestazione))
    End Function
    Public Function GetArchivioBasiFotoRaccoglitoriByIdArchivioBasiFoto(ByVal IdArchivioBasiFoto As Long) As DataTable
        Return ExecuteDa(Replace(SQLArchivioBasiFotoRaccoglitoriByIdArchivioBasiFoto, "@IdArchivioBasiFoto", IdArchivioBasiFoto))
    End Function


    ''' <summary>
    ''' Replace changes every occurrence of a placeholder, and none of the three names is a prefix
    ''' of another, so the order of the steps does not matter; for example (5, 3, 4) reads pages 3
    ''' and 4 of album 5.
    ''' </summary>
    Public Function GetRaccoglitorePagine(ByVal IdRaccoglitore As Long, ByVal Pagina1 As Long, ByVal Pagina2 As Long) As DataTable
        Dim Cmd As String = SQLRaccoglitorePagine
        Cmd = Replace(Cmd, "@IdRaccoglitore", IdRaccoglitore)
        Cmd = Replace(Cmd, "@Pagina1", Pagina1)
        Cmd = Replace(Cmd, "@Pagina2", Pagina2)
        Return ExecuteDa(Cmd)
    End Function

    Public Function GetQuotazioniByIdRaccoglitore(ByVal IdRaccoglitore As Long) As DataTable
        Return ExecuteDa(Replace(SQLQuotazioniByIdRaccoglitore, "@IdRaccoglitore", IdRaccoglitore))
    End Function

    Public Function GetQuotazioniByIdIntestazione(ByVal IdIntestazione As Long) As DataTable
        Return ExecuteDa(Replace(SQLQuotazioniByIdIntestazione, "@IdIntestazione", IdIntestazione))
    End Function
    Public Function GetCataloghiByIdIntestazione(ByVal IdIntestazione As Long) As DataTable
        Dim Cmd As String = SQLCataloghiByIdIntestazione
        Cmd = Replace(Cmd, "@IdIntestazione", IdIntestazione)
        ' The fallback user comes from Dbl.CondivisioneUtente, quoted by Dbl.FixSql, rather than
        ' from this instance's own property.
        Cmd = Replace(Cmd, "@Utente", Dbl.FixSql(Dbl.CondivisioneUtente))
        Return ExecuteDa(Cmd)
    End Function
    Public Function GetArchivioBasiFotoInAnalisi(ByVal Utente As String) As DataTable
        ' The user name is quoted and has its apostrophes doubled, e.g. O'Neil becomes 'O''Neil'.
        Return ExecuteDa(Replace(SQLArchivioBasiFotoInAnalisi, "@Utente", FixSql(Utente)))
    End Function
    Public Function GetArchivioBasiFotoByID(ByVal ID As Long) As DataTable
        Return ExecuteDa(Replace(SQLArchivioBasiFotoByID, "@ID", ID))
    End Function
    Public Function GetArchivioBasiFotoByIdIntestazione(ByVal IdIntestazione As Long) As DataTable
        Return ExecuteDa(Replace(SQLArchivioBasiFotoByIdIntestazione, "@IdIntestazione", IdIntestazione))
    End Function

    Public Function GetArchivioBasiFotoByIdIntestazionePrincipale(ByVal IdIntestazione As Long) As DataTable
        Return ExecuteDa(Replace(SQLArchivioBasiFotoByIdIntestazionePrincipale, "@IdIntestazione", IdIntestazione))
    End Function

    ReadOnly Property SQLUltimeQuotazioni() As String
        Get
            Return _sQLUltimeQuotazioni
        End Get
    End Property

    ''' <summary>
    ''' Works on every column from index 1 on, so column 0 is never written; the ID column is read
    ''' by name and decides between an UPDATE of that ID and an INSERT. After a successful insert
    ''' the new ID is read back as the largest ID for the row's Utente, so the table and the row
    ''' must both have an Utente column.
    ''' </summary>
    Sub RowInsUpd(ByRef Row As DataRow, ByVal Tabella As String, Optional CampiDaEscludere As List(Of String) = Nothing)
        Dim SqlUpd As String = ""
        Dim SqlIns2 As String = ""
        ' An absent exclusion list is treated as empty, so every column after the first is
        ' written.
        If CampiDaEscludere Is Nothing Then CampiDaEscludere = New List(Of String)
        If Row("ID") IsNot DBNull.Value Then
            SqlUpd = "Update " & Tabella & " set "
        Else
            SqlUpd = "Insert into " & Tabella & " ("
        End If
        ' At least one column must be left after exclusions: for an insert the values list would
        ' be empty and the Left call that trims it would fail.
        For k As Short = 1 To Row.Table.Columns.Count - 1
            If CampiDaEscludere.Contains(Row.Table.Columns(k).ColumnName) = False Then
                If Row("ID") IsNot DBNull.Value Then
                    SqlUpd = SqlUpd & Row.Table.Columns(k).ColumnName & " = "
                    If Row.Table.Columns(k).DataType Is GetType(Boolean) Then
                        ' Booleans are written as a quoted '0' or '1', e.g. Attivo = '1' for True;
                        ' any text other than "False" counts as true.
                        SqlUpd = SqlUpd + ("'" + IIf(Row(k) = "False", "0", "1") + "',")
                    Else
                        ' Values are quoted, and empty text becomes null, e.g. Nome = 'A' or Note
                        ' = null.
                        SqlUpd = SqlUpd & FixSql(Row(k).ToString, False, True) & ","
                    End If
                Else
                    SqlUpd = SqlUpd & Row.Table.Columns(k).ColumnName & ","
                    If Row.Table.Columns(k).DataType Is GetType(Boolean) Then
                        SqlIns2 = SqlIns2 + ("'" + IIf(Row(k) = "False", "0", "1") + "',")
                    Else
                        SqlIns2 = SqlIns2 & FixSql(Row(k).ToString, False, True) & ","
                    End If
                End If
            End If
        Next
        If Row("ID") IsNot DBNull.Value Then
            ' The trailing comma is cut before the WHERE clause, e.g. "Update T set Nome =
            ' 'A',Attivo = '1' where ID = 5".
            SqlUpd = Left(SqlUpd, SqlUpd.Length - 1) & " where ID = " & Row("ID").ToString
        Else
            ' Both lists lose their trailing comma, e.g. "Insert into T (Nome,Attivo) values
            ' ('A','1')".
            SqlUpd = Left(SqlUpd, SqlUpd.Length - 1) & ") values (" & Left(SqlIns2, SqlIns2.Length - 1) & ")"
        End If
        ' A failed insert writes no row and leaves the ID null.
        If ExecuteCmd(SqlUpd) = 1 AndAlso Row("ID") Is DBNull.Value Then
            Row("ID") = ExecuteCmd("Select max(ID) from " & Tabella & " where Utente = " & FixSql(Row("Utente")), True)
        End If
    End Sub

    ''' <summary>
    ''' Posseduto arrives as text and only the exact string "True" is stored as -1; any other text
    ''' stores 0.
    ''' </summary>
    Public Sub ArchivioBasiFotoRaccoglitoriINS(ByVal IdArchivioBasiFoto As Integer, ByVal IdRaccoglitore As Integer,
                                  ByVal Pagina As Integer, ByVal StatoUso As String, ByVal Posseduto As String,
                                  ByVal Tag As String, ByVal OffX As Integer, ByVal OffY As Integer)
        Dim Cmd As String = SQLArchivioBasiFotoRaccoglitoriINS
        Cmd = Replace(Cmd, "@IdArchivioBasiFoto", IdArchivioBasiFoto)
        Cmd = Replace(Cmd, "@IdRaccoglitore", IdRaccoglitore)
        Cmd = Replace(Cmd, "@Pagina", Pagina)
        Cmd = Replace(Cmd, "@StatoUso", FixSql(StatoUso))
        ' -1 is the value the queries above test with Posseduto = -1.
        Cmd = Replace(Cmd, "@Posseduto", IIf(Posseduto = "True", "-1", "0"))
        Cmd = Replace(Cmd, "@Tag", FixSql(Tag))
        Cmd = Replace(Cmd, "@OffX", OffX)
        Cmd = Replace(Cmd, "@OffY", OffY)
        ExecuteCmd(Cmd)
    End Sub

    ''' <summary>
    ''' Takes Posseduto as a Boolean, unlike the insert, which compares text.
    ''' </summary>
    Public Sub ArchivioBasiFotoRaccoglitoriUPD(ByVal IdRaccoglitore As Integer, ByVal Pagina As Integer,
                                               ByVal StatoUso As String, ByVal Posseduto As Boolean, ByVal Tag As String,
                                               ByVal ID As Integer)
        Dim Cmd As String = SQLArchivioBasiFotoRaccoglitoriUPD
        Cmd = Replace(Cmd, "@IdRaccoglitore", IdRaccoglitore)
        Cmd = Replace(Cmd, "@Pagina", Pagina)
        Cmd = Replace(Cmd, "@StatoUso", FixSql(StatoUso))
        Cmd = Replace(Cmd, "@Posseduto", IIf(Posseduto, "-1", "0"))
        Cmd = Replace(Cmd, "@Tag", FixSql(Tag))
        Cmd = Replace(Cmd, "@ID", ID)
        ExecuteCmd(Cmd)
    End Sub

    Public Sub ArchivioBasiFotoIdIntestazioneUPD(ByVal IdIntestazione As Integer, ByVal Principale As Boolean, ByVal ID As Integer)
        Dim Cmd As String = SQLArchivioBasiFotoIdIntestazioneUPD
        ' An IdIntestazione of 0 writes null, so 0 detaches the photo from its header and brings
        ' it back into the in-analysis list.
        Cmd = Replace(Cmd, "@IdIntestazione", IIf(IdIntestazione = 0, "null", IdIntestazione.ToString))
        Cmd = Replace(Cmd, "@Principale", IIf(Principale, "-1", "0"))
        Cmd = Replace(Cmd, "@ID", ID)
        ExecuteCmd(Cmd)
    End Sub

    Public Sub ArchivioBasiFotoDatiFotoUPD(ByVal Base As Integer, ByVal Altezza As Integer, ByVal DpiW As Integer, ByVal DpiH As Integer,
                                           ByVal Rapporto As Double,
                                           ByVal ID As Integer)
        Dim Cmd As String = SQLArchivioBasiFotoDatiFotoUPD
        Cmd = Replace(Cmd, "@Base", Base)
        Cmd = Replace(Cmd, "@Altezza", Altezza)
        Cmd = Replace(Cmd, "@DpiW", DpiW)
        Cmd = Replace(Cmd, "@DpiH", DpiH)
        ' The Double is turned into text by the current culture, and a decimal comma is swapped
        ' for a dot so the SQL reads it as a number, e.g. 1,5 becomes 1.5.
        Cmd = Replace(Cmd, "@Rapporto", Replace(Rapporto, ",", "."))
        Cmd = Replace(Cmd, "@ID", ID)
        ExecuteCmd(Cmd)
    End Sub


    ''' <summary>
    ''' Doubles apostrophes and wraps the value in quotes unless NoApice is set; with VuotoToNull an
    ''' empty input gives the unquoted word null. Examples: "it's" gives 'it''s', with NoApice
    ''' it''s, and "" with VuotoToNull gives null.
    ''' </summary>
    Public Function FixSql(ByVal Dato As String, Optional ByVal NoApice As Boolean = False, Optional VuotoToNull As Boolean = False) As String
        Dim ValoreConvertito As String = ""
        If NoApice Then
            ValoreConvertito = Replace(Dato, "'", "''")
        Else
            ValoreConvertito = "'" & Replace(Dato, "'", "''") & "'"
        End If
        If VuotoToNull AndAlso Dato = "" Then
            ValoreConvertito = "null"
        End If
        Return ValoreConvertito
    End Function

    ''' <summary>
    ''' Returns Nothing both for a database null and for a value whose text is empty, so callers can
    ''' treat missing and blank fields the same way.
    ''' </summary>
    Public Function GetDato(ByRef Row As DataRow, ByVal Campo As String) As Object
        If Row.IsNull(Campo) Then
            Return Nothing
        End If
        If Row(Campo).ToString = "" Then
            Return Nothing
        End If
        Return Row(Campo)
    End Function


End Class
