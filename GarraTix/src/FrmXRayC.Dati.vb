Imports VB = Microsoft.VisualBasic

Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Signature for a routine that takes a Filtro and a Boolean, so that such a routine can be
    ''' referenced or invoked through a delegate.
    ''' </summary>
    Private Delegate Sub CercaEventHandler(ByVal Obj As Filtro, ByVal CalcolaPaginazione As Boolean)

#Region "Proprieta"

#Region "Filtro"

    ''' <summary>
    ''' Immutable snapshot of the search criteria. The constructor trims most text values once, and
    ''' the text getters pass their value through Dbl.FixSql(…, True, False) on every read, so the
    ''' query builders concatenate getter results directly into LIKE patterns. Numeric-looking
    ''' values (years, catalogue number, sizes, binder ids, user) are returned exactly as stored,
    ''' and each query builder parses or passes them through FixSql itself.
    ''' </summary>
    Private Class Filtro
        Private _ricercaLibera, _valore, _colore, _serie, _nazione, _periodo, _periodoDettaglio, _dentellatura, _filigrana As String
        Private _annoDal, _annoAl As String
        Private _catalogoNome, _catalogoNumero As String
        Private _baseMm, _altezzaMm As String
        Private _idRaccoglitori As String
        Private _noFiltro As Boolean
        Private _raccoglitoriOn As Boolean
        Private _miotag As String
        Private _valuta As String
        Private _chkCondivisione As Boolean
        Private _utente As String
        Public Sub New(ByVal RicercaLibera As String, ByVal Valore As String, ByVal Colore As String, ByVal Serie As String, _
                       ByVal Nazione As String, ByVal Periodo As String, ByVal PeriodoDettaglio As String, ByVal Dentellatura As String, _
                       ByVal Filigrana As String, _
                       ByVal AnnoDal As String, ByVal AnnoAl As String, ByVal CatalogoNumero As String, _
                       ByVal BaseMm As String, ByVal AltezzaMm As String, ByVal IdRaccoglitori As String, ByVal NoFiltro As Boolean, _
                       ByVal CatalogoNome As String, ByVal RaccoglitoriOn As Boolean, ByVal miotag As String, ByVal valuta As String, ByVal ChkCondivisione As Boolean, ByVal Utente As String)
            ' Free text is trimmed before storage, so the quoted-phrase test in the query builders
            ' sees the quotes as the first and last characters even when the user typed
            ' surrounding spaces.
            _ricercaLibera = VB.Trim(RicercaLibera)
            ' Valore is stored untrimmed. ContaRecord trims it before Decimal.Parse, while
            ' CostruisciDt relies on Val, which skips leading blanks.
            _valore = Valore
            _colore = VB.Trim(Colore)
            _serie = VB.Trim(Serie)
            _nazione = VB.Trim(Nazione)
            _periodo = VB.Trim(Periodo)
            _periodoDettaglio = VB.Trim(PeriodoDettaglio)
            _dentellatura = VB.Trim(Dentellatura)
            _filigrana = VB.Trim(Filigrana)
            ' Year bounds stay raw text. An empty string means the bound is open, and the query
            ' builders then substitute 1000 or 2500.
            _annoDal = AnnoDal
            _annoAl = AnnoAl
            _catalogoNumero = CatalogoNumero
            _baseMm = BaseMm
            _altezzaMm = AltezzaMm
            _idRaccoglitori = IdRaccoglitori
            _noFiltro = NoFiltro
            _catalogoNome = VB.Trim(CatalogoNome)
            _raccoglitoriOn = RaccoglitoriOn
            _miotag = VB.Trim(miotag)
            _valuta = VB.Trim(valuta)
            _chkCondivisione = ChkCondivisione
            _utente = Utente
        End Sub

        ''' <summary>
        ''' Both query builders inspect this returned value, not the raw field, when deciding
        ''' whether the search is a quoted phrase or a list of scored words.
        ''' </summary>
        Public ReadOnly Property RicercaLibera() As String
            Get
                Return Dbl.FixSql(_ricercaLibera, True, False)
            End Get
        End Property
        ''' <summary>
        ''' Commas become dots so that decimal input typed with a comma is read correctly
        ''' downstream. For example, "1,50" becomes "1.50", which Val reads as 1.5 instead of
        ''' stopping at the comma and returning 1.
        ''' </summary>
        Public ReadOnly Property Valore() As String
            Get
                Return Replace(_valore, ",", ".")
            End Get
        End Property
        Public ReadOnly Property Colore() As String
            Get
                Return Dbl.FixSql(_colore, True, False)
            End Get
        End Property
        Public ReadOnly Property Serie() As String
            Get
                Return Dbl.FixSql(_serie, True, False)
            End Get
        End Property
        Public ReadOnly Property Nazione() As String
            Get
                Return Dbl.FixSql(_nazione, True, False)
            End Get
        End Property
        Public ReadOnly Property Periodo() As String
            Get
                Return Dbl.FixSql(_periodo, True, False)
            End Get
        End Property
        Public ReadOnly Property PeriodoDettaglio() As String
            Get
                Return Dbl.FixSql(_periodoDettaglio, True, False)
            End Get
        End Property
        Public ReadOnly Property Dentellatura() As String
            Get
                Return Dbl.FixSql(_dentellatura, True, False)
            End Get
        End Property
        Public ReadOnly Property Filigrana() As String
            Get
                Return Dbl.FixSql(_filigrana, True, False)
            End Get
        End Property
        Public ReadOnly Property AnnoDal() As String
            Get
                Return _annoDal
            End Get
        End Property
        Public ReadOnly Property AnnoAl() As String
            Get
                Return _annoAl
            End Get
        End Property
        Public ReadOnly Property CatalogoNome() As String
            Get
                Return Dbl.FixSql(_catalogoNome, True, False)
            End Get
        End Property
        Public ReadOnly Property CatalogoNumero() As String
            Get
                Return _catalogoNumero
            End Get
        End Property
        Public ReadOnly Property BaseMm() As String
            Get
                Return _baseMm
            End Get
        End Property
        Public ReadOnly Property AltezzaMm() As String
            Get
                Return _altezzaMm
            End Get
        End Property
        Public ReadOnly Property IdRaccoglitori() As String
            Get
                Return _idRaccoglitori
            End Get
        End Property
        Public ReadOnly Property NoFiltro() As Boolean
            Get
                Return _noFiltro
            End Get
        End Property
        Public ReadOnly Property RaccoglitoriOn() As Boolean
            Get
                Return _raccoglitoriOn
            End Get
        End Property
        Public ReadOnly Property MioTag() As String
            Get
                Return Dbl.FixSql(_miotag, True, False)
            End Get
        End Property
        Public ReadOnly Property Valuta() As String
            Get
                Return Dbl.FixSql(_valuta, True, False)
            End Get
        End Property
        Public ReadOnly Property ChkCondivisione() As Boolean
            Get
                Return _chkCondivisione
            End Get
        End Property
        Public ReadOnly Property Utente() As String
            Get
                Return _utente
            End Get
        End Property
    End Class

