Imports GarraTix
Imports GarraTix.Mod1

' The Time Machine quiz (FrmMain "Allenamento ▸ Time Machine…"): FrmIntro, FrmQuiz with
' quizOrdinaData and Game, FrmClassifica and FrmRiepilogo, on shared stamps with photos made here.
<Collection("Program")>
Public Class QuizTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from its own data folder, database and zeroed scores, so stamps inserted by
    ''' one test never enter another's draw. The "Program" collection keeps these test classes from
    ''' running in parallel on the shared Mod1 state.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the quiz and intro windows a failed test may have left open, so the next test's
        ' Single and modal-window checks see only its own windows. ToList takes a snapshot first,
        ' because closing a form changes Application.OpenForms while it is being enumerated.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is FrmQuiz OrElse TypeOf x Is FrmIntro).ToList
            f.Close()
        Next
    End Sub

    ''' <summary>A shared stamp with its main photo (Immagini\72 file) and, if given, its quotes.</summary>
    Private Shared Sub Francobollo(titolo As String, anno As Integer, Optional utente As String = "Unificato", Optional quotazioni As String = "")
        ' A stamp header with Utente "Unificato" by default. Its Serie carries the year in
        ' brackets ("Flora (1961)"), and the card is expected to show only "Serie: Flora ".
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Descrizione,Nazione,Periodo,EmissioneAnno,Valore,Valuta,Serie,Tiratura,Base,Altezza,Utente,Cancellazione) values (" &
                       Dbl.FixSql(titolo) & ",'Descrizione di " & titolo & "','Italia','Repubblica Italiana'," & anno & ",0.5,'€','Flora (" & anno & ")',1500000,30,40," & Dbl.FixSql(utente) & ",0)")
        ' The new header's ID is read back as the maximum ID. This holds because each test inserts
        ' rows one at a time into a database of its own.
        Dim id As Integer = Dbl.ExecuteCmd("Select max(ID) from Intestazioni", True)
        ' Principale -1 is Access's True, so this is the stamp's main photo. DpiW 72 sets it apart
        ' from the question-mark rows, which are found by DpiW = -1.
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,DpiH,DataAcquisizione,Utente,Cancellazione) values (" & id & ",-1,72,72,now()," & Dbl.FixSql(utente) & ",0)")
        ' A blank 60×80 JPEG named after the new ArchivioBasiFoto ID is enough for the quiz to
        ' show a picture. The backslashes in PercorsoImmagini72 become slashes so the path also
        ' works on Unix.
        Using bmp As New Bitmap(60, 80)
            bmp.Save(PercorsoImmagini72.Replace("\", "/") & CStr(Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)) & ".jpg", Imaging.ImageFormat.Jpeg)
        End Using
        ' Each ";" entry is "quote|StatoUso|date". For example, "3.2|Usato|1/20/2020" inserts
        ' Quotazione 3.2, StatoUso 'Usato' and the Access literal #1/20/2020#, which is month
        ' first. An empty string yields no entries because of RemoveEmptyEntries.
        For Each q In quotazioni.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim p = q.Split("|"c)
            Dbl.ExecuteCmd("Insert into IntestazioniQuotazioni (IdIntestazione,Quotazione,StatoUso,Data,Cancellazione) values (" & id & "," & p(0) & ",'" & p(1) & "',#" & p(2) & "#,0)")
        Next
    End Sub

    Private Shared Sub Clic(c As Control)
        ' A MouseEventArgs for a left click at 5,5 is passed, so a handler that reads e as mouse
        ' arguments finds a button and a position.
        Evento(c, "OnClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    Private Shared Sub Evento(c As Control, nome As String, e As EventArgs)
        ' The protected On… method is looked up on Control itself, where it is always declared.
        ' Invoking it dispatches virtually, so a form's override runs and the event is raised as
        ' if by the user.
        GetType(Control).GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>FrmMain's menu opens the intro; each action answers the next modal window, the intro first.</summary>
    Private Shared Sub Menu(ParamArray azioni() As Action(Of Form))
        ' The default instance from My.Forms, which is the same FrmMain for every test. Dialoghi
        ' must be running before PerformClick, because the intro opens modally and PerformClick
        ' returns only after it closes. The timer ticks inside that modal loop.
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        Using t = Programma.Dialoghi(azioni)
            main.MnuTimeMachine.PerformClick()
        End Using
    End Sub

    ''' <summary>Eight shared stamps of 1961 to 1968; the intro's level label starts the quiz, shown once its fourth stamp is.</summary>
    Private Shared Function Gioca(livello As Integer) As FrmQuiz
        ' The eight stamps are drawn from eight different years. Each gets three quotes, so the
        ' card's latest-quote logic has a choice to make (see the mouse-over test). livello is
        ' zero-based: Gioca(0) clicks PicLevel1.
        For a = 1961 To 1968
            Francobollo("Anno " & a, a, quotazioni:="10|Nuovo con gomma integra|1/20/2019;12.5|Nuovo con gomma integra|1/20/2021;3.2|Usato|1/20/2020")
        Next
        Menu(Sub(f) Clic(f.Controls.Find("PicLevel" & livello + 1, True)(0)))
        ' Single fails if the level click did not open exactly one quiz.
        Dim q = Application.OpenForms.OfType(Of FrmQuiz).Single
        Mostrata(q)
        Return q
    End Function

    ''' <summary>Waits until the series' fourth stamp has appeared.</summary>
    Private Shared Sub Mostrata(q As FrmQuiz)
        ' Pumps messages for up to ten seconds while the quiz brings its stamps in. On timeout it
        ' returns without failing, and the test's later asserts report the problem.
        Dim limite As Date = Now.AddSeconds(10)
        Do While Not q.Pic4.Visible AndAlso Now < limite : Application.DoEvents() : Loop
    End Sub

    Private Shared Function Pics(q As FrmQuiz) As PictureBox()
        Return {q.Pic1, q.Pic2, q.Pic3, q.Pic4}
    End Function

    ''' <summary>Clicks the four stamps by year, or with the first two swapped.</summary>
    Private Shared Sub Ordina(q As FrmQuiz, giusto As Boolean)
        ' Each picture's Tag holds the Francobollo drawn for it, so sorting by Anno gives the
        ' winning click order. With giusto False, Reverse(0, 2) swaps the two oldest stamps, for
        ' example clicking 1963 before 1961, and the rest stay in order.
        Dim p = Pics(q).OrderBy(Function(x) CType(x.Tag, GarraTix.Francobollo).Anno).ToList
        If Not giusto Then p.Reverse(0, 2)
        p.ForEach(Sub(x) Clic(x))
    End Sub

    <Fact>
    Public Sub LIntroMostraIlRecordDiOgniLivello()
        ' GLn rows in Voci hold the records per level: GL0 feeds the first level's label and GL2
        ' the third. The text "1.200" is shown exactly as stored.
        Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('GL0','1.200','-')")
        Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('GL2','480','-')")
        ' DtVoci is reloaded, because the intro reads records from this table and not from the
        ' database.
        Dbl.DtVoci = Dbl.GetVoci
        Dim testi As String() = Nothing
        Menu(Sub(f)
                 Dim i = CType(f, FrmIntro)
                 testi = {i.LblLevel1Hs.Text, i.LblLevel2Hs.Text, i.LblLevel3Hs.Text, i.LblLevel4Hs.Text}
                 f.Close()
             End Sub)
        ' Levels without a GL row read "non classificato".
        Assert.Equal({"Highscore 1.200", "non classificato", "Highscore 480", "non classificato"}, testi)
    End Sub

    <Fact>
    Public Sub UnLivelloPescaQuattroFrancobolliCondivisiDiAnniDiversi()
        ' A user's own stamps with photos, older and entered first, are never drawn.
        For a = 1941 To 1945
            ' Mario's own photographed stamps are inserted first and are older, yet only the four
            ' shared 1951–1954 stamps may appear.
            Francobollo("Mio " & a, a, "Mario")
        Next
        For a = 1951 To 1954
            Francobollo("Anno " & a, a)
        Next
        Menu(Sub(f) Clic(CType(f, FrmIntro).PicLevel2))
        Dim q = Application.OpenForms.OfType(Of FrmQuiz).Single
        ' Checked before Mostrata: the fourth stamp is not yet visible when the quiz window has
        ' just opened.
        Assert.False(q.Pic4.Visible)
        Mostrata(q)
        Assert.Equal({"Anno 1951", "Anno 1952", "Anno 1953", "Anno 1954"}, Pics(q).Select(Function(p) CType(p.Tag, GarraTix.Francobollo).Titolo).OrderBy(Function(t) t))
        Assert.Equal("2° Livello", q.LblTitolo.Text)
        ' The intro is closed, not only hidden: under Mono the main window and the quiz are enabled again.
        Assert.True(q.Enabled)
        ' The range runs from the oldest to the newest year drawn.
        Assert.Equal("1951 - 1954", q.LblIntervalloAnni.Text)
    End Sub

    <Fact>
    Public Sub IlPassaggioDelMouseMostraLaSchedaEUltimeQuotazioni()
        Dim q = Gioca(0)
        ' The card shows the Italian number format: 0.5 becomes "0,50 €" and 1500000 becomes
        ' "1.500.000".
        Evento(q.Pic2, "OnMouseEnter", EventArgs.Empty)
        Assert.True(q.PnlSchedaInfo.Visible)
        Assert.Equal("Anno " & CType(q.Pic2.Tag, GarraTix.Francobollo).Anno, q.LblImgTitolo.Text)
        Assert.Equal("Italia - Repubblica Italiana", q.LblNazione.Text)
        Assert.Equal("0,50 €", q.LblValoreFacciale.Text)
        Assert.Equal("Serie: Flora ", q.LblSerie.Text)
        Assert.Equal("Tiratura: 1.500.000", q.LblTiratura.Text)
        ' Of the two "Nuovo con gomma integra" quotes, the later one (12.5, dated 2021) wins over
        ' 10 (dated 2019). With no quote for the hinged state the label shows "-". The quote
        ' values are formatted in the running culture with "c2".
        Assert.Equal({Format(12.5, "c2"), "-", Format(3.2, "c2")}, {q.LblQuotazioneNuovo.Text, q.LblQuotazioneNuovoLinguellato.Text, q.LblQuotazioneUsato.Text})
        Evento(q.Pic2, "OnMouseLeave", EventArgs.Empty)
        Assert.False(q.PnlSchedaInfo.Visible)
    End Sub

    <Fact>
    Public Sub LOrdineGiustoVinceRivelaGliAnniEContaIPunti()
        Dim q = Gioca(0)
        Ordina(q, True)
        ' Once the series is won, the trophy and the Next button appear and each year is revealed
        ' under its picture. A first-time right order scores 240 on the first level.
        Assert.True(q.PicWin1.Visible)
        Assert.Equal(Pics(q).Select(Function(p) CType(p.Tag, GarraTix.Francobollo).Anno), {q.LblImg1.Text, q.LblImg2.Text, q.LblImg3.Text, q.LblImg4.Text})
        Assert.Equal("240 punti", q.LblPunti.Text)
        Assert.True(q.PicNext.Visible)
    End Sub

    <Fact>
    Public Sub LOrdineSbagliatoCostaUnaVitaEDimezzaIPunti()
        Dim q = Gioca(0)
        Ordina(q, False)
        ' A wrong order removes the fourth life icon and empties the first chosen slot, so the
        ' series can be ordered again. Getting it right after that scores half, 240 → 120.
        Assert.False(q.PicLife4.Visible)
        Assert.True(q.PicLife3.Visible)
        Assert.Null(q.Pic1S.Image)
        Ordina(q, True)
        Assert.Equal("120 punti", q.LblPunti.Text)
    End Sub

    <Fact>
    Public Sub LaSerieSuccessivaConIlPulsanteOLaBarra()
        Dim q = Gioca(0)
        Ordina(q, True)
        Clic(q.PicNext)
        ' LblFase counts series out of ten. The next series hides the years again ("?"), and the
        ' space bar advances the same way the PicNext click does.
        Assert.Equal("2/10", q.LblFase.Text)
        Assert.Equal("?", q.LblImg1.Text)
        Mostrata(q)
        Ordina(q, True)
        Evento(q, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Space))
        Assert.Equal("3/10", q.LblFase.Text)
        Assert.False(q.PicNext.Visible)
        Mostrata(q)
    End Sub

    <Fact>
    Public Sub DopoUnaSerieVintaIlClicAlCentroDiOgniFrancobolloLoRaggiunge()
        Dim q = Gioca(0)
        ' After a won series, the centre of each stamp must hit that stamp itself. GetChildAtPoint
        ' skips invisible controls, so a trophy placed over a stamp would be returned instead and
        ' fail the check.
        Ordina(q, True)
        Clic(q.PicNext)
        Mostrata(q)
        ' The trophy of the series won stays beside the stamps, not over them.
        Assert.Equal(Pics(q), Pics(q).Select(Function(p) q.GetChildAtPoint(New Point(p.Left + p.Width \ 2, p.Top + p.Height \ 2), GetChildAtPointSkip.Invisible)))
    End Sub

    <Fact>
    Public Sub LaTastieraSceglieEOrdinaIFrancobolli()
        Dim q = Gioca(0)
        ' Right with nothing highlighted highlights the first stamp and shows its card. Two Left
        ' presses then land on the third, wrapping past the first to the fourth. Space picks the
        ' highlighted stamp: its slot Pic3S gets the image and LblPic3.Tag records Gray.
        Evento(q, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Right))
        Assert.Equal(Color.LightGray, q.LblPic1.BackColor)
        Assert.Equal("Anno " & CType(q.Pic1.Tag, GarraTix.Francobollo).Anno, q.LblImgTitolo.Text)
        Evento(q, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Left))
        Evento(q, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Left))
        Assert.Equal(Color.LightGray, q.LblPic3.BackColor)
        Evento(q, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Space))
        Assert.NotNull(q.Pic3S.Image)
        Assert.Equal(Color.Gray, q.LblPic3.Tag)
    End Sub

    <Fact>
    Public Sub MutoEVolume()
        Dim q = Gioca(0)
        ' Clicking the speaker mutes, turning all three volume bars gray. Clicking the second bar
        ' sets the volume Tag to 1 and lights the first two bars.
        Clic(q.PicAudioOnOff)
        Assert.Equal({Color.Gray, Color.Gray, Color.Gray}, {q.LblVolume1.BackColor, q.LblVolume2.BackColor, q.LblVolume3.BackColor})
        Clic(q.LblVolume2)
        Assert.Equal(1, q.PicAudioOnOff.Tag)
        Assert.Equal({Color.OrangeRed, Color.OrangeRed, Color.Gray}, {q.LblVolume1.BackColor, q.LblVolume2.BackColor, q.LblVolume3.BackColor})
    End Sub

    <Fact>
    Public Sub AFinePartitaIlRecordVaInVociEAlServerEPoiIlRiepilogo()
        ' Collega and P006 prepare the web service for Mario, the user Avvia sets. At the end,
        ' P012 for level 3 must list the 240 points.
        WebServiceTests.Collega("CK-QUIZ")
        WS.P006(PwdWs, Ck, "AK", "Mario", "")
        ' Gioca(3) plays the fourth level. The first series is won for 240 points; the wrong order
        ' in the second ends the game, which scores 0 for that series.
        Dim q = Gioca(3)
        Ordina(q, True)
        Clic(q.PicNext)
        Mostrata(q)
        Dim righe As String() = Nothing, record As String = Nothing
        ' FrmRiepilogo opens modally from the final wrong click, so its handler must be queued
        ' before Ordina runs. Closing it leaves the quiz disposed.
        Using t = Programma.Dialoghi(Sub(f)
                                         Dim r = CType(f, FrmRiepilogo)
                                         righe = r.LstSerie.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray
                                         record = r.LblHighscore.Text
                                         f.Close()
                                     End Sub)
            Ordina(q, False)
        End Using
        Assert.True(q.IsDisposed)
        Assert.Equal({"1 240", "2 0"}, righe)
        Assert.Equal("Highscore del livello: 240", record)
        ' The level's record goes to Voci under GL3, the same Tipo scheme the intro reads.
        Assert.Equal("240", Dbl.ExecuteCmd("Select Voce from Voci where Tipo = 'GL3'", True))
        Assert.Contains("Punti=""240""", WS.P012(PwdWs, Ck, 3))
    End Sub

    <Fact>
    Public Sub IlLinkTop100ApreLaClassificaDelLivello()
        WebServiceTests.Collega("CK-TOP")
        WS.P006(PwdWs, Ck, "AK", "Giulia", "")
        ' The test expects this entry, sent with level argument 1, to appear under "2° Livello".
        WS.P011(PwdWs, Ck, 1, 960, 70)
        Dim livello As String = Nothing, nick As String() = Nothing
        Menu(Sub(f)
                 ' A second Dialoghi is nested inside the intro's action, because the ranking
                 ' opens modally from the intro's link while the outer queue is already spent. The
                 ' grid fills later, so the action waits up to twenty seconds for rows.
                 Using t = Programma.Dialoghi(Sub(c)
                                                  Dim g = CType(c, FrmClassifica).GrdClassifica
                                                  Dim limite As Date = Now.AddSeconds(20)
                                                  Do While g.Rows.Count = 0 AndAlso Now < limite : Application.DoEvents() : Loop
                                                  livello = CType(c, FrmClassifica).CmbLivelli.Text
                                                  nick = g.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(r) CStr(r.Cells("Nick").Value)).ToArray
                                                  c.Close()
                                              End Sub)
                     Clic(CType(f, FrmIntro).LblTop1002)
                 End Using
                 ' The intro is closed only after the ranking has closed, so Menu returns.
                 f.Close()
             End Sub)
        Assert.Equal("2° Livello", livello)
        Assert.Contains("Giulia", nick)
    End Sub
End Class
