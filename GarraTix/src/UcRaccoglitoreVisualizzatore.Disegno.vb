' Renders one two-page spread of the binder viewer. It loads the spread's photo rows and images,
' then paints either the cover or the inner backgrounds, the optional list and graph report pages
' and any per-page background files. Each photo is then placed with its status marks, frames and
' titles. The finished picture either goes back to the caller through output, or goes to the
' on-screen viewer with any saved zoom and scroll for this binder restored. On the way it
' refreshes the shared _immagini list, the rectangles stored in _Avanzate.Rettangoli, the
' highlight position and the enabled state of three alignment menu items.
Imports System.IO
Imports System.Drawing.Drawing2D
Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits UserControl

#Region "Eventi"

    ''' <summary>
    ''' paginaNumero selects a spread: 0 is the cover, and for 2 and above the left half holds page
    ''' paginaNumero-2 and the right half page paginaNumero-1. These are the same two pages passed
    ''' to GetRaccoglitorePagine, used in the background file names and printed as page numbers.
    ''' </summary>
    Private Sub DisegnaPagina(ByVal paginaNumero As Short, _
                              Optional ByRef output As Image = Nothing, _
                              Optional ByVal forzaDisegno As Boolean = False, _
                              Optional ByVal RicaricaDati As Boolean = True)
        ' Any exception stops the drawing where it is and is only shown to the user, so a partly
        ' painted spread can remain.
        Try
            If RowRaccoglitore Is Nothing Then Exit Sub
            ' Redraws are skipped when nothing changed: for example, a second call for spread 5 of
            ' the same binder returns at once, unless forzaDisegno is set or an output image is
            ' requested.
            If Not forzaDisegno AndAlso output Is Nothing AndAlso paginaNumero = oldPaginaNumero AndAlso RowRaccoglitore("Raccoglitore") = oldRaccoglitore Then
                Exit Sub
            End If

            ' -> Calcolo le pagine del report
            CalcolaPagineReport()

            ' -> Memorizzo le ultime impostazioni utilizzate
            oldRaccoglitore = RowRaccoglitore.Item("Raccoglitore")
            ' The remembered binder and page are updated before the ID check and before anything
            ' can fail. An empty binder (ID -1) or a draw that throws is therefore still treated
            ' as drawn, and only forzaDisegno or a new page will retry it.
            oldPaginaNumero = paginaNumero

            ' -> Uscita in caso di nessun raccoglitore
            If RowRaccoglitore("ID") = -1 Then Exit Sub

            ' -> Pulisco selezione
            _Avanzate.PulisciSelezione()

            ' -> Carico le foto
            If RicaricaDati Then _dtRaccoglitoriPagine = Mod1.Dbl.GetRaccoglitorePagine(_idRaccoglitore, paginaNumero - 2, paginaNumero - 1)

            ' -> Pulisco lista immagini
            ' The previous spread's photos are released, and the canvas lets go of the one it
            ' highlights.
            Pp.Pic.ImpostaSelezioneImmagine(Nothing)
            ' The previous spread's images are disposed before the list is cleared, because the
            ' new photos replace them one for one.
            For Each i As Image In _immagini
                i.Dispose()
            Next
            _immagini.Clear()

            For Each z As DataRow In _dtRaccoglitoriPagine.Rows
                ' The photo bytes are read from the images folder, kept in the row's Foto column
                ' and decoded into a new image. That image is tagged with the row's
                ' IdArchivioBasiFotoRaccoglitore so it can be looked up by that id when drawing.
                z("Foto") = Mod1.LeggiFoto(_percorsoImmagini & z("IdArchivioBasiFoto").ToString, True)
                _immagini.Add(Image.FromStream(New System.IO.MemoryStream(CType(z("Foto"), Byte()))))
                _immagini(_immagini.Count - 1).Tag = z("IdArchivioBasiFotoRaccoglitore")
                ' A missing or zero Base or Altezza gets a default size where the longer side is
                ' 40 and the other comes from Rapporto. A landscape photo with Rapporto 1.25 gets
                ' Base 40 and Altezza 32, and a portrait one with Rapporto 0.8 gets Altezza 40 and
                ' Base 32.
                If Not (Not z.IsNull("Base") AndAlso z("Base") <> 0 AndAlso Not z.IsNull("Altezza") AndAlso z("Altezza") <> 0) Then
                    If _immagini(_immagini.Count - 1).Width > _immagini(_immagini.Count - 1).Height Then
                        z("Base") = 40
                        z("Altezza") = z("Base") / z("Rapporto")
                    Else
                        z("Altezza") = 40
                        z("Base") = z("Altezza") * z("Rapporto")
                    End If
                End If
            Next

            Gr.Clear(Color.Transparent)

            ' -> Copertina
            If paginaNumero = 0 Then
                ' The cover occupies only the right half: the stored Copertina image stretched
                ' over it, or, without one, a fill in CopertinaSfondoColore. That colour is an
                ' ARGB integer; opaque colours are negative as Int32, so the fill runs only for
                ' values of zero or below.
                If RowRaccoglitore("Copertina") Is DBNull.Value Then
                    If Not RowRaccoglitore("CopertinaSfondoColore") > 0 Then
                        Using brsCopertinaEstesa As New SolidBrush(Color.FromArgb(RowRaccoglitore("CopertinaSfondoColore")))
                            Gr.FillRectangle(brsCopertinaEstesa, New Rectangle((Img.Width / 2), 0, (Img.Width / 2), Img.Height))
                        End Using
                    End If
                Else
                    Using Copertina As Image = Image.FromStream(New System.IO.MemoryStream(CType(RowRaccoglitore("Copertina"), Byte())))
                        Gr.DrawImage(Copertina, New Rectangle((Img.Width / 2), 0, (Img.Width / 2), Img.Height))
                    End Using
                End If
                ' -> Titolo
                If RowRaccoglitore("StampaTitolo") Then
                    Using fntCopertina As New Font("Arial", 46)
                        ' The title is centred in the bottom 150 pixels of the right half.
                        Gr.DrawString(RowRaccoglitore("Raccoglitore"), fntCopertina, Brushes.White, New Rectangle((Img.Width / 2), Img.Height - 150, (Img.Width / 2), 150), _dfCenter)
                    End Using
                End If
                ' The cover skips all inner backgrounds and reports and goes straight to placing
                ' photos.
                GoTo Load
            End If

            ' -> ELENCO E INTERNO
            Dim offelenco As Integer
            Dim NeedSfondoElenco As Boolean
            Dim riempbrush As Boolean

            ' offelenco marks a spread whose right page is a list report page, counted after the
            ' Pagine album pages. With Pagine 10 and 3 report pages, spreads 12 to 14 qualify and
            ' use report page indexes 0 to 2.
            If paginaNumero >= RowRaccoglitore("Pagine") + 2 AndAlso paginaNumero - RowRaccoglitore("Pagine") - 2 < _numeroPagineReportElenco Then
                offelenco = 1
            Else
                offelenco = 0
            End If

            ' When the list report is hidden or not on this spread, the right half is left for the
            ' inner background instead.
            If Not offelenco = 0 AndAlso RowRaccoglitore("ReportElencoVisibile") Then
                Gr.FillRectangle(Brushes.White, (Img.Width \ 2), 0, (Img.Width \ 2), Img.Height)
                Gr.DrawImage(RptGDIElencoFrancobolli.GetImgReport(_idRaccoglitore, paginaNumero - RowRaccoglitore("Pagine") - 2, _numeroPagineReportElenco, getOrdinamentoReport, _
                                                                (Img.Width \ 2), Img.Height), (Img.Width \ 2), 0, (Img.Width \ 2), Img.Height)
            Else
                NeedSfondoElenco = True
            End If

            ' The inner background is the Interno image or an InternoSfondoColore fill, with the
            ' same sign rule as the cover. On spread 2 with the graph report shown, the left half
            ' is left for that report drawn below. The right half is painted only when
            ' NeedSfondoElenco is set.
            If RowRaccoglitore("Interno") Is DBNull.Value Then
                If Not RowRaccoglitore("InternoSfondoColore") > 0 Then
                    Using brsInternoEstesa As New SolidBrush(Color.FromArgb(RowRaccoglitore("InternoSfondoColore")))
                        If paginaNumero <> 2 Or Not RowRaccoglitore("ReportGraficiVisibile") Or riempbrush Then
                            Gr.FillRectangle(brsInternoEstesa, New Rectangle(0, 0, (Img.Width / 2), Img.Height))
                        End If
                        If NeedSfondoElenco Then Gr.FillRectangle(brsInternoEstesa, New Rectangle((Img.Width / 2), 0, (Img.Width / 2), Img.Height))
                    End Using
                End If
            Else
                Using Interno As Image = Image.FromStream(New System.IO.MemoryStream(CType(RowRaccoglitore("Interno"), Byte())))
                    If paginaNumero <> 2 Or Not RowRaccoglitore("ReportGraficiVisibile") Or riempbrush Then
                        Gr.DrawImage(Interno, New Rectangle(0, 0, (Img.Width / 2), Img.Height))
                    End If
                    If NeedSfondoElenco Then Gr.DrawImage(Interno, New Rectangle((Img.Width / 2), 0, (Img.Width / 2), Img.Height))
                End Using
            End If

            ' -> Sfondi sul lato grandi grafico
            If System.IO.File.Exists(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 2).ToString & ".jpg") Then
                ' Per-page background files are named with the binder id and page number under
                ' Grandi\Interno; the left half uses page paginaNumero-2.
                Using Sfondo As Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 2).ToString & ".jpg")))
                    Gr.DrawImage(Sfondo, New Rectangle(0, 0, (Img.Width / 2), Img.Height))
                End Using
            End If

            ' -> Carico immagini per i raccoglitori personalizzati
            If System.IO.File.Exists(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 2).ToString & ".png") Then
                ' The .png is drawn after the .jpg for the same page, so where both exist the .png
                ' lies on top.
                Using Sfondo As Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 2).ToString & ".png")))
                    Gr.DrawImage(Sfondo, New Rectangle(0, 0, (Img.Width / 2), Img.Height))
                End Using
            End If

            ' -> Sfondi sul lato piccoli grafico
            If Not paginaNumero >= RowRaccoglitore("Pagine") + 2 OrElse Not paginaNumero - RowRaccoglitore("Pagine") - 2 < _numeroPagineReportElenco OrElse Not RowRaccoglitore("ReportElencoVisibile") Then
                ' The right half's page files (page paginaNumero-1) are used only when that page
                ' is not a visible list report page, the exact negation of the report test above.
                If System.IO.File.Exists(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 1).ToString & ".jpg") Then
                    Using Sfondo As Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 1).ToString & ".jpg")))
                        Gr.DrawImage(Sfondo, New Rectangle((Img.Width / 2), 0, (Img.Width / 2), Img.Height))
                    End Using
                End If

                ' -> Carico immagini per i raccoglitori personalizzati
                If System.IO.File.Exists(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 1).ToString & ".png") Then
                    Using Sfondo As Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString & "_" & (paginaNumero - 1).ToString & ".png")))
                        Gr.DrawImage(Sfondo, New Rectangle((Img.Width / 2), 0, (Img.Width / 2), Img.Height))
                    End Using
                End If
            End If

            ''''' Report elenco lato larghette '''''
            If paginaNumero > RowRaccoglitore("Pagine") + 2 AndAlso paginaNumero - RowRaccoglitore("Pagine") - 3 < _numeroPagineReportElenco AndAlso RowRaccoglitore("ReportElencoVisibile") Then
                ' The left half shows a list report page when it falls inside the report. Its
                ' index is one lower than the right half's: with Pagine 10, spread 14 shows report
                ' page 1 on the left and 2 on the right.
                Gr.FillRectangle(Brushes.White, 0, 0, (Img.Width \ 2), Img.Height)
                Gr.DrawImage(RptGDIElencoFrancobolli.GetImgReport(_idRaccoglitore, paginaNumero - RowRaccoglitore("Pagine") - 3, _numeroPagineReportElenco, getOrdinamentoReport, _
                                                                   (Img.Width \ 2), Img.Height), 0, 0, (Img.Width \ 2), Img.Height)
            ElseIf paginaNumero = 2 AndAlso RowRaccoglitore("ReportGraficiVisibile") Then
                ' -> Carico pagina report
                Dim ReportElenco As Image = Mod1.ResizeImageContorno(RptGDIElencoFrancobolli.GetImgReportGraph(_idRaccoglitore), (Img.Width / 2), Img.Height, False)
                ' -> Stampo pagina report
                Gr.FillRectangle(Brushes.White, 0, 0, (Img.Width \ 2), Img.Height)
                ' The graph report is fitted to half the spread's width and full height first,
                ' then drawn at the top-left corner at that size.
                Gr.DrawImage(ReportElenco, 0, 0)
            Else
                riempbrush = True
            End If

' Both the cover and the inner path join here. The rectangle list is rebuilt from the rows. OffX
' and OffY are used as pixels, and Base and Altezza are scaled by PxMm: with PxMm at 4, Base 40
' becomes 160 pixels.
Load:       ' -> Disegno tutte le foto presenti
            rect.Clear()
            For Each z As DataRow In _dtRaccoglitoriPagine.Rows
                rect.Add(New record(New Rectangle(z("OffX"), z("OffY"), z("Base") * PxMm, z("Altezza") * PxMm), CInt(z("IdArchivioBasiFotoRaccoglitore")), CInt(z("IdArchivioBasiFoto")), CInt(z("Pagina")), CStr(z("Utente"))))

                ' -> Disegno foto
                If z("Posseduto") Then
                    ' Owned stamps are drawn in colour. Others are drawn from a grayscale
                    ' conversion of a clone, and that clone is disposed after use.
                    Gr.DrawImage(GetImg(z("IdArchivioBasiFotoRaccoglitore")), rect(rect.Count - 1).Rettangolo)
                Else
                    Using tmp As Image = GetImg(z("IdArchivioBasiFotoRaccoglitore")).Clone
                        Gr.DrawImage(Obj.ConvertGrayScale2(tmp), rect(rect.Count - 1).Rettangolo)
                    End Using
                End If

                ' -> Cornici
                If output Is Nothing Then
                    ' Status marks are drawn only for the on-screen view. A missing IdIntestazione
                    ' puts the aiuto icon at the top-left.
                    If z.IsNull("IdIntestazione") Then
                        Gr.DrawImage(My.Resources.aiuto, rect(rect.Count - 1).Rettangolo.X, rect(rect.Count - 1).Rettangolo.Y)
                    End If

                    ' The StatoUso text chooses the top-right icon, with aiuto for any other
                    ' value. Every icon is offset by the ledgreen width.
                    Select Case z("StatoUso").ToString
                        Case "Nuovo con gomma integra"
                            Gr.DrawImage(My.Resources.ledgreen, rect(rect.Count - 1).Rettangolo.X + rect(rect.Count - 1).Rettangolo.Width - My.Resources.ledgreen.Width, rect(rect.Count - 1).Rettangolo.Y)
                        Case "Nuovo linguellato"
                            Gr.DrawImage(My.Resources.ledlightgreen, rect(rect.Count - 1).Rettangolo.X + rect(rect.Count - 1).Rettangolo.Width - My.Resources.ledgreen.Width, rect(rect.Count - 1).Rettangolo.Y)
                        Case "Usato"
                            Gr.DrawImage(My.Resources.ledlightblue, rect(rect.Count - 1).Rettangolo.X + rect(rect.Count - 1).Rettangolo.Width - My.Resources.ledgreen.Width, rect(rect.Count - 1).Rettangolo.Y)
                        Case Else
                            Gr.DrawImage(My.Resources.aiuto, rect(rect.Count - 1).Rettangolo.X + rect(rect.Count - 1).Rettangolo.Width - My.Resources.ledgreen.Width, rect(rect.Count - 1).Rettangolo.Y)
                    End Select
                End If

                ' -> Stampo cornici e sfondi nel caso sia attivo il visualizzatore
                If Pp.BtnCorniciOnOff.Checked Then
                    ' The outer frame sits 10 pixels outside the photo on three sides and reaches
                    ' 38 pixels below it. The white caption box starts 7 pixels below the photo
                    ' and is 56 pixels tall.
                    Gr.DrawRectangle(Pens.Black, New Rectangle(rect(rect.Count - 1).Rettangolo.X - 10, rect(rect.Count - 1).Rettangolo.Y - 10, rect(rect.Count - 1).Rettangolo.Width + 20, rect(rect.Count - 1).Rettangolo.Height + 48))
                    Gr.FillRectangle(Brushes.White, New Rectangle(rect(rect.Count - 1).Rettangolo.X - 3, rect(rect.Count - 1).Rettangolo.Y + rect(rect.Count - 1).Rettangolo.Height + 7, rect(rect.Count - 1).Rettangolo.Width + 6, 56))
                    Gr.DrawRectangle(Pens.Black, New Rectangle(rect(rect.Count - 1).Rettangolo.X - 3, rect(rect.Count - 1).Rettangolo.Y + rect(rect.Count - 1).Rettangolo.Height + 7, rect(rect.Count - 1).Rettangolo.Width + 6, 56))
                End If

                ' -> Titoli nel caso siano attivi
                If Pp.BtnTitoliOnOff.Checked Then
                    ' The title is drawn in a 50-pixel band starting 10 pixels below the photo, so
                    ' it falls inside the caption box.
                    Gr.DrawString(z("Titolo").ToString, _fntTitolo, Brushes.Black, New Rectangle(rect(rect.Count - 1).Rettangolo.X, rect(rect.Count - 1).Rettangolo.Y + rect(rect.Count - 1).Rettangolo.Height + 10, rect(rect.Count - 1).Rettangolo.Width, 50), _dfTitolo)
                End If
            Next

            ' -> Numeri Pagine
            If paginaNumero > 2 Then Gr.DrawString((paginaNumero - 2).ToString, _fntPaginaNumero, Brushes.Gray, New Point(10, Img.Height - 25), _dfNear)
            ' The left number appears only past spread 2, and the right one from spread 2 on.
            ' Spread 2 shows only 1 on the right, and spread 4 shows 2 and 3.
            If paginaNumero >= 2 Then Gr.DrawString((paginaNumero - 1).ToString, _fntPaginaNumero, Brushes.Gray, New Point(Img.Width - 10, Img.Height - 25), _dfFar)

            ' -> Salvo il rettangolo
            _Avanzate.Rettangoli = rect

            ' -> Carico immagine all'interno del controllo Visualizzatore
            If Not output Is Nothing Then
                ' The caller gets its own clone, and the on-screen viewer is left untouched.
                output = Img.Clone
            Else
                ' A single saved zoom row for this binder restores zoom and scroll. The scroll
                ' values are read before ImpostaImmagine and written back afterwards, so the
                ' stored values survive that call.
                If _Avanzate.DtZoom.Select("IdRaccoglitore = " & _idRaccoglitore.ToString).Length = 1 Then
                    Dim sX As Integer = _Avanzate.DtZoom.Select("IdRaccoglitore = " & _idRaccoglitore.ToString)(0)("ScrollX")
                    Dim sY As Integer = _Avanzate.DtZoom.Select("IdRaccoglitore = " & _idRaccoglitore.ToString)(0)("ScrollY")
                    Pp.Pic.ImpostaImmagine(Img.Clone, _Avanzate.DtZoom.Select("IdRaccoglitore = " & _idRaccoglitore.ToString)(0)("Zoom"))
                    _Avanzate.DtZoom.Select("IdRaccoglitore = " & _idRaccoglitore.ToString)(0)("ScrollX") = sX
                    _Avanzate.DtZoom.Select("IdRaccoglitore = " & _idRaccoglitore.ToString)(0)("ScrollY") = sY
                    If sX <> Pp.Pic.AutoScrollPosition.X Or sY <> Pp.Pic.AutoScrollPosition.Y Then
                        ' AutoScrollPosition reads back as negative offsets but is set with
                        ' positive ones, hence Math.Abs.
                        Pp.Pic.AutoScrollPosition = New Point(Math.Abs(sX), Math.Abs(sY))
                        Pp.Pic.AutoScrollPositionChange()
                    End If
                Else
                    ' Without exactly one saved zoom row, the image is shown with zoom 0.
                    Pp.Pic.ImpostaImmagine(Img.Clone, 0)
                End If

                Pp.Pic.Invalidate()
            End If


            ' The highlight is moved only when it is active and the spread has photos. It takes
            ' the new rectangle of the photo with the same id, and keeps its old rectangle if none
            ' matches.
            If Pp.Pic.HighLight Is Nothing OrElse Not Pp.Pic.HighLight.Attivo OrElse Not _dtRaccoglitoriPagine.Rows.Count > 0 Then GoTo fine

            ' -> Cerco le coordinate dell'highlight
            For Each s As record In _Avanzate.Rettangoli
                If s.IdArchivioBasiFotoRaccoglitore = Pp.Pic.HighLight.IDABFR Then
                    Pp.Pic.HighLight.Rettangolo = s.Rettangolo
                    Exit For
                End If
            Next
            Pp.Pic.HighLight.Attiva()

fine:
            ' Both paths end here. The first two alignment items are enabled when there are rows
            ' for page Bs.Position-2 and Bs.Position-1 respectively.
            Pp.MnuAllinea8.Enabled = _dtRaccoglitoriPagine.Select("Pagina =" & (Bs.Position - 2).ToString).Length > 0
            Pp.MnuAllinea9.Enabled = _dtRaccoglitoriPagine.Select("Pagina =" & (Bs.Position - 1).ToString).Length > 0

            ' The third alignment item needs photos on both pages.
            Pp.MnuAllinea10.Enabled = Pp.MnuAllinea8.Enabled And Pp.MnuAllinea9.Enabled

        Catch ex As Exception
            ' The message is the only handling. The page and binder already remembered above stay
            ' as they were set.
            MessageBox.Show(ex.Message)

        End Try

    End Sub

#End Region
End Class
