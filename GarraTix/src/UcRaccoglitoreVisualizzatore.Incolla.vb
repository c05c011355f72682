' Places the rows held in Dbl.DtFrancobolliTagliati on a page of the current binder and saves
' their positions. Items go either beside the first selected item or at the last clicked point.
' Incolla first sets each row's binder id, title and size in mm. It then picks an anchor and a
' bounding neighbour or page margin, computes the spare space, and lines the items up leftward
' (Prima) or rightward with an even step. Positions are written to the page table and to the
' database, an event is raised, and the cut tables and the selection are cleared, so each paste
' uses them up.
Imports System.Drawing.Drawing2D
Imports TenTec.Windows.iGridLib

Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits UserControl

#Region "Incolla"

    ''' <summary>
    ''' Prima sets the direction: True lays items out to the left of the anchor, False to the right.
    ''' IncollaClassico pastes at the clicked point even when something is selected.
    ''' Dbl.DtFrancobolliTagliati must hold at least one row, because the anchor size is read from
    ''' Rows(0).
    ''' </summary>
    Private Sub Incolla(ByVal Prima As Boolean, Optional ByVal IncollaClassico As Boolean = False)
        Dim RigaValore As DataRow

        'son fermo di foto a sinistra/destra
        Dim rr As Short
        Dim xU As Short
        Dim xA As Short
        Dim xC As Short
        Dim offx As Short
        Dim xteorico As Integer
        Dim rowU As DataRow = Nothing, S As String = ""
        Dim p As Integer
        Dim r As DataRow
        Dim i As Image
        Dim item As Object

        ' Nearest already-placed item on the anchor's baseline that bounds the free space; if it
        ' stays Nothing, the page margin is used instead.
        Dim rc2 As DataRow = Nothing

        'controllo se devo farlo tavola con stessa intestazione
        For Each row As DataRow In Dbl.DtFrancobolliTagliati.Rows
            If row.IsNull("IdRaccoglitore") Then
                row("IdRaccoglitore") = _idRaccoglitore
            ElseIf row("IdRaccoglitore") < 0 Then
                row("IdRaccoglitore") = _idRaccoglitore
            End If

            If Not row.IsNull("IdIntestazione") Then
                If row("Titolo").ToString = "" Then
                    row("Titolo") = Dbl.ExecuteCmd("Select Titolo from Intestazioni where ID = " & row("IdIntestazione").ToString, True)
                End If
            End If

            If Not row.IsNull("IdArchivioBasiFotoRaccoglitore") Then
                ' A row that already has a placement id but is not in the page table is copied in
                ' by position through ItemArray, so both tables need the same column order.
                If DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & row("IdArchivioBasiFotoRaccoglitore").ToString).Length = 0 Then
                    r = DtRaccoglitoriPagine.Rows.Add
                    p = 0
                    For Each item In row.ItemArray
                        r.Item(p) = item
                        p += 1
                    Next
                    ' Sizes in mm come from the picture: the longer side becomes 40 and the other
                    ' follows Rapporto (Base/Altezza). A landscape picture with Rapporto 1.25 gets
                    ' Base 40 and Altezza 32; a portrait one with Rapporto 0.8 gets Altezza 40 and
                    ' Base 32.
                    If r("IdIntestazione") Is DBNull.Value Then
                        i = Image.FromStream(New System.IO.MemoryStream(CType(r("Foto"), Byte())))
                        If i.Width > i.Height Then
                            r("Base") = CByte(40)
                            r("Altezza") = r("Base") / r("Rapporto")
                        Else
                            r("Altezza") = CByte(40)
                            r("Base") = r("Altezza") * r("Rapporto")
                        End If
                        i.Dispose()
                        row("Altezza") = r("Altezza")
                        row("Base") = r("Base")
                    End If
                End If
            End If
        Next

        ' Items not yet placed take their size from their header, or from the picture when the
        ' header leaves a zero. Items already placed only add their id to S, e.g. "12,15,", which
        ' later keeps them out of the neighbour search.
        For Each row As DataRow In Dbl.DtFrancobolliTagliati.Rows
            If row.IsNull("IdArchivioBasiFotoRaccoglitore") Then
                'aggiungo le dimensioni
                row("Base") = 0
                row("Altezza") = 0
                If Not row.IsNull("IdIntestazione") Then
                    row("Base") = Dbl.ExecuteCmd("Select iif(Base is null, 0, Base) from Intestazioni where ID = " & row("IdIntestazione").ToString, True)
                    row("Altezza") = Dbl.ExecuteCmd("Select iif(Altezza is null, 0, Altezza) from Intestazioni where ID = " & row("IdIntestazione").ToString, True)
                End If

                If row("Base") = 0 Or row("Altezza") = 0 Then 'ho fatto in modo che inserisco l'image solo quando serve, perchè se no era lento
                    i = Image.FromStream(New System.IO.MemoryStream(CType(row("Foto"), Byte())))
                    If i.Width > i.Height Then
                        row("Base") = CByte(40)
                        row("Altezza") = row("Base") / row("Rapporto")
                    Else
                        row("Altezza") = CByte(40)
                        row("Base") = row("Altezza") * row("Rapporto")
                    End If
                    i.Dispose()
                    'fine carica dimensioni
                End If
            Else
                S &= row("IdArchivioBasiFotoRaccoglitore").ToString & ","
            End If
        Next

        ' With no selection, the anchor is a throwaway row at the click point with Base 0, and
        ' that zero marks it as virtual in the gap maths below.
        If IncollaClassico Or _Avanzate.Selezionati.Count = 0 Then
            _zoom = Lv.Zoom
            ' Turns the click from control pixels into page pixels by undoing the zoom, then
            ' removing the level corner and the scroll offset, which AutoScrollPosition reports as
            ' negative values.
            _point.X = _pointC.X / _zoom - Pp.Pic.GetLivelloCorrente.CornerLeft.X - Pp.Pic.AutoScrollPosition.X / _zoom
            _point.Y = _pointC.Y / _zoom - Pp.Pic.GetLivelloCorrente.CornerLeft.Y - Pp.Pic.AutoScrollPosition.Y / _zoom

            'ho modificato così, che incolla nel punto in cui clicco, e in più aggiunge pagine (una o due nuove se è necessaio)
            'condizioni setaccio:
            'elimino chi è nella GrigliaIntestazioni.Selezionati (se è intestazione,qui non dovrebbero esserci) e dove sono clickato con il mouse 
            'mi devo mettere su quella pagina e ricerco i due francobolli entro il cui range incollare, e non foto buttate fuori campo

            Dim dtU As DataTable = Dbl.GetRaccoglitorePagine(0, 0, 0)
            rowU = dtU.Rows.Add 'mi creo una datarow dove imposto il dopo nuovo
            rowU("Pagina") = PaginaCorrente
            Dim resto As Integer '="pagina sinistra o destra
            ' An odd page number gives resto 1, the right half of the spread, so its content
            ' starts at Img.Width / 2 plus the left margin.
            Math.DivRem(CInt(rowU("Pagina")), 2, resto)
            rowU("OffX") = IIf(resto > 0, Img.Width / 2, 0) + RowRaccoglitore.Item("margineLeft") * PxMm
            ' OffY is set so the bottom edge of the first pasted item falls on the clicked Y.
            rowU("OffY") = _point.Y - Dbl.DtFrancobolliTagliati.Rows(0).Item("Altezza") * PxMm
            rowU("Base") = 0
            rowU("Altezza") = Dbl.DtFrancobolliTagliati.Rows(0).Item("Altezza")

        Else
            ' Otherwise the first selected item is the anchor, and the pasted items line up with
            ' its bottom edge.
            rowU = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)
        End If

        ' Only a real anchor looks for a neighbour. OffX and OffY are pixels while Base and
        ' Altezza are mm, hence the PxMm factor. rr is the anchor's bottom edge in pixels.
        If rowU("Base") <> 0 Then

            rr = CInt(rowU("OffY") + rowU("Altezza") * PxMm)
            If S.Length > 0 Then
                S = Microsoft.VisualBasic.Strings.Left(S, S.Length - 1)
            End If

            If Prima Then

                ' Finds the nearest item on the same page whose bottom edge is within 1 pixel of
                ' rr and lies to the left (OffX desc), leaving out the items being pasted. PxMm is
                ' given a dot as decimal separator because DataTable filter expressions ignore the
                ' current culture.
                If _dtRaccoglitoriPagine.Select(IIf(S.Length > 0, "IdArchivioBasiFotoRaccoglitore not in (" & S & ") and ", "") + " Pagina = " + rowU("Pagina").ToString + " and OffX < " + rowU("OffX").ToString + " and OffY + Altezza *" + Replace(PxMm, ",", ".") + " >= " + (rr - 1).ToString + " and " + " OffY + Altezza *" + Replace(PxMm, ",", ".") + " <= " + (rr + 1).ToString, "OffX desc").Length > 0 Then
                    rc2 = _dtRaccoglitoriPagine.Select(IIf(S.Length > 0, "IdArchivioBasiFotoRaccoglitore not in (" & S & ") and ", "") + " Pagina = " + rowU("Pagina").ToString + " and OffX < " + rowU("OffX").ToString + " and OffY + Altezza *" + Replace(PxMm, ",", ".") + " >= " + (rr - 1).ToString + " and " + " OffY + Altezza *" + Replace(PxMm, ",", ".") + " <= " + (rr + 1).ToString, "OffX desc")(0)
                End If
                'lo scambio è una malefatta, non togliere mani
                'scambio!
            Else
                ' The same search to the right, nearest first (OffX ascending).
                If _dtRaccoglitoriPagine.Select(IIf(S.Length > 0, "IdArchivioBasiFotoRaccoglitore not in (" & S & ") and ", "") + " Pagina = " + rowU("Pagina").ToString + " and OffX > " + rowU("OffX").ToString + " and OffY + Altezza *" + Replace(PxMm, ",", ".") + " >= " + (rr - 1).ToString + " and " + " OffY + Altezza *" + Replace(PxMm, ",", ".") + " <= " + (rr + 1).ToString, "OffX").Length > 0 Then
                    rc2 = _dtRaccoglitoriPagine.Select(IIf(S.Length > 0, "IdArchivioBasiFotoRaccoglitore not in (" & S & ") and ", "") + " Pagina = " + rowU("Pagina").ToString + " and OffX > " + rowU("OffX").ToString + " and OffY + Altezza *" + Replace(PxMm, ",", ".") + " >= " + (rr - 1).ToString + " and " + " OffY + Altezza *" + Replace(PxMm, ",", ".") + " <= " + (rr + 1).ToString, "OffX")(0)
                End If
            End If
        End If
        ' xA is the far limit of the free space. It is the neighbour's right edge (Prima) or left
        ' edge, or else the content edge inside the margins; on a right-hand page, for example, it
        ' is Img.Width minus the right margin.
        If rc2 Is Nothing Then
            Dim resto As Integer
            Math.DivRem(CInt(rowU("Pagina")), 2, resto)
            If Prima Then
                xA = IIf(resto > 0, Img.Width / 2, 0) + RowRaccoglitore.Item("margineLeft") * PxMm
            Else
                xA = Img.Width / IIf(resto > 0, 1, 2) - RowRaccoglitore.Item("margineRight") * PxMm
            End If
        Else
            xA = rc2("OffX") + IIf(Prima, rc2("Base") * PxMm, 0)
        End If

        ' offx is the free space between anchor and limit minus the total width of the pasted
        ' items; a negative value means they do not fit side by side.
        If Prima Then
            offx = rowU("OffX") - xA - Dbl.DtFrancobolliTagliati.Compute("Sum (Base)", "") * PxMm
        Else
            offx = xA - (rowU("OffX") + rowU("Base") * PxMm) - Dbl.DtFrancobolliTagliati.Compute("Sum (Base)", "") * PxMm
        End If

        ' With room, the spare space is split evenly. With 120 px spare and 3 items, the gap is 40
        ' next to a real anchor and 60 next to a virtual one, which has one gap fewer.
        If Dbl.DtFrancobolliTagliati.Rows.Count > 1 Then 'faccio la media
            If offx > 0 Then
                xC = offx / (Dbl.DtFrancobolliTagliati.Rows.Count - IIf(rowU("Base") = 0, 1, 0))
            Else
                ' Without room, the step is taken from the space less _distanzaIncollaMinima and
                ' the first item's width, capped at 25 and floored at 0, so items overlap with a
                ' fixed step.
                If Prima Then
                    If (rowU("offx") - xA - _distanzaIncollaMinima - Dbl.DtFrancobolliTagliati.Rows(0).Item("Base") * PxMm) / Dbl.DtFrancobolliTagliati.Rows.Count < 25 Then
                        xC = (rowU("offx") - xA - _distanzaIncollaMinima - Dbl.DtFrancobolliTagliati.Rows(0).Item("Base") * PxMm) / (Dbl.DtFrancobolliTagliati.Rows.Count - IIf(rowU("Base") = 0, 1, 0))
                        If xC < 0 Then
                            xC = 0
                        End If
                    Else
                        xC = 25
                    End If
                Else
                    If (xA - (rowU("offx") + rowU("Base") * PxMm) - _distanzaIncollaMinima) / Dbl.DtFrancobolliTagliati.Rows.Count < 25 Then
                        xC = (xA - (rowU("offx") + rowU("Base") * PxMm) - _distanzaIncollaMinima) / (Dbl.DtFrancobolliTagliati.Rows.Count - IIf(rowU("Base") = 0, 1, 0))
                        If xC < 0 Then
                            xC = 0
                        End If
                    Else
                        xC = 25
                    End If
                End If
            End If
        Else
            ' A single item gets half the spare space, which centres it between anchor and limit:
            ' 100 px free and 40 px wide gives offx 60 and xC 30.
            xC = offx / 2
        End If

        ' A virtual anchor has no width, so it is moved back one gap to keep the first item one
        ' gap away from it.
        If rowU("Base") = 0 AndAlso Dbl.DtFrancobolliTagliati.Rows.Count > 1 AndAlso offx > 0 Then
            rowU("OffX") -= xC
        End If
        ' xU is the running edge used for placement. When not Prima it starts at 0 and builds up
        ' the offset added to the anchor's right edge.
        If Prima Then
            xU = rowU("OffX") - IIf(offx < 0, -xC + _distanzaIncollaMinima, 0)
        End If

        For Each RigaValore In Dbl.DtFrancobolliTagliati.Rows

            If Not RigaValore.IsNull("IdArchivioBasiFotoRaccoglitore") Then
                r = DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & RigaValore("IdArchivioBasiFotoRaccoglitore").ToString)(0)
                r("IdRaccoglitore") = _idRaccoglitore
                r("Pagina") = rowU("Pagina")

                If Prima Then
                    ' Each item's right edge sits one gap left of xU, so rows later in the table
                    ' end up further left.
                    xteorico = xU - RigaValore("Base") * PxMm - xC
                    r("OffX") = xteorico
                Else
                    r("OffX") = xU + rowU("OffX") + rowU("Base") * PxMm + xC + IIf(offx < 0, xC * -1 + _distanzaIncollaMinima, 0)
                End If

                ' Bottom edges line up with the anchor's bottom edge.
                r("OffY") = rowU("OffY") + rowU("Altezza") * PxMm - RigaValore("Altezza") * PxMm

                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set IdRaccoglitore = " & _idRaccoglitore.ToString & ", " &
                                                             "Pagina = " & rowU("Pagina").ToString & ", " &
                                                             "OffX = " & r("OffX").ToString & ", " &
                                                             "OffY = " & r("OffY").ToString &
                                                             " where ID = " & r("IdArchivioBasiFotoRaccoglitore").ToString, False)

                r = Nothing
            Else
                ' New items get a fresh page row, copied field by field from the cut row.
                r = DtRaccoglitoriPagine.Rows.Add
                r("IdArchivioBasiFoto") = RigaValore("IdArchivioBasiFoto")
                If Not RigaValore.IsNull("IdIntestazione") Then
                    r("IdIntestazione") = RigaValore("IdIntestazione")
                End If
                r("Pagina") = rowU("Pagina")
                r("Titolo") = RigaValore("Titolo").ToString
                r("Base") = RigaValore("Base")
                r("Altezza") = RigaValore("Altezza")
                r("StatoUso") = RigaValore("StatoUso")
                r("DpiH") = RigaValore("DpiH")
                r("DpiW") = RigaValore("DpiW")
                r("Principale") = RigaValore("Principale")
                r("IdRaccoglitore") = RigaValore("IdRaccoglitore")
                r("Posseduto") = RigaValore("Posseduto")
                r("DataAcquisizione") = RigaValore("DataAcquisizione")
                r("Tag") = RigaValore("Tag").ToString
                r("Rapporto") = RigaValore("Rapporto")
                r("Foto") = RigaValore("Foto")
                r("Utente") = RigaValore("Utente")
                r("UltimaModifica") = RigaValore("UltimaModifica")
                If Not RigaValore.IsNull("EmissioneAnno") Then
                    r("EmissioneAnno") = RigaValore("EmissioneAnno")
                End If
                If Not RigaValore.IsNull("Emissione") Then
                    r("Emissione") = RigaValore("Emissione")
                End If
                If Prima Then
                    xteorico = xU - RigaValore("Base") * PxMm - xC
                    r("OffX") = xteorico
                Else
                    r("OffX") = xU + rowU("OffX") + rowU("Base") * PxMm + xC + IIf(offx < 0, xC * -1 + _distanzaIncollaMinima, 0)
                End If
                r("OffY") = rowU("OffY") + rowU("Altezza") * PxMm - RigaValore("Altezza") * PxMm
                If RigaValore.IsNull("IdArchivioBasiFotoRaccoglitore") Then
                    ' After the insert, the new placement id is read back as the highest ID for
                    ' that picture and stored in both rows, so the event below sees it.
                    Dbl.ArchivioBasiFotoRaccoglitoriINS(r("IdArchivioBasiFoto"), _idRaccoglitore, rowU("Pagina"), r("StatoUso").ToString, r("Posseduto"), r("Tag").ToString, r("OffX"), r("OffY"))
                    RigaValore("IdArchivioBasiFotoRaccoglitore") = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFotoRaccoglitori where IdArchivioBasiFoto = " & r("IdArchivioBasiFoto").ToString, True)
                    r("IdArchivioBasiFotoRaccoglitore") = RigaValore("IdArchivioBasiFotoRaccoglitore")
                Else
                    Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set Pagina = " & rowU("Pagina").ToString & ", " &
                                               "OffX = " & r("OffX").ToString & ", " &
                                               "OffY = " & r("OffY").ToString &
                                               " where ID = " & r("IdArchivioBasiFotoRaccoglitore").ToString, False)
                End If
                r = Nothing
            End If
            ' Moves xU on. With room, the next item starts one width plus a gap further along.
            ' Without room, each right edge (Prima) or left edge moves by xC only, so items
            ' overlap.
            If Prima Then
                If offx < 0 Then
                    xU = xteorico + RigaValore("Base") * PxMm
                Else
                    xU -= (RigaValore("Base") * PxMm + xC)
                End If
            Else
                xU += (IIf(offx > 0, RigaValore("Base") * PxMm, 0) + xC)
            End If
        Next

        ' The event receives the table before it is cleared; clearing it and DtFrancobolliPartenza
        ' afterwards leaves nothing to paste again.
        EventiGestione.RaccoglitoreFotoIncollate(Dbl.DtFrancobolliTagliati)


        Dbl.DtFrancobolliTagliati.Rows.Clear()
        DtFrancobolliPartenza.Rows.Clear()
        _Avanzate.PulisciSelezione()
    End Sub

#End Region

End Class
