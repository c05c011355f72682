' Runs a stamp-ordering quiz on a FrmQuiz form: each series draws four stamps with distinct
' emission years from the database, and the player clicks the four pictures in the order of the
' sorted solution. The constructor wires the picture events and reads the full year range.
' GeneraQuiz builds a series on a worker thread while the UI thread pumps messages until _isReady
' turns true, then shows the pictures one by one with a timer. img_Click checks each full attempt
' and spends a life on each error; on a win or a final loss it starts the answer-reveal timer and
' calls FineQuiz, which records the score and either offers the next series or ends the game
' through RegistraClassifica.
Imports ImgCompare2
Public Class quizOrdinaData
    ''' <summary>
    ''' Ticks every 750 ms once a series is decided, revealing one answer per tick; FineQuiz waits
    ''' on _rispIndex before stopping it.
    ''' </summary>
    Private _tmRisposte As Timer = New Timer
    Private _milliSecondi As Integer = 120000
    ''' <summary>
    ''' The four stamps of the current series. After GeneraQuizTh sorts them, list position is the
    ''' correct click position.
    ''' </summary>
    Private _soluzione As New List(Of Francobollo)
    ''' <summary>
    ''' Control names clicked so far in the current attempt, in click order; compared index by index
    ''' with _soluzione when it reaches four.
    ''' </summary>
    Private _tentativo As New List(Of String)
    ''' <summary>
    ''' Failed attempts in the current series. It is reset by GeneraQuizTh and drives both the life
    ''' icons and the score divisor in FineQuiz.
    ''' </summary>
    Private _numTentativiFatti As Byte
    Public Event TempoScaduto(ByVal Punteggio As Short)
    Private _fQuiz As FrmQuiz
    Private _sql As String
    Private _generator As Random = New Random
    Private _randomValue As Short
    Private _dtID As New DataTable("DtID")
    Private _dtDati As DataTable
    Private _rowDati As DataRow
    Private _maxRighe As Integer
    ''' <summary>
    ''' One-based rank of the next answer tmRisposte_tick reveals; FineQuiz waits until it passes 4,
    ''' then resets it to 1.
    ''' </summary>
    Private _rispIndex As Byte = 1
    Private _controlIndex As String
    Private _startTime As Date
    ''' <summary>
    ''' One Punteggio per finished series, passed to the summary form and summed for the time sent
    ''' in RegistraClassifica.
    ''' </summary>
    Private _punteggi As New List(Of Punteggio)
    Private _serieTotali As Short = 10
    ''' <summary>
    ''' One-based number of the current series; it becomes greater than _serieTotali only after the
    ''' last series ends.
    ''' </summary>
    Private _serieFatte As Short = 1
    Private _livello As Byte
    Private _numTentativi As Byte
    Private _sqlConteggio As String = "Select count(Intestazioni.ID) from Intestazioni inner join ArchivioBasiFoto as ABF on " & _
        "ABF.IdIntestazione = Intestazioni.ID where Intestazioni.Cancellazione <> -1 and ABF.Principale = -1 and ABF.Cancellazione <> -1 and Intestazioni.Base between 1 and 60 " & _
        "@FA and Intestazioni.Altezza between 1 and 60  and Intestazioni.EmissioneAnno between @Anno1 and @Anno2 " & _
        " and (Intestazioni.Tipologia = '' or Intestazioni.Tipologia is null) and Intestazioni.Utente = 'Unificato'"
    Private _sqlAnnoMin As String = "Select min(Intestazioni.EmissioneAnno) from Intestazioni inner join ArchivioBasiFoto as ABF on ABF.IdIntestazione = Intestazioni.ID where Intestazioni.Cancellazione <> -1 and ABF.Principale = -1 and ABF.Cancellazione <> -1 and " & _
        "Intestazioni.Base between 1 and 60 and Intestazioni.Altezza between 1 and " & _
        "60  and (Intestazioni.Tipologia = '' or Intestazioni.Tipologia is null) and Intestazioni.Utente = 'Unificato'"
    Private _sqlAnnoMax As String = "Select max(Intestazioni.EmissioneAnno) from Intestazioni inner join ArchivioBasiFoto as ABF on ABF.IdIntestazione = Intestazioni.ID where Intestazioni.Cancellazione <> -1 and ABF.Principale = -1 and ABF.Cancellazione <> -1 and " & _
    "Intestazioni.Base between 1 and 60 and Intestazioni.Altezza between 1 and " & _
        "60  and (Intestazioni.Tipologia = '' or Intestazioni.Tipologia is null) and Intestazioni.Utente = 'Unificato'"
    Private _anno1 As Short
    Private _anno2 As Short
    Private _annoMinInizio As Short
    Private _annoMaxInizio As Short
    Private _annoMin As Short
    Private _annoMax As Short
    ''' <summary>
    ''' X holds the drawn ID and Y its emission year. Every drawn row is added, including those
    ''' later skipped for a missing image file, so their years are also excluded from further draws.
    ''' </summary>
    Private _Schiera As New List(Of Point)
    ''' <summary>
    ''' Width of the year window around the first stamp of a series, set per level in the
    ''' constructor.
    ''' </summary>
    Private _delta As Short
    ''' <summary>
    ''' False while a series is being built or after it is decided. GeneraQuiz spins on it, and
    ''' img_Click ignores clicks while it is false.
    ''' </summary>
    Private _isReady As Boolean
    Private _tmComparsaSerie As Timer = New Timer
    Private _comparsaSerieIndex As Byte = 1
    Public Sub New(ByRef fQuiz As FrmQuiz, ByVal livello As Byte)

        _fQuiz = fQuiz
        _livello = livello
        ' Gives 5, 4, 3 or 2 for levels 0 to 3. One less than this is the number of lives;
        ' InitControlli and img_Click both use that offset.
        _numTentativi = 5 - _livello

        ' Only levels 0 to 3 set a window. Any other level leaves _delta at zero, which would
        ' collapse the window to the first stamp's year.
        Select Case _livello
            Case 0
                _delta = 500
            Case 1
                _delta = 20
            Case 2
                _delta = 10
            Case 3
                _delta = 4
        End Select

        If _livello <> 3 Then
            _fQuiz.LblTitolo2.Text = "In questo livello hai " & (_numTentativi - 1).ToString & " tentativi per ogni serie " & _
                "e l'intervallo massimo degli anni è di " & _delta.ToString & "."
        Else
            _fQuiz.LblFase.Visible = False
            ' Level 3 has effectively no series limit; EndGame ends it at the first error instead.
            _serieTotali = 9000
            _fQuiz.LblTitolo2.Text = "Questo è il livello estremo, fai attenzione perchè al primo errore sei fuori!"

        End If

        ' Level 0's 500-year window is wide enough that the year range label is not shown.
        _fQuiz.LblIntervalloAnni.Visible = (_livello > 0)
        _tmRisposte.Interval = 750
        _tmComparsaSerie.Interval = 300

        AddHandler _tmRisposte.Tick, AddressOf Me.tmRisposte_tick
        AddHandler _tmComparsaSerie.Tick, AddressOf Me.tmComparsaSerie_tick

        AddHandler _fQuiz.Pic1.Click, AddressOf Me.img_Click
        AddHandler _fQuiz.Pic2.Click, AddressOf Me.img_Click
        AddHandler _fQuiz.Pic3.Click, AddressOf Me.img_Click
        AddHandler _fQuiz.Pic4.Click, AddressOf Me.img_Click

        AddHandler _fQuiz.Pic1.MouseEnter, AddressOf Me.img_mouseEnter
        AddHandler _fQuiz.Pic2.MouseEnter, AddressOf Me.img_mouseEnter
        AddHandler _fQuiz.Pic3.MouseEnter, AddressOf Me.img_mouseEnter
        AddHandler _fQuiz.Pic4.MouseEnter, AddressOf Me.img_mouseEnter

        AddHandler _fQuiz.Pic1.MouseLeave, AddressOf Me.img_mouseLeave
        AddHandler _fQuiz.Pic2.MouseLeave, AddressOf Me.img_mouseLeave
        AddHandler _fQuiz.Pic3.MouseLeave, AddressOf Me.img_mouseLeave
        AddHandler _fQuiz.Pic4.MouseLeave, AddressOf Me.img_mouseLeave

        AddHandler _fQuiz.PicNext.Click, AddressOf Me.ProssimaSerie

        ' Computed once. GeneraQuizTh restarts every series from this full range before narrowing
        ' it around the first stamp.
        _annoMinInizio = Dbl.ExecuteCmd(_sqlAnnoMin, True)
        _annoMaxInizio = Dbl.ExecuteCmd(_sqlAnnoMax, True)

    End Sub

    Public Sub GeneraQuiz()
        ' Building runs off the UI thread; the loop below keeps the form responsive by pumping
        ' messages until the worker sets _isReady.
        Dim thrGeneraQuiz As New System.Threading.Thread(AddressOf GeneraQuizTh)
        _fQuiz.PicProgress.Visible = True

        thrGeneraQuiz.Start()
        While Not _isReady
            Application.DoEvents()
        End While
        InitControlli()
        _fQuiz.PicProgress.Visible = False
        ' The pictures are hidden here so tmComparsaSerie_tick can show them one at a time, 300 ms
        ' apart.
        _fQuiz.Pic1.Visible = False
        _fQuiz.Pic2.Visible = False
        _fQuiz.Pic3.Visible = False
        _fQuiz.Pic4.Visible = False
        _tmComparsaSerie.Start()

    End Sub
    Private Sub GeneraQuizTh()
        Dim sql As String = ""
        Dim anno As String = ""
        Dim index As Byte = 0
        Dim schieraanni As String

        index = 0
        _annoMin = _annoMinInizio
        _annoMax = _annoMaxInizio
        _Schiera.Clear()
        ' Stops at four stamps or after eleven completed passes. A pass with an empty window jumps
        ' back before index is incremented, so it widens the range without using up a pass.
        Do While _soluzione.Count < 4 AndAlso index <= 10
            sql = _sqlConteggio
            sql = Replace(sql, "@Anno1", CStr(_annoMin))
            sql = Replace(sql, "@Anno2", CStr(_annoMax))
            sql = Replace(sql, "@FA", anno)

            _maxRighe = Dbl.ExecuteCmd(sql, True)

            ' No candidates: widen the window by one year on each side and retry. For example,
            ' 1950-1970 becomes 1949-1971.
            If _maxRighe = 0 Then
                _annoMin -= 1
                _annoMax += 1
                Continue Do
            End If

            ' Random.Next excludes its upper bound, so this gives 1 to _maxRighe - 1. When
            ' _maxRighe is 1, it still returns 1.
            _randomValue = CShort(_generator.Next(1, _maxRighe))

            ' The inner query takes the first _randomValue candidates by ascending ID. The outer
            ' query keeps those with a main photo and returns the highest ID, so the random rank
            ' picks one stamp near that position.
            _sql = "Select top 1 T1.ID, EmissioneAnno from (Select top " & _
                      _randomValue.ToString & " ID, EmissioneAnno from Intestazioni where Intestazioni.Cancellazione <> -1 and Intestazioni.Base between 1 and 60 and Intestazioni.Altezza between 1 and " & _
                      "60 and Intestazioni.EmissioneAnno between @Anno1 and @Anno2 @FA" & _
                      " and (Intestazioni.Tipologia = '' or Intestazioni.Tipologia is null) and Intestazioni.Utente = 'Unificato' order by ID asc) as T1 inner join ArchivioBasiFoto as ABF on ABF.IdIntestazione = T1.ID where ABF.Principale = -1 and ABF.Cancellazione <> -1 order by T1.ID desc"
            _sql = Replace(_sql, "@Anno1", CStr(_annoMin))
            _sql = Replace(_sql, "@Anno2", CStr(_annoMax))
            _sql = Replace(_sql, "@FA", anno)
            _dtDati = Dbl.ExecuteDa(_sql)
            _Schiera.Add(New Point(CInt(_dtDati.Rows(0)("ID")), CInt(_dtDati.Rows(0)("EmissioneAnno"))))

            ' The first stamp fixes the window for the rest of the series, e.g. year 1962 with
            ' _delta 20 gives 1952 to 1972. If its image file is missing, the count stays 0 and
            ' the next draw re-centres the window.
            If _soluzione.Count = 0 Then
                _annoMin = _dtDati.Rows(0)("EmissioneAnno") - _delta / 2
                _annoMax = _dtDati.Rows(0)("EmissioneAnno") + _delta / 2
            End If

            _sql = "Select Intestazioni.ID, Intestazioni.Titolo,Intestazioni.Descrizione,Intestazioni.EmissioneAnno,ABF.ID as IdArchivioBasiFoto,Intestazioni.Base,Intestazioni.Altezza, " & _
                "Intestazioni.Nazione, Intestazioni.Periodo, Intestazioni.PeriodoDettaglio, Intestazioni.Valore, Intestazioni.Valuta, Intestazioni.Serie, Intestazioni.Tiratura " & _
                "from Intestazioni inner join ArchivioBasiFoto as ABF on ABF.IdIntestazione = Intestazioni.ID where Intestazioni.ID = " & _
                 _dtDati.Rows(0)("ID").ToString
            _dtDati = Dbl.ExecuteDa(_sql)

            _rowDati = _dtDati.Rows(0)

            ' Only stamps whose 72-folder image exists join the solution; otherwise the pass is
            ' spent and only the year exclusion carries over.
            If IO.File.Exists(PercorsoBase & "Immagini\72\" & _rowDati("IdArchivioBasiFoto").ToString & ".jpg") Then
                ' Builds a NOT IN clause of every year drawn so far. This clause replaces @FA in
                ' the next queries, so the four stamps never share a year and the order has no
                ' ties.
                schieraanni = ""
                For Each P As Point In _Schiera
                    schieraanni &= P.Y.ToString & ","
                Next
                schieraanni = Microsoft.VisualBasic.Left(schieraanni, schieraanni.Length - 1)
                anno = " and EmissioneAnno not in (" & schieraanni & ")"
                ' The control name is assigned from the current count before sorting, so Pic1 to
                ' Pic4 follow draw order; Ridimensiona relies on this. The image is read from a
                ' copy of the file bytes.
                _soluzione.Add(New Francobollo("Pic" & (_soluzione.Count + 1).ToString, CInt(_rowDati("ID")), Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoBase & "Immagini\72\" & _rowDati("IdArchivioBasiFoto").ToString & ".jpg"))), _
                CInt(_rowDati("Base")), CInt(_rowDati("Altezza")), CStr(_rowDati("EmissioneAnno")), CStr(_rowDati("Titolo")), _rowDati("Descrizione").ToString, _rowDati("Nazione").ToString, _
                _rowDati("Periodo").ToString, _rowDati("PeriodoDettaglio").ToString, CDbl(_rowDati("Valore").ToString), _
                _rowDati("Valuta").ToString, _rowDati("Serie").ToString, IIf(_rowDati.IsNull("Tiratura"), 0, _rowDati("Tiratura"))))

            End If
            index += 1
        Loop


        ' Must run before the sort: Ridimensiona fills Pic1 to Pic4 in draw order, matching each
        ' stamp's control name.
        Ridimensiona()
        ' The sorted order is the answer img_Click checks and the order tmRisposte_tick reveals.
        _soluzione.Sort(AddressOf Francobollo.CompareByAnno)
        _numTentativiFatti = 0
        _isReady = True

    End Sub
    Private Sub InitControlli()
        _fQuiz.LblImg1.Text = "?"
        _fQuiz.LblImg2.Text = "?"
        _fQuiz.LblImg3.Text = "?"
        _fQuiz.LblImg4.Text = "?"

        _fQuiz.Pic1S.Image = Nothing
        _fQuiz.Pic2S.Image = Nothing
        _fQuiz.Pic3S.Image = Nothing
        _fQuiz.Pic4S.Image = Nothing

        _fQuiz.PnlMsg.Visible = False
        _fQuiz.PnlSound.Visible = True
        ' Shows one life icon fewer than _numTentativi, e.g. three icons at level 1 where
        ' _numTentativi is 4.
        _fQuiz.PicLife1.Visible = (_numTentativi >= 2)
        _fQuiz.PicLife2.Visible = (_numTentativi >= 3)
        _fQuiz.PicLife3.Visible = (_numTentativi >= 4)
        _fQuiz.PicLife4.Visible = (_numTentativi >= 5)

        _fQuiz.LblPic1.Tag = Nothing
        _fQuiz.LblPic2.Tag = Nothing
        _fQuiz.LblPic3.Tag = Nothing
        _fQuiz.LblPic4.Tag = Nothing
        _fQuiz.LblPic1.BackColor = Color.Transparent
        _fQuiz.LblPic2.BackColor = Color.Transparent
        _fQuiz.LblPic3.BackColor = Color.Transparent
        _fQuiz.LblPic4.BackColor = Color.Transparent
        _fQuiz.PnlSchedaInfo.Visible = False

        _fQuiz.LblFase.Text = _serieFatte.ToString & "/" & _serieTotali.ToString
        ' Uses the first and last stamps of the sorted solution as the range shown to the player,
        ' so four stamps must have been found.
        _fQuiz.LblIntervalloAnni.Text = _soluzione(0).Anno.ToString & " - " & _soluzione(3).Anno.ToString

        ' Start of the timed period; FineQuiz measures elapsed milliseconds from here.
        _startTime = Now

    End Sub
    Private Sub Ridimensiona()
        Dim b As Bitmap
        Dim W As Integer
        Dim H As Integer
        Dim index As Byte = 1

        ' The target width is taken from Pic1 only, so all four pictures share one scale.
        W = _fQuiz.Pic1.Width

        ' H ends as the largest width or height among the four stamps, starting from 0.
        For Each f As Francobollo In _soluzione
            H = IIf(H > f.Base, H, f.Base)
            H = IIf(H > f.Altezza, H, f.Altezza)

        Next

        For Each f As Francobollo In _soluzione
            ' Scales by W/H so the largest dimension in the set fills W, keeping true relative
            ' sizes. With W 100, a 40x30 stamp and a 25x50 stamp give H 50 and bitmaps of 80x60
            ' and 50x100.
            b = New Bitmap(CInt(f.Base * W / H), CInt(f.Altezza * W / H))

            Using g As Graphics = Graphics.FromImage(b)
                ' Fills the bitmap with white before stretching the stamp image over its full
                ' bounds.
                g.Clear(Color.White)
                g.DrawImage(f.Img, b.GetBounds(GraphicsUnit.Pixel))
            End Using
            With CType(_fQuiz.Controls.Find("Pic" & index.ToString, True)(0), PictureBox)
                .Image = b
                ' The Tag carries the stamp to img_mouseEnter, which shows details only when a Tag
                ' is set.
                .Tag = f
            End With
            index += 1
        Next

    End Sub
    Private Sub tmRisposte_tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The timer can still tick after the form is closed; this avoids touching its controls.
        If _fQuiz.IsDisposed Then Exit Sub

        My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\QuizGame\sound\ris.wav")

        ' Maps the answer at rank _rispIndex back to its picture number, e.g. "Pic3" to "3", to
        ' label that picture with its year and its rank badge.
        _controlIndex = Replace(_soluzione(_rispIndex - 1).IdControllo, "Pic", "")
        _fQuiz.Controls("LblImg" & _controlIndex).Text = _soluzione(_rispIndex - 1).Anno
        CType(_fQuiz.Controls("Pic" & _controlIndex & "S"), PictureBox).Image = getImgByNumber(_rispIndex, True)
        _rispIndex += 1

    End Sub
    Private Sub tmComparsaSerie_tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\QuizGame\sound\mostra.wav")
        _fQuiz.Controls.Find("Pic" & _comparsaSerieIndex.ToString, True)(0).Visible = True
        _comparsaSerieIndex += 1
        ' After the fourth picture the timer stops and the index resets for the next series.
        If _comparsaSerieIndex > 4 Then
            _tmComparsaSerie.Stop()
            _comparsaSerieIndex = 1
        End If
    End Sub
    Public Sub img_Click(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' Ignores clicks while not ready and repeat clicks on a picture already chosen in this
        ' attempt. sender is late-bound, so any control with a Name works.
        If _isReady AndAlso Not _tentativo.Contains(sender.name) Then
            _tentativo.Add(sender.name)
            ' The badge shows the click position, 1 to 4, on the small picture next to the clicked
            ' one.
            CType(_fQuiz.Controls.Find(sender.name + "S", True)(0), PictureBox).Image = getImgByNumber(_tentativo.Count())
            _fQuiz.Controls.Find("Lbl" + sender.name, True)(0).Tag = Color.Gray
            _fQuiz.Controls.Find("Lbl" + sender.name, True)(0).BackColor = Color.Gray

            ' Only a complete attempt of four clicks is judged; checking stops at the first
            ' position that differs.
            If _tentativo.Count = _soluzione.Count Then
                For i As Short = 0 To _soluzione.Count - 1
                    If _tentativo(i) <> _soluzione(i).IdControllo Then

                        My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\QuizGame\sound\error.wav")


                        _tentativo.Clear()
                        _numTentativiFatti += 1
                        ' Hides the highest visible life icon. At level 1 (_numTentativi 4) the
                        ' first error hides PicLife3, the second PicLife2 and the third PicLife1.
                        _fQuiz.Controls("PicLife" & (_numTentativi - _numTentativiFatti).ToString).Visible = False


                        ' Lives left are _numTentativi - _numTentativiFatti - 1. At level 1 the
                        ' first error leaves 2 and shows "Sbagliato!", the second leaves 1 and
                        ' warns of the last try, and the third leaves 0 and ends the series. At
                        ' level 3 the first error leaves 0.
                        If (_numTentativi - _numTentativiFatti) - 1 > 1 Then
                            VisualizzaEsito(My.Resources.imgError, "Sbagliato!", 1500)
                        ElseIf (_numTentativi - _numTentativiFatti) - 1 = 1 Then
                            VisualizzaEsito(My.Resources.imgError, "Sbagliato, ultimo tentativo!", 1500)
                        Else
                            ' Blocks further clicks before the reveal starts; FineQuiz then waits
                            ' for the four answers to be shown.
                            _isReady = False
                            _fQuiz.Controls("PicWin" & _serieFatte.ToString).Visible = True
                            CType(_fQuiz.Controls("PicWin" & _serieFatte.ToString), PictureBox).Image = My.Resources.lose
                            _tmRisposte.Start()
                            VisualizzaEsito(My.Resources.imgError, "Sbagliato!", 1500)
                            FineQuiz(0)

                            Exit Sub
                        End If
                        ' Retry: clears badges and label highlights so the next attempt starts
                        ' clean, keeping the series and lives used.
                        _fQuiz.Pic1S.Image = Nothing
                        _fQuiz.Pic2S.Image = Nothing
                        _fQuiz.Pic3S.Image = Nothing
                        _fQuiz.Pic4S.Image = Nothing
                        _fQuiz.LblPic1.BackColor = Color.Transparent
                        _fQuiz.LblPic2.BackColor = Color.Transparent
                        _fQuiz.LblPic3.BackColor = Color.Transparent
                        _fQuiz.LblPic4.BackColor = Color.Transparent
                        _fQuiz.LblPic1.Tag = Nothing
                        _fQuiz.LblPic2.Tag = Nothing
                        _fQuiz.LblPic3.Tag = Nothing
                        _fQuiz.LblPic4.Tag = Nothing
                        Exit Sub
                    End If
                Next
                ' Every position matched: a win. FineQuiz(1) scores it by the number of failed
                ' attempts.
                _isReady = False
                _fQuiz.Controls("PicWin" & _serieFatte.ToString).Visible = True
                CType(_fQuiz.Controls("PicWin" & _serieFatte.ToString), PictureBox).Image = My.Resources.winner2
                My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\QuizGame\sound\win.wav")
                _tmRisposte.Start()
                FineQuiz(1)

            End If
        End If
    End Sub
    Public Sub img_mouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag is set only by Ridimensiona, so the detail card appears only over pictures holding a
        ' stamp. Members are read late-bound.
        If sender.tag IsNot Nothing Then
            _fQuiz.PnlSound.Visible = False
            _fQuiz.PnlSchedaInfo.Visible = True
            _fQuiz.PicBandiera.Image = sender.tag.Bandiera

            ' Appends Periodo and PeriodoDettaglio only when not empty, each after " - ", e.g. a
            ' country name then " - " and a period when the detail is empty.
            _fQuiz.LblNazione.Text = sender.tag.Nazione + IIf(sender.tag.Periodo <> "", " - " + sender.tag.Periodo, "") + _
                IIf(sender.tag.PeriodoDettaglio <> "", " - " + sender.tag.PeriodoDettaglio, "")
            _fQuiz.LblValoreFacciale.Text = sender.tag.ValoreFacciale.ToString + " " + sender.tag.Valuta
            _fQuiz.LblImgTitolo.Text = sender.tag.Titolo
            _fQuiz.LblDescrizione.Text = sender.tag.Descrizione
            _fQuiz.LblSerie.Text = "Serie: " + sender.tag.Serie
            _fQuiz.LblTiratura.Text = "Tiratura: " + sender.tag.Tiratura
            _fQuiz.LblQuotazioneNuovo.Text = sender.tag.QuotazioneNuovo
            _fQuiz.LblQuotazioneNuovoLinguellato.Text = sender.tag.QuotazioneNuovoLinguellato
            _fQuiz.LblQuotazioneUsato.Text = sender.tag.QuotazioneUsato

            _fQuiz.PicImgGrandeSfondo.Image = sender.tag.Img


        End If

    End Sub
    Public Sub img_mouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        _fQuiz.PnlSchedaInfo.Visible = False
        _fQuiz.PnlSound.Visible = True

    End Sub
    ''' <summary>
    ''' Returns the rank badge for 1 to 4; Version2 picks the B variant used when revealing answers.
    ''' Other numbers return Nothing.
    ''' </summary>
    Private Function getImgByNumber(ByVal Number As Short, Optional ByVal Version2 As Boolean = False) As Image

        Select Case Number
            Case 1
                If Version2 Then
                    Return My.Resources.n1B
                End If
                Return My.Resources.n1
            Case 2
                If Version2 Then
                    Return My.Resources.n2B
                End If
                Return My.Resources.n2
            Case 3
                If Version2 Then
                    Return My.Resources.n3B
                End If
                Return My.Resources.n3
            Case 4
                If Version2 Then
                    Return My.Resources.n4B
                End If
                Return My.Resources.n4
            Case Else
                Return Nothing
        End Select

    End Function
    Private Sub FineQuiz(ByVal Moltiplicatore As Byte)

        _fQuiz.PnlSchedaInfo.Visible = False
        _fQuiz.PnlMsg.Visible = False
        _fQuiz.PnlSound.Visible = True

        ' Points are 240 divided by attempts used, times 0 for a loss or 1 for a win. A first-try
        ' win gives 240, and a win after one error gives 120. Time is ticks difference / 10000,
        ' since one millisecond is 10,000 ticks.
        _punteggi.Add(New Punteggio(CShort(Moltiplicatore * (240 / (_numTentativiFatti + 1))), (Now.Ticks - _startTime.Ticks) / 10000))
        ' Keeps the UI responsive until tmRisposte_tick has revealed all four answers, which
        ' leaves _rispIndex at 5.
        Do While _rispIndex <= 4
            Application.DoEvents()
        Loop
        _tmRisposte.Stop()
        Application.DoEvents()
        ' Holds the revealed solution on screen for two seconds before clearing it.
        System.Threading.Thread.Sleep(2000)
        Application.DoEvents()
        _soluzione.Clear()
        _tentativo.Clear()
        ' Must happen before EndGame is read, so finishing series 10 of 10 makes _serieFatte 11
        ' and ends the game.
        _serieFatte += 1
        _rispIndex = 1

        ' Sends the points of the series just finished, the last entry added above.
        RaiseEvent TempoScaduto(_punteggi(_punteggi.Count - 1).Punti)

        If Not EndGame Then
            _fQuiz.PicNext.Visible = True
        Else

            ' Last series, or level 3 after an error: saves the record and opens the summary.
            RegistraClassifica()


        End If
    End Sub
    Public Sub ProssimaSerie(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Hides the button so the next series cannot be started twice while it is being built.
        _fQuiz.PicNext.Visible = False
        GeneraQuiz()
    End Sub
    Private Sub VisualizzaEsito(ByVal Img As Image, ByVal Testo As String, ByVal Pausa As Short)
        _fQuiz.PnlSchedaInfo.Visible = False
        _fQuiz.PnlSound.Visible = True
        _fQuiz.PicRis.Image = Img
        _fQuiz.LblRis.Text = Testo
        _fQuiz.PnlMsg.Visible = True
        ' DoEvents paints the panel before Sleep blocks the UI thread for Pausa milliseconds; the
        ' second DoEvents paints it hidden.
        Application.DoEvents()
        System.Threading.Thread.Sleep(Pausa)
        _fQuiz.PnlMsg.Visible = False
        Application.DoEvents()

    End Sub
    Public Sub RegistraClassifica()

        ' Only a positive total in LblPunti.Tag is stored or sent; zero at level 3 gets an
        ' encouragement message instead.
        If _fQuiz.LblPunti.Tag > 0 Then

            ' Keeps one local best score per level under Tipo "GL" plus the level, adding it to
            ' the cached table and the Voci table.
            If Dbl.DtVoci.Select("Tipo = 'GL" & _livello.ToString & "'").Length = 0 Then
                Dbl.DtVoci.Rows.Add("GL" & _livello.ToString, _fQuiz.LblPunti.Tag, "-")
                Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,Sottovoce) values ('GL" & _livello.ToString & "','" & Format(_fQuiz.LblPunti.Tag, "n0") & "','-')", False)
            Else
                ' The stored value was formatted with "n0", so its "." group separators are
                ' removed before comparing, e.g. "12.345" becomes 12345. A higher score updates
                ' both the cache and the database.
                If _fQuiz.LblPunti.Tag > CInt(Replace(Dbl.DtVoci.Select("Tipo = 'GL" & _livello.ToString & "'")(0)("Voce"), ".", "")) Then
                    Dbl.DtVoci.Select("Tipo = 'GL" & _livello.ToString & "'")(0)("Voce") = _fQuiz.LblPunti.Tag
                    Dbl.ExecuteCmd("Update  Voci Set Voce = '" & Format(_fQuiz.LblPunti.Tag, "n0") & "' where Tipo = 'GL" & _livello.ToString & "'", False)
                End If
            End If


            _fQuiz.PnlSchedaInfo.Visible = False
            _fQuiz.PicRis.Image = Nothing
            _fQuiz.LblRis.Text = "Invio punteggio al server"

            _fQuiz.PnlMsg.Visible = True
            Application.DoEvents()

            Try
                Dim pOre As Long
                ' Sums the milliseconds of every series; the call below sends the total in
                ' seconds.
                For Each p As Punteggio In _punteggi
                    pOre += p.Millisecondi
                Next
                If WS.P011(PwdWs, Ck, _livello, _fQuiz.LblPunti.Tag, CLng(pOre / 1000)) Then
                    VisualizzaEsito(My.Resources.Check, "Punteggio registrato!", 1000)
                Else
                    VisualizzaEsito(My.Resources.messagebox_critical, "Errore!", 1000)
                End If

            Catch ex As Exception
                VisualizzaEsito(My.Resources.messagebox_critical, "Errore!", 1000)

            End Try
        Else
            If _livello = 3 Then
                MessageBox.Show("Sei ancora inesperto per giocare a questo livello." & vbCrLf & vbCrLf & "Allenati e torna quando sarai veramente pronto!", "Time Machine", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        ' The quiz form is closed before the summary dialog opens, so this object's handlers no
        ' longer receive form events.
        Dim clas As FrmRiepilogo = New FrmRiepilogo(_punteggi, _livello)
        _fQuiz.Close()
        clas.ShowDialog()
    End Sub
    Public ReadOnly Property EndGame()
        Get
            ' Ends after the last series, or at level 3 once no lives remain, which happens at the
            ' first error because _numTentativi is 2. Or evaluates both sides.
            Return (_serieFatte > _serieTotali Or (_livello = 3 AndAlso (_numTentativi - _numTentativiFatti) - 1 = 0))

        End Get
    End Property
    Public ReadOnly Property SerieFatte As Short
        Get
            Return _serieFatte
        End Get
    End Property
    Public ReadOnly Property SerieTotali As Short
        Get
            Return _serieTotali
        End Get
    End Property
    Public ReadOnly Property IsReady As Boolean
        Get
            Return _isReady
        End Get
    End Property

End Class
