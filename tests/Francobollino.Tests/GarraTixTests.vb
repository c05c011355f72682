' GarraTix's filled gaps, each through the job that uses it.
<Collection("Program")>
Public Class GarraTixTests
    ''' <summary>
    ''' The program's shared database layer, so each test writes rows into the same database that
    ''' the forms then read.
    ''' </summary>
    Private ReadOnly Dbl As GarraTix.DbLayer

    Public Sub New()
        ' Avvia runs before the field is taken from Mod1.Dbl, so the field holds the layer that
        ' Avvia leaves there.
        Avvia()
        Dbl = GarraTix.Mod1.Dbl
    End Sub

    ''' <summary>
    ''' Three quotations for card 5. The "Nuovo con gomma integra" price comes from the 2012 row
    ''' (4,75), not the 2010 row (2,5). The state with no row shows "-". The amounts are written
    ''' with a decimal comma, as the database stores them.
    ''' </summary>
    <Fact>
    Public Sub IlFrancobolloDelQuizMostraLUltimaQuotazioneDiOgniStato()
        Dbl.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,StatoUso,Quotazione,Data,Cancellazione) values (5,'Nuovo con gomma integra','2,5',#01/02/2010#,0)")
        Dbl.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,StatoUso,Quotazione,Data,Cancellazione) values (5,'Nuovo con gomma integra','4,75',#01/03/2012#,0)")
        Dbl.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,StatoUso,Quotazione,Data,Cancellazione) values (5,'Usato','1',#01/03/2012#,0)")

        ' The card id 5 passed here is what ties this stamp to the quotations inserted above.
        Dim f As New GarraTix.Francobollo("Pic1", 5, Nothing, 20, 30, "1960", "Titolo", "", "Italia", "", "", 0.5, "€", "", 0)

        ' Expected values go through Format "c2", so they follow the current culture's currency
        ' format, as the stamp's own text does.
        Assert.Equal(Format(4.75, "c2"), f.QuotazioneNuovo)
        Assert.Equal("-", f.QuotazioneNuovoLinguellato)
        Assert.Equal(Format(1, "c2"), f.QuotazioneUsato)
    End Sub

    ''' <summary>
    ''' Five cards go in, but three are expected back in title order. The card of another user and
    ''' the unshared one (Condividi 0; -1 is true) are left out. The send state depends on the
    ''' dates: no UltimoInvio gives "Mai inviata" with an empty web id. UltimoInvio after
    ''' UltimaModifica counts as accepted. A change after the last send counts as pending.
    ''' </summary>
    <Fact>
    Public Sub LEsitoDelleSchedeCondiviseDistingueInviateInAttesaEMaiInviate()
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Condividi,Utente,UltimaModifica,Cancellazione) values ('Mai',-1,'Mario',now(),0)")
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Condividi,Utente,UltimaModifica,UltimoInvio,IdIntestazioneWeb,Cancellazione) values ('Inviata',-1,'Mario',#01/01/2020#,#02/01/2020#,77,0)")
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Condividi,Utente,UltimaModifica,UltimoInvio,IdIntestazioneWeb,Cancellazione) values ('Modificata',-1,'Mario',#03/01/2020#,#02/01/2020#,78,0)")
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Condividi,Utente,UltimaModifica,Cancellazione) values ('Di Luigi',-1,'Luigi',now(),0)")
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Condividi,Utente,UltimaModifica,Cancellazione) values ('Privata',0,'Mario',now(),0)")
        Dim main As GarraTix.FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()

        ' The menu click opens the default FrmEsitoSchedeCondivise instance, and DoEvents lets it
        ' fill before its list is read.
        main.MnuEsitoSchedeCondivise.PerformClick()
        Application.DoEvents()

        ' Sub-item 4 holds the state text and sub-item 6 holds the web id, as the expected strings
        ' show.
        Dim esiti = GarraTix.My.MyProject.Forms.FrmEsitoSchedeCondivise.LstSchede.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ": " & i.SubItems(4).Text & " " & i.SubItems(6).Text)
        Assert.Equal({"Inviata: Accettata dal server 77", "Mai: Mai inviata ", "Modificata: Modificata dopo l'ultimo invio, in attesa 78"}, esiti.ToArray)
        ' Closing the result window and hiding FrmMain leaves the shared default forms ready for
        ' the next test in the collection.
        GarraTix.My.MyProject.Forms.FrmEsitoSchedeCondivise.Close()
        main.Hide()
    End Sub

    ''' <summary>
    ''' The test takes another account's name in lower case ("luigi"), which the server refuses as
    ''' used by another user, so the check ignores case. A second name is then accepted. It must
    ''' land in three places: the Voci table, the DtVoci cache and Dbl.CondivisioneUtente.
    ''' </summary>
    <Fact>
    Public Sub IlNomeSceltoPerLaCondivisioneERegistratoSulServerENelDatabase()
        WebServiceTests.Collega("CK-NOME")
        ' Clearing Ak before the WS.P006 call registers the second account with its own name on
        ' the server.
        GarraTix.Mod1.Ak = ""
        GarraTix.Mod1.WS.P006(GarraTix.Mod1.PwdWs, "CK-ALTRO", "", "Luigi", "")
        Dim main As GarraTix.FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        Dim esito As String = ""

        ' The settings window opens modally from the menu click, so Dialoghi drives it. The first
        ' save captures the refusal text, and the second save uses a free name.
        Using Dialoghi(Sub(f As Form)
                           Dim scelta As GarraTix.FrmCondivisioneImpostazioni = f
                           scelta.TxtNome.Text = "luigi"
                           scelta.BtnSalva.PerformClick()
                           esito = scelta.LblEsito.Text
                           scelta.TxtNome.Text = "Filatelico"
                           scelta.BtnSalva.PerformClick()
                           ' The window is closed here only if the successful save has not closed
                           ' it already.
                           If scelta.Visible Then scelta.Close()
                       End Sub)
            main.MnuCondivisioneImpostazioni.PerformClick()
        End Using

        Assert.Equal("Il nome ""luigi"" è già usato da un altro utente.", esito)
        Assert.Equal("Filatelico", Dbl.ExecuteCmd("Select Voce from Voci where Tipo = 'CondivisioneUtente'", True))
        Assert.Equal("Filatelico", Dbl.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce"))
        Assert.Equal("Filatelico", Dbl.CondivisioneUtente)
        main.Hide()
    End Sub

    ''' <summary>
    ''' Level index 1 is titled "2° Livello". The points add to 240 + 0 = 240. The times add to
    ''' 12400 + 65000 = 77400, shown as 00:01:17, so they are read as milliseconds with the fraction
    ''' dropped. The GL1 row in DtVoci supplies the highscore, shown as 1.234 with a thousands
    ''' separator.
    ''' </summary>
    <Fact>
    Public Sub IlRiepilogoDelQuizSommaPuntiETempiDelleSerie()
        Dbl.DtVoci.Rows.Add("GL1", 1234, "-")
        Dim f As New GarraTix.FrmRiepilogo(New List(Of GarraTix.Punteggio) From {New GarraTix.Punteggio(240, 12400), New GarraTix.Punteggio(0, 65000)}, 1)

        Assert.Equal("Riepilogo 2° Livello", f.LblTitolo.Text)
        Assert.Equal("Totale: 240 punti in 00:01:17", f.LblTotale.Text)
        Assert.Equal("Highscore del livello: 1.234", f.LblHighscore.Text)
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Checking a node checks its whole subtree, and each parent follows its children. With Regno
    ''' under Italia, checking Italia checks Regno and leaves Tutto indeterminate while Vaticano is
    ''' unchecked. Checking Vaticano then makes Tutto checked. Clicking Tutto unchecks everything
    ''' down to Regno.
    ''' </summary>
    <Fact>
    Public Sub NellAlberoDellaSincronizzazioneIlPadreSegueIFigli()
        Dim immagini As New ImageList
        ' Four blank images so the tree has an image for each index it may use.
        For i As Integer = 0 To 3 : immagini.Images.Add(New Bitmap(16, 16)) : Next
        Dim f As New Form
        Dim tv As New GarraTix.TriStateTreeView(immagini) With {.Dock = DockStyle.Fill}
        f.Controls.Add(tv)
        Dim tutto As TreeNode = tv.AddTreeNode(tv.Nodes, "Tutto", 0, GarraTix.CheckBoxState.Unchecked)
        Dim italia As TreeNode = tv.AddTreeNode(tutto.Nodes, "Italia", 0, GarraTix.CheckBoxState.Unchecked)
        Dim regno As TreeNode = tv.AddTreeNode(italia.Nodes, "Regno", 0, GarraTix.CheckBoxState.Unchecked)
        Dim vaticano As TreeNode = tv.AddTreeNode(tutto.Nodes, "Vaticano", 0, GarraTix.CheckBoxState.Unchecked)
        ' Expanding and showing the form, then DoEvents, gives every node real bounds for the
        ' clicks below.
        tutto.ExpandAll()
        f.Show()
        Application.DoEvents()
        ' The click goes through the protected OnMouseDown at 8 px left of the node's text. That
        ' point falls on the state image drawn before the label.
        Dim clic = Sub(n As TreeNode) GetType(GarraTix.TriStateTreeView).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tv, New Object() {New MouseEventArgs(MouseButtons.Left, 1, n.Bounds.Left - 8, n.Bounds.Top + 5, 0)})

        clic(italia)
        Assert.Equal(GarraTix.CheckBoxState.Checked, tv.GetTreeNodeState(regno))
        Assert.Equal(GarraTix.CheckBoxState.Indeterminate, tv.GetTreeNodeState(tutto))
        clic(vaticano)
        Assert.Equal(GarraTix.CheckBoxState.Checked, tv.GetTreeNodeState(tutto))
        clic(tutto)
        Assert.Equal(GarraTix.CheckBoxState.Unchecked, tv.GetTreeNodeState(regno))
        f.Close()
    End Sub
End Class
