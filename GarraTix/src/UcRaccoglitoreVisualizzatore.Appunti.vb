' Copy, cut and paste for the binder viewer's context menu, plus two handlers that set Posseduto
' or StatoUso on the selected stamps. Copy, copy-several-times and cut fill the shared table
' Dbl.DtFrancobolliTagliati with snapshots of the selected page rows. Paste-in-position reads that
' table, places the rows on the current page pair and writes each one to the database. Copies
' leave the second column (the placement ID) empty, while cuts keep it. The paste branches on
' that: a kept ID updates the existing placement, and an empty one inserts a new placement.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports GarraTix.Modulo
Imports GarraTix.Utilità.Scanner


Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each selected record is looked up by its IdArchivioBasiFotoRaccoglitore and the first match
    ''' is taken, so a record with no matching row throws. Nothing goes into the second column, so a
    ''' later paste treats every row as a new placement rather than a move.
    ''' </summary>
    Private Sub MnuCopia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCopia.Click
        Dim row As DataRow
        ' Earlier clipboard content is discarded, so a copy replaces the table rather than
        ' appending to it.
        Dbl.DtFrancobolliTagliati.Rows.Clear()
        For Each sel As record In _Avanzate.Selezionati
            row = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & sel.IdArchivioBasiFotoRaccoglitore.ToString)(0)
            Dbl.DtFrancobolliTagliati.Rows.Add(row("IdArchivioBasiFoto"), Nothing, Dbl.GetDato(row, "IdIntestazione"), row("Pagina"), Dbl.GetDato(row, "Titolo"), _
            row("Base"), row("Altezza"), Dbl.GetDato(row, "StatoUso"), row("DpiH"), row("DpiW"), row("Principale"), row("IdRaccoglitore"), row("Posseduto"), row("DataAcquisizione"), Dbl.GetDato(row, "Tag"), _
                row("Rapporto"), row("Foto"), row("Utente"), row("UltimaModifica"), row("EmissioneAnno"), row("Emissione"), row("OffX"), row("OffY"))
        Next
        ' Tells later code that the table holds ordinary copies, not repeated copies.
        IsCopiaPiùVolte = False
    End Sub
    Private Sub MnuCopiaPiùVolte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCopiaPiùVolte.Click
        ' If the dialog is cancelled, the table stays empty because it was cleared just above.
        Dim nvolte As Int16 = 1
        Dim i As Integer
        Dim row As DataRow

        Dbl.DtFrancobolliTagliati.Rows.Clear()
        FrmCopiaPiuVolte.TxtValore.Text = ""
        ' Only the first selected record is duplicated. With nvolte 3 the table ends with three
        ' identical rows, all with an empty placement ID.
        If FrmCopiaPiuVolte.ShowDialog = Windows.Forms.DialogResult.OK Then
            nvolte = FrmCopiaPiuVolte.nvolte
            row = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)
            For i = 1 To nvolte
                Dbl.DtFrancobolliTagliati.Rows.Add(row("IdArchivioBasiFoto"), Nothing, Dbl.GetDato(row, "IdIntestazione"), row("Pagina"), Dbl.GetDato(row, "Titolo"), _
                row("Base"), row("Altezza"), Dbl.GetDato(row, "StatoUso"), row("DpiH"), row("DpiW"), row("Principale"), row("IdRaccoglitore"), row("Posseduto"), row("DataAcquisizione"), Dbl.GetDato(row, "Tag"), _
                    row("Rapporto"), row("Foto"), row("Utente"), row("UltimaModifica"), row("EmissioneAnno"), row("Emissione"), row("OffX"), row("OffY"))
            Next


        End If
        ' The flag is set after the If, so it becomes True whatever the dialog result.
        IsCopiaPiùVolte = True
    End Sub

    Private Sub MnuTaglia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTaglia.Click
        Dim row As DataRow
        Dbl.DtFrancobolliTagliati.Rows.Clear()
        For Each sel As record In _Avanzate.Selezionati
            row = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & sel.IdArchivioBasiFotoRaccoglitore.ToString)(0)

            ' Only rows with IdArchivioBasiFoto above zero are taken, and others are skipped.
            ' Unlike a copy, the row keeps its IdArchivioBasiFotoRaccoglitore, so the paste
            ' updates that placement instead of inserting a new one.
            If row("IdArchivioBasiFoto") > 0 Then

                Dbl.DtFrancobolliTagliati.Rows.Add( _
                row("IdArchivioBasiFoto"), row("IdArchivioBasiFotoRaccoglitore"), Dbl.GetDato(row, "IdIntestazione"), row("Pagina"), Dbl.GetDato(row, "Titolo"), _
                row("Base"), row("Altezza"), Dbl.GetDato(row, "StatoUso"), row("DpiH"), row("DpiW"), row("Principale"), row("IdRaccoglitore"), _
                    row("Posseduto"), row("DataAcquisizione"), Dbl.GetDato(row, "Tag"), row("Rapporto"), row("Foto"), row("Utente"), row("UltimaModifica"), row("EmissioneAnno"), row("Emissione"), row("OffX"), row("OffY"))
            End If
        Next
        IsCopiaPiùVolte = False
    End Sub
    ''' <summary>
    ''' Delegates to Incolla. The before and after entries below call the same routine with other
    ''' flag pairs.
    ''' </summary>
    Private Sub MnuIncollaClassico_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuIncollaClassico.Click
        Incolla(False, True)
    End Sub


    Private Sub MnuIncollaInPosizione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuIncollaInPosizione.Click
        Dim x As Int16
        Dim y As Int16
        Dim RowCopia As DataRow
        Dim DtCopia As DataTable
        Dim i As Int16 = 0
        Dim primo As Boolean
        Dim pagXCorrente, pagXIncolla, pagYIncolla As Int32
        Dim RowRacc As DataRow
        Dim Proporzione As Double
        Dim RowIncolla As DataRow

        ' The first clipboard row is the reference for the page parity and the source binder, so
        ' an empty table makes Rows(0) throw.
        RowCopia = Dbl.DtFrancobolliTagliati.Rows(0)
        ' Builds a value-by-value backup of every clipboard row. The loops below change OffX,
        ' OffY, Pagina and IdRaccoglitore in place, and the backup replaces the table when the
        ' stamps do not fit.
        DtCopia = Dbl.DtFrancobolliTagliati.Clone
        For Each r As DataRow In Dbl.DtFrancobolliTagliati.Rows
            i = 0
            DtCopia.Rows.Add()
            For Each c As Object In r.ItemArray
                DtCopia.Rows(DtCopia.Rows.Count - 1)(i) = c
                i += 1
            Next
        Next

        i = 0
        ' primo is True when the rows span more than one page. In that case the left/right shift
        ' below is skipped and each row keeps its own horizontal offset.
        primo = Dbl.DtFrancobolliTagliati.Select("Pagina <> " & RowCopia("Pagina").ToString).Length > 0 ' ci sono francobolli di più pagine
        ' The remainder is 1 for odd pages (right half) and 0 for even pages (left half).
        Math.DivRem(RowCopia("Pagina"), 2, pagXIncolla) ' Se Pag & 2 = 1 -> Destra altrimenti sinistra
        Math.DivRem(PaginaCorrente, 2, pagXCorrente) ' db paginacorrente contiene 1 per pagine dispari (Prima a sx e tutte quelle a destra) e 2 x pagine pari (Ultima a Dx e tutte quelle a sinistra)
        'Se l'incolla avviene nello stesso tipo di pagina (cioè le pagine dispari sono nella prima colonna e quelle pari sulla seconda) non si calcolano proporzioni.
        RowRacc = Dbl.GetRaccoglitoreByID(RowCopia("IdRaccoglitore")).Rows(0)
        Dim maxW As Int16 = 1680
        Dim maxH As Int16 = 1050
        If (maxW / maxH) < (RowRacc("Base") * 2 / RowRacc("Altezza")) Then
            maxH = maxW / (RowRacc("Base") * 2) * RowRacc("Altezza")
        Else
            maxW = maxH / RowRacc("Altezza") * (RowRacc("Base") * 2)
        End If

        ' Rescaling happens only when the rows came from another binder. Offsets are converted
        ' from the source page geometry to the current one.
        If RowCopia("IdRaccoglitore") <> _idRaccoglitore Then
            Dim Bbase As Integer = Dbl.ExecuteCmd("Select Base from Raccoglitori where ID = " & RowCopia("IdRaccoglitore").ToString, True)
            Dim BAltezza As Integer = Dbl.ExecuteCmd("Select Altezza from Raccoglitori where ID = " & RowCopia("IdRaccoglitore").ToString, True)
            Dim raccbase As Integer = RowRaccoglitore("Base")
            ' Ratio of current to source base. With a current base of 200 and a source base of
            ' 100, Proporzione is 2, and offsets are divided by it.
            Proporzione = CDbl(raccbase) / CDbl(Bbase)

            Dim maxWrac As Int16 = 1680
            Dim maxHrac As Int16 = 1050
            ' Fits a 1680×1050 box to the source double page (twice the base by the height). With
            ' base 100 and height 100, the ratio 2 exceeds 1.6, so the height becomes 1680/200*100
            ' = 840 and the width stays 1680.
            If (maxWrac / maxHrac) < (Bbase * 2 / BAltezza) Then
                maxHrac = maxWrac / (Bbase * 2) * BAltezza
            Else
                maxWrac = maxHrac / BAltezza * (Bbase * 2)
            End If

            Dim w = maxWrac
            Dim W2 As Int16 = Img.Width
            ' pagXIncolla is overwritten with each row's parity. When primo is False all rows
            ' share one page, so the value left after the loop matches every row.
            For Each rowPag As DataRow In Dbl.DtFrancobolliTagliati.Rows
                Math.DivRem(rowPag("Pagina"), 2, pagXIncolla) ' Se Pag & 2 = 1 -> Destra altrimenti sinistra
                If pagXIncolla = 0 Then
                    rowPag("OffX") = (rowPag("OffX") / Proporzione)
                    rowPag("OffY") = rowPag("OffY") / Proporzione
                Else
                    ' Right-page offsets are taken relative to the source midline, scaled, then
                    ' moved to the current midline. With OffX 1000, w 1680, Proporzione 2 and
                    ' Img.Width 1600, the result is (1000-840)/2+800 = 880.
                    rowPag("OffX") = (((rowPag("OffX") - w / 2) / Proporzione) + W2 / 2)
                    rowPag("OffY") = rowPag("OffY") / Proporzione
                End If
            Next
        End If

        For Each r As DataRow In Dbl.DtFrancobolliTagliati.Rows
            r("IdRaccoglitore") = _idRaccoglitore


            ' For a single-page paste, the stamps move by half the image width when the source
            ' side (odd = right) differs from the side of the current page.
            If Not primo Then
                If pagXIncolla = 1 Then ' destra        
                    If pagXCorrente <> 1 Then
                        r("OffX") = r("OffX") - Img.Width / 2 'sinistra
                    End If
                Else
                    If pagXCorrente = 1 Then
                        r("OffX") = r("OffX") + Img.Width / 2 'destra
                    End If
                End If
            End If
            ' The page is chosen by which half OffX lands in: the left half gives Bs.Position-2,
            ' and otherwise Bs.Position-1.
            r("Pagina") = IIf(r("OffX") < Img.Width / 2, Bs.Position - 2, Bs.Position - 1)

            Math.DivRem(r("Pagina"), 2, pagYIncolla) ' Se Pag And 2 = 0 -> Sinistra altrimenti destra
            ' x keeps the largest right edge measured from the start of the row's own half page,
            ' and y keeps the largest bottom edge. Example: OffX 900, Base 20, PxMm 4, odd page,
            ' Img.Width 1600 gives 900+80-800 = 180.
            x = IIf((r("OffX") + (r("Base") * PxMm)) - IIf(pagYIncolla <> 0, Img.Width / 2, 0) > x, (r("OffX") + (r("Base") * PxMm)) - IIf(pagYIncolla <> 0, Img.Width / 2, 0), x)
            y = IIf(y > r("OffY") + (r("Altezza") * PxMm), y, r("OffY") + (r("Altezza") * PxMm))
        Next
        ' If any stamp overflows half the width or the full height, nothing is saved. The
        ' untouched backup becomes the clipboard again, so the paste can be retried.
        If x > Img.Width / 2 Or y > Img.Height Then
            MessageBox.Show("Non è possibile incollare i francobolli in quanto la pagina non li contiene!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Dbl.DtFrancobolliTagliati = DtCopia
            Return
        End If


        'Di seguito questo viene eseguito prescindendo dalla pagina corrente e dalla pagina originale... probabilmente va bene comunque.
        For Each rowIncolla In Dbl.DtFrancobolliTagliati.Rows
            ' Rows with a placement ID come from a cut and are moved. Rows without one come from a
            ' copy and are inserted.
            If Not rowIncolla.IsNull("IdArchivioBasiFotoRaccoglitore") Then
                'Aggiorna la riga presa dal raccoglitore in DtRaccoglitoriPagine
                If DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & rowIncolla("IdArchivioBasiFotoRaccoglitore").ToString).Length = 1 Then ' Controllo inserito perchè output non previsto: idarchiviorabin = 0
                    ' Exactly one matching row is needed to update it in place in memory and in
                    ' the database. Otherwise the row is appended and the database record is
                    ' updated by its ID.
                    Dim RowOriginale = DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & rowIncolla("IdArchivioBasiFotoRaccoglitore").ToString)(0)
                    RowOriginale("OffX") = rowIncolla("OffX")
                    RowOriginale("OffY") = rowIncolla("OffY")
                    RowOriginale("Pagina") = rowIncolla("Pagina")
                    Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set IdRaccoglitore = " & RowOriginale("IdRaccoglitore").ToString & _
                                          ", Pagina = " & RowOriginale("Pagina").ToString & _
                                          ", OffX = " & RowOriginale("OffX").ToString & _
                                          ", OffY = " & RowOriginale("OffY").ToString & _
                                          " where ID = " & RowOriginale("IdArchivioBasiFotoRaccoglitore").ToString, False)
                Else
                    ' The values are copied by position, which relies on the clipboard table and
                    ' DtRaccoglitoriPagine having the same columns in the same order.
                    i = 0
                    Dim RowNew = DtRaccoglitoriPagine.Rows.Add()
                    For Each c As Object In rowIncolla.ItemArray
                        RowNew(i) = c
                        i += 1
                    Next
                    Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set IdRaccoglitore = " & RowNew("IdRaccoglitore").ToString & _
                                          ", Pagina = " & RowNew("Pagina").ToString & _
                                          ", OffX = " & RowNew("OffX").ToString & _
                                          ", OffY = " & RowNew("OffY").ToString & _
                                          " where ID = " & RowNew("IdArchivioBasiFotoRaccoglitore").ToString, False)
                End If
            Else
                'Se acquisisce un francobollo da un raccoglitore e lo incolla in un altro raccoglitore si comporta come per un'acquisizione da scanner
                Dim RowNew = DtRaccoglitoriPagine.Rows.Add()
                i = 0
                For Each c As Object In rowIncolla.ItemArray
                    RowNew(i) = c
                    i += 1
                Next
                ' Inserts the placement, then reads back the highest ID for that
                ' IdArchivioBasiFoto as the new placement's ID. That ID is stored in both the
                ' clipboard row and the page row.
                Dbl.ArchivioBasiFotoRaccoglitoriINS(RowNew("IdArchivioBasiFoto"), RowNew("IdRaccoglitore"), RowNew("Pagina"), RowNew("StatoUso").ToString, RowNew("Posseduto"), RowNew("Tag").ToString, RowNew("OffX"), RowNew("OffY"))
                rowIncolla("IdArchivioBasiFotoRaccoglitore") = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFotoRaccoglitori where IdArchivioBasiFoto = " & RowNew("IdArchivioBasiFoto").ToString, True)
                RowNew("IdArchivioBasiFotoRaccoglitore") = rowIncolla("IdArchivioBasiFotoRaccoglitore")
            End If

        Next
        ' Listeners get the pasted rows before the clipboard and DtFrancobolliPartenza are
        ' emptied. A second paste without a new copy or cut therefore finds an empty table.
        EventiGestione.RaccoglitoreFotoIncollate(Dbl.DtFrancobolliTagliati)
        Dbl.DtFrancobolliTagliati.Rows.Clear()
        DtFrancobolliPartenza.Rows.Clear()

        _Avanzate.PulisciSelezione()
    End Sub

    Private Sub MnuIncollaPrima_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuIncollaPrima.Click

        Incolla(True, False)

    End Sub

    Private Sub MnuIncollaDopo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuIncollaDopo.Click
        Incolla(False, False)
    End Sub
    Private Sub IncollaPrima()
        Incolla(True, False)
    End Sub

    Private Sub IncollaDopo()
        Incolla(False, False)
    End Sub
    
    Private Sub Proprietà_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuPosseduto.Click, MnuNonPosseduto.Click
        Dim RowFoto As DataRow

        For Each sel As record In _Avanzate.Selezionati
            RowFoto = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & sel.IdArchivioBasiFotoRaccoglitore.ToString)(0)
            ' A tag of "1" stores True and any other tag stores False. The same comparison is
            ' passed to the ProprietàPossedutoChanged event.
            RowFoto("Posseduto") = sender.tag = "1"
            Dbl.ArchivioBasiFotoRaccoglitoriUPD(RowFoto("IdRaccoglitore"), (RowFoto("Pagina")), RowFoto("StatoUso"), RowFoto("Posseduto"), RowFoto("Tag"), RowFoto("IdArchivioBasiFotoRaccoglitore"))
        Next
        EventiGestione.ProprietàPossedutoChanged(_Avanzate.Selezionati, sender.tag = "1")
        ' Redraws the current page so the new state shows.
        DisegnaPagina(Bs.Position, Nothing, True, False)
    End Sub

    Private Sub StatoUso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSconosciuto.Click, MnuUsato.Click, MnuNuovoLinguellato.Click, MnuNuovoGommaIntegra.Click
        Dim RowFoto As DataRow

        For Each sel As record In _Avanzate.Selezionati
            RowFoto = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & sel.IdArchivioBasiFotoRaccoglitore.ToString)(0)
            ' An empty tag stores Nothing, and any other tag is stored as it is. StatoUso and Tag
            ' are sent to the database as strings.
            RowFoto("StatoUso") = IIf(sender.tag = "", Nothing, sender.tag)
            Dbl.ArchivioBasiFotoRaccoglitoriUPD(RowFoto("IdRaccoglitore"), (RowFoto("Pagina")), RowFoto("StatoUso").ToString, RowFoto("Posseduto"), RowFoto("Tag").ToString, RowFoto("IdArchivioBasiFotoRaccoglitore"))
        Next
        DisegnaPagina(Bs.Position, Nothing, True, False)
    End Sub

End Class
