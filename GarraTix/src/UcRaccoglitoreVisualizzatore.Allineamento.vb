' Handles mouse hit-testing and the layout commands of the binder viewer. ControlloIntersezione
' turns the cursor point into image coordinates, picks the left or right page of the spread and
' highlights, and while dragging selects, the first rectangle under it. The menu handlers route to
' Allineamento, AllineamentoOrizzonale and the DisponiPagina dialogs. The alignment routines read
' _Avanzate.Selezionati, compute new OffX or OffY values, store them in _dtRaccoglitoriPagine and
' in the ArchivioBasiFotoRaccoglitori table through Dbl.ExecuteCmd, and redraw. Both call
' ConservaSelezione first and, on their normal path, DisegnaPagina then RipristinaSelezionatiOld,
' so the selection is rebuilt by ID after the redraw.
Imports GarraTix.PictureBoxPlus.PicPlus
Imports System.Drawing.Imaging

Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits UserControl

#Region "Proprietà"

#End Region


    ''' <summary>
    ''' Hover hit-test driven by _pointC; it also refreshes _zoom, which AllineamentoOrizzonale
    ''' later divides the margin by.
    ''' </summary>
    Private Sub ControlloIntersezione()
        ' Skips all work when the cursor has not moved since the last call, so repeated events for
        ' one point do not redo the search and the tooltip.
        If _pointC.X = _pointOldIntersezione.X And _pointC.Y = _pointOldIntersezione.Y Then
            Exit Sub
        End If
        _pointOldIntersezione = _pointC
        Lv = Pp.Pic.GetLivelloCorrente
        _zoom = Lv.Zoom

        ' Screen to image coordinates: with _pointC.X = 600, zoom 2 and AutoScrollPosition.X =
        ' -400 the result is 300 + 200 = 500.
        _point.X = (_pointC.X / _zoom) - Pp.Pic.AutoScrollPosition.X / _zoom
        _point.Y = (_pointC.Y / _zoom) - Pp.Pic.AutoScrollPosition.Y / _zoom

        ' Offset from CornerLeft in (0, Img.Width/2) is the left page, Bs.Position - 2; in
        ' (Img.Width/2, Img.Width) it is the right page, Bs.Position - 1; anything else, including
        ' exactly the midpoint, leaves page 0.
        PaginaCorrente = 0
        'controllo se sto visualizzando la pagina di sinistra o di destra
        If _point.X - (Pp.Pic.GetLivelloCorrente.CornerLeft.X) > 0 AndAlso _point.X - (Pp.Pic.GetLivelloCorrente.CornerLeft.X) < Img.Width / 2 Then
            PaginaCorrente = Bs.Position - 2
        End If
        If _point.X - (Pp.Pic.GetLivelloCorrente.CornerLeft.X) > Img.Width / 2 AndAlso _point.X - (Pp.Pic.GetLivelloCorrente.CornerLeft.X) < Img.Width Then
            PaginaCorrente = Bs.Position - 1
        End If
        Pp.Pic.paginaCorrente = PaginaCorrente

        _rowOver = Nothing


        ' While dragging, the multi-selection is cleared on every call before the hovered record
        ' is added back below.
        If Pp.Pic.IsDragOver Then
            _Avanzate.PulisciSelezione()
        End If

        Pp.Pic.PulisciSelezione()

        ' Only the first rectangle matching RettangoliIntersezione is used. If it is already
        ' selected the whole sub exits, so the tooltip and oldID keep their previous values.
        For Each r As [record] In rect.FindAll(AddressOf Me.RettangoliIntersezione)
            For Each e As [record] In _Avanzate.Selezionati
                If e.IdArchivioBasiFotoRaccoglitore = r.IdArchivioBasiFotoRaccoglitore Then
                    Exit Sub
                End If
            Next

            Pp.Pic.PulisciSelezione()
            Pp.Pic.ImpostaSelezioneImmagine(Nothing)
            Pp.Pic.Invalidate()
            Rettangoli.Clear()
            Rettangoli.Add(r.Rettangolo)
            ' Looks up the page row by its ID and takes index 0, so a rectangle with no matching
            ' row in _dtRaccoglitoriPagine would raise an error here.
            _rowOver = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)

            If Pp.Pic.IsDragOver Then
                _Avanzate.Selezionati.Add(r)
                _Avanzate.SelezionatiR.Add(r.Rettangolo)
            End If

            Pp.Pic.ImpostaSelezione(Rettangoli)
            Pp.Pic.ImpostaSelezioneImmagine(GetImg(CInt(_rowOver("IdArchivioBasiFotoRaccoglitore"))))
            Pp.Pic.Invalidate()
            Exit For
        Next
        If Not _rowOver Is Nothing Then
            ' The tooltip is set again only when the photo ID changes, not on every move over the
            ' same picture.
            If oldID <> _rowOver("IdArchivioBasiFoto") Then
                Tlt.SetToolTip(Pp.Pic, _rowOver("Titolo").ToString)
            End If
            oldID = _rowOver("IdArchivioBasiFoto")
        Else
            ' Nothing under the cursor: the tooltip is emptied and oldID reset, so the next hit
            ' always sets a tooltip.
            Tlt.SetToolTip(Pp.Pic, "")
            oldID = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Codes for Allineamento: 0 top, 1 middle and 2 bottom change OffY; 3 left, 4 centre and 5
    ''' right change OffX.
    ''' </summary>
    Private Sub Pic_AllineamentoOrizzontaleInAlto(ByVal sender As Object, ByVal e As System.EventArgs)
        Allineamento(0)
    End Sub

    Private Sub Pic_AllineamentoOrizzontaleAlCentro(ByVal sender As Object, ByVal e As System.EventArgs)
        Allineamento(1)
    End Sub
    Private Sub Pic_MnuAllineamentoOrizzontaleInFondo(ByVal sender As Object, ByVal e As System.EventArgs)
        Allineamento(2)
    End Sub
    Private Sub Pic_MnuAllineamentoVerticaleASinistra(ByVal sender As Object, ByVal e As System.EventArgs)
        Allineamento(3)
    End Sub
    Private Sub Pic_MnuAllineamentoVerticaleAlCentro(ByVal sender As Object, ByVal e As System.EventArgs)
        Allineamento(4)
    End Sub
    Private Sub Pic_MnuAllineamentoVerticaleADestra(ByVal sender As Object, ByVal e As System.EventArgs)
        Allineamento(5)
    End Sub
    Private Sub Pic_MnuSpaziaturaOrizzontale(ByVal sender As Object, ByVal e As System.EventArgs)
        DisponiSelezione()
    End Sub

    ''' <summary>
    ''' Groups the selected rectangles around reference rectangles and aligns each group to its
    ''' reference. When LavoraInMemoria is True, each change is also written to the database and the
    ''' page is redrawn; when False, only _dtRaccoglitoriPagine is changed and there is no redraw or
    ''' selection restore.
    ''' </summary>
    Private Sub Allineamento(ByVal Tipo As Byte, Optional ByVal LavoraInMemoria As Boolean = True)
        Dim Y, X As Integer
        Dim Percentuale As Double
        Dim RTemp As Rectangle

        Dim R As Rectangle
        Dim T As DataRow
        Dim RigRac As DataRow

        ConservaSelezione()

        Dim Dati As New DataTable("Dati")
        Dati.Columns.Add("IdArchivioBasiFotoRaccoglitore", GetType(Integer))
        Dati.Columns.Add("X", GetType(Integer))
        Dati.Columns.Add("Y", GetType(Integer))
        Dati.Columns.Add("W", GetType(Integer))
        Dati.Columns.Add("H", GetType(Integer))
        Dati.Columns.Add("Percentuale", GetType(Double))
        Dati.Columns.Add("Esaminata", GetType(Boolean))

        ' Dati is a snapshot of the original positions and is never updated as offsets change, so
        ' every overlap test uses where the rectangles were before alignment.
        For Each rec As [record] In _Avanzate.Selezionati
            Dati.Rows.Add(rec.IdArchivioBasiFotoRaccoglitore, rec.Rettangolo.X, rec.Rettangolo.Y, rec.Rettangolo.Width, rec.Rettangolo.Height, 0, False)
        Next

        ' The loop always ends, because the reference row T matches its own filter and is marked
        ' Esaminata on every pass.
        While Dati.Select("Esaminata = false").Length > 0
            ' The reference is the unexamined rectangle with the smallest X, ties broken by
            ' smallest Y.
            T = Dati.Select("Esaminata = false", "X,Y")(0)
            R = New Rectangle(CInt(T("X")), CInt(T("Y")), CInt(T("W")), CInt(T("H")))

            Select Case Tipo
                Case 0, 1, 2
                    ' Selects rows whose vertical span overlaps T's: top inside T, bottom inside
                    ' T, or spanning across T's top. Already-examined rows are included, so a
                    ' later reference can take a row over.
                    For Each RigRac In Dati.Select("(Y >=" & T("Y").ToString & " and Y <= " & (T("Y") + T("H")).ToString & ") OR (Y+H >= " & T("Y").ToString & " AND Y+H <=" & (T("Y") + T("H")).ToString & ") OR ( Y <" & T("Y").ToString & " and Y+H > " & T("Y").ToString & ")")
                        ' X is forced to T's X so the intersection measures only vertical overlap:
                        ' T at Y 100 with H 200 and a row at Y 150 with H 100 overlap by 100, so
                        ' Percentuale = 0.5.
                        RTemp = New Rectangle(CInt(T("X")), CInt(RigRac("Y")), CInt(RigRac("W")), CInt(RigRac("H")))
                        RTemp = Rectangle.Intersect(RTemp, R)
                        Percentuale = RTemp.Height / T("H")
                        ' A row moves only if overlap exceeds 10% of T's height and is at least
                        ' its best earlier overlap; ties let the later reference win.
                        If Percentuale > 0.1 AndAlso Percentuale >= RigRac("Percentuale") Then
                            Select Case Tipo
                                Case 0
                                    Y = T("Y").ToString
                                Case 1
                                    ' Centres the row on T: with the values above, 100 + 100 - 50
                                    ' gives Y = 150; the fraction is rounded on assignment to the
                                    ' Integer.
                                    Y = T("Y") + (T("H") / 2) - (RigRac("H") / 2)
                                Case 2
                                    ' Bottom-aligns: 100 + 200 - 100 gives Y = 200.
                                    Y = T("Y") + T("H") - RigRac("H")
                            End Select
                            If LavoraInMemoria Then
                                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffY = " & Y.ToString & " where ID = " & RigRac("IdArchivioBasiFotoRaccoglitore").ToString, False)
                            End If
                            _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & RigRac("IdArchivioBasiFotoRaccoglitore").ToString)(0)("OffY") = Y
                            RigRac("Percentuale") = Percentuale
                        End If
                        RigRac("Esaminata") = True
                    Next
                Case Else
                    ' Same grouping on the horizontal axis, for rows whose X span overlaps T's.
                    For Each RigRac In Dati.Select("(X >=" & T("X").ToString & " and X <= " & (T("X") + T("W")).ToString & ") OR (X+W >= " & T("X").ToString & " AND X+W <=" & (T("X") + T("W")).ToString & ") OR ( X <" & T("X").ToString & " and X+W > " & T("X").ToString & ")")
                        ' Y is forced to T's Y so only horizontal overlap is measured, as a
                        ' fraction of T's width.
                        RTemp = New Rectangle(CInt(RigRac("X")), CInt(T("Y")), CInt(RigRac("W")), CInt(RigRac("H")))
                        RTemp = Rectangle.Intersect(RTemp, R)
                        Percentuale = RTemp.Width / T("W")
                        ' No minimum overlap is required here, unlike the 10% rule for vertical
                        ' alignment.
                        If Percentuale >= RigRac("Percentuale") Then
                            Select Case Tipo
                                Case 3
                                    X = T("X")
                                Case 4
                                    X = T("X") + (T("W") / 2) - (RigRac("W") / 2)
                                Case 5
                                    X = T("X") + T("W") - RigRac("W")
                            End Select
                            If LavoraInMemoria Then
                                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = " & X.ToString & " where ID = " & RigRac("IdArchivioBasiFotoRaccoglitore").ToString, False)
                            End If
                            _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & RigRac("IdArchivioBasiFotoRaccoglitore").ToString)(0)("OffX") = X
                            RigRac("Percentuale") = Percentuale
                        End If
                        RigRac("Esaminata") = True
                    Next
            End Select

        End While
        ' The redraw and the selection restore happen only in the mode that also wrote to the
        ' database.
        If LavoraInMemoria Then
            DisegnaPagina(Bs.Position, Nothing, True, False)
            RipristinaSelezionatiOld()
        End If
    End Sub

    ''' <summary>
    ''' Lays out the left page of the spread with the options chosen in FrmDisponi, only if the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub Pic_DisponiPaginaSx(ByVal sender As Object, ByVal e As System.EventArgs)
        Using f As New FrmDisponi
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                DisponiPagina(Bs.Position - 2, f.Ris, f.OrdinaPerAnno)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Same as the left-page handler but for the right page, Bs.Position - 1.
    ''' </summary>
    Private Sub Pic_DisponiPaginaDx(ByVal sender As Object, ByVal e As System.EventArgs)
        Using f As New FrmDisponi
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                DisponiPagina(Bs.Position - 1, f.Ris, f.OrdinaPerAnno)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' One dialog result is applied to both pages, left first.
    ''' </summary>
    Private Sub Pic_DisponiPaginaEntrambi(ByVal sender As Object, ByVal e As System.EventArgs)
        Using f As New FrmDisponi
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                DisponiPagina(Bs.Position - 2, f.Ris, f.OrdinaPerAnno)
                DisponiPagina(Bs.Position - 1, f.Ris, f.OrdinaPerAnno)
            End If
        End Using

    End Sub

    Private Sub Pic_MnuAllineamentoSinistra(ByVal sender As Object, ByVal e As System.EventArgs)
        AllineamentoOrizzonale(0)
    End Sub

    Private Sub Pic_MnuAllineamentoCentro(ByVal sender As Object, ByVal e As System.EventArgs)
        AllineamentoOrizzonale(1)
    End Sub

    Private Sub Pic_MnuAllineamentoDestra(ByVal sender As Object, ByVal e As System.EventArgs)
        AllineamentoOrizzonale(2)
    End Sub

    ''' <summary>
    ''' Moves the selection as a block, keeping relative positions, so its bounding box touches the
    ''' left margin, sits centred, or touches the right edge of the page.
    ''' </summary>
    Private Sub AllineamentoOrizzonale(ByVal Tipo As Byte)
        Dim X1, X2, Y1, Y2, Pagina, Resto, DeltaOffset As Integer
        ConservaSelezione()
        Dim Dati As New DataTable
        Dati.Columns.Add("X", GetType(Integer))
        Dati.Columns.Add("Y", GetType(Integer))
        Dati.Columns.Add("XW", GetType(Integer))
        Dati.Columns.Add("YH", GetType(Integer))

        For Each r As [record] In _Avanzate.Selezionati
            Dati.Rows.Add(r.Rettangolo.X, r.Rettangolo.Y, r.Rettangolo.X + r.Rettangolo.Width, r.Rettangolo.Y + r.Rettangolo.Height)
        Next
        ' Bounding box of the selection; with nothing selected there is no row 0 and this line
        ' raises an error.
        X1 = (CInt(Dati.Select("", "X")(0)("X")))
        Y1 = (CInt(Dati.Select("", "Y")(0)("Y")))
        X2 = (CInt(Dati.Select("", "XW desc")(0)("XW")))
        Y2 = (CInt(Dati.Select("", "YH desc")(0)("YH")))

        If Tipo = 0 Then
            ' The left edge decides the page: inside the left half of the spread it is Bs.Position
            ' - 2, otherwise Bs.Position - 1.
            If X1 > 0 AndAlso X1 < Img.Width / 2 Then
                Pagina = Bs.Position - 2
            Else
                Pagina = Bs.Position - 1
            End If

            ' Resto is the page-number parity and decides whether half the spread width is added
            ' to the target.
            Math.DivRem(Pagina, 2, Resto)

            ' Shift = X1 - margin/zoom, minus half the width when Resto > 0: with X1 = 300 and
            ' margin/zoom = 50, OffX drops by 250; with Img.Width 2000 and odd parity it rises by
            ' 750.
            For Each r As [record] In _Avanzate.Selezionati
                'ATTENZIONE IN DIREZIONE O.X. ROBA STRANA
                _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX") -= (X1 - _
                (RowRaccoglitore("margineLeft") / _zoom)) - _
                IIf(Resto > 0, Img.Width / 2, 0)
                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = " & _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX").ToString & " where ID = " & r.IdArchivioBasiFotoRaccoglitore.ToString, False)
            Next

        End If
        If Tipo = 1 Then

            If ((X1 + X2) / 2) > 0 AndAlso ((X1 + X2) / 2) < Img.Width / 2 Then
                Pagina = Bs.Position - 2
            Else
                Pagina = Bs.Position - 1
            End If

            Math.DivRem(Pagina, 2, Resto)

            ' A block wider than half the spread cannot be centred on one page; the sub exits with
            ' a warning, after ConservaSelezione but before any write or redraw.
            If (X2 - X1) > (Img.Width / 2) Then
                MessageBox.Show("Non è possibile allineare i francobolli selezionati al centro in quanto uscirebbero dal raccoglitore!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                For Each r As [record] In _Avanzate.Selezionati
                    'ATTENZIONE IN DIREZIONE O.X. ROBA STRANA
                    DeltaOffset = (_dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX")) 'coordinate x parziale delle bitmap
                    ' Moves the block midpoint to a quarter of the spread width, or three quarters
                    ' on odd parity: Img.Width 2000 and X1..X2 = 100..500 give a midpoint of 300,
                    ' so OffX rises by 200.
                    _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX") = DeltaOffset - ((X1 + X2) / 2 - (Img.Width / 4)) + _
                    IIf(Resto > 0, Img.Width / 2, 0)
                    Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = " & _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX").ToString & " where ID = " & r.IdArchivioBasiFotoRaccoglitore.ToString, False)
                Next
            End If
        End If

        If Tipo = 2 Then
            If X2 > 0 AndAlso X2 < Img.Width / 2 Then
                Pagina = Bs.Position - 2
            Else
                Pagina = Bs.Position - 1
            End If

            Math.DivRem(Pagina, 2, Resto)

            ' Target right edge is half the spread, or the full width on odd parity, minus
            ' margineLeft/zoom: Img.Width 2000, margin/zoom 50 and X2 = 700 raise OffX by 250.
            For Each r As [record] In _Avanzate.Selezionati
                'ATTENZIONE IN DIREZIONE O.X. ROBA STRANA
                _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX") += ((Img.Width / IIf(Resto = 0, 2, 1) - (RowRaccoglitore("margineLeft") / _zoom))) - X2
                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = " & _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)("OffX").ToString & " where ID = " & r.IdArchivioBasiFotoRaccoglitore.ToString, False)

            Next
        End If

        ' Redraw comes before the restore, because RipristinaSelezionatiOld reads
        ' _Avanzate.Rettangoli.
        DisegnaPagina(Bs.Position, Nothing, True, False)
        RipristinaSelezionatiOld()
    End Sub

    ''' <summary>
    ''' Copies the current selection into _rettangoliOld so it can be rebuilt after a redraw.
    ''' </summary>
    Public Sub ConservaSelezione()
        _rettangoliOld.Clear()
        For Each r As [record] In _Avanzate.Selezionati
            _rettangoliOld.Add(r)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the selection by matching IDs against _Avanzate.Rettangoli; old records whose ID is
    ''' no longer there are dropped.
    ''' </summary>
    Public Sub RipristinaSelezionatiOld()
        _Avanzate.PulisciSelezione()

        For Each ro As [record] In _rettangoliOld

            For Each r As [record] In _Avanzate.Rettangoli
                If r.IdArchivioBasiFotoRaccoglitore = ro.IdArchivioBasiFotoRaccoglitore Then
                    _Avanzate.Selezionati.Add(r)
                    _Avanzate.SelezionatiR.Add(r.Rettangolo)
                    Exit For
                End If
            Next
        Next
        Pp.Pic.Invalidate()

    End Sub

    ''' <summary>
    ''' Toggles the titles button, then redraws the current spread.
    ''' </summary>
    Private Sub Pic_BtnTitoliOnOff_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Pp.BtnTitoliOnOff.Checked = Not Pp.BtnTitoliOnOff.Checked
        DisegnaPagina(Bs.Position, Nothing, True, False)
    End Sub
    Private Sub Pic_BtnCorniciOnOff_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Pp.BtnCorniciOnOff.Checked = Not Pp.BtnCorniciOnOff.Checked
        DisegnaPagina(Bs.Position, Nothing, True, False)
    End Sub


    ''' <summary>
    ''' With RipristinaVisualizzazionePrecedente, reselects the tab named with the saved ID and
    ''' restores its position; otherwise rebuilds the image and redraws or blanks the viewer.
    ''' </summary>
    Public Sub ResetVisualizzazione(Optional ByVal RipristinaVisualizzazionePrecedente As Boolean = False)

        Dim Id As Integer
        Dim Pos As Integer
        If RipristinaVisualizzazionePrecedente Then
            If Tbc.SelectedTab IsNot Nothing Then
                ' The tab Name holds a numeric ID and the Tag a position; with no tab selected
                ' both stay 0.
                Id = Tbc.SelectedTab.Name
                Pos = Tbc.SelectedTab.Tag
            End If
            _tmpIdRaccoglitore = -1

            For Each pag As TabPage In Tbc.TabPages
                ' Every tab Name must be numeric for CDbl to succeed.
                If CDbl(pag.Name) = Id Then
                    Tbc.SelectedTab = pag
                    Bs.Position = Pos

                    Exit For
                End If
            Next
        Else
            ' When only one tab remains the viewer is hidden and the toolbar disabled; otherwise
            ' the page stored in the selected tab's Tag is redrawn.
            CreaImmagine(True)
            If Tbc.TabPages.Count = 1 Then
                ParentForm.Text = "Raccoglitore"

                Pp.Pic.Visible = False
                Pp.TlsMenù.Enabled = False

            Else
                DisegnaPagina(Tbc.SelectedTab.Tag, Nothing, True, True)
            End If
        End If

    End Sub

End Class
