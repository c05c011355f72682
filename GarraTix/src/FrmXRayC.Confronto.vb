' Compares the selected source image against candidate records and ranks the closest matches.
' Moving to a source row shows whether it is linked to a known header, fills GrdDati with that
' header's details and loads the photo into PicSorgente. Bw1 then queries candidates with the
' current filter, scores each photo against PicSorgente and reports every row to the UI, which
' keeps the three best thumbnails in Cpt1–Cpt3. On completion, scores become percentages of the
' best one, rows sharing a header are merged into their best row, and the survivors fill GrdDati.
' DtRicercheRisultati, CurImage and interrompi carry state between the worker and its UI handlers.
Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while _noMove is set or there is no current row; a missing IdIntestazione marks
    ''' the source as unknown with an orange label and error icon.
    ''' </summary>
    Private Sub BsSorgenti_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BsSorgenti.CurrentChanged
        If Not BsSorgenti.Current Is Nothing AndAlso Not _noMove Then
            If BsSorgenti.Current.item("IdIntestazione") Is DBNull.Value Then
                LblInfo.Text = Space(6) & "Francobollo sconosciuto"
                LblInfo.BackColor = Color.Orange
                LblInfo.Image = My.Resources.err
            Else
                LblInfo.Text = Space(6) & "Francobollo conosciuto"
                LblInfo.BackColor = BtnFirst.BackColor
                LblInfo.Image = My.Resources.InfoYes
            End If
            ' The grid is cleared in both cases, so an unknown source leaves it empty.
            GrdDati.Rows.Clear()
            If BsSorgenti.Current.item("IdIntestazione") IsNot DBNull.Value Then
                DtIntestazioniPreDati = Dbl.GetIntestazionePreDati(BsSorgenti.Current.item("IdIntestazione"))
                ' Only the first returned row is used, so the header is expected to yield at least
                ' one row.
                RowIntestazionePreDati = DtIntestazioniPreDati.Rows(0)
                With GrdDati.Rows.Add
                    .Cells("IdIntestazione").Value = BsSorgenti.Current.item("IdIntestazione")
                    .Cells("Titolo").Value = RowIntestazionePreDati("Titolo").ToString
                    ' A full issue date is shown as day/month/two-digit year; without one, only
                    ' the issue year is shown.
                    If Not RowIntestazionePreDati.IsNull("Emissione") Then
                        .Cells("Emissione").Value = Format(RowIntestazionePreDati("Emissione"), "dd/MM/yy")
                    Else
                        .Cells("Emissione").Value = RowIntestazionePreDati("EmissioneAnno").ToString
                    End If
                    .Cells("Valore").Value = RowIntestazionePreDati("Valore").ToString
                    .Cells("Valuta").Value = RowIntestazionePreDati("Valuta").ToString
                    .Cells("Utente").Value = BsSorgenti.Current.item("Utente")
                    .Cells("ID").Value = RowIntestazionePreDati("IdArchivioBasiFotoPrincipale")
                    .Cells("Descrizione").Value = RowIntestazionePreDati("Descrizione").ToString
                    .Cells("Nazione").Value = RowIntestazionePreDati("Nazione").ToString
                    .Cells("Periodo").Value = RowIntestazionePreDati("Periodo").ToString
                    .Cells("PeriodoDettaglio").Value = RowIntestazionePreDati("PeriodoDettaglio").ToString
                    .Cells("UltimaModifica").Value = RowIntestazionePreDati("UltimaModifica")
                    .Cells("Posseduti").Value = RowIntestazionePreDati("Posseduti")
                End With
            End If
            ' This decoded photo is the image the worker compares against, and its width is passed
            ' to the query.
            PicSorgente.Image = Image.FromStream(New IO.MemoryStream(CType(BsSorgenti.Current.item("Foto"), Byte())))
            If _noMove Then Exit Sub
            ' Filters are reset only outside duplicate mode; the association button state is then
            ' refreshed for the new row.
            If Not _doppioniOn Then ResetFiltri(True)
            ControllaStatoPulsanteAssocia()
        End If
    End Sub

    Private Sub PicSorgente_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicSorgente.DoubleClick
        If PicSorgente.Image IsNot Nothing Then
            ' The second argument is True when the row belongs to a user other than
            ' Dbl.CondivisioneUtente.
            VisualizzaFoto(BsSorgenti.Current.item("ID"), BsSorgenti.Current.item("Utente") <> Dbl.CondivisioneUtente)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread: builds the candidate query from Rapporto, fixed tuning values and
    ''' every ObjFiltro field, then scores each candidate's photo.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork
        Try
            Dim InCorso As Double
            Dim Rapporto As Double = BsSorgenti.Current.item("Rapporto")
            Dim f As Bitmap
            Dim S As IO.MemoryStream
            Dim pIn As Point
            Dim Incremento As Double
            interrompi = False
            DtRicercheRisultati = Dbl.ExecuteDa(GetSQLXRAY(Rapporto, 0.07, _
                                                           6, TolleranzaPalette, _
                                                           ObjFiltro.RicercaLibera, _
                                                           ObjFiltro.Valore, _
                                                           ObjFiltro.Colore, _
                                                           ObjFiltro.Nazione, _
                                                           ObjFiltro.Periodo, _
                                                           ObjFiltro.PeriodoDettaglio, _
                                                           ObjFiltro.Dentellatura, _
                                                           ObjFiltro.Filigrana, _
                                                           ObjFiltro.AnnoDal, _
                                                           ObjFiltro.AnnoAl, _
                                                           ObjFiltro.CatalogoNumero, _
                                                           ObjFiltro.BaseMm, _
                                                           ObjFiltro.AltezzaMm, _
                                                           ObjFiltro.IdRaccoglitori, _
                                                           ObjFiltro.NoFiltro, _
                                                           PicSorgente.Image.Width, _
                                                           "Disattivo", 40, 15, _
                                                           ObjFiltro.CatalogoNome, _
                                                           ObjFiltro.RaccoglitoriOn, _
                                                           ObjFiltro.Valuta, _
                                                           ObjFiltro.MioTag, _
                                                           10, _
                                                           ObjFiltro.Utente, _
                                                           BsSorgenti.Current.item("ID")))
            ' Each row advances progress by an equal share, e.g. 8 rows give 12.5 per row; an
            ' empty table skips the loop below.
            Incremento = 100 / DtRicercheRisultati.Rows.Count
            If DtRicercheRisultati.Rows.Count > 0 Then

                ' The source image is set once as the fixed side, and each candidate is set as the
                ' other side in turn.
                Obj.ImpostaA(PicSorgente.Image)
                For Each row As DataRow In DtRicercheRisultati.Rows

                    ' The photo is replaced by the file read from PercorsoImmagini300 plus the row
                    ' ID. A row whose read yields null gets no image score and is left out of the
                    ' ranking, the grid and the totals.
                    row("Foto") = LeggiFoto(PercorsoImmagini300 & row("ID").ToString, False)
                    If Not row.IsNull("Foto") Then
                        S = New IO.MemoryStream
                        S.Write(row("Foto"), 0, row("Foto").length)
                        f = Image.FromStream(S)
                        ' A copy is kept for the progress preview, because f itself is handed to
                        ' Obj for comparison.
                        CurImage = f.Clone
                        Obj.ImpostaB(f)
                        pIn = Obj.CompareImg2
                        ' The comparison point's coordinates are added to the query's own score,
                        ' e.g. X 30, Y 25 and Voto 10 give 65.
                        row("Voto") = pIn.Y + pIn.X + row("Voto")
                    End If

                    InCorso += Incremento
                    ' The running total is passed as the integer percentage, and the row itself
                    ' travels as UserState to the UI handler.
                    Bw1.ReportProgress(InCorso, row)
                    ' The stop flag is checked after reporting, so the row just scored is still
                    ' shown.
                    If interrompi Then Exit For
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' Rethrowing sets e.Error, so the completion handler skips the ranking and sets
            ' RecordTotali to 0.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Runs on the UI thread for each reported row, showing the photo just compared.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        PicAvanzamento.Image = CurImage

        If e.UserState.IsNull("Foto") Then
            ' A row without a photo is left out of the ranking, so it takes no slot.
        ElseIf e.UserState.item("Voto") > Cpt1.Tag Then
            Dim f As Image = ResizeImage(Image.FromStream(New IO.MemoryStream(CType(e.UserState.item("Foto"), Byte()))), 120, 113)
            Cpt1.Size = f.Size
            Dim wx As Integer = 120 - f.Width
            Dim hx As Integer = 113 - f.Height
            ' The thumbnail is centred horizontally and aligned to the slot's bottom edge: a
            ' 120x90 image gives wx 0, hx 23, location (478, 57), bottom 147 = 34 + 113.
            Cpt1.Location = New Point(478 + wx / 2, 34 + hx)
            Cpt1.Image = f
            Cpt1.Tag = e.UserState.item("Voto")
        ElseIf e.UserState.item("Voto") > Cpt2.Tag Then
            Dim f As Image = ResizeImage(Image.FromStream(New IO.MemoryStream(CType(e.UserState.item("Foto"), Byte()))), 107, 100)
            Cpt2.Size = f.Size
            Dim wx As Integer = 107 - f.Width
            Dim hx As Integer = 100 - f.Height
            Cpt2.Location = New Point(360 + wx / 2, 60 + hx)
            Cpt2.Image = f
            Cpt2.Tag = e.UserState.item("Voto")
        ElseIf e.UserState.item("Voto") > Cpt3.Tag Then
            Dim f As Image = ResizeImage(Image.FromStream(New IO.MemoryStream(CType(e.UserState.item("Foto"), Byte()))), 107, 100)
            Cpt3.Size = f.Size
            Dim wx As Integer = 107 - f.Width
            Dim hx As Integer = 100 - f.Height
            Cpt3.Location = New Point(607 + wx / 2, 70 + hx)
            Cpt3.Image = f
            Cpt3.Tag = e.UserState.item("Voto")
        End If

        LblAvanzamento.Text = e.ProgressPercentage.ToString & " %"
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        ' Ranking runs only when the worker raised no error and the query returned rows.
        If e.Error Is Nothing AndAlso DtRicercheRisultati.Rows.Count > 0 Then
            Dim curid As Integer = 0
            Dim BestRow As DataRow = Nothing
            Dim massimo As Double
            PnlAvanzamento.Enabled = False
            Try
                ' The top score is taken only among rows that have a photo, which are the only
                ' ones the loop visits.
                massimo = DtRicercheRisultati.Compute("max (Voto)", "Foto is not null")
                ' Sorting by IdIntestazione then Voto descending puts each header's
                ' highest-scoring row first. That row is kept and the rest are merged into it.
                For Each row As DataRow In DtRicercheRisultati.Select("Foto is not null", "IdIntestazione,Voto desc")
                    If row("IdIntestazione") <> curid Then
                        BestRow = row
                        ' Scores become a percentage of the best score, e.g. 60 with a maximum of
                        ' 80 becomes 75.
                        row("Voto") = (row("Voto") * 100) / massimo
                    Else
                        BestRow("Posseduti") += row("Posseduti")
                        ' Merged rows are marked with -1 so the grid's view filters them out.
                        row("Voto") = -1
                    End If
                    curid = row("IdIntestazione")
                    Application.DoEvents()
                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' Only photographed, non-merged rows reach the grid.
            GrdDati.FillWithData(New DataView(DtRicercheRisultati, "Foto is not null and Voto <> -1", "", DataViewRowState.CurrentRows), True)
            For Each c As TenTec.Windows.iGridLib.iGCell In GrdDati.Cols("Valuta").Cells
                ' Values in euro are shown with two decimals, and a null value is shown blank.
                If c.Value.ToString = "€" Then
                    If c.Row.Cells("Valore").Value Is DBNull.Value Then
                        c.Row.Cells("Valore").Value = ""
                    Else
                        c.Row.Cells("Valore").Value = Format(c.Row.Cells("Valore").Value, "n2")
                    End If
                End If
            Next
            PnlAvanzamento.Enabled = True
            ' The total counts every photographed row, including those merged into a best row.
            RecordTotali = DtRicercheRisultati.Select("Foto is not null").Length
        Else
            RecordTotali = 0
        End If
        LblAvanzamento.Text = ""
        ' These UI resets run on both paths, so the filter panel is re-enabled even after an
        ' error.
        PnlAvanzamento.Visible = False
        PnlFiltro.Enabled = True
        AggiornaTotali()
        GrdDati.Sort()
    End Sub


End Class
