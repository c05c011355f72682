' Lets the user check the server for updates and download them into the local database, shown as a
' checkbox tree grouped by nation and period. A check first uploads shared data. It then builds a
' compressed pipe-delimited summary of local headers on a worker thread and sends it through the
' asynchronous P013 call. The completion handler turns the XML reply into tree nodes tagged with
' Richiesta objects and counts. Synchronisation walks the checked nodes, repeatedly calling P014
' for each and passing every decoded reply to ProcessaRicezione, then runs VerificaTabelleEsterne
' and checks again; the sync button's Tag serves as a running flag that a second click clears.
Imports GarraTix.WebReference
Imports TenTec.Windows.iGridLib
Imports System.Xml
Imports System.IO
Imports System.Threading

Public Class FrmSincronizzazione

#Region "Variabili private"
    ''' <summary>
    ''' Built on Shown, so it is Nothing before then; RdbFrancobollino_CheckedChanged relies on that
    ''' to skip early events.
    ''' </summary>
    Private TvDati As TriStateTreeView
    ''' <summary>
    ''' Checked Richiesta nodes in pre-order, cleared and refilled by GetNodiDaSincronizzare at the
    ''' start of each run.
    ''' </summary>
    Private NodiDaSincronizzare As New List(Of TreeNode)
    ''' <summary>
    ''' Compressed client summary written by CreaSituazioneClient on the worker thread and read by
    ''' ControllaAggiornamenti only after that thread has ended.
    ''' </summary>
    Private _situazioneClient() As Byte
#End Region

#Region "Load"
    Public Sub New()
        ' Inizializza Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Runs on Shown, not Load. Removing the handler before adding it keeps this form to one
    ''' subscription on WS if it runs again, so each P013 reply is handled once.
    ''' </summary>
    Private Sub FrmSincronizzazione_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        RemoveHandler WS.P013Completed, AddressOf Ws_P013Completed
        AddHandler WS.P013Completed, AddressOf Ws_P013Completed

        TvDati = New TriStateTreeView(StateImageList)
        TvDati.Dock = DockStyle.Fill
        Pnl.Controls.Add(TvDati)
        ControllaAggiornamenti()
    End Sub
