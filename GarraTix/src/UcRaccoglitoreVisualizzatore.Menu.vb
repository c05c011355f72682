' Handles the viewer's menu and toolbar actions on the stamps selected in an album page: setting
' tags and titles, x-ray comparison, page background images, automatic layout and hover tracking.
' Most actions read the selection from _Avanzate.Selezionati, find each stamp's row in
' _dtRaccoglitoriPagine by IdArchivioBasiFotoRaccoglitore, change that row, write the change
' through Dbl and then redraw with DisegnaPagina at Bs.Position. The layout routines work in two
' passes: first they number stamps into strips by writing indices into the in-memory OffX/OffY,
' then they compute positions from those indices and send them to the database multiplied by PxMm.
' Hover detection starts a timer on mouse movement and runs the intersection check on its tick.
Imports System.IO
Imports GarraTix.EventiGestione
Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    'Spostamento multiplo


    Private Sub MnuTagImposta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTagImposta.Click
        ' The prompt is prefilled with MnuTag.Tag; cancelling InputBox returns an empty string, so
        ' the tag of every selected stamp is then set to empty rather than left unchanged.
        Dim TagNew As String = InputBox("Inserisci il tag", "Modifica tag", MnuTag.Tag)
        Dim RowTemp As DataRow
        For Each s In _Avanzate.Selezionati
            ' Each selected record must have a row in _dtRaccoglitoriPagine, and the first match
            ' is taken.
            RowTemp = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & s.IdArchivioBasiFotoRaccoglitore.ToString)(0)
            RowTemp("Tag") = TagNew
            ' The whole row is written back, one update per selected stamp, so the in-memory row
            ' and the database carry the same tag.
            Dbl.ArchivioBasiFotoRaccoglitoriUPD(RowTemp("IdRaccoglitore"), RowTemp("Pagina"), RowTemp("StatoUso"), RowTemp("Posseduto"), RowTemp("Tag"), RowTemp("IdArchivioBasiFotoRaccoglitore"))
        Next
    End Sub
    Private Sub MnuModificaTitolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuModificaTitolo.Click
        Dim IdSelezionati As String = ""
        Dim F As New FrmCambioTitolo
        Dim TitoloSingolo As String = ""
        Dim IntestazionePagina As Integer
        ' The dialog is prefilled only for a single selection; with several stamps it opens empty.
        If _Avanzate.Selezionati.Count = 1 Then 'Se è selezionato un francobollo ne prendo il titolo
            ' A null title in the database comes back as an empty string, which triggers the
            ' fallback to the page row's title.
            TitoloSingolo = Dbl.ExecuteCmd("Select iif(isnull(Titolo),'',Titolo) as Titolo from ArchivioBasiFotoRaccoglitori where ID = " & _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString, True)
            If TitoloSingolo = "" Then 'Se il titolo non era attribuito al francobollo prendo quello del titolo principale
                TitoloSingolo = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)("Titolo").ToString
            End If
            F.TxtTitolo.Text = TitoloSingolo
        End If

        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each s In _Avanzate.Selezionati
                IntestazionePagina = 0
                ' Ids pile up as "12,15,"; the trailing comma is trimmed once the loop ends.
                IdSelezionati += s.IdArchivioBasiFotoRaccoglitore.ToString & ","
                If _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & s.IdArchivioBasiFotoRaccoglitore.ToString)(0).IsNull("IdIntestazione") = False Then  'Lo faccio qui perchè dopo alla prima itera reimposto il dato nella riga
                    IntestazionePagina = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & s.IdArchivioBasiFotoRaccoglitore.ToString)(0)("IdIntestazione")
                End If
                ' An empty answer means restore: a stamp with a header gets the header's title
                ' from Intestazioni in memory, and every other stamp takes the empty answer.
                If F.Risp = "" AndAlso IntestazionePagina > 0 Then 'Se l'utente ha cliccato il tasto ripristina
                    _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & s.IdArchivioBasiFotoRaccoglitore.ToString)(0)("Titolo") = Dbl.ExecuteCmd("Select Titolo from Intestazioni where ID = " & IntestazionePagina.ToString, True)
                Else
                    _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & s.IdArchivioBasiFotoRaccoglitore.ToString)(0)("Titolo") = F.Risp
                End If
            Next
            ' Example: ids 12 and 15 give "12,15," and become "(12,15)" for the IN clause; at
            ' least one stamp must be selected, since an empty string would make the length
            ' argument -1.
            IdSelezionati = "(" & Strings.Left(IdSelezionati, IdSelezionati.Length - 1) & ")"
            ' The database always receives F.Risp, including the empty value on restore; an empty
            ' stored title is exactly what makes the single-stamp lookup above fall back to the
            ' page row's title.
            Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set Titolo = " & Dbl.FixSql(F.Risp) & " where ID in " & IdSelezionati)
            ' Saving the selection before the redraw and restoring it afterwards brackets
            ' DisegnaPagina, so the stamps just edited are selected again once the page is
            ' rebuilt.
            ConservaSelezione()
            DisegnaPagina(Bs.Position, , True)
            RipristinaSelezionatiOld()
        End If
    End Sub
    Private Sub MnuSelezionaTutto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSelezionaTutto.Click
        _Avanzate.SelezionaTutti()
    End Sub
    Private Sub MnuSelezionaSconosciuti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSelezionaSconosciuti.Click
        _Avanzate.SelezionaSconosciuti()
    End Sub
    Private Sub MnuCancellaSelezione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCancellaSelezione.Click
        _Avanzate.PulisciSelezione()
    End Sub

    Private Sub MnuXrayMisto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuXrayMisto.Click
        ' Both x-ray entries share one routine; the flag only reaches FrmXRayC as its Doppioni
        ' argument.
        Xray(False)
    End Sub
    Private Sub MnuXrayDoppioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuXrayDoppioni.Click
        Xray(True)
    End Sub

    Private Sub MnuCambiaSfondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSfondoApri.Click
        If Ofd.ShowDialog = DialogResult.OK Then
            Dim errore As Boolean
            Dim Estensione As String
            Dim Img As Image
            Try
                Img = Image.FromFile(Ofd.FileName)
                Estensione = ""
                ' Page -1 is the cover: the image is re-encoded as JPEG whatever its source
                ' format, stored in RowRaccoglitore("Copertina") and passed to SalvaFoto before
                ' the album is saved.
                If PaginaCorrente = -1 Then
                    Dim MS As New MemoryStream 'Carico la fotoOriginale
                    Img.Save(MS, Imaging.ImageFormat.Jpeg)
                    Me.RowRaccoglitore("Copertina") = MS.ToArray
                    EventiGestione.SalvaFoto(-1, PercorsoRaccoglitori, MS.ToArray, _idRaccoglitore, False, True, False)
                    Me.DisegnaPagina(0, , True, True)

                    EventiGestione.RaccoglitoreSalvataggio(_idRaccoglitore, False)
                Else
                    ' Inner pages accept only JPEG and PNG, because the file is copied byte for
                    ' byte and its extension must match its real format.
                    If Img.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Jpeg) Then Estensione = ".jpg"
                    If Img.RawFormat.Equals(System.Drawing.Imaging.ImageFormat.Png) Then Estensione = ".png"

                    'Controlli
                    If Estensione = "" Then
                        errore = True
                    Else
                        ' Both possible extensions are removed first, because page backgrounds are
                        ' later found by the pattern id_page.*, and a leftover file in the other
                        ' format would still match.
                        If File.Exists(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & ".jpg") Then File.Delete(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & ".jpg")
                        If File.Exists(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & ".png") Then File.Delete(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & ".png")

                        ' Example: album 7, page 3, a PNG source is copied to
                        ' \Grandi\Interno\7_3.png, overwriting any file already there.
                        File.Copy(Ofd.FileName, PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & Estensione, True)
                        DisegnaPagina(Bs.Position, , True)
                    End If

                End If


            Catch ex As Exception
                ' Any failure, such as an unreadable file or a copy error, ends in the same
                ' invalid-format message.
                errore = True

            End Try
            If errore Then MessageBox.Show("Il formato dell'immagine non è valido!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub MnuModificaImmagine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuModificaImmagine.Click
        ' Only the first file that matches is handed to the Windows "Open with" dialog through
        ' shell32; with no match the loop body never runs.
        Dim tmpFilenames() As String = System.IO.Directory.GetFiles(PercorsoRaccoglitori & "\Grandi\Interno\", _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & ".*")
        Dim i As Integer = 0
        While i < tmpFilenames.Length
            Dim tmpFilename As String = CType(tmpFilenames(i), String)
            System.Diagnostics.Process.Start("rundll32.exe", String.Format("shell32.dll,OpenAs_RunDLL {0}", tmpFilename))
            Exit While
        End While
    End Sub
    Private Sub MnuSfondoRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSfondoRimuovi.Click
        ' Errors during removal are swallowed, and the page is redrawn either way.
        Try
            If PaginaCorrente = -1 Then
                ' The cover keeps a large and a small JPEG copy, so both are removed before the
                ' album is saved.
                CancellaFoto(PercorsoRaccoglitori & "\Grandi\Copertina\" & _idRaccoglitore.ToString & ".jpg")
                CancellaFoto(PercorsoRaccoglitori & "\Piccole\Copertina\" & _idRaccoglitore.ToString & ".jpg")
                EventiGestione.RaccoglitoreSalvataggio(_idRaccoglitore, False)
            Else
                Dim tmpFilenames() As String = System.IO.Directory.GetFiles(PercorsoRaccoglitori & "\Grandi\Interno\", _idRaccoglitore.ToString & "_" & PaginaCorrente.ToString & ".*")
                For Each tmpFilename As String In tmpFilenames
                    System.IO.File.Delete(tmpFilename)
                Next
            End If
        Catch ex As Exception

        End Try
        DisegnaPagina(Bs.Position, , True)
    End Sub
    Private Sub Xray(ByVal Doppioni As Boolean)
        ' The returned table is the container for the rows appended below, whose values must
        ' follow its column order.
        Dim xray As DataTable = Dbl.GetArchivioBasiFotoByID(0)
        Dim RowTemp As DataRow
        For Each s In _Avanzate.Selezionati
            RowTemp = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & s.IdArchivioBasiFotoRaccoglitore.ToString)(0)
            ' The third column is always True, and IdIntestazione is read through Dbl.GetDato
            ' rather than directly.
            xray.Rows.Add(RowTemp("IdArchivioBasiFoto"), Dbl.GetDato(RowTemp, "IdIntestazione"), True, RowTemp("Base"), RowTemp("Altezza"), RowTemp("DpiW"), RowTemp("DpiH"), _
                          RowTemp("DataAcquisizione"), RowTemp("Rapporto"), RowTemp("Utente"), RowTemp("UltimaModifica"), RowTemp("Foto"))
        Next

        Dim F As New FrmXRayC(xray, Doppioni)
        F.ShowDialog()
        F.Dispose()
        ' The form is disposed once the modal dialog closes, and only then is the page redrawn.
        DisegnaPagina(Bs.Position, , , True)
    End Sub

    ''' <summary>
    ''' Lays out every stamp of one page: stamps are packed Quantità at a time into horizontal
    ''' strips, up to PaginaRighe strips; extra stamps stay in the last strip. Each strip is then
    ''' spread across the usable width and bottom-aligned on its strip line.
    ''' </summary>
    Private Sub DisponiPagina(ByVal PaginaNumero As Short, ByVal Quantità As Short, ByVal OrdinaPerAnno As Boolean)
        ' The control is disabled because the renumbering loop calls Application.DoEvents, and
        ' user input handled during those calls could otherwise reach the control mid-layout.
        Me.Enabled = False
        _Avanzate.SelezionaTutti()
        Allineamento(2, False) 'Allineo tutto in alto a sinistra in modo da poter sfruttare le dimensioni delle foto e non le misure del visualizzatore

        Dim MargineX, MargineLibero, Correzione, TotaleColValue As Integer
        Dim AltezzaRiga, LarghezzaColonna, AltezzaRigaCorrente As Integer
        Dim IndiceColonna, IndiceRiga As Short

        IndiceColonna = 1
        IndiceRiga = 0
        ' Example: Base 200 with margins 10 and 10 leaves 180 of usable width.
        LarghezzaColonna = RowRaccoglitore("Base") - RowRaccoglitore("margineLeft") - RowRaccoglitore("margineRight") 'Per comodità non considero troppo il parametro del margine bottom
        ' Example: Altezza 280, top and bottom margins 20, four strips give 60 per strip.
        AltezzaRiga = (RowRaccoglitore("Altezza") - RowRaccoglitore("margineTop") - RowRaccoglitore("margineBottom")) / RowRaccoglitore("PaginaRighe")
        Dim ValRight As Integer
        ' Stamps are taken either by year of issue or by their previous position, top to bottom
        ' and then left to right.
        For Each R As DataRow In _dtRaccoglitoriPagine.Select("Pagina =" & PaginaNumero.ToString, IIf(OrdinaPerAnno, "EmissioneAnno, Emissione, IdIntestazione", "OffY,OffX"))
            ' Here IndiceColonna counts strips and IndiceRiga counts the position inside a strip.
            IndiceRiga += 1
            If IndiceRiga > Quantità Then
                If IndiceColonna < RowRaccoglitore("PaginaRighe") Then
                    IndiceRiga = 1
                    IndiceColonna += 1
                End If
            End If
            R("OffX") = IndiceColonna
            R("OffY") = IndiceRiga
            Application.DoEvents()
        Next

        ' ValRight is the page's parity; odd pages are shifted right by one page width Base.
        Math.DivRem(PaginaNumero, 2, ValRight)

        ' The loop covers strips 1 to the last strip used; each strip is positioned independently.
        For ix As Short = 1 To IndiceColonna
            ' The left margin is reset for every row, so centring a single stamp never carries
            ' over to the next row.
            MargineX = RowRaccoglitore("margineLeft") + IIf(ValRight > 0, RowRaccoglitore("Base"), 0)
            TotaleColValue = _dtRaccoglitoriPagine.Select("Pagina =" & PaginaNumero.ToString & " and OffX = " & ix.ToString, "OffY").Length
            If TotaleColValue > 1 Then  'Caso in cui nella stessa colonna ci sia na foto singola(non posso spostarne un'altra)
                ' Example: width 180 and stamps with Base 40, 50 and 30 (sum 120) give a gap of 60
                ' / 2 = 30, placing them at 0, 70 and 150, so the last one ends at 180.
                MargineLibero = (LarghezzaColonna - _dtRaccoglitoriPagine.Compute("Sum (Base)", "Pagina = " & PaginaNumero.ToString & " and OffX = " & ix.ToString)) / (_dtRaccoglitoriPagine.Select("Pagina =" & PaginaNumero.ToString & " and OffX = " & ix.ToString, "OffY").Length - 1)
            Else
                ' A single stamp is centred: with Base 40 the start moves by 90 - 20 = 70.
                MargineX += (LarghezzaColonna / 2) - (_dtRaccoglitoriPagine.Select("Pagina =" & PaginaNumero.ToString & " and OffX = " & ix.ToString, "OffY")(0)("Base") / 2)
            End If
            ' Correzione is the strip's bottom line (strip 1: 60 + 20 = 80), and each stamp's top
            ' is that line minus its Altezza, so stamps of different heights share a bottom edge.
            Correzione = (AltezzaRiga * ix) + RowRaccoglitore("margineTop")
            For Each RowC As DataRow In _dtRaccoglitoriPagine.Select("Pagina =" & PaginaNumero.ToString & " and OffX = " & ix.ToString, "OffY")
                ' Only the database receives these computed positions; the in-memory OffX/OffY
                ' still hold the strip indices assigned above.
                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX =" & CInt((MargineX + AltezzaRigaCorrente) * PxMm).ToString & ", OffY = " & CInt((Correzione - RowC("Altezza")) * PxMm).ToString & _
                               " where ID = " & RowC("IdArchivioBasiFotoRaccoglitore").ToString)
                AltezzaRigaCorrente += MargineLibero + RowC("Base")
            Next
            ' AltezzaRigaCorrente holds the running horizontal offset inside a strip and must
            ' restart at zero for the next strip.
            AltezzaRigaCorrente = 0
        Next
        DisegnaPagina(Bs.Position, , True, True)
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Splits the selection into stamps on page Bs.Position - 2 and all others, and lays out each
    ''' group under its own marker so the two can be filtered apart; the first group skips its
    ''' redraw when a second group follows, so the page is drawn only once.
    ''' </summary>
    Private Sub DisponiSelezione()
        ConservaSelezione() : Dim Ls, Ls1 As New List(Of [record])
        For Each R In _Avanzate.Selezionati
            If R.Pagina = Bs.Position - 2 Then
                Ls.Add(R)
            Else
                Ls1.Add(R)
            End If
        Next
        If Ls.Count > 0 Then DisponiSelezione(Ls, -1000, Ls1.Count = 0)
        If Ls1.Count > 0 Then DisponiSelezione(Ls1, -2000)
        RipristinaSelezionatiOld()
    End Sub
    ''' <summary>
    ''' Spreads only the selected stamps horizontally: stamps sharing the exact same OffY form one
    ''' strip, and only OffX is recomputed, so their vertical positions stay unchanged.
    ''' </summary>
    Private Sub DisponiSelezione(ByVal Selezione As List(Of [record]), ByVal Marcatore As Short, Optional FlagDisegnaPagina As Boolean = True)
        Me.Enabled = False
        Allineamento(0, False) 'Allineo tutto in alto a sinistra in modo da poter sfruttare le dimensioni delle foto e non le misure del visualizzatore

        Dim MargineX, MargineLibero, TotaleColValue As Integer
        Dim LarghezzaColonna, AltezzaRigaCorrente As Integer

        LarghezzaColonna = RowRaccoglitore("Base") - RowRaccoglitore("margineLeft") - RowRaccoglitore("margineRight") 'Per comodità non considero troppo il parametro del margine bottom

        For Each R In Selezione
            _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & R.IdArchivioBasiFotoRaccoglitore.ToString)(0)("DpiH") = Marcatore.ToString  'Uso DPIH per memorizzare momentaneamente il valore continativo sulla pagina
        Next
        Dim IndiceColonna As Short = 0
        Dim IndiceRiga As Short = 0
        Dim ultimariga As Integer = 0
        For Each r In _dtRaccoglitoriPagine.Select("DpiH = " & Marcatore.ToString, "OffY,OffX")
            IndiceRiga += 1
            ' Because rows are sorted by OffY, a change of OffY starts a new strip; example: OffY
            ' 120, 120, 300 give strip 1 with two stamps and strip 2 with one.
            If ultimariga <> r("OffY") Then 'Caso in cui va a capo
                IndiceRiga = 1
                IndiceColonna += 1
            End If
            ultimariga = r("OffY")
            r("OffX") = IndiceColonna
            r("OffY") = IndiceRiga
            Application.DoEvents()
        Next

        Dim Validazione As Integer

        For ix As Short = 1 To IndiceColonna
            MargineX = RowRaccoglitore("margineLeft")
            TotaleColValue = _dtRaccoglitoriPagine.Select("DpiH = " & Marcatore.ToString & " and OffX = " & ix.ToString, "OffY").Length
            If TotaleColValue > 1 Then  'Caso in cui nella stessa colonna ci sia na foto singola(non posso spostarne un'altra)
                MargineLibero = (LarghezzaColonna - _dtRaccoglitoriPagine.Compute("Sum (Base)", "DpiH = " & Marcatore.ToString & " and OffX = " & ix.ToString)) / (_dtRaccoglitoriPagine.Select("DpiH = " & Marcatore.ToString & " and OffX = " & ix.ToString, "OffY").Length - 1)
            Else
                MargineX += (LarghezzaColonna / 2) - (_dtRaccoglitoriPagine.Select("DpiH = " & Marcatore.ToString & " and OffX = " & ix.ToString, "OffY")(0)("Base") / 2)
            End If

            Dim cmdp As String
            For Each RowC As DataRow In _dtRaccoglitoriPagine.Select("DpiH = " & Marcatore.ToString & " and OffX = " & ix.ToString, "OffY")
                ' Parity is taken per stamp here, since the selection may span both pages of a
                ' spread; odd pages get the extra Base offset.
                Math.DivRem(RowC("Pagina"), 2, Validazione)
                ' Only OffX is written; OffY in the database is left as it was.
                cmdp = "Update ArchivioBasiFotoRaccoglitori set OffX =" & CInt((MargineX + AltezzaRigaCorrente + IIf(Validazione > 0, RowRaccoglitore("Base"), 0)) * PxMm).ToString & _
                               " where ID = " & RowC("IdArchivioBasiFotoRaccoglitore").ToString
                Dbl.ExecuteCmd(cmdp)

                AltezzaRigaCorrente += MargineLibero + RowC("Base")
            Next
            AltezzaRigaCorrente = 0
        Next

        ' The caller can skip the redraw when another layout pass will follow.
        If FlagDisegnaPagina Then
            DisegnaPagina(Bs.Position, , True, True)
        End If
        Me.Enabled = True
    End Sub

    Private Sub BtnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnModifica.Click
        ' At least one stamp must be selected; the photo of the first selected stamp is opened.
        Dim RowRit As DataRow = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)
        Dim Id As Integer = RowRit("IdArchivioBasiFoto")
        VisualizzaFoto(Id, False)
    End Sub

    Public Sub Aggiorna()
        ' Public entry point that redraws the current page.
        DisegnaPagina(Bs.Position, , , True)
    End Sub
    Private Sub AbilitazionePulsantiAllineamenti()
        ' Alignment items 1 to 7 need at least two stamps, while items 11 and 13 need one.
        Pp.MnuAllinea1.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea2.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea3.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea4.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea5.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea6.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea7.Enabled = _Avanzate.Selezionati.Count > 1
        Pp.MnuAllinea11.Enabled = _Avanzate.Selezionati.Count > 0
        Dim Pagina As Integer
        Dim Flag As Boolean
        For Each s In _Avanzate.Selezionati
            ' For an Integer, Nothing equals 0, so the comparison is skipped while the last page
            ' seen is 0; item 12 is enabled only when no page change is detected.
            If Not Pagina = Nothing Then
                If s.Pagina <> Pagina Then
                    Flag = True
                    Exit For
                End If
            End If
            Pagina = s.Pagina
        Next

        Pp.MnuAllinea12.Enabled = _Avanzate.Selezionati.Count > 0 AndAlso Not Flag
        Pp.MnuAllinea13.Enabled = _Avanzate.Selezionati.Count > 0
    End Sub


    Private Sub tm_tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The mouse-move handler sets _pointC and _oldX/_oldY from the same event, so at the tick
        ' they match unless something else changed them; the timer then stops and the intersection
        ' check runs once.
        tm.Enabled = (_pointC.X <> _oldX OrElse _pointC.Y <> _oldY)
        If tm.Enabled = False Then
            ControlloIntersezione()
        End If
    End Sub

    Private Function RettangoliIntersezione(ByVal s As [record]) As Boolean
        ' The record's rectangle is shifted by Lv.CornerLeft before the test, and the result is
        ' stored as Short.
        Dim StartX As Short = s.Rettangolo.X + Lv.CornerLeft.X
        Dim StartY As Short = s.Rettangolo.Y + Lv.CornerLeft.Y

        ' The test uses _point, not _pointC, and both edges are inclusive: for X 10 and width 50,
        ' x from 10 to 60 counts as inside.
        If _point.X >= StartX AndAlso _point.X <= StartX + s.Rettangolo.Width AndAlso _
            _point.Y >= StartY AndAlso _point.Y <= StartY + s.Rettangolo.Height Then
        Else
            Return False
        End If
        Return True

    End Function


    Private Sub Pic_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' Leaving the picture stops the timer, so no check runs after the pointer has gone.
        tm.Enabled = False
    End Sub
    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        'Spostamento multiplano
        If Pp.BtnMuovi.Checked Then Exit Sub
        ' No hover tracking happens while stamps are being moved or pressed, or when there is no
        ' current layer.
        If _Avanzate.Spostamento Or _Avanzate.Premuto Or Pp.Pic.GetLivelloCorrente Is Nothing Then Exit Sub
        ' The timer is started only when it is not already running, so a stream of moves does not
        ' keep restarting it.
        If Not tm.Enabled AndAlso Not _Avanzate.Spostamento Then tm.Start()
        _pointC = e.Location
        _oldX = e.X
        _oldY = e.Y
    End Sub

End Class
