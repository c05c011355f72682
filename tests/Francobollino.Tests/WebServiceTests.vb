' The program's web-service jobs against the FrancobollinoServices stand-in, started here on a free
' port; the proxy reaches it through its address setting.
<Collection("Program")>
Public Class WebServiceTests
    ''' <summary>
    ''' Stays Nothing until the first Collega call starts the server, and then holds its address, so
    ''' later calls in the same run skip the startup block and reuse it.
    ''' </summary>
    Private Shared _url As String

    ' Starts the server once (its Main on a background thread) and points a new proxy at it.
    Friend Shared Sub Collega(ByVal ck As String)
        If _url Is Nothing Then
            ' Binding to port 0 makes the operating system pick a free port, and the listener is
            ' stopped at once so the server can bind that same number.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Dim porta As String = CType(l.LocalEndpoint, Net.IPEndPoint).Port.ToString
            l.Stop()
            ' A new GUID name per run gives the server its own file path in the temp folder.
            Dim archivio As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".xml")
            ' Invoke receives Main's parameters as one Object array whose single element is the
            ' String() of arguments: port, password and file path.
            Dim t As New Threading.Thread(Sub() Reflection.Assembly.Load("FrancobollinoServices").EntryPoint.Invoke(Nothing, New Object() {New String() {porta, GarraTix.Mod1.PwdWs, archivio}}))
            ' A background thread does not keep the test process alive after the tests finish.
            t.IsBackground = True
            t.Start()
            _url = "http://127.0.0.1:" & porta & "/FrancobollinoServices.asmx"
            ' Gives the server one second to start listening before the first request.
            Threading.Thread.Sleep(1000)
        End If
        ' The address is rewritten and a fresh proxy is built on every call, so each test gets its
        ' own Ck against the same server.
        GarraTix.My.MySettings.Default("GarraTix_WebReference_FrancobollinoServices") = _url
        GarraTix.Mod1.WS = New GarraTix.WebReference.FrancobollinoServices
        GarraTix.Mod1.Ck = ck
    End Sub

    <Fact>
    Public Sub UnaSchedaCondivisaCaricataRiceveIlSuoIdWeb()
        Collega("CK-UPLOAD")
        Programma.Avvia("Mario")
        GarraTix.Mod1.WS.P006(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, "AK", "Mario", "")
        GarraTix.Mod1.Dbl.ExecuteCmd("Insert into Intestazioni (Titolo, Nazione, Periodo, Serie, Condividi, Utente, UltimaModifica) values ('Centenario', 'Italia', 'Repubblica', 'Anniversari', True, 'Mario', now())")

        GarraTix.UploadToServer.UploadAlServer()

        ' The True argument is used throughout this class when a single value is read back.
        Dim idWeb As Object = GarraTix.Mod1.Dbl.ExecuteCmd("Select IdIntestazioneWeb from Intestazioni where Titolo = 'Centenario'", True)
        Assert.True(CLng(idWeb) > 0)
        ' A count of zero means the upload filled UltimoInvio on the row.
        Assert.Equal(0, CInt(GarraTix.Mod1.Dbl.ExecuteCmd("Select count(*) from Intestazioni where UltimoInvio is null and Titolo = 'Centenario'", True)))
    End Sub

    <Fact>
    Public Sub LaSchedaRicevutaEntraInUnDatabaseVuoto()
        Collega("CK-MITTENTE")
        GarraTix.Mod1.WS.P006(GarraTix.Mod1.PwdWs, "CK-MITTENTE", "AK", "Luigi", "")
        ' The record is sent under another Ck, so Carla later receives a row she did not create;
        ' the IdSrv returned is the key looked up in IdIntestazioneWeb below.
        Dim id As Long = GarraTix.Mod1.WS.P009(GarraTix.Mod1.PwdWs, "CK-MITTENTE", "<RD tp=""0"" Cancellazione=""0""><IdIntestazioneWeb></IdIntestazioneWeb><Titolo>Posta aerea</Titolo><Valore>0.50</Valore>" & _
            "<Nazione>San Marino</Nazione><Periodo>Repubblica</Periodo><PeriodoDettaglio></PeriodoDettaglio><Serie>Aerea</Serie><SerieDescrizione></SerieDescrizione></RD>" & vbCrLf).IdSrv
        Collega("CK-DESTINATARIO")
        Programma.Avvia("Carla")

        ' The local inventory is sent as an empty DocumentElement, compressed, and the reply is
        ' expected to name San Marino.
        Dim aree As String = GarraTix.Mod1.WS.P013(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, GarraTix.Mod1.ComprimiStringa("<DocumentElement />"), 0)
        Assert.Contains("Nazione=""San Marino""", aree)
        Dim ris As GarraTix.WebReference.RispostaServer = GarraTix.Mod1.WS.P014(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, "San Marino", "Repubblica", "", False)
        ' Dati arrives compressed and is decompressed before ProcessaRicezione stores it.
        GarraTix.Mod1.ProcessaRicezione(GarraTix.Mod1.DecomprimiStringa(ris.Dati), Nothing)

        Dim dt As DataTable = GarraTix.Mod1.Dbl.ExecuteDa("Select Titolo, Valore, Utente from Intestazioni where IdIntestazioneWeb = " & id)
        Assert.Equal("Posta aerea", dt.Rows(0)("Titolo"))
        ' "0.50" in the sent XML is expected back as 0.5.
        Assert.Equal(0.5, CDbl(dt.Rows(0)("Valore")))
        Assert.Equal("Luigi", dt.Rows(0)("Utente"))
        ' Acknowledged with P015: the next inventory no longer announces it.
        Assert.DoesNotContain("San Marino", GarraTix.Mod1.WS.P013(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, GarraTix.Mod1.ComprimiStringa("<DocumentElement />"), 0))
    End Sub

    <Fact>
    Public Sub IlPunteggioInviatoCompareInClassifica()
        Collega("CK-GIOCATORE")
        GarraTix.Mod1.WS.P006(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, "AK", "Anna", "")
        ' The first argument, 2, matches the board opened with FrmClassifica(2).
        Assert.True(GarraTix.Mod1.WS.P011(GarraTix.Mod1.PwdWs, GarraTix.Mod1.Ck, 2, 4321, 95))

        Dim f As New GarraTix.FrmClassifica(2)
        f.Show()
        Dim limite As Date = Now.AddSeconds(20)
        ' Messages are pumped for up to 20 seconds until the grid has rows, because Show returns
        ' before it is filled.
        Do While f.GrdClassifica.Rows.Count = 0 AndAlso Now < limite
            Application.DoEvents()
        Loop
        Assert.Equal("Anna", f.GrdClassifica.Rows(0).Cells("Nick").Value)
        ' The expected text writes 4321 with a dot as the group separator.
        Assert.Equal("4.321", f.GrdClassifica.Rows(0).Cells("Punti").Value)
        ' 95 seconds is 1 minute 35, shown as "00:01:35".
        Assert.Equal("00:01:35", f.GrdClassifica.Rows(0).Cells("TempoTotale").Value)
        f.Close()
    End Sub
End Class