#End Region

    Private Sub BtnControllaAggiornamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnControllaAggiornamenti.Click
        ControllaAggiornamenti()
    End Sub
    ''' <summary>
    ''' Disables the controls so no second check or sync starts meanwhile. Both waits spin on
    ''' DoEvents, so the window keeps painting while the order stays fixed: upload, then summary,
    ''' then P013. The method returns before the reply arrives, and Ws_P013Completed re-enables the
    ''' controls.
    ''' </summary>
    Private Sub ControllaAggiornamenti()

        RdbFrancobollino.Enabled = False
        RdbUtenti.Enabled = False
        BtnControllaAggiornamenti.Enabled = False
        LblNessunAggiornamento.Visible = False
        BtnSincronizza.Enabled = False
        TvDati.Enabled = False
        TvDati.Nodes.Clear()

        LblControlloAggiornamenti.Text = "Invio dati condivisi al server..."
        LblControlloAggiornamenti.Visible = True
        UploadToServer.Avvia()
        Do While UploadToServer.elaborazioneInCorso
            Application.DoEvents()
        Loop

        LblControlloAggiornamenti.Visible = False
        LblControlloAggiornamenti.Text = "Controllo aggiornamenti in corso..."
        LblControlloAggiornamenti.Visible = True

        ' _situazioneClient is complete only once IsAlive turns false.
        Dim t As New System.Threading.Thread(AddressOf CreaSituazioneClient)
        t.Start()

        Do While t.IsAlive
            Application.DoEvents()
        Loop

        ' A fresh Guid serves as the user state because the event-based async pattern needs a
        ' distinct state for each pending call.
        Call WS.P013Async(PwdWs, Ck, _situazioneClient, RdbFrancobollino.Checked, Guid.NewGuid())
    End Sub
    ''' <summary>
    ''' An error, an empty result or an unparsable reply all leave the tree empty. The no-updates
    ''' label shows only for an empty result without error, and the sync button is enabled only when
    ''' nodes exist.
    ''' </summary>
    Private Sub Ws_P013Completed(ByVal sender As Object, ByVal e As GarraTix.WebReference.P013CompletedEventArgs)
        Dim ErroreRisposta As Boolean = e.Error IsNot Nothing
        If e.Error Is Nothing Then
            If e.Result = "" Then

            Else
                Dim strXml As String = e.Result
                Dim Nazione As String
                Dim xmlDoc As New XmlDocument()
                Dim nodoNz As TreeNode = Nothing
                Dim nodoPeriodo As TreeNode = Nothing
                Dim nodoDettaglio As TreeNode = Nothing
                Dim Totale As Integer
                Try
                    xmlDoc.LoadXml(strXml)
                    ' Added as soon as parsing starts, so after a readable reply the tree is not
                    ' empty even when every Numero is zero.
                    Dim NodoTutto As TreeNode = TvDati.AddTreeNode(TvDati.Nodes, "Tutto", 0, CheckBoxState.Unchecked)
                    NodoTutto.Tag = 0
                    For Each xNode As XmlNode In xmlDoc.FirstChild
                        ' A missing attribute or a non-numeric Numero throws into the Catch, which
                        ' clears the tree and reports the error.
                        Nazione = xNode.Attributes("Nazione").Value
                        Dim Periodo As String = xNode.Attributes("Periodo").Value
                        Dim PeriodoDettaglio As String = xNode.Attributes("PeriodoDettaglio").Value
                        Totale = xNode.Attributes("Numero").Value
                        ' Zero counts are summed too but create no node.
                        NodoTutto.Tag += Totale

                        nodoNz = Nothing
                        nodoPeriodo = Nothing
                        nodoDettaglio = Nothing
                        If Totale > 0 Then
                            ' With a detail period, the record nests under a node named after the
                            ' nation. With only a period, it becomes a top-level 'Nazione -
                            ' Periodo' node. With neither, it becomes a top-level nation node.
                            If PeriodoDettaglio <> "" Then
                                ' Matched by Text, which still holds the bare name because the
                                ' counts are appended only after the loop.
                                For Each nodoNaz As TreeNode In NodoTutto.Nodes
                                    If nodoNaz.Text = Nazione Then
                                        nodoNz = nodoNaz
                                        Exit For
                                    End If
                                Next
                                If nodoNz Is Nothing Then
                                    nodoNz = TvDati.AddTreeNode(NodoTutto.Nodes, Nazione, 0, CheckBoxState.Unchecked)
                                    nodoNz.Tag = New Richiesta(Nazione, Periodo, PeriodoDettaglio, nodoNz, Totale, Nazione)
                                Else
                                    ' Example: records (X, P1, D1, 5) and (X, P2, D2, 3) give one
                                    ' X node with nvolte 8 and children 'P1 - D1' and 'P2 - D2'.
                                    nodoNz.Tag.nvolte += Totale
                                End If
                                nodoDettaglio = TvDati.AddTreeNode(nodoNz.Nodes, Periodo & " - " & PeriodoDettaglio, 0, CheckBoxState.Unchecked)
                                nodoDettaglio.Tag = New Richiesta(Nazione, Periodo, PeriodoDettaglio, nodoPeriodo, Totale, PeriodoDettaglio)
                            Else
                                If Periodo <> "" Then
                                    ' Nodes created in this branch are named 'Nazione - Periodo',
                                    ' so a bare-name match can only find a node built by the
                                    ' detail branch.
                                    For Each nodoNaz As TreeNode In NodoTutto.Nodes
                                        If nodoNaz.Text = Nazione Then
                                            nodoNz = nodoNaz
                                            Exit For
                                        End If
                                    Next
                                    ' Both paths add a top-level 'Nazione - Periodo' node; they
                                    ' differ only in the last argument given to Richiesta.
                                    If nodoNz Is Nothing Then
                                        nodoNz = TvDati.AddTreeNode(NodoTutto.Nodes, Nazione & " - " & Periodo, 0, CheckBoxState.Unchecked)
                                        nodoNz.Tag = New Richiesta(Nazione, Periodo, PeriodoDettaglio, nodoNz, Totale, Nazione)
                                    Else
                                        nodoPeriodo = TvDati.AddTreeNode(NodoTutto.Nodes, Nazione & " - " & Periodo, 0, CheckBoxState.Unchecked)
                                        nodoPeriodo.Tag = New Richiesta(Nazione, Periodo, PeriodoDettaglio, nodoPeriodo, Totale, PeriodoDettaglio)
                                    End If
                                Else
                                    nodoPeriodo = TvDati.AddTreeNode(NodoTutto.Nodes, Nazione, 0, CheckBoxState.Unchecked)
                                    nodoPeriodo.Tag = New Richiesta(Nazione, Periodo, PeriodoDettaglio, nodoPeriodo, Totale, PeriodoDettaglio)
                                End If
                            End If
                        End If
                    Next
                    ' n0 uses culture group separators and no decimals, e.g. 1234 shows as (1,234)
                    ' under an English culture.
                    NodoTutto.Text &= " (" & Format(NodoTutto.Tag, "n0") & ")"
                    FormattaTotali(NodoTutto)
                    NodoTutto.ExpandAll()
                Catch ex As Exception
                    ' Drops any nodes added before the failure point.
                    TvDati.Nodes.Clear()
                    ErroreRisposta = True
                    MessageBox.Show("Risposta del server non valida: " & ex.Message)
                End Try
            End If
        Else
            MessageBox.Show("Errore durante il controllo aggiornamenti: " & e.Error.Message)
        End If

        RdbFrancobollino.Enabled = True
        RdbUtenti.Enabled = True
        BtnControllaAggiornamenti.Enabled = True
        LblControlloAggiornamenti.Visible = False
        LblNessunAggiornamento.Visible = (TvDati.Nodes.Count = 0) AndAlso Not ErroreRisposta
        BtnSincronizza.Enabled = TvDati.Nodes.Count > 0
        TvDati.Enabled = True
        If TvDati.Nodes.Count > 0 Then
            TvDati.Nodes(0).EnsureVisible()
        End If
    End Sub
    ''' <summary>
    ''' Appends counts recursively. Integer tags are printed directly; any other tag is read
    ''' late-bound through its nvolte.
    ''' </summary>
    Private Sub FormattaTotali(ByVal Nodo As TreeNode)
        For Each NodoF As TreeNode In Nodo.Nodes
            If TypeOf (NodoF.Tag) Is Integer Then
                NodoF.Text &= " (" & Format(NodoF.Tag, "n0") & ")"
                FormattaTotali(NodoF)
            Else
                NodoF.Text &= " (" & Format(NodoF.Tag.nvolte, "n0") & ")"
                FormattaTotali(NodoF)
            End If
        Next
    End Sub


    ''' <summary>
    ''' The Tutto root holds an Integer, so it is never collected itself, and AndAlso keeps its
    ''' missing Parent from being read.
    ''' </summary>
    Private Sub GetNodiDaSincronizzare(ByVal Nodo As TreeNode)
        If TvDati.GetTreeNodeState(Nodo) = CheckBoxState.Checked AndAlso _
                       TypeOf (Nodo.Tag) Is Richiesta Then
            NodiDaSincronizzare.Add(Nodo)
            ' Example: a checked nation with nvolte 8 and checked details of 5 and 3 adds 8 to
            ' Maximum, not 16.
            If TvDati.GetTreeNodeState(Nodo.Parent) <> CheckBoxState.Checked OrElse Not TypeOf (Nodo.Parent.Tag) Is Richiesta Then
                'Incremento la progress bar solo quando i dati possiedono globalmente un nuovo nome, se invece faccio parte del nome principale, attendo l'ultimo dettaglio per aumentare la progresa
                'In questo modo, la progress bar termina in maniera corretta al 100%.
                With Pb1
                    .Maximum += Nodo.Tag.nvolte
                End With
            End If
        End If
        For Each Nodof As TreeNode In Nodo.Nodes
            GetNodiDaSincronizzare(Nodof)
        Next
    End Sub

    ''' <summary>
    ''' An unset Tag compares equal to an empty string under VB's Object comparison, so the first
    ''' click starts a run. A click during a run re-enters through DoEvents with Tag 'Stop'. It
    ''' skips the If block and resets the Tag and UI, then the outer loop sees the empty Tag and
    ''' leaves.
    ''' </summary>
    Private Sub BtnSincronizza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSincronizza.Click
        Dim sDati As String
        Dim ris As RispostaServer
        If BtnSincronizza.Tag = "" Then
            ' Any non-empty value just lets the first request go out.
            sDati = "inizio"
            BtnControllaAggiornamenti.Enabled = False
            BtnSincronizza.Tag = "Stop"
            BtnSincronizza.Image = My.Resources.arresta
            BtnSincronizza.Text = "Interrompi sincronizzazione"
            TvDati.Enabled = False
            Pb1.Visible = True
            NodiDaSincronizzare.Clear()
            Pb1.Maximum = 0
            Pb1.Value = 0
            GetNodiDaSincronizzare(TvDati.Nodes(0))
            For Each NodoDati As TreeNode In NodiDaSincronizzare
                ' Repeats P014 with the same node parameters until a reply decodes to an empty
                ' string or a call throws; a failure ends only this node, not the run.
                Do While sDati <> ""
                    Try
                        ris = WS.P014(PwdWs, Ck, NodoDati.Tag.Nazione, NodoDati.Tag.Periodo, NodoDati.Tag.PeriodoDettaglio, RdbFrancobollino.Checked)

                        If ris.Compressi Then
                            sDati = DecomprimiStringa(ris.Dati)
                        Else
                            ' Uncompressed payloads are decoded with the system's default code
                            ' page.
                            sDati = System.Text.Encoding.Default.GetString(ris.Dati)
                        End If

                        ProcessaRicezione(sDati, Pb1, False)

                    Catch ex As Exception
                        sDati = ""
                    End Try
                    Application.DoEvents()
                    ' After a stop, the external-table check still runs before leaving; the nested
                    ' handler call has already restored the UI and started a new check.
                    If BtnSincronizza.Tag = "" Then
                        VerificaTabelleEsterne(Pb1)
                        Exit Sub
                    End If
                Loop
                ' sDati is empty here, so this re-arms the inner loop for the next node.
                sDati = "test"
            Next
            VerificaTabelleEsterne(Pb1)
        End If
        BtnControllaAggiornamenti.Enabled = True
        BtnSincronizza.Tag = ""
        BtnSincronizza.Image = My.Resources.avanti
        BtnSincronizza.Text = "Avvia sincronizzazione"
        Pb1.Visible = False
        TvDati.Enabled = True
        ' Refreshes the tree from a new P013 reply once the run ends.
        ControllaAggiornamenti()
    End Sub

    Private Sub RdbFrancobollino_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdbFrancobollino.CheckedChanged
        ' CheckedChanged can fire during InitializeComponent, before Shown builds TvDati.
        If TvDati IsNot Nothing Then
            ControllaAggiornamenti()
        End If
    End Sub
    Private Sub CreaSituazioneClient()
        Dim sRetFrancobollino As String = ""
        Dim sRet As String = ""
        _situazioneClient = Nothing
        If RdbFrancobollino.Checked Then
            sRetFrancobollino &= "Select 0 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from Intestazioni where " & _
                "IdIntestazioneWeb is not null union Select 1 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from IntestazioniCataloghi where " & _
                "IdIntestazioneWeb is not null union Select 2 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from IntestazioniQuotazioni where " & _
                "IdIntestazioneWeb is not null union Select 3 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from ArchivioBasiFoto where " & _
                "IdIntestazioneWeb is not null"
        Else
            sRetFrancobollino &= "Select 0 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from Intestazioni where Utente <> 'Unificato' and " & _
                "IdIntestazioneWeb is not null union Select 1 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from IntestazioniCataloghi where Utente <> 'Unificato' and " & _
                "IdIntestazioneWeb is not null union Select 2 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from IntestazioniQuotazioni where Utente <> 'Unificato' and " & _
                "IdIntestazioneWeb is not null union Select 3 as T, IdIntestazioneWeb as I,format(dateadd('d',1,UltimaModifica),'dd/MM/yyyy') as D from ArchivioBasiFoto where Utente <> 'Unificato' and " & _
                "IdIntestazioneWeb is not null"
        End If

        Dim Dt As DataTable = Dbl.ExecuteDa(sRetFrancobollino)
        Dt.TableName = "A"
        ' Each IntestazioneCancellata entry in Voci is appended as a type-0 row with a fixed date
        ' string.
        For Each Drc As DataRow In Dbl.ExecuteDa("Select Voce from Voci where Tipo = 'IntestazioneCancellata'").Rows
            Dt.Rows.Add(0, Drc("Voce"), "01/01/2099")
        Next
        If Not System.IO.Directory.Exists(PercorsoTmp) Then
            System.IO.Directory.CreateDirectory(PercorsoTmp)
        End If

        ' The table name A becomes the row element name, which the replaces below match on.
        Dt.WriteXml(PercorsoTmp & "\Client.xml")
        ' Line ends are made CRLF first: WriteXml writes the system's own (LF under Mono).
        sRet = Replace(Replace(File.ReadAllText(PercorsoTmp & "\Client.xml"), vbCrLf, vbLf), vbLf, vbCrLf)
        ' Reduces the XML to text. The root tag becomes the header line T|I|D, and each row
        ' becomes one CRLF-terminated line, e.g. row (0, 123, x) ends as 0|123|x. The exact two-
        ' and four-space indents are needed for the matches to hit.
        sRet = Replace(sRet, "  <A>" & vbCrLf, "")
        sRet = Replace(sRet, "    <T>", "")
        sRet = Replace(sRet, "    <I>", "")
        sRet = Replace(sRet, "    <D>", "")
        sRet = Replace(sRet, "  </A>" & vbCrLf, "")
        sRet = Replace(sRet, "</D>", "")
        sRet = Replace(sRet, "</T>" & vbCrLf, "|")
        sRet = Replace(sRet, "</I>" & vbCrLf, "|")
        sRet = Replace(sRet, "<?xml version=""1.0"" standalone=""yes""?>" & vbCrLf, "")
        sRet = Replace(sRet, "<DocumentElement>", "T|I|D")
        sRet = Replace(sRet, "</DocumentElement>", "")
        ' Stored compressed because P013 takes the summary as bytes.
        _situazioneClient = ComprimiStringa(sRet)
    End Sub

End Class
