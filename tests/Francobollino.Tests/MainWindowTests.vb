' The start behind the licence (Step2, the user name, Step3's timer) and FrmMain's own menus.
<Collection("Program")>
Public Class MainWindowTests

    ' Runs a private member of the program's code, as its own events do.
    Private Shared Sub Chiama(ByVal o As Object, ByVal nome As String, ByVal ParamArray args As Object())
        o.GetType.GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o, args)
    End Sub

    Private Shared Sub Attendi(ByVal condizione As Func(Of Boolean))
        Dim limite As Date = Now.AddSeconds(30)
        Do Until condizione() OrElse Now > limite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(condizione())
    End Sub

    ' The start from Step2 (what Step1 reaches once the licence passes) to the main window.
    Private Shared Function AvviaFinoAFrmMain() As GarraTix.FrmMain
        GarraTix.Mod1.Dbl.ExecuteCmd("Update Voci set Voce = 'Mario' where Tipo = 'CondivisioneUtente'")
        Dim main As GarraTix.FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Hide() ' another test may have left it shown
        Chiama(GarraTix.My.MyProject.Forms.FrmInizio, "Step2")
        Attendi(Function() main.Visible)
        Return main
    End Function

    <Fact>
    Public Sub UnaChiaveInseritaERifiutataAncora()
        Dim f As New GarraTix.FrmInizio
        f.Show()
        Application.DoEvents()
        Using Dialoghi(Sub(d As Form)
                           Dim licenza As GarraTix.FrmLicenza = d
                           licenza.TxtLicenza.Text = "AAAA-BBBB-CCCC-DDDD"
                           licenza.BtnAttiva.PerformClick()
                       End Sub)
            Chiama(f.LnkLicenza, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.LnkLicenza.Links(0)))
        End Using

        Assert.StartsWith("Chiave di licenza non valida!", f.LnkLicenza.Text)
        Assert.Equal("", GarraTix.Mod1.Ak)
        ' Closed before the start, it would end the test run with End.
        GetType(Form).GetEvent("FormClosing").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(FormClosingEventHandler), f, "FrmInizio_FormClosing"))
        f.Close()
    End Sub

    <Fact>
    Public Sub SenzaNomeUtenteLAvvioLoChiedeEPoiApreLaFinestraPrincipale()
        Avvia()
        WebServiceTests.Collega("CK-AVVIO")
        GarraTix.Mod1.Ak = "" ' as the licence check's ReadKeys leaves it
        Dim f As GarraTix.FrmInizio = GarraTix.My.MyProject.Forms.FrmInizio
        Dim main As GarraTix.FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Hide() ' another test may have left it shown

        ' The seed's user name is 'Demo': Step2 stops and offers the choice.
        Chiama(f, "Step2")
        Assert.Equal("Nessun nome utente impostato!. Scegli il tuo nome", f.LnkNome.Text)
        Using Dialoghi(Sub(d As Form)
                           Dim scelta As GarraTix.FrmCondivisioneImpostazioni = d
                           scelta.TxtNome.Text = "Paola"
                           scelta.BtnSalva.PerformClick()
                           If scelta.Visible Then scelta.Close()
                       End Sub)
            Chiama(f.LnkNome, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.LnkNome.Links(0)))
        End Using

        ' Step3, then two seconds later AvviaProgramma.
        Assert.Equal("Controllo nome utente", f.LnkNome.Text)
        Attendi(Function() main.Visible)
        Assert.False(f.Visible)
        Assert.Equal("Paola", GarraTix.Mod1.Dbl.CondivisioneUtente)
        main.Hide()
    End Sub

    <Fact>
    Public Sub LeNovitàDiUnaNuovaVersioneSiMostranoUnaVolta()
        Avvia()
        GarraTix.Mod1.Dbl.ExecuteCmd("Delete from Voci where Tipo = 'VersioneNovità'")
        Dim titolo As String = "", testo As String = ""

        Using Dialoghi(Sub(d As Form)
                           titolo = d.Text
                           testo = DirectCast(d, GarraTix.FrmVersioneNovità).Rtf1.Text
                           d.Close()
                       End Sub)
            Dim main As New GarraTix.FrmMain
            main.Show()
            main.Hide()
        End Using

        Assert.Equal("Novità versione v." & GarraTix.My.MyProject.Application.Info.Version.ToString, titolo)
        Assert.Contains("Condivisione delle schede e sincronizzazione.", testo)
        Assert.Equal(1, CInt(GarraTix.Mod1.Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'VersioneNovità'", True)))
    End Sub

    <Fact>
    Public Sub IlMenuFinestreElencaAttivaEDisponeLeFinestre()
        Avvia()
        Dim main As New GarraTix.FrmMain
        main.Show()
        main.MnuArchivioApri.PerformClick()
        main.MnuEsitoSchedeCondivise.PerformClick()
        Application.DoEvents()

        main.MnuFinestre.ShowDropDown()
        Dim voci = main.MnuFinestre.DropDownItems.OfType(Of ToolStripMenuItem).Where(Function(i) TypeOf i.Tag Is Form).ToList
        Assert.Equal({"1. Archivio", "2. Esito schede condivise"}, voci.Select(Function(i) i.Text).ToArray)
        Assert.True(voci(1).Checked)
        voci(0).PerformClick()
        main.MnuFinestre.HideDropDown()
        Application.DoEvents()
        Assert.Same(voci(0).Tag, main.ActiveMdiChild)

        main.MnuFinestreAffiancaVerticalmente.PerformClick()
        Dim figli As Form() = main.MdiChildren.OrderBy(Function(c) c.Left).ToArray
        Assert.Equal(figli(0).Top, figli(1).Top)
        Assert.True(figli(1).Left >= figli(0).Right)
        main.MnuFinestreDisponi.PerformClick()
        Assert.True(figli(0).Top <> figli(1).Top AndAlso figli(0).Left <> figli(1).Left)
        For Each f As Form In figli
            f.Close()
        Next
        main.Hide()
    End Sub

    <Fact>
    Public Sub InformazioniSuRiapreLaFinestraDAvvio()
        Avvia()
        ' Shown first, as the program's start shows it.
        GarraTix.My.MyProject.Forms.FrmInizio.Show()
        Dim main As GarraTix.FrmMain = AvviaFinoAFrmMain()
        Dim aperta As Form = Nothing
        Dim abilitata As Boolean

        Using Dialoghi(Sub(d As Form)
                           aperta = d
                           abilitata = d.Enabled
                           d.Enabled = True ' disabled, it would not close
                           d.Close()
                       End Sub)
            main.MnuInformazioniSu.PerformClick()
        End Using

        Assert.Same(GarraTix.My.MyProject.Forms.FrmInizio, aperta)
        Assert.Equal("Informazioni su...", aperta.Text)
        Assert.True(abilitata)
        ' Closed after the start, it is only hidden (before the start it would end the program).
        Assert.False(aperta.Visible)
        main.Hide()
    End Sub

    <Fact>
    Public Sub IlManualeSiApreConIlLettoreDelDesktop()
        Avvia()
        Dim cartella As String = NuovaCartellaDati()
        File.WriteAllText(cartella & "xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" > """ & cartella & "aperto""" & vbLf)
        Process.Start("chmod", "+x """ & cartella & "xdg-open""").WaitForExit()
        Dim percorso As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", cartella & ":" & percorso)
        Try
            Dim main As New GarraTix.FrmMain
            main.Show()
            main.MnuManualeDuso.PerformClick()
            Attendi(Function() File.Exists(cartella & "aperto"))
            main.Hide()
        Finally
            Environment.SetEnvironmentVariable("PATH", percorso)
        End Try

        Dim manuale As String = File.ReadAllText(cartella & "aperto").Trim
        Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Varie", "ManualeFrancobollino.pdf"), manuale)
        Assert.True(File.Exists(manuale))
    End Sub

    <Fact>
    Public Sub ChiudendoLaFinestraPrincipaleIlDatabaseSiChiudeEIlGiocoMostraIProfili()
        Avvia()
        Dim suoni As String = GarraTix.Mod1.PercorsoBase & "Suoni"
        Directory.CreateDirectory(suoni)
        For Each w As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Francobollino", "Suoni"))
            File.Copy(w, Path.Combine(suoni, Path.GetFileName(w)))
        Next
        ' Archivist 3, scientist 1: 75 % and 25 %.
        GarraTix.Mod1.Punteggi(0) = 3
        GarraTix.Mod1.Punteggi(3) = 1
        Dim visto As New Threading.ManualResetEvent(False)
        Dim titolo As String = "", percentuali As String = ""

        ' FrmGame ends the program when it closes, or four seconds after its show: the test takes
        ' the first off and closes it sooner, on a thread of its own whose timers die with it. This
        ' thread pumps meanwhile: Mono hands a message for its windows over to it and waits.
        Dim t As New Threading.Thread(
            Sub()
                Dim controllo As New Timer With {.Interval = 50}
                AddHandler controllo.Tick, Sub()
                                               Dim gioco = Application.OpenForms.OfType(Of GarraTix.FrmGame).FirstOrDefault
                                               If gioco Is Nothing OrElse gioco.LblTitolo.Text = "" Then Exit Sub
                                               controllo.Stop()
                                               titolo = gioco.LblTitolo.Text
                                               percentuali = gioco.LblP1.Text & " " & gioco.LblP4.Text & " " & gioco.LblP2.Text
                                               GetType(Form).GetEvent("FormClosed").RemoveEventHandler(gioco, [Delegate].CreateDelegate(GetType(FormClosedEventHandler), gioco, "FrmGame_FormClosed"))
                                               gioco.Close()
                                           End Sub
                controllo.Start()
                Dim main As New GarraTix.FrmMain
                main.Show()
                main.Close()
                visto.Set()
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()

        Attendi(Function() visto.WaitOne(0))
        ' The connection is closed: the program's queries now fail (and ExecuteCmd returns Nothing).
        Assert.Null(GarraTix.Mod1.Dbl.ExecuteCmd("Select count(*) from Voci", True))
        Assert.Equal("L'archivista", titolo)
        Assert.Equal("75 % 25 % 0 %", percentuali)
    End Sub
End Class
