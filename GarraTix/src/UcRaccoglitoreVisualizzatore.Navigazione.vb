' Handles page-spread navigation, export and the context menu of a binder viewer. The binding
' source Bs is stepped two positions at a time so each stop shows a left and a right page. Its
' CurrentChanged handler enables the navigation buttons, redraws through DisegnaPagina and
' refreshes the page counter. PDF export renders every spread with DisegnaPagina and splits it
' into half-width PDF pages, while CSV export hands the list to RptGDIElencoFrancobolli. The
' menu's Opening handler enables items from the selection in _Avanzate, the copied-stamp table in
' Dbl and the parity of the current page; the image-change dialog writes the chosen photo id back
' to the page row and the database.
Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' NoMove lets other code move Bs without redrawing or re-enabling buttons. The limits 1 and
    ''' Count-2 follow from the two-step moves: with Count 12, Previous and First are off at
    ''' positions 0 and 1, and Next and Last are off from position 10.
    ''' </summary>
    Private Sub Bs_CurrentChanged(sender As Object, e As EventArgs) Handles Bs.CurrentChanged
        If NoMove Then Exit Sub

        BtnFirst.Enabled = Bs.Position > 1
        BtnPrevious.Enabled = Bs.Position > 1
        BtnNext.Enabled = Bs.Position < Bs.Count - 2
        BtnLast.Enabled = Bs.Position < Bs.Count - 2
        ' Records the reached position, as text, on the currently selected tab.
        Tbc.SelectedTab.Tag = Bs.Position.ToString
        DisegnaPagina(Bs.Position, Nothing, False, True)
        AggiornaPosizione()
    End Sub

    ''' <summary>
    ''' Builds the counter from Bs.Position: pR and pF are the left and right page numbers, and the
    ''' total excludes three source items. Example: position 4 with 13 items gives "2-3 di 10
    ''' pagine"; positions 0 and 1 give pR below zero, so only the total is shown.
    ''' </summary>
    Private Sub AggiornaPosizione()
        Dim pR, pF As Short
        pR = Bs.Position - 2
        pF = Bs.Position - 1
        Dim Pagine As Short = Bs.DataSource.count - 3
        If pR >= 0 Then
            TxtPagine.Text = pR.ToString
            ' When pR equals the total the last page stands alone, so no "-pF" range is appended;
            ' PluraleSingolare picks the singular or plural ending from the total.
            LblPosizione.Text = pR.ToString + IIf(pR = Pagine, "", "-" + pF.ToString) + " di " + Pagine.ToString + " pagin" + Mod1.PluraleSingolare(Pagine, "a", "e")
        Else
            TxtPagine.Text = ""
            LblPosizione.Text = Pagine.ToString + " pagin" + Mod1.PluraleSingolare(Pagine, "a", "e")
        End If
    End Sub

    Private Sub BtnPrevious_Click(sender As Object, e As EventArgs) Handles BtnPrevious.Click
        ' Moving by two keeps the left/right pairing of spreads; the buttons are disabled near the
        ' ends by Bs_CurrentChanged.
        Bs.Position -= 2
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        Bs.Position += 2
    End Sub

    ''' <summary>
    ''' The parity of _numeroPagineReportElenco picks the last spread: an even count gives Count-1,
    ''' an odd count gives Count-2, keeping the same pairing as the two-step moves.
    ''' </summary>
    Private Sub BtnLast_Click(sender As Object, e As EventArgs) Handles BtnLast.Click
        Dim Resto As Integer
        Math.DivRem(_numeroPagineReportElenco, 2, Resto)

        Bs.Position = Bs.Count - 1 - Resto
    End Sub

    ''' <summary>
    ''' Scales millimetres by half the image width (one page) over twice the binder's Base value.
    ''' Example: width 2000, Base 200 and 10 mm give 1000*10/400 = 25 pixels; the floating result is
    ''' converted to Short.
    ''' </summary>
    Private Function MmToPx(Mm As Short) As Short
        MmToPx = (Img.Width / 2 * Mm) / (RowRaccoglitore("Base") * 2)
    End Function

#Region "Export"

    ''' <summary>
    ''' When the list view is shown, the selected binder row is loaded and its image rebuilt before
    ''' export; otherwise the binder already in RowRaccoglitore is used.
    ''' </summary>
    Private Sub BtnEsportaPDF_Click(sender As System.Object, e As System.EventArgs) Handles BtnEsportaPDF.Click
        Sfd.Filter = "File PDF|*.pdf"
        If Lst.Visible Then
            _idRaccoglitore = Lst.SelectedItems(0).Name
            RowRaccoglitore = _dtRaccoglitori.Select("ID = " + Lst.SelectedItems(0).Name)(0)
            CreaImmagine(True)
        End If
        Sfd.FileName = RowRaccoglitore("Raccoglitore") + ".pdf"
        If Sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Frm As New FrmTrasferimento(Bs.Count + 1)
            Dim Pdf As New PdfSharp.Pdf.PdfDocument
            ' ImgPdf is a single-page buffer, half the width of the spread image.
            Dim ImgPdf As New Bitmap(CInt(Img.Width / 2), Img.Height)
            Dim TrgPdf As Graphics = Graphics.FromImage(ImgPdf)
            Dim RctResultPdf As New Rectangle(0, 0, Img.Width / 2, Img.Height)
            Dim RctFramePdf As New Rectangle(0, 0, Img.Width / 2, Img.Height)
            Dim BmpPdf As New Bitmap(1, 1)
            ' Converts the page size from pixels to PDF points at the buffer's DPI, e.g. 1000 px
            ' at 96 DPI gives 750 points.
            Dim fWPdf As Short = Img.Width / 2 * 72 / TrgPdf.DpiX
            Dim fHPdf As Short = Img.Height * 72 / TrgPdf.DpiY
            Frm.Show()
            Frm.TopMost = True
            Frm.Text = "Creazione PDF"
            Frm.LblInfo2.Text = "Creazione file PDF in corso, attendere prego."
            Frm.LblInfo.Visible = False
            Frm.TlsMenù.Visible = False
            Frm.Height = 155
            FrmMain.Enabled = False
            Dim gfxPdf As PdfSharp.Drawing.XGraphics
            ' Each step renders one spread into BmpPdf and emits up to two PDF pages, so the
            ' progress form counts about two per step.
            For I As Integer = 0 To Bs.Count - 1 Step 2
                DisegnaPagina(I, BmpPdf, False, True)
                ' On the first spread only the right half becomes a page, so its left half never
                ' appears in the PDF.
                If I > 0 Then
                    TrgPdf.Clear(Color.White)
                    RctFramePdf.X = 0
                    TrgPdf.DrawImage(BmpPdf, RctResultPdf, RctFramePdf, GraphicsUnit.Pixel)
                    Pdf.Pages.Add(New PdfSharp.Pdf.PdfPage)
                    Pdf.Pages(Pdf.Pages.Count - 1).Width = fWPdf
                    Pdf.Pages(Pdf.Pages.Count - 1).Height = fHPdf
                    gfxPdf = PdfSharp.Drawing.XGraphics.FromPdfPage(Pdf.Pages(Pdf.Pages.Count - 1))
                    ' The half-page bitmap goes through a PNG in memory because PdfSharp's XImage
                    ' is created here from a stream.
                    Dim msPdf As New IO.MemoryStream : ImgPdf.Save(msPdf, Imaging.ImageFormat.Png)
                    Dim xPdf As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromStream(msPdf)
                    gfxPdf.DrawImage(xPdf, 0, 0)
                    gfxPdf.Dispose()
                    '--- PARTE DESTRA
                End If
                Frm.Valore += 1
                ' DoEvents lets the progress form repaint while the main form is disabled during
                ' the loop.
                Application.DoEvents()
                TrgPdf.Clear(Color.White)
                ' Shifting the source rectangle by half the width copies the right page of the
                ' spread into the buffer.
                RctFramePdf.X = Img.Width / 2
                TrgPdf.DrawImage(BmpPdf, RctResultPdf, RctFramePdf, GraphicsUnit.Pixel)

                Pdf.Pages.Add(New PdfSharp.Pdf.PdfPage)
                Pdf.Pages(Pdf.Pages.Count - 1).Width = fWPdf
                Pdf.Pages(Pdf.Pages.Count - 1).Height = fHPdf

                gfxPdf = PdfSharp.Drawing.XGraphics.FromPdfPage(Pdf.Pages(Pdf.Pages.Count - 1))
                Dim msPdf2 As New IO.MemoryStream : ImgPdf.Save(msPdf2, Imaging.ImageFormat.Png)
                Dim xPdf2 As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromStream(msPdf2)
                gfxPdf.DrawImage(xPdf2, 0, 0)
                gfxPdf.Dispose()
                Frm.Valore += 1
                Application.DoEvents()
            Next
            ' A save failure is only reported in a message; the progress form is still closed, the
            ' main form re-enabled and the file opened.
            Try
                Pdf.Save(Sfd.FileName)
            Catch exP As Exception
                MessageBox.Show(exP.Message)
            End Try
            Pdf.Close()
            Frm.Close()
            FrmMain.Enabled = True
            ApriDocumento(Sfd.FileName)
            ' Redraws the first spread after the export loop has drawn every spread in turn.
            DisegnaPagina(0, Nothing, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same binder selection as the PDF export but does not rebuild the image.
    ''' </summary>
    Private Sub BtnEsportaCSV_Click(sender As System.Object, e As System.EventArgs) Handles BtnEsportaCSV.Click
        Sfd.Filter = "File CSV|*.csv"
        If Lst.Visible Then
            _idRaccoglitore = Lst.SelectedItems(0).Name
            RowRaccoglitore = _dtRaccoglitori.Select("ID = " + Lst.SelectedItems(0).Name)(0)
        End If
        Sfd.FileName = RowRaccoglitore("Raccoglitore") + ".csv"
        If Sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                ' Passes half of Base, the width of one page, and writes with Encoding.Default,
                ' the system ANSI code page.
                IO.File.WriteAllText(Sfd.FileName, RptGDIElencoFrancobolli.EsportaElencoCSV(RowRaccoglitore("Raccoglitore"), _idRaccoglitore, Base / 2, Altezza, getOrdinamentoReport()), System.Text.Encoding.Default)
                ApriDocumento(Sfd.FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub

#End Region
    ''' <summary>
    ''' Enables menu items before the context menu opens, reading the selection, the copied-stamp
    ''' table and the current page.
    ''' </summary>
    Private Sub Cms_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Cms.Opening
        Dim Resto As Integer
        ' Resto is zero for even pages (left side); for the cover, PaginaCorrente -1, DivRem
        ' returns -1, which counts as odd.
        Math.DivRem(PaginaCorrente, 2, Resto)

        MnuRimuovi.Enabled = _Avanzate.Selezionati.Count > 0
        ' AndAlso ensures Selezionati(0) is read only when exactly one item is selected.
        MnuCambiaImmagine.Enabled = _Avanzate.Selezionati.Count = 1 AndAlso Not _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0).IsNull("IdIntestazione")
        MnuTaglia.Enabled = _Avanzate.Selezionati.Count > 0
        MnuCopia.Enabled = _Avanzate.Selezionati.Count > 0
        MnuImmaginiEsportaSelezione.Enabled = _Avanzate.Selezionati.Count > 0
        MnuImmaginiEsportaTutto.Enabled = _dtRaccoglitoriPagine.Rows.Count > 0
        MnuEsportaImmagini.Enabled = MnuImmaginiEsportaSelezione.Enabled Or MnuImmaginiEsportaTutto.Enabled
        MnuCopiaPiùVolte.Enabled = _Avanzate.Selezionati.Count = 1
        MnuXRay.Enabled = _Avanzate.Selezionati.Count > 0
        If PaginaCorrente = -1 Then
            MnuSfondoRimuovi.Enabled = Not RowRaccoglitore.IsNull("Copertina")
        Else
            ' An inner page has a custom background when a .jpg or .png named after the binder id
            ' and page number exists; the cover checks the Copertina column instead.
            MnuSfondoRimuovi.Enabled = IO.File.Exists(PercorsoRaccoglitori + "\Grandi\Interno\" + _idRaccoglitore.ToString + "_" + PaginaCorrente.ToString + ".jpg") Or IO.File.Exists(PercorsoRaccoglitori + "\Grandi\Interno\" + _idRaccoglitore.ToString + "_" + PaginaCorrente.ToString + ".png")
        End If
        MnuModificaImmagine.Enabled = MnuSfondoRimuovi.Enabled
        MnuCambiaSfondo.Enabled = MnuSfondoApri.Enabled Or MnuSfondoRimuovi.Enabled

        MnuApriScheda.Enabled = _Avanzate.Selezionati.Count = 1 AndAlso Not _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0).IsNull("IdIntestazione")

        MnuIncollaClassico.Enabled = PaginaCorrente >= 0 AndAlso Not Dbl.DtFrancobolliTagliati Is Nothing AndAlso Dbl.DtFrancobolliTagliati.Rows.Count > 0
        ' Pasting at the original position needs offsets on the first copied row and is not
        ' offered in repeated-copy mode.
        MnuIncollaInPosizione.Enabled = PaginaCorrente >= 0 AndAlso Not Dbl.DtFrancobolliTagliati Is Nothing AndAlso Dbl.DtFrancobolliTagliati.Rows.Count > 0 AndAlso Not Dbl.DtFrancobolliTagliati.Rows(0).IsNull("OffX") AndAlso Not Mod1.IsCopiaPiùVolte

        ' Pasting before needs room left of the selection beyond twice the minimum gap, with the
        ' left bound at 0 on even pages and half the width on odd ones. Example: width 2000, odd
        ' page, X 1050, gap 30: 990 is not above 1000, so the item is disabled.
        MnuIncollaPrima.Enabled = Not Dbl.DtFrancobolliTagliati Is Nothing AndAlso Dbl.DtFrancobolliTagliati.Rows.Count > 0 AndAlso _Avanzate.Selezionati.Count = 1 AndAlso (_Avanzate.Selezionati(0).Rettangolo.X - 2 * _distanzaIncollaMinima > 0 + IIf(Resto = 0, 0, Img.Width / 2))
        ' The right bound is the middle of the spread on even pages and the full width on odd
        ' ones.
        MnuIncollaDopo.Enabled = Not Dbl.DtFrancobolliTagliati Is Nothing AndAlso Dbl.DtFrancobolliTagliati.Rows.Count > 0 AndAlso _Avanzate.Selezionati.Count = 1 AndAlso (_Avanzate.Selezionati(0).Rettangolo.X + _Avanzate.Selezionati(0).Rettangolo.Width + 2 * _distanzaIncollaMinima < Img.Width / IIf(Resto = 0, 2, 1))

        MnuIncolla.Enabled = MnuIncollaClassico.Enabled Or MnuIncollaInPosizione.Enabled Or MnuIncollaPrima.Enabled Or MnuIncollaDopo.Enabled
        MnuStatoUso.Enabled = _Avanzate.Selezionati.Count > 0
        MnuProprietà.Enabled = _Avanzate.Selezionati.Count > 0
        MnuTag.Enabled = _Avanzate.Selezionati.Count > 0
        MnuModificaTitolo.Enabled = _Avanzate.Selezionati.Count > 0

        MnuSeleziona.Enabled = _Avanzate.Rettangoli IsNot Nothing AndAlso _Avanzate.Rettangoli.Count > 0
        MnuCancellaSelezione.Enabled = _Avanzate.Selezionati.Count > 0
        BtnModifica.Enabled = _Avanzate.Selezionati.Count = 1

        ' Base texts are restored first so a menu opened without a selection loses the details of
        ' an earlier one.
        MnuStatoUso.Text = "Stato d'uso"
        MnuProprietà.Text = "Proprietà"
        MnuTag.Text = "Tag"
        Dim Stato As String
        Dim Pos As Boolean
        Dim Tag As String
        Dim RowPagina As DataRow
        ' The first selected item gives reference values; the loops below switch a label to
        ' "diversi" as soon as any selected item differs.
        If _Avanzate.Selezionati.Count > 0 Then
            Stato = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)("StatoUso").ToString
            Tag = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)("Tag").ToString
            Pos = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)("Posseduto")

            MnuStatoUso.Text = "Stato d'uso (" + IIf(Stato = "", "Non specificato", Stato) + ")"
            MnuProprietà.Text = "Proprietà (" + IIf(Pos, "Posseduto", "Non posseduto") + ")"
            MnuTag.Text = "Tag (" + IIf(Tag = "", "Nessuno", Tag) + ")"
            MnuTag.Tag = Tag

            For Each R As record In _Avanzate.Selezionati
                RowPagina = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + R.IdArchivioBasiFotoRaccoglitore.ToString)(0)

                If RowPagina("StatoUso").ToString <> Stato Then
                    MnuStatoUso.Text = "Stato d'uso (diversi)"
                    Exit For
                End If
            Next
            For Each R As record In _Avanzate.Selezionati
                RowPagina = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + R.IdArchivioBasiFotoRaccoglitore.ToString)(0)
                If RowPagina("Posseduto") <> Pos Then
                    MnuProprietà.Text = "Proprietà (diverse)"
                    Exit For
                End If
            Next
            ' Exit Sub works like Exit For here because this loop is the last step; MnuTag.Tag
            ' keeps the common tag, or an empty string when tags differ.
            For Each R As record In _Avanzate.Selezionati
                RowPagina = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + R.IdArchivioBasiFotoRaccoglitore.ToString)(0)
                If RowPagina("Tag").ToString <> Tag Then
                    MnuTag.Text = "Tag (diversi)"
                    MnuTag.Tag = ""
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub MnuCambiaImmagine_Click(sender As System.Object, e As System.EventArgs) Handles MnuCambiaImmagine.Click
        Dim Row As DataRow = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)
        Dim dt As DataTable = Dbl.GetArchivioBasiFotoByIdIntestazione(Row("IdIntestazione"))
        For Each RowFoto As DataRow In dt.Rows
            RowFoto("Foto") = LeggiFoto(PercorsoImmagini72 + RowFoto("ID").ToString, False)
        Next
        Dim VisF As New Visualizzatore(dt)
        VisF.IdIntestazione = Row("IdIntestazione")
        VisF.TlsMenùFoto.Visible = False
        ' The current photo is preselected before the handler is attached, so this selection does
        ' not trigger CambioImmagine.
        VisF.Lst.Items.Find(Row("IdArchivioBasiFoto").ToString, False)(0).Selected = True
        VisF.Dock = DockStyle.Fill
        Dim Frm As New Form()
        With Frm
            .AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            .AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            .BackgroundImage = My.Resources.Gray
            .BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
            .ClientSize = New System.Drawing.Size(832, 409)
            .Icon = My.Forms.FrmMain.Icon
            .MinimizeBox = False
            .Name = "FrmRaccoglitoreCambioImmagine"
            .Padding = New System.Windows.Forms.Padding(10)
            .StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            .Text = "Cambio immagine"
            .ResumeLayout(False)
        End With
        Frm.Controls.Clear()
        Frm.Controls.Add(VisF)
        ' Removing before adding keeps exactly one subscription of CambioImmagine on the list.
        RemoveHandler VisF.Lst.SelectedIndexChanged, AddressOf CambioImmagine
        AddHandler VisF.Lst.SelectedIndexChanged, AddressOf CambioImmagine
        Frm.ShowDialog()
        ' The page is redrawn after the modal dialog closes, whether or not the photo changed.
        DisegnaPagina(Bs.Position, Nothing, True, True)
    End Sub

    ''' <summary>
    ''' sender is the dialog's list, accessed late-bound; one selected item whose Name differs from
    ''' the current photo id updates the page row and the database.
    ''' </summary>
    Private Sub CambioImmagine(sender As Object, e As System.EventArgs)
        Dim Row As DataRow = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " + _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)
        If sender.SelectedItems.Count = 1 Then
            If Row("IdArchivioBasiFoto") <> sender.SelectedItems(0).Name Then
                Row("IdArchivioBasiFoto") = sender.SelectedItems(0).Name
                ' CLng converts both ids to numbers before they are put into the SQL text.
                Dbl.ExecuteCmd("UPDATE ArchivioBasiFotoRaccoglitori set IdArchivioBasiFoto = " + CLng(Row("IdArchivioBasiFoto")).ToString + " where id = " + CLng(Row("IdArchivioBasiFotoRaccoglitore")).ToString, False)
                ' The list's parent is the Visualizzatore and its parent is the dialog form, which
                ' is closed once the change is saved.
                CType(sender.parent.parent, Form).Close()
            End If
        End If
    End Sub

End Class
