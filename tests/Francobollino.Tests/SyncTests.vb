' Synchronisation and Top 100 from FrmMain's menus, against the FrancobollinoServices stand-in.
<Collection("Program")>
Public Class SyncTests

    ''' <summary>
    ''' Builds a 40 by 60 solid-colour JPEG in memory. These are the same sizes that Condividi
    ''' declares as Base and Altezza, and its Rapporto of 0.6667 is 40/60.
    ''' </summary>
    Private Shared Function Jpeg() As Byte()
        Using b As New Bitmap(40, 60), g As Graphics = Graphics.FromImage(b), m As New MemoryStream
            g.Clear(Color.SteelBlue)
            b.Save(m, Imaging.ImageFormat.Jpeg)
            Return m.ToArray
        End Using
    End Function

    ' The server's user of a computer key, and the proxy pointed at the server as that user.
    Private Shared Sub Utente(ByVal ck As String, ByVal nick As String)
        WebServiceTests.Collega(ck)
        ' Runs P006 through Mod1.WS with the key just passed to Collega, so the later calls that
        ' use Mod1.Ck act as this nick.
        GarraTix.Mod1.WS.P006(GarraTix.Mod1.PwdWs, ck, "AK", nick, "")
    End Sub

    ' Another user shares a card (and its photo) with the server; returns the card's server ID.
    Private Shared Function Condividi(ByVal nazione As String, ByVal periodo As String, ByVal conFoto As Boolean) As Long
        ' The card record goes first with an empty IdIntestazioneWeb. The IdSrv of the reply is
        ' kept so the photo record below can name the card in IdIntestazione. Mod1.Ck is the key
        ' of the last Utente call, so the card belongs to that user.
        Dim id As Long = GarraTix.Mod1.WS.P009(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, "<RD tp=""0"" Cancellazione=""0""><IdIntestazioneWeb></IdIntestazioneWeb><Titolo>Scheda " & nazione & "</Titolo>" & _
            "<Nazione>" & nazione & "</Nazione><Periodo>" & periodo & "</Periodo><PeriodoDettaglio></PeriodoDettaglio><Serie>Ordinaria</Serie><SerieDescrizione></SerieDescrizione></RD>" & vbCrLf).IdSrv
        If conFoto Then
            ' The one JPEG is sent as base64 for both sizes. Principale 1 marks it as the card's
            ' main photo.
            Dim img As String = Convert.ToBase64String(Jpeg())
            GarraTix.Mod1.WS.P009(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, "<RD tp=""3"" Cancellazione=""0""><img300>" & img & "</img300><img72>" & img & "</img72><IdIntestazioneWeb></IdIntestazioneWeb>" & _
                "<IdIntestazione>" & id & "</IdIntestazione><Principale>1</Principale><Base>40</Base><Altezza>60</Altezza><DpiW>300</DpiW><DpiH>300</DpiH><Rapporto>0.6667</Rapporto></RD>" & vbCrLf)
        End If
        Return id
    End Function

    ''' <summary>
    ''' Flattens the tree two levels deep, each root followed by its children in order. For example,
    ''' a root "Tutto (3)" with two areas gives {"Tutto (3)", area 1, area 2}. Deeper nodes are not
    ''' read.
    ''' </summary>
    Private Shared Function Nodi(ByVal s As GarraTix.FrmSincronizzazione) As String()
        Dim tv As TreeView = s.Pnl.Controls.OfType(Of GarraTix.TriStateTreeView).First
        Return tv.Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode))).Select(Function(n) n.Text).ToArray
    End Function

    ' Checks a node of the tree as the Space key does.
    Private Shared Sub Spunta(ByVal s As GarraTix.FrmSincronizzazione, ByVal testo As String)
        Dim tv As GarraTix.TriStateTreeView = s.Pnl.Controls.OfType(Of GarraTix.TriStateTreeView).First
        ' Searches the same two levels for an exact text match; First throws if no node has that
        ' text.
        tv.SelectedNode = tv.Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode))).First(Function(n) n.Text = testo)
        ' OnKeyDown is protected, so it is invoked through reflection with Space; the control's
        ' own keyboard handling then ticks the selected node as a keypress would.
        GetType(TreeView).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tv, New Object() {New KeyEventArgs(Keys.Space)})
    End Sub

    ' Opens the synchronisation from the menu; once its check is done (the start button on),
    ' hands it to each step in turn, then closes it.
    Private Shared Sub Sincronizza(ByVal main As GarraTix.FrmMain, ByVal ParamArray passi() As Action(Of GarraTix.FrmSincronizzazione))
        ' The handler passed to Dialoghi gets the opened form as d and only starts a 50 ms timer,
        ' so the form's own check can run first. Each tick does nothing while BtnSincronizza is
        ' disabled. Once it is enabled, the tick stops the timer, runs the next step and restarts
        ' the timer, so a step that clicks the button is followed by waiting for the work it
        ' started. For example, with two steps the enabled ticks run step 1, then step 2, then
        ' Close.
        Using Dialoghi(Sub(d As Form)
                           Dim s As GarraTix.FrmSincronizzazione = d
                           Dim passo As Integer = 0
                           Dim t As New Timer With {.Interval = 50}
                           AddHandler t.Tick, Sub()
                                                  ' A disabled button means a check or transfer is
                                                  ' still running, so the tick just waits.
                                                  If Not s.BtnSincronizza.Enabled Then Exit Sub
                                                  t.Stop()
                                                  ' passo counts the steps already run. With no steps,
                                                  ' the form is closed at the first enabled tick.
                                                  If passo = passi.Length Then
                                                      s.Close()
                                                  Else
                                                      ' Incremented before the call, so passi(passo - 1)
                                                      ' is the step being run now.
                                                      passo += 1
                                                      passi(passo - 1)(s)
                                                      t.Start()
                                                  End If
                                              End Sub
                           t.Start()
                       End Sub)
            main.MnuSincronizzazione.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub LaSincronizzazioneInviaLeProprieSchedeERiceveLeAreeScelte()
        ' Three cards are shared as Unificato: Italy with a photo, San Marino and the Vatican
        ' without.
        Utente("CK-UNIFICATO", "Unificato")
        Dim idItalia As Long = Condividi("Italia", "Repubblica", True)
        Condividi("San Marino", "Repubblica", False)
        Dim idVaticano As Long = Condividi("Vaticano", "Stato", False)

        Utente("CK-SINCRO", "Sandro")
        Programma.Avvia("Sandro")
        Dim Dbl As GarraTix.DbLayer = GarraTix.Mod1.Dbl
        ' The Vatican card is already here (as a service pack brings it): the inventory says so.
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo, Nazione, Periodo, Utente, IdIntestazioneWeb, UltimaModifica, Condividi, Cancellazione) values ('Scheda Vaticano', 'Vaticano', 'Stato', 'Unificato', " & idVaticano & ", now(), 0, 0)")
        ' Sandro's own shared card, with a quote, a catalogue number and a photo, never sent.
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo, Nazione, Periodo, Serie, Utente, UltimaModifica, Condividi, Cancellazione) values ('Mia', 'Francia', 'Repubblica', 'Marianne', 'Sandro', now(), -1, 0)")
        ' This ID links the quote, the catalogue number and the photo rows to the card.
        Dim id As Long = Dbl.ExecuteCmd("Select ID from Intestazioni where Titolo = 'Mia'", True)
        Dbl.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione, Quotazione, StatoUso, Data, Utente, UltimaModifica, Cancellazione) values (" & id & ", '2,5', 'Usato', now(), 'Sandro', now(), 0)")
        Dbl.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione, Catalogo, Numero, Utente, UltimaModifica, Cancellazione) values (" & id & ", 'Yvert', '1234', 'Sandro', now(), 0)")
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione, Principale, Base, Altezza, DpiW, DpiH, Rapporto, Utente, UltimaModifica, Cancellazione) values (" & id & ", -1, 40, 60, 300, 300, 0.6667, 'Sandro', now(), 0)")
        Dim idFoto As Long = Dbl.ExecuteCmd("Select ID from ArchivioBasiFoto where IdIntestazione = " & id, True)
        ' Photo files are named by the row ID under Immagini/300 and Immagini/72 of PercorsoBase,
        ' the same place the received photo is looked for below.
        File.WriteAllBytes(GarraTix.Mod1.PercorsoBase & "Immagini/300/" & idFoto & ".jpg", Jpeg())
        File.WriteAllBytes(GarraTix.Mod1.PercorsoBase & "Immagini/72/" & idFoto & ".jpg", Jpeg())
        Dim main As New GarraTix.FrmMain
        main.Show()
        Dim prima As String() = Nothing, dopo As String() = Nothing

        ' The first step reads the tree, ticks Italy and starts the run. The second step runs only
        ' after the button is enabled again, and reads the tree the next check rebuilt.
        Sincronizza(main, Sub(s)
                              prima = Nodi(s)
                              Spunta(s, "Italia - Repubblica (2)")
                              s.BtnSincronizza.PerformClick()
                          End Sub,
                    Sub(s) dopo = Nodi(s))
        main.Hide()

        ' Sent: each row got its server ID and the time of sending.
        For Each t As String In {"Intestazioni where Titolo = 'Mia'", "IntestazioniQuotazioni", "IntestazioniCataloghi", "ArchivioBasiFoto where ID = " & idFoto}
            Assert.Equal(0, CInt(Dbl.ExecuteCmd("Select count(*) from " & t & " and (UltimoInvio is null or IdIntestazioneWeb is null)", True)))
        Next
        ' Italy's 2 against San Marino's 1 matches its extra photo. "Tutto" shows the sum.
        Assert.Equal({"Tutto (3)", "Italia - Repubblica (2)", "San Marino - Repubblica (1)"}, prima)
        ' Received: the Italian card and its photo, files and palette; the lookups know them.
        Dim ricevuta As Long = Dbl.ExecuteCmd("Select ID from Intestazioni where IdIntestazioneWeb = " & idItalia & " and Utente = 'Unificato' and Titolo = 'Scheda Italia'", True)
        Dim foto As Long = Dbl.ExecuteCmd("Select ID from ArchivioBasiFoto where IdIntestazione = " & ricevuta & " and Principale = -1", True)
        Assert.True(File.Exists(GarraTix.Mod1.PercorsoBase & "Immagini/300/" & foto & ".jpg"))
        Assert.True(File.Exists(GarraTix.Mod1.PercorsoBase & "Immagini/72/" & foto & ".jpg"))
        Assert.Equal(11, CInt(Dbl.ExecuteCmd("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & foto, True)))
        ' Exactly one entry each: the received Nazione and Periodo and the Serie were added to
        ' Voci once.
        Assert.Equal(1, CInt(Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'NazionePeriodo' and Voce = 'Italia' and SottoVoce = 'Repubblica'", True)))
        Assert.Equal(1, CInt(Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Serie' and Voce = 'Ordinaria'", True)))
        ' Acknowledged: the next check offers only what was left.
        Assert.Equal({"Tutto (1)", "San Marino - Repubblica (1)"}, dopo)
    End Sub

    <Fact>
    Public Sub IlSecondoClicInterrompeLaSincronizzazione()
        Utente("CK-UNIFICATO", "Unificato")
        Condividi("Grecia", "Regno", True)
        Condividi("Malta", "Colonia", False)
        WebServiceTests.Collega("CK-ARRESTO")
        Programma.Avvia("Anna")
        Dim main As New GarraTix.FrmMain
        main.Show()
        ' A 1 ms timer polls for the open synchronisation form. As soon as Pb1 moves past 0, it
        ' stops and clicks the button a second time, while the run is still going.
        Dim arresto As New Timer With {.Interval = 1}
        AddHandler arresto.Tick, Sub()
                                     Dim s = Application.OpenForms.OfType(Of GarraTix.FrmSincronizzazione).FirstOrDefault
                                     ' Until the form exists and progress has started there is
                                     ' nothing to interrupt.
                                     If s Is Nothing OrElse s.Pb1.Value = 0 Then Exit Sub
                                     arresto.Stop()
                                     s.BtnSincronizza.PerformClick()
                                 End Sub

        Sincronizza(main, Sub(s)
                              ' Index 0 is the root, so the tick covers every area.
                              Spunta(s, Nodi(s)(0))
                              arresto.Start()
                              s.BtnSincronizza.PerformClick()
                          End Sub)
        main.Hide()

        ' Stopped after the first batch: the first area's cards, not its photo nor the second area.
        Assert.Equal({"Scheda Grecia"}, GarraTix.Mod1.Dbl.ExecuteDa("Select Titolo from Intestazioni").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)
        ' No photo row at all: the run stopped before the Greek photo arrived.
        Assert.Equal(0, CInt(GarraTix.Mod1.Dbl.ExecuteCmd("Select count(*) from ArchivioBasiFoto", True)))
    End Sub

    <Fact>
    Public Sub LeCaselleDellAlberoMostranoCosaESpuntato()
        Utente("CK-UNIFICATO", "Unificato")
        ' Both server IDs are kept so that Finally can withdraw the cards whatever happens.
        Dim ids As Long() = {Condividi("Spagna", "Regno", False), Condividi("Portogallo", "Repubblica", False)}
        WebServiceTests.Collega("CK-CASELLE")
        Programma.Avvia("Carla")
        Dim main As New GarraTix.FrmMain
        main.Show()
        Dim immagini As Integer = 0

        Try
            Sincronizza(main, Sub(s)
                                  Dim tv As TreeView = s.Pnl.Controls.OfType(Of GarraTix.TriStateTreeView).First
                                  ' Ticks only the first area under the root.
                                  Spunta(s, tv.Nodes(0).Nodes(0).Text)
                                  Dim casella = Function(n As TreeNode)
                                                    ' Turns the first 16 by 16 pixels of the node's
                                                    ' state image into a string of ARGB values, so the
                                                    ' images are compared by content rather than by
                                                    ' reference.
                                                    Dim b As Bitmap = tv.StateImageList.Images(n.StateImageIndex)
                                                    Return String.Join(",", Enumerable.Range(0, 256).Select(Function(i) b.GetPixel(i Mod 16, i \ 16).ToArgb))
                                                End Function
                                  ' An unticked area, the ticked one and "Tutto", partly ticked: three different boxes.
                                  immagini = {tv.Nodes(0).Nodes(1), tv.Nodes(0).Nodes(0), tv.Nodes(0)}.Select(casella).Distinct.Count
                              End Sub)
        Finally
            main.Hide()
            ' Withdrawn again, so that no other test's tree offers them.
            Utente("CK-UNIFICATO", "Unificato")
            For Each id As Long In ids
                GarraTix.Mod1.WS.P009(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, "<RD tp=""0"" Cancellazione=""1""><IdIntestazioneWeb>" & id & "</IdIntestazioneWeb></RD>" & vbCrLf)
            Next
        End Try

        ' Asserted after Finally, so the cleanup runs even if the step throws.
        Assert.Equal(3, immagini)
    End Sub

    <Fact>
    Public Sub LaClassificaTop100MostraGliUtentiCheCondividono()
        Utente("CK-TOP100", "Timbrofilo")
        Condividi("Austria", "Impero", False)
        Condividi("Austria", "Repubblica", False)
        Programma.Avvia("Timbrofilo")
        Dim main As New GarraTix.FrmMain
        main.Show()
        Dim classifica As String = ""

        Using Dialoghi(Sub(d As Form)
                           Dim f As GarraTix.FrmTop100 = d
                           ' Pumps messages for up to 20 seconds until the ranking text is filled.
                           ' If it stays empty, the Assert.Matches below fails.
                           Dim limite As Date = Now.AddSeconds(20)
                           Do While f.LblClassifica.Text = "" AndAlso Now < limite
                               Application.DoEvents()
                           Loop
                           classifica = f.LblClassifica.Text
                           f.Close()
                       End Sub)
            main.MnuTop100.PerformClick()
        End Using
        main.Hide()

        ' Multiline match for one line with a rank, a degree sign, the user and 2 shared cards,
        ' which are the two Austrian cards shared above. The \r? accepts CRLF line ends.
        Assert.Matches("(?m)^\d+° Timbrofilo - 2 schede condivise\r?$", classifica)
    End Sub
End Class