#End Region

#End Region

#Region "Dati Pagine"

    ''' <summary>
    ''' Pairs an image with a size in a single read-only holder, so the two always travel together.
    ''' </summary>
    Private Class ImgDato
        Private _img As Image
        Private _sz As Size
        Public Sub New(ByVal Img As Image, ByVal Sz As Size)
            _img = Img
            _sz = Sz
        End Sub
        Public ReadOnly Property Img() As Image
            Get
                Return _img
            End Get
        End Property
        Public ReadOnly Property Sz() As Size
            Get
                Return _sz
            End Get
        End Property
    End Class

#End Region

#Region "Update Griglie"

#Region "ImpostaCatalogoGriglia"

#End Region

#End Region

#Region "Ricerca"

#Region "Costruisci DT"

    ''' <summary>
    ''' Builds and runs one page of the catalogue search. It uses the same joins and filters as
    ''' ContaRecord, but it returns columns instead of a count, and it wraps them in three nested
    ''' TOP queries. The innermost query takes the first start+pageSize rows in the requested order.
    ''' The middle query takes the last pageSize rows of those by reversing the order. The outermost
    ''' query restores the requested order. The result replaces the caller's table through the ByRef
    ''' parameter.
    ''' </summary>
    Private Sub CostruisciDt(ByRef DtRicercheRisultati As DataTable, ByVal Ordinamento As String, _filtro As Filtro, _
                               ByVal _startposizione As Integer, ByVal _pageSize As Integer, _
                               ByVal IdRicerca As Integer, ByVal CurPage As Int16, ByVal PageTot As Int16, ByVal RecordTotali As Integer)

        Dim _filtraFotoImage() As Byte = Nothing

        Dim _filtro0 As String

        ' The quoted-phrase rule matches ContaRecord: at least two characters that start and end
        ' with a double quote. A quoted phrase skips the scored join and becomes a whole-word LIKE
        ' further down.
        Dim _isRicercaConVirgolette As Boolean = False
        If Not ObjFiltro.RicercaLibera Is Nothing Then
            If ObjFiltro.RicercaLibera.Length >= 2 Then
                _isRicercaConVirgolette = (VB.Left(ObjFiltro.RicercaLibera, 1) = """" AndAlso VB.Right(ObjFiltro.RicercaLibera, 1) = """")
            End If
        End If

        ' ID is appended as a final tie-break so the order is total. The TOP-based paging depends
        ' on this, because rows with equal keys could otherwise land on two pages or on none. For
        ' example, "Titolo DESC" becomes "Titolo DESC,ID ASC", and an empty sort becomes "ID ASC".
        Ordinamento += If(Ordinamento = "", "", ",") & "ID ASC"
        ' Sorting on Emissione is redirected to DataOrdinamento, because the Emissione column
        ' returned below is text built by cstr and would sort as strings instead of dates.
        Ordinamento = Replace(Ordinamento, "Emissione", "DataOrdinamento")
        ' Flips every direction for the middle query. The placeholder stops the second Replace
        ' from undoing the first. For example, "Titolo DESC,ID ASC" becomes "Titolo ASC,ID DESC".
        _filtro0 = Replace(Replace(Replace(Ordinamento, "ASC", "*#*"), "DESC", "ASC"), "*#*", "DESC")


        ' On the last page (CurPage is zero-based) the page shrinks to the rows that remain. With
        ' 45 records, start 40 and size 20, this gives 5. Without the change, the inner TOP 60
        ' returns all 45 rows and the reversed TOP 20 picks rows 26–45, which repeats part of the
        ' previous page.
        If CurPage + 1 = PageTot Then _pageSize = RecordTotali - _startposizione

        Dim _condizione As String = ""

        ' Removes duplicates that survive the joins, such as one entry matched through several
        ' binder or catalogue rows.
        _condizione += "Select      distinct *" & vbCrLf
        _condizione += "from        (" & vbCrLf
        ' Middle level: with the reversed order applied below, it keeps only the last pageSize
        ' rows of the inner set, which are the rows of the requested page.
        _condizione += "                Select      top " & _pageSize.ToString & " sub.*" & vbCrLf
        _condizione += "                from        (" & vbCrLf
        ' Innermost level: every row up to the end of the requested page, in display order.
        _condizione += "                                Select      top " & (_startposizione + _pageSize).ToString & " * " & vbCrLf
        _condizione += "                                from        (" & vbCrLf

        _condizione += "				                                Select		T1.ID," & vbCrLf
        _condizione += "                                                            T1.IdIntestazione," & vbCrLf
        _condizione += "                                                            T1.Titolo," & vbCrLf
        _condizione += "                                                            T1.Descrizione," & vbCrLf
        ' The displayed date is the full issue date when present, otherwise the year, otherwise an
        ' empty string. This is the same precedence the grid uses when filling a known stamp.
        _condizione += "                                                            cstr(iif(isnull(T1.Emissione),iif(isnull(T1.EmissioneAnno),'',T1.EmissioneAnno),T1.Emissione)) as Emissione," & vbCrLf
        _condizione += "                                                            T1.EmissioneAnno," & vbCrLf
        ' Sort key: an entry with no year becomes 1 Jan 1800, so it sorts first ascending. A year
        ' with no full date becomes 1 Jan of that year. Otherwise the full date is used. The year
        ' is tested first, so an entry with a date but no year still sorts as 1800.
        _condizione += "                                                            cdate(iif(isnull(T1.EmissioneAnno),'01/01/1800',iif(isnull(T1.Emissione),cdate('01/01/'+cstr(T1.EmissioneAnno)),T1.Emissione))) as DataOrdinamento,"
        _condizione += "                                                            T1.Valore," & vbCrLf
        _condizione += "                                                            T1.Valuta," & vbCrLf
        _condizione += "                                                            T1.Utente," & vbCrLf
        _condizione += "                                                            T1.Nazione," & vbCrLf
        _condizione += "                                                            T1.Periodo," & vbCrLf
        _condizione += "                                                            T1.PeriodoDettaglio," & vbCrLf
        _condizione += "                                                            T1.Posseduti," & vbCrLf
        _condizione += "                                                            T1.Voto," & vbCrLf
        ' The CatalogoNumero column is selected only while the grid shows it. The condition at the
        ' matching subquery below must stay identical, or T1.CatalogoNumero will not exist.
        If Me.GrdDati.Cols("CatalogoNumero").Visible Then
            _condizione += " T1.CatalogoNumero," & vbCrLf
        End If
        _condizione += "                                                            T1.UltimaModifica," & vbCrLf
        ' Foto comes back as an empty column, so this query transfers no image data.
        _condizione += "                                                            null as Foto" & vbCrLf
        _condizione += "				                                from		(" & vbCrLf
        _condizione += "								                                Select      distinct Intestazioni.ID as IdIntestazione," & vbCrLf
        _condizione += "											                                Intestazioni.Titolo," & vbCrLf
        _condizione += "											                                Intestazioni.Descrizione," & vbCrLf
        _condizione += "											                                Intestazioni.Emissione," & vbCrLf
        _condizione += "											                                Intestazioni.EmissioneAnno," & vbCrLf
        _condizione += "											                                Intestazioni.Valore," & vbCrLf
        _condizione += "											                                Intestazioni.Valuta," & vbCrLf
        _condizione += "											                                Intestazioni.Utente," & vbCrLf
        _condizione += "											                                Intestazioni.Nazione," & vbCrLf
        _condizione += "											                                Intestazioni.Periodo," & vbCrLf
        _condizione += "											                                Intestazioni.PeriodoDettaglio," & vbCrLf
        _condizione += "											                                Intestazioni.UltimaModifica," & vbCrLf
        If Me.GrdDati.Cols("CatalogoNumero").Visible Then
            ' The grid column's Tag supplies the catalogue name. The subquery returns that
            ' catalogue's number for the entry, skipping rows whose Cancellazione is -1.
            _condizione += " (Select Numero from IntestazioniCataloghi as IC2 where IC2.IdIntestazione = Intestazioni.ID and IC2.Catalogo = " & Dbl.FixSql(CStr(Me.GrdDati.Cols("CatalogoNumero").Tag), False, False) & " and Cancellazione <> -1) as CatalogoNumero," & vbCrLf
        End If
        ' Counts binder records marked with Posseduto = -1 across all photos of the entry,
        ' correlated through ABF.IdIntestazione.
        _condizione += "											                                (Select COUNT(ArchivioBasiFotoRaccoglitori.Id) from ArchivioBasiFoto inner join ArchivioBasiFotoRaccoglitori on ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto = ArchivioBasiFoto.ID where (ArchivioBasiFotoRaccoglitori.Posseduto=-1) and (ArchivioBasiFoto.IdIntestazione = ABF.IdIntestazione)) as Posseduti," & vbCrLf
        _condizione += "											                                ABF2.ID," & vbCrLf

        ' Only unquoted free text has a relevance score. Every other search gets a constant 0, so
        ' ordering by Voto then falls through to the tie-breaks.
        If _filtro.RicercaLibera <> "" AndAlso Not _isRicercaConVirgolette Then
            _condizione += "                                                                        TRicercaLibera.Voto" & vbCrLf
        Else
            _condizione += "0 as Voto" & vbCrLf
        End If

        ' Each opening parenthesis closes after one join: two for ABF and ABF2, then one each for
        ' free text, catalogue and binders. The three conditions here must stay identical to those
        ' guarding the joins at 723, 749 and 754.
        Dim _SelezioneJoin As String = "(("
        If _filtro.RicercaLibera <> "" AndAlso Not _isRicercaConVirgolette Then _SelezioneJoin += "("
        If _filtro.CatalogoNumero <> "" Then _SelezioneJoin += "("
        If _filtro.RaccoglitoriOn Then _SelezioneJoin += "("
        _condizione += "                                                                    from        " & _SelezioneJoin & "Intestazioni" & vbCrLf
        _condizione += "					                                                left join	(Select * from ArchivioBasiFoto where Cancellazione =0) as ABF" & vbCrLf
        _condizione += "					                                                on			ABF.IdIntestazione = Intestazioni.ID)" & vbCrLf
        _condizione += "					                                                left join	(Select * from ArchivioBasiFoto where Cancellazione =0) as ABF2" & vbCrLf
        _condizione += "					                                                on			ABF2.IdIntestazione = ABF.IdIntestazione)" & vbCrLf

        If _filtro.RicercaLibera <> "" AndAlso Not _isRicercaConVirgolette Then
            'Calcolo Voto
            _condizione += "                                                                inner join (" & vbCrLf
            _condizione += "                                                                                Select      sum (T0.Voto) as Voto," & vbCrLf
            _condizione += "                                                                                            T0.ID" & vbCrLf
            _condizione += "                                                                                from        (" & vbCrLf
            ' Words are split on single spaces. A doubled space yields an empty word, which scores
            ' 0 but whose like '%%' matches every non-null Ricerca, so the inner join keeps all
            ' those entries.
            Dim _elencoStringhe() As String = _filtro.RicercaLibera.Split(" "c)
            For Each stringa As String In _elencoStringhe
                ' For each word, a Ricerca hit adds the word's length, and a Titolo hit adds
                ' length/len(Titolo)*length. Shorter titles therefore weigh more.
                _condizione += "                                                                                            Select " & stringa.Length.ToString & " as Voto," & vbCrLf
                _condizione += "                                                                                                        ID" & vbCrLf
                _condizione += "                                                                                            from        Intestazioni" & vbCrLf
                _condizione += "                                                                                            where       (Ricerca like '%" & stringa & "%')" & vbCrLf
                _condizione += "                                                                                            union all" & vbCrLf
                _condizione += "                                                                                            Select " & stringa.Length.ToString & "/len(Titolo) *" & stringa.Length.ToString & " as Voto," & vbCrLf
                _condizione += "                                                                                                        ID" & vbCrLf
                _condizione += "                                                                                            from        Intestazioni" & vbCrLf
                _condizione += "                                                                                            where       (Titolo like '%" & stringa & "%')" & vbCrLf
                _condizione += "                                                                                            union all" & vbCrLf
            Next
            ' Cuts the "union all" left after the last word so the union ends on a complete
            ' select.
            _condizione = VB.Left(_condizione, _condizione.Length() - ("union all" & vbCrLf).Length())
            _condizione += "                                                                                            ) as T0" & vbCrLf
            _condizione += "                                                                                group by    T0.ID" & vbCrLf
            _condizione += "                                                                            ) as TRicercaLibera" & vbCrLf
            ' An inner join, so only entries matching at least one word remain. Their Voto is the
            ' sum over all words and both columns.
            _condizione += "                                                                on      TRicercaLibera.ID = Intestazioni.ID)" & vbCrLf
        End If

        If _filtro.CatalogoNumero <> "" Then
            _condizione += "							                                    left join	IntestazioniCataloghi "
            _condizione += "							                                    on			IntestazioniCataloghi.IdIntestazione = Intestazioni.ID)" & vbCrLf
        End If

        If _filtro.RaccoglitoriOn Then
            _condizione += "	                                                        left join	ArchivioBasiFotoRaccoglitori as ABFR" & vbCrLf
            _condizione += "						                                    on			ABFR.IdArchivioBasiFoto = ABF.ID)" & vbCrLf
        End If

        ' Keeps one row per entry through its principal photo. Rows where ABF2.Principale is null,
        ' such as entries without any undeleted photo, are kept too.
        _condizione += "                                                                    where       (ABF2.Principale=-1 or isnull(ABF2.Principale) = -1)	" & vbCrLf
        _condizione += "                                                                    and Intestazioni.Cancellazione=0 and " & vbCrLf
        ' Strips the quotes with Mid and matches the phrase as a whole word. The leading space
        ' added to Ricerca lets a match at the very start count, and the character class requires
        ' a space or punctuation after it. For example, "rosa" matches "rosa rossa" but not
        ' "rosario". A phrase at the very end of Ricerca, with nothing after it, does not match.
        If _isRicercaConVirgolette Then _condizione += "                                                       (' ' + Ricerca like '% " & Mid(_filtro.RicercaLibera, 2, _filtro.RicercaLibera.Length - 2) & "[ ?!,;.:()#""]%') and " & vbCrLf

        If _filtro.Valuta <> "" Then _condizione += "                                                       (Valuta like '%" & _filtro.Valuta & "%') and " & vbCrLf
        ' Val reads digits up to the first character it cannot use and never throws. For example,
        ' "abc" gives 0, so the filter becomes Valore = 0. The invariant ToString keeps "." as the
        ' decimal separator in the SQL.
        If _filtro.Valore <> "" Then _condizione += "                                                           (Valore = " & Val(_filtro.Valore).ToString(System.Globalization.CultureInfo.InvariantCulture) & ") and " & vbCrLf
        If _filtro.Colore <> "" Then _condizione += "                                                           (Colore like '%" & _filtro.Colore & "%') and " & vbCrLf
        If _filtro.Serie <> "" Then _condizione += "                                                            (Serie like '%" & _filtro.Serie & "%') and " & vbCrLf
        If _filtro.Nazione <> "" Then _condizione += "                                                          (Nazione like '%" & _filtro.Nazione & "%') and " & vbCrLf
        If _filtro.Periodo <> "" Then _condizione += "                                                          (Periodo like '%" & _filtro.Periodo & "%') and" & vbCrLf
        If _filtro.PeriodoDettaglio <> "" Then _condizione += "                                                 (PeriodoDettaglio like '%" & _filtro.PeriodoDettaglio & "%') and" & vbCrLf
        If _filtro.Dentellatura <> "" Then _condizione += "                                                     (Dentellatura like '%" & _filtro.Dentellatura & "%') and" & vbCrLf
        If _filtro.Filigrana <> "" Then _condizione += "                                                        (Filigrana like '%" & _filtro.Filigrana & "%') and" & vbCrLf

        ' The window is ±3 mm, inclusive. CInt throws on text that is not a number, and the
        ' exception leaves this method.
        If _filtro.BaseMm <> "" Then _condizione += "                                                           (Intestazioni.Base between " & CInt(_filtro.BaseMm) - 3 & " and " & CInt(_filtro.BaseMm) + 3 & ") and " & vbCrLf
        If _filtro.AltezzaMm <> "" Then _condizione += "                                                        (Intestazioni.Altezza between " & CInt(_filtro.AltezzaMm) - 3 & " and " & CInt(_filtro.AltezzaMm) + 3 & ") and " & vbCrLf

        ' With sharing unchecked, only entries owned by 'Unificato' or by Dbl.CondivisioneUtente
        ' remain. The Utente filter below adds its own condition on top, and both must hold.
        If _filtro.ChkCondivisione = False Then _condizione += "                                                    (Intestazioni.Utente='Unificato' or Intestazioni.Utente=" & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & ") and " & vbCrLf

        If _filtro.Utente <> "" Then _condizione += "                                                           (Intestazioni.Utente = " & Dbl.FixSql(_filtro.Utente, False, False) & ") and" & vbCrLf

        If _filtro.CatalogoNumero <> "" Then
            _condizione += "										                                    (IntestazioniCataloghi.Catalogo = '" & _filtro.CatalogoNome & "') and " & vbCrLf
            _condizione += "							                                    			(IntestazioniCataloghi.Numero = " & Dbl.FixSql(_filtro.CatalogoNumero, False, False) & ") and " & vbCrLf
        End If

        If _filtro.RaccoglitoriOn Then
            If _filtro.IdRaccoglitori <> "" Then
                ' The ids are inserted into the IN list exactly as the property returns them.
                _condizione += "						                                        			(ABFR.IdRaccoglitore in (" & _filtro.IdRaccoglitori & "))" & vbCrLf
                ' NULL tags are compared as empty strings, so an empty MioTag produces like '%%'
                ' and matches every row, including rows that have no binder record.
                _condizione += "                                                                and         (iif(isnull(ABFR.Tag),'',ABFR.Tag) like '%" & _filtro.MioTag & "%')" & vbCrLf
            Else
                _condizione += "                                                                             (iif(isnull(ABFR.Tag),'',ABFR.Tag) like '%" & _filtro.MioTag & "%')" & vbCrLf
            End If
            _condizione += "                                                                and " & vbCrLf
        End If

        ' A missing bound defaults to 1000 or 2500. For example, an empty start and "1950" give
        ' "between 1000 and 1950". Val keeps only the leading digits, so "19a0" becomes 19.
        If _filtro.AnnoDal <> "" Or _filtro.AnnoAl <> "" Then
            _condizione += "                                                                            (EmissioneAnno between " & VB.IIf(_filtro.AnnoDal = "", "1000", Val(_filtro.AnnoDal).ToString(System.Globalization.CultureInfo.InvariantCulture)) & " and " & VB.IIf(_filtro.AnnoAl = "", "2500", Val(_filtro.AnnoAl).ToString(System.Globalization.CultureInfo.InvariantCulture)) & ")" & vbCrLf
            _condizione += "                                                                and " & vbCrLf
        End If

        ' With binders on and none selected, only photos that appear in no binder are kept. Their
        ' joined ABFR columns are null, so a non-empty MioTag then leaves no rows.
        If _filtro.RaccoglitoriOn AndAlso _filtro.IdRaccoglitori = "" Then
            _condizione += "                                                                        ABF.ID not in (Select IdArchivioBasiFoto from ArchivioBasiFotoRaccoglitori)" & vbCrLf
            _condizione += "                                                            and " & vbCrLf
        End If

        ' Every condition ends with six characters, either " and" plus CRLF or "and " plus CRLF.
        ' The fixed Cancellazione clause guarantees at least one trailing "and" to cut. Any new
        ' condition must keep that six-character ending.
        _condizione = VB.Left(_condizione, _condizione.Length - 6)

        _condizione += "                                                            )  T1" & vbCrLf
        _condizione += "                                            )  T2" & vbCrLf
        ' Picks the first start+pageSize rows. For example, with start 20 and size 10, this is the
        ' top 30 in display order.
        _condizione += "                                order by        " & Ordinamento & ") sub" & vbCrLf
        ' The reversed order makes TOP pageSize take rows 21–30 of the earlier example, though in
        ' reverse.
        _condizione += "                order by " & _filtro0 & ") subOrdered" & vbCrLf
        ' Restores the requested order for the rows of the page.
        _condizione += "order by " & Ordinamento & vbCrLf

        ' Replaces the caller's table through the ByRef parameter with the rows of the page.
        DtRicercheRisultati = Dbl.ExecuteDa(_condizione)
    End Sub

#End Region

#End Region

End Class
