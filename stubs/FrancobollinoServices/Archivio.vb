' Stand-in for the maker's FrancobollinoServices web service: the store behind its operations.
' Users (P006), shared records (P009), what each client received or refused (P015/P016) and quiz
' scores (P011) live in one DataSet saved as an XML file. A client is its computer key (Ck).
Module Archivio
    Private Ds As New DataSet("FrancobollinoServices")
    Private Percorso As String
    ' P013 keeps, per client and kind of data, the records it announced; P014 hands them out.
    Private Situazioni As New Dictionary(Of String, List(Of DataRow))
    ' P009's tp and the T of P013/P015/P016 number the child tables differently.
    Private ReadOnly TabelleP009 As String() = {"Intestazioni", "IntestazioniQuotazioni", "IntestazioniCataloghi", "ArchivioBasiFoto"}
    Private ReadOnly TabelleT As String() = {"Intestazioni", "IntestazioniCataloghi", "IntestazioniQuotazioni", "ArchivioBasiFoto"}
    Private Const PerLotto As Integer = 25
    ' Records shared by this user are the official data (the client's RdbFrancobollino).
    Private Const Ufficiale As String = "Unificato"

    Public Sub Apri(ByVal file As String)
        Percorso = file
        Tabella("Utenti", "Ck", "Nick", "Email", "Lk")
        Tabella("Schede", "ID", "Tabella", "Ck", "Modifica", "Cancellata", "Dati")
        Tabella("Ricevute", "Ck", "ID", "Data")
        Tabella("Punteggi", "Ck", "Livello", "Punti", "Tempo", "Data")
        For Each c As String In {"Schede.ID", "Ricevute.ID", "Punteggi.Livello", "Punteggi.Punti", "Punteggi.Tempo"}
            Ds.Tables(c.Split("."c)(0)).Columns(c.Split("."c)(1)).DataType = GetType(Long)
        Next
        For Each c As String In {"Schede.Modifica", "Ricevute.Data", "Punteggi.Data"}
            Ds.Tables(c.Split("."c)(0)).Columns(c.Split("."c)(1)).DataType = GetType(Date)
        Next
        Ds.Tables("Schede").Columns("Cancellata").DataType = GetType(Boolean)
        If IO.File.Exists(file) Then Ds.ReadXml(file, XmlReadMode.IgnoreSchema)
    End Sub

    Private Sub Tabella(ByVal nome As String, ByVal ParamArray colonne As String())
        Dim t As DataTable = Ds.Tables.Add(nome)
        For Each c As String In colonne
            t.Columns.Add(c)
        Next
    End Sub

    Private Sub Salva()
        Ds.WriteXml(Percorso)
    End Sub

    Private Function Righe(ByVal tabella As String) As IEnumerable(Of DataRow)
        Return Ds.Tables(tabella).Rows.Cast(Of DataRow)()
    End Function

    Private Function Nick(ByVal ck As String) As String
        Dim u As DataRow = Righe("Utenti").FirstOrDefault(Function(r) r("Ck") = ck)
        Return If(u Is Nothing, "", u("Nick").ToString)
    End Function

    Private Function Scheda(ByVal id As String) As DataRow
        Return Righe("Schede").FirstOrDefault(Function(r) r("ID").ToString = id)
    End Function

    ''' <summary>P006: registers or renames the user of a computer key. 0 = done, 1 = nick taken by another user.</summary>
    Public Function RegistraUtente(ByVal ck As String, ByVal lk As String, ByVal nuovoNick As String, ByVal email As String) As Byte
        If Righe("Utenti").Any(Function(r) r("Ck") <> ck AndAlso String.Compare(r("Nick"), nuovoNick, True) = 0) Then Return 1
        Dim u As DataRow = Righe("Utenti").FirstOrDefault(Function(r) r("Ck") = ck)
        If u Is Nothing Then u = Ds.Tables("Utenti").Rows.Add(ck)
        u("Nick") = nuovoNick
        u("Email") = email
        u("Lk") = lk
        Salva()
        Return 0
    End Function

    ''' <summary>P009: stores one &lt;RD tp Cancellazione&gt; record (new, changed or deleted) and returns its server ID.</summary>
    Public Function Memorizza(ByVal ck As String, ByVal dati As String) As Long
        If Nick(ck) = "" Then Throw New InvalidOperationException("Utente non registrato")
        Dim rd As XElement = XElement.Parse(dati)
        Dim tabella As String = TabelleP009(CInt(rd.@tp))
        Dim cancellata As Boolean = (rd.@Cancellazione = "1")
        If Not cancellata AndAlso tabella <> "Intestazioni" AndAlso Intestazione(rd.<IdIntestazione>.Value) Is Nothing Then Throw New InvalidOperationException("Intestazione " & rd.<IdIntestazione>.Value & " non trovata")
        Dim r As DataRow
        If rd.<IdIntestazioneWeb>.Value = "" Then
            r = Ds.Tables("Schede").Rows.Add(Righe("Schede").Select(Function(x) CLng(x("ID"))).DefaultIfEmpty().Max() + 1, tabella, ck)
        Else
            r = Scheda(rd.<IdIntestazioneWeb>.Value)
            If r Is Nothing OrElse r("Ck") <> ck OrElse r("Tabella") <> tabella Then Throw New InvalidOperationException("Scheda " & rd.<IdIntestazioneWeb>.Value & " non trovata")
        End If
        r("Cancellata") = cancellata
        If Not cancellata Then r("Dati") = rd.ToString(SaveOptions.DisableFormatting)
        r("Modifica") = Now
        Salva()
        Return r("ID")
    End Function

    Private Function Intestazione(ByVal id As String) As DataRow
        Dim r As DataRow = Scheda(id)
        Return If(r Is Nothing OrElse r("Tabella") <> "Intestazioni" OrElse r("Cancellata"), Nothing, r)
    End Function

    ' The area (Nazione, Periodo, PeriodoDettaglio) of a record is its heading's.
    Private Function Area(ByVal r As DataRow) As String
        Dim i As XElement = XElement.Parse(If(r("Tabella") = "Intestazioni", r, Scheda(XElement.Parse(r("Dati")).<IdIntestazione>.Value))("Dati"))
        Return i.<Nazione>.Value & vbTab & i.<Periodo>.Value & vbTab & i.<PeriodoDettaglio>.Value
    End Function

    ''' <summary>
    ''' P013: A is the client's inventory, gzip of "T|I|D" lines (D = its last change + 1 day). A
    ''' record of the chosen kind that another user shared is new for the client when it lacks it or
    ''' D is not later than the server's change, and it has not received or refused it since.
    ''' </summary>
    Public Function Situazione(ByVal ck As String, ByVal a As Byte(), ByVal ufficiali As Boolean) As String
        Dim testo As String = New IO.StreamReader(New IO.Compression.GZipStream(New IO.MemoryStream(a), IO.Compression.CompressionMode.Decompress)).ReadToEnd
        Dim inventario As New Dictionary(Of String, Date)
        For Each riga As String In testo.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim c As String() = riga.Split("|"c)
            Dim d As Date
            If c.Length = 3 AndAlso IsNumeric(c(0)) AndAlso IsNumeric(c(1)) Then
                Date.TryParseExact(c(2), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d)
                inventario(TabelleT(CInt(c(0))) & "|" & CLng(c(1))) = d
            End If
        Next
        Dim nuove As New List(Of DataRow)
        For Each r As DataRow In Righe("Schede")
            Dim d As Date
            If r("Ck") = ck OrElse r("Cancellata") OrElse (Nick(r("Ck")) = Ufficiale) <> ufficiali Then Continue For
            If r("Tabella") <> "Intestazioni" AndAlso Intestazione(XElement.Parse(r("Dati")).<IdIntestazione>.Value) Is Nothing Then Continue For
            If inventario.TryGetValue(r("Tabella") & "|" & r("ID"), d) AndAlso r("Modifica") < d Then Continue For
            If Righe("Ricevute").Any(Function(x) x("Ck") = ck AndAlso x("ID") = r("ID") AndAlso x("Data") >= r("Modifica")) Then Continue For
            nuove.Add(r)
        Next
        Situazioni(ck & "|" & ufficiali) = nuove
        If nuove.Count = 0 Then Return ""
        Return New XElement("r", From g In nuove.GroupBy(AddressOf Area) Order By g.Key
                                 Let k = g.Key.Split(vbTab)
                                 Select <x Nazione=<%= k(0) %> Periodo=<%= k(1) %> PeriodoDettaglio=<%= k(2) %> Numero=<%= g.Count %>/>).ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>
    ''' P014: the next batch, of one table and headings first, of what P013 announced for this area,
    ''' as &lt;r&gt;&lt;x Tabella ID Column="value" …/&gt;&lt;/r&gt;; "" when nothing is left.
    ''' </summary>
    Public Function Consegna(ByVal ck As String, ByVal nazione As String, ByVal periodo As String, ByVal dettaglio As String, ByVal ufficiali As Boolean) As String
        Dim lista As List(Of DataRow) = Nothing
        If Not Situazioni.TryGetValue(ck & "|" & ufficiali, lista) Then Return ""
        Dim chiave As String = nazione & vbTab & periodo & vbTab & dettaglio
        For Each t As String In TabelleT
            Dim lotto As List(Of DataRow) = lista.Where(Function(r) r("Tabella") = t AndAlso Not r("Cancellata") AndAlso Area(r) = chiave).Take(PerLotto).ToList
            If lotto.Count > 0 Then
                lista.RemoveAll(Function(r) lotto.Contains(r))
                Return New XElement("r", lotto.Select(AddressOf Nodo)).ToString(SaveOptions.DisableFormatting)
            End If
        Next
        Return ""
    End Function

    ' Columns as the client sent them; Jet then reads the values with Italian rules, so the decimal
    ' points that P009 uses go back to commas. Empty values are left out, except those the client
    ' turns into null and the Serie pair that it always reads.
    Private Function Nodo(ByVal r As DataRow) As XElement
        Dim x As XElement = <x Tabella=<%= r("Tabella") %> ID=<%= r("ID") %>/>
        For Each c As XElement In XElement.Parse(r("Dati")).Elements
            Dim n As String = c.Name.LocalName
            If n = "IdIntestazioneWeb" OrElse (c.Value = "" AndAlso Not "|Serie|SerieDescrizione|EmissioneAnno|Valore|Tiratura|Base|Altezza|".Contains("|" & n & "|")) Then Continue For
            x.SetAttributeValue(n, If(n = "Valore" OrElse n = "Quotazione" OrElse n = "Rapporto", c.Value.Replace(".", ","), c.Value))
        Next
        x.SetAttributeValue("Utente", Nick(r("Ck")))
        Return x
    End Function

    ''' <summary>P015 / P016: the comma-separated IDs the client received or refused; they are not sent again until changed.</summary>
    Public Function Esito(ByVal ck As String, ByVal ids As String) As Boolean
        For Each id As String In ids.Split(","c)
            Ds.Tables("Ricevute").Rows.Add(ck, CLng(id), Now)
        Next
        Salva()
        Return True
    End Function

    ''' <summary>P010: moves everything of the old computer key to the new one; False when the old key is unknown.</summary>
    Public Function CambiaCk(ByVal ckOld As String, ByVal ckNew As String) As Boolean
        If Nick(ckOld) = "" Then Return False
        For Each t As DataTable In Ds.Tables
            For Each r As DataRow In t.Rows
                If r("Ck") = ckOld Then r("Ck") = ckNew
            Next
        Next
        Salva()
        Return True
    End Function

    ''' <summary>P011: records a quiz score (A level 0-3, B points, C total seconds).</summary>
    Public Function Punteggio(ByVal ck As String, ByVal livello As Integer, ByVal punti As Integer, ByVal secondi As Long) As Boolean
        Ds.Tables("Punteggi").Rows.Add(ck, livello, punti, secondi, Now)
        Salva()
        Return True
    End Function

    ''' <summary>P012: a level's top 100, most points first, then least time.</summary>
    Public Function Classifica(ByVal livello As Integer) As String
        Dim migliori = Righe("Punteggi").Where(Function(r) r("Livello") = livello).OrderByDescending(Function(r) r("Punti")).ThenBy(Function(r) r("Tempo")).Take(100).ToList
        Return New XElement("r", migliori.Select(Function(r, i) <x Posizione=<%= i + 1 %> Nick=<%= Nick(r("Ck")) %> Data=<%= CDate(r("Data")).ToString("yyyy-MM-ddTHH:mm:ss") %>
                                                                  Punti=<%= r("Punti") %> TempoTotale=<%= r("Tempo") %>/>)).ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>P004: the top 100 users by number of shared cards (headings), one line each.</summary>
    Public Function Condivisori() As String
        Dim migliori = (From r In Righe("Schede") Where r("Tabella") = "Intestazioni" AndAlso Not r("Cancellata")
                        Group By ck = r("Ck").ToString Into n = Count() Order By n Descending Take 100).ToList
        Return New XElement("r", migliori.Select(Function(u, i) <x Item=<%= (i + 1) & "° " & Nick(u.ck) & " - " & u.n & " schede condivise" %>/>)).ToString(SaveOptions.DisableFormatting)
    End Function
End Module
