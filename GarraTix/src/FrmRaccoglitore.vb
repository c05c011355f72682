' Edits one album ("raccoglitore") or template record held in a single DataRow bound through
' BsDtRaccoglitori. The constructor either loads that row by ID or adds a new one with defaults.
' Cover and inner-page images sit in the row's Copertina and Interno columns as JPEG byte arrays.
' AggiornaGrafica previews them at the page's proportions, and _campiDaEscludere keeps them out of
' the table write so they are stored as files instead. The Validating handlers raise ErroriMisure,
' which BtnSalva_Click clears before ValidateChildren and reads afterwards, so validation must run
' before the flag is checked. On save, existing offsets are checked and rescaled to the new size,
' the row can also be stored as a template, and a PDF picked in BtnCaricaModello_Click is rendered
' to page images by an external process while the UI thread polls progress.
Imports System.ComponentModel
Imports System.IO
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports System.Threading

Public Class FrmRaccoglitore
    ''' <summary>
    ''' Set to True by any failing Validating handler and never cleared by a passing one, because ok
    ''' is always False and Or leaves the flag unchanged. BtnSalva_Click resets it before
    ''' ValidateChildren, so it reflects only the latest validation pass.
    ''' </summary>
    Dim ErroriMisure As Boolean = False
    ''' <summary>
    ''' The single record being edited. Every handler reads and writes it directly, and
    ''' AggiornaGrafica returns at once while it is Nothing.
    ''' </summary>
    Dim Row As DataRow
    ''' <summary>
    ''' Fixed in the constructor. It chooses the template or album layout, the scope of the
    ''' duplicate-name check and whether offsets are rescaled on save.
    ''' </summary>
    Dim _isModello As Boolean


    'VARIABILE PER NON SALVARE ALCUNI CAMPI 
    Private _campiDaEscludere As New List(Of String)

    ''' <summary>
    ''' An IdRaccoglitore above zero loads that record. Zero or a negative value uses the returned
    ''' table only as a schema and appends an empty row with defaults.
    ''' </summary>
    Sub New(ByVal IdRaccoglitore As Integer, ByVal IsModello As Boolean)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _isModello = IsModello

        ' The image columns are left out of RowInsUpd. BtnSalva_Click writes them to disk through
        ' SalvaFoto and CancellaFoto, keyed by the row's ID.
        _campiDaEscludere.Add("Copertina")
        _campiDaEscludere.Add("Interno")


        ' Template mode removes the template picker group and shrinks the form by that group's
        ' height. It also relabels the title as a name and sets the label's Tag to "nome", which
        ' BtnSalva_Click inserts into its duplicate-name messages.
        If _isModello Then
            Me.Height -= GrbModelli.Height


            LblNote.Visible = False
            TxtNote.Visible = False

            GrbModelli.Visible = False
            ChkTitoloMostra.Visible = False

            LblTitolo.Text = "Nome:"
            LblTitolo.Tag = "nome"


        End If


        If Not _isModello Then
            ' Rows.Add fills the first two columns in order, adding a pseudo-template with ID -1
            ' that BtnCaricaModello_Click treats as "import from PDF". Sorting the view by
            ' Raccoglitore places it alphabetically among the real templates.
            Dim dtModelli As DataTable = Dbl.GetRaccoglitoriByTipo(True)
            dtModelli.Rows.Add(-1, "Importa da PDF")
            Dim dv As DataView = dtModelli.DefaultView
            dv.Sort = "Raccoglitore"
            CmbModelli.DataSource = dv
        End If


        Dim dt As DataTable = Dbl.GetRaccoglitoreByID(IdRaccoglitore)
        If IdRaccoglitore > 0 Then
            Row = dt.Rows(0)
            ' The images are read from the Grandi\Copertina and Grandi\Interno folders by record
            ' ID. Each delete button is enabled only when a picture came back non-null.
            Row("Copertina") = LeggiFoto(PercorsoRaccoglitori & "\Grandi\Copertina\" & Row("ID").ToString, False)
            Row("Interno") = LeggiFoto(PercorsoRaccoglitori & "\Grandi\Interno\" & Row("ID").ToString, False)
            BtnDelete.Enabled = True
            BtnCopertinaDelete.Enabled = Not Row.IsNull("Copertina")
            BtnInternoDelete.Enabled = Not Row.IsNull("Interno")

            Me.Text = IIf(_isModello, "Modello", "Raccoglitore") + " " + Row.Item("Raccoglitore")

        Else
            BtnDelete.Enabled = False
            Row = dt.Rows.Add()
            With Row
                ' -1 as an ARGB integer is 0xFFFFFFFF, opaque white. This is the default
                ' background AggiornaGrafica paints on the colour labels.
                .Item("CopertinaSfondoColore") = -1
                .Item("InternoSfondoColore") = -1
                .Item("UltimaModifica") = Now
                .Item("DataCreazione") = Now
                .Item("Utente") = Dbl.CondivisioneUtente
                .Item("IsModello") = _isModello

                .Item("ReportGraficiVisibile") = True
                .Item("ReportElencoVisibile") = True
                .Item("StampaTitolo") = False

                .Item("OrdinamentoComeRaccoglitore") = False


            End With
            Me.Text = IIf(_isModello, "Nuovo modello", "Nuovo raccoglitore")

        End If

        ' Binding the table exposes Row to the bound controls. AggiornaGrafica then draws the
        ' previews at the page proportions and sets the colour swatches.
        BsDtRaccoglitori.DataSource = dt

        AggiornaGrafica()

    End Sub


    Private Sub BtnCopertinaAdd_Click(sender As Object, e As EventArgs) Handles BtnCopertinaAdd.Click
        ' Validation runs first so that pending edits to the size boxes are checked before the
        ' preview is recomputed from Row.
        Me.ValidateChildren()
        Ofd.Filter = "File JPG|*.jpg;*.jpeg"
        If Ofd.ShowDialog = DialogResult.OK Then
            ' The file's bytes are stored unchanged. Only the dialog filter restricts the choice
            ' to a JPG extension.
            Row("Copertina") = System.IO.File.ReadAllBytes(Ofd.FileName)
            BtnCopertinaDelete.Enabled = True
            AggiornaGrafica()

        End If
    End Sub

    Private Sub BtnCopertinaDelete_Click(sender As Object, e As EventArgs) Handles BtnCopertinaDelete.Click
        Me.ValidateChildren()
        PicCopertina.Image = Nothing
        ' Assigning Nothing to a DataRow column stores DBNull. At save time that null makes
        ' BtnSalva_Click delete the large and small cover files.
        Row("Copertina") = Nothing
        BtnCopertinaDelete.Enabled = False
    End Sub

    Private Sub BtnInternoAdd_Click(sender As Object, e As EventArgs) Handles BtnInternoAdd.Click
        Me.ValidateChildren()
        Ofd.Filter = "File JPG|*.jpg;*.jpeg"
        If Ofd.ShowDialog = DialogResult.OK Then
            Row("Interno") = System.IO.File.ReadAllBytes(Ofd.FileName)
            BtnInternoDelete.Enabled = True
            AggiornaGrafica()
        End If
    End Sub

    Private Sub BtnInternoDelete_Click(sender As Object, e As EventArgs) Handles BtnInternoDelete.Click
        Me.ValidateChildren()
        PicInterno.Image = Nothing
        ' As for the cover, the null value here leads BtnSalva_Click to delete the inner-page
        ' files on save.
        Row("Interno") = Nothing
        BtnInternoDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows the stored images unscaled, and only for non-null columns. A null column leaves
    ''' whatever picture is already displayed.
    ''' </summary>
    Private Sub BsDtRaccoglitori_CurrentChanged(sender As Object, e As EventArgs) Handles BsDtRaccoglitori.CurrentChanged

        If BsDtRaccoglitori.Current Is Nothing Then Exit Sub

        If BsDtRaccoglitori.Current.Item("Copertina") Is DBNull.Value = False Then
            Dim fs As New MemoryStream(CType(BsDtRaccoglitori.Current.Item("Copertina"), Byte()))

            PicCopertina.Image = Image.FromStream(fs)


        End If
        If BsDtRaccoglitori.Current.Item("Interno") Is DBNull.Value = False Then
            Dim fs As New MemoryStream(CType(BsDtRaccoglitori.Current.Item("Interno"), Byte()))

            PicInterno.Image = Image.FromStream(fs)

        End If


    End Sub

    ''' <summary>
    ''' A background colour and a cover image are mutually exclusive. Confirmation is asked only if
    ''' an image exists. Declining, or cancelling the colour dialog, leaves both unchanged.
    ''' Otherwise the image is cleared through the delete handler and the colour is stored as an
    ''' ARGB integer.
    ''' </summary>
    Private Sub LblCopertinaSfondo_Click(sender As Object, e As EventArgs) Handles LblCopertinaSfondo.Click
        If Cd.ShowDialog = DialogResult.OK Then
            If Not Row.IsNull("Copertina") Then
                If MessageBox.Show("La scelta del colore comporta la cancellazione dell'immagine impostata per la copertina. Confermi l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            BtnCopertinaDelete_Click(BtnCopertinaDelete, New EventArgs)
            LblCopertinaSfondo.BackColor = Cd.Color
            Row("CopertinaSfondoColore") = Cd.Color.ToArgb
        End If

    End Sub

    Private Sub LblInternoSfondo_Click(sender As Object, e As EventArgs) Handles LblInternoSfondo.Click
        If Cd.ShowDialog = DialogResult.OK Then
            ' Same rule as the cover: choosing a colour clears any inner-page image after
            ' confirmation.
            If Not Row.IsNull("Interno") Then
                If MessageBox.Show("La scelta del colore comporta la cancellazione dell'immagine impostata per le pagine. Confermi l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            BtnInternoDelete_Click(sender, New EventArgs)
            LblInternoSfondo.BackColor = Cd.Color
            Row("InternoSfondoColore") = Cd.Color.ToArgb
        End If
    End Sub

    ''' <summary>
    ''' Fallback for PDFs that PdfSharp cannot open. Each page is redrawn through iTextSharp into an
    ''' in-memory PDF 1.4 document, which BtnCaricaModello_Click then reopens with PdfSharp.
    ''' </summary>
    Private Function ReturnCompatiblePdf(ByVal sFilename As String) As MemoryStream
        Dim reader As iTextSharp.text.pdf.PdfReader = New iTextSharp.text.pdf.PdfReader(sFilename)
        Dim st1 = New MemoryStream

        Dim nPages As Integer = reader.NumberOfPages

        ' The document starts at page 1's size. SetPageSize before each NewPage gives every copied
        ' page its own size.
        Dim doc As New iTextSharp.text.Document(reader.GetPageSizeWithRotation(1))

        Dim writer As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, st1)
        writer.SetPdfVersion(iTextSharp.text.pdf.PdfWriter.PdfVersion14) 'VERY IMPORTANT STEP TO BE DONE
        doc.Open()

        Dim cb As iTextSharp.text.pdf.PdfContentByte = writer.DirectContent

        Dim page As Integer = 0
        While page < nPages
            page += 1
            doc.SetPageSize(reader.GetPageSizeWithRotation(page))
            doc.NewPage()

            Dim importedPage As iTextSharp.text.pdf.PdfImportedPage = writer.GetImportedPage(reader, page)
            Dim rotation As Integer = reader.GetPageRotation(page)
            If rotation = 90 OrElse rotation = 270 Then
                ' iTextSharp maps a point as x' = a·x + c·y + e and y' = b·x + d·y + f, so
                ' (0,-1,1,0,0,h) sends (x,y) to (y, h − x). This turns the content a quarter turn
                ' and lifts it by the rotated height, so a point at (0,0) lands at (0,h).
                cb.AddTemplate(importedPage, 0, -1.0F, 1.0F, 0, 0, reader.GetPageSizeWithRotation(page).Height)
            Else
                cb.AddTemplate(importedPage, 1.0F, 0, 0, 1.0F, 0, 0)
            End If


        End While
        ' Without this, doc.Close would also close st1, and the returned MemoryStream could no
        ' longer be read by PdfReader.Open.
        writer.CloseStream = False
        doc.Close()

        Return st1
    End Function

    ''' <summary>
    ''' Two paths. The ID -1 entry prepares a PDF import, and any other entry copies that template's
    ''' layout fields into Row.
    ''' </summary>
    Private Sub BtnCaricaModello_Click(sender As Object, e As EventArgs) Handles BtnCaricaModello.Click
        If CmbModelli.SelectedValue IsNot Nothing Then

            ' DataView.ToTable builds a new table, so ModelloRow belongs to a copy. Loading images
            ' into it below does not touch the combo's list.
            Dim ModelloRow As DataRow = CmbModelli.DataSource.totable.Select("ID = " & CmbModelli.SelectedValue.ToString)(0)

            If ModelloRow.Item("ID") = -1 Then

                Ofd.Filter = "File PDF|*.pdf"
                If Ofd.ShowDialog = DialogResult.OK Then
                    Dim DocInput As PdfDocument = Nothing

                    Try
                        ' PdfSharp is tried first. If it throws, the file is converted with
                        ' ReturnCompatiblePdf and opened again. If both fail, DocInput stays
                        ' Nothing and the error message below is shown.
                        DocInput = PdfReader.Open(Ofd.FileName, PdfDocumentOpenMode.Import)
                    Catch ex As Exception

                        Try

                            Dim st As MemoryStream = ReturnCompatiblePdf(Ofd.FileName)
                            DocInput = PdfReader.Open(st, PdfDocumentOpenMode.Import)

                        Catch ex2 As Exception
                        End Try

                    End Try

                    If DocInput IsNot Nothing Then

                        Dim Mod2 As Integer
                        ' Mod2 is the page count modulo 2, which rounds odd counts up to even to
                        ' match TxtPagine_Validating. For example, 7 pages gives 7 + 1 = 8.
                        Math.DivRem(DocInput.PageCount, 2, Mod2)

                        ' Only empty boxes are filled. Width and height come from the first page
                        ' in millimetres, rounded by CInt.
                        If TxtPagine.Text = "" Then TxtPagine.Text = DocInput.PageCount + Mod2
                        If TxtBase.Text = "" Then TxtBase.Text = CInt(DocInput.Pages(0).Width.Millimeter)
                        If TxtAltezza.Text = "" Then TxtAltezza.Text = CInt(DocInput.Pages(0).Height.Millimeter)
                        If TxtRighe.Text = "" Then TxtRighe.Text = 7
                        If TxtMargineDestro.Text = "" Then TxtMargineDestro.Text = 10
                        If TxtMargineSinistro.Text = "" Then TxtMargineSinistro.Text = 10
                        If TxtMargineSuperiore.Text = "" Then TxtMargineSuperiore.Text = 10
                        If TxtMargineInferiore.Text = "" Then TxtMargineInferiore.Text = 10

                        LblImportazionePdf.Text = "Modalità importazione PDF"
                        ' The Tag carries "path,even page count". BtnSalva_Click and
                        ' ThImportazionePDF split it on the comma, with index 0 as the file and
                        ' index 1 as the count.
                        LblImportazionePdf.Tag = Ofd.FileName & "," & (DocInput.PageCount + Mod2).ToString
                        LblImportazionePdf.Visible = True
                    Else
                        MessageBox.Show("Errore nella lettura del file!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Else

                ' The template's images are loaded from disk by the template's ID, so they can be
                ' copied into Row with the rest.
                ModelloRow.Item("Copertina") = LeggiFoto(PercorsoRaccoglitori & "\Grandi\Copertina\" & ModelloRow.Item("ID").ToString, False)
                ModelloRow.Item("Interno") = LeggiFoto(PercorsoRaccoglitori & "\Grandi\Interno\" & ModelloRow.Item("ID").ToString, False)

                ' Copies size, rows, images, margins, colours, report visibility and sort
                ' settings. The title, notes and ID of Row are left as they are.
                With Row
                    .Item("Pagine") = ModelloRow.Item("Pagine")
                    .Item("PaginaRighe") = ModelloRow.Item("PaginaRighe")
                    .Item("Base") = ModelloRow.Item("Base")
                    .Item("Altezza") = ModelloRow.Item("Altezza")

                    .Item("Copertina") = ModelloRow.Item("Copertina")
                    .Item("Interno") = ModelloRow.Item("Interno")

                    .Item("margineTop") = ModelloRow.Item("margineTop")
                    .Item("margineLeft") = ModelloRow.Item("margineLeft")
                    .Item("margineRight") = ModelloRow.Item("margineRight")
                    .Item("margineBottom") = ModelloRow.Item("margineBottom")
                    .Item("margineRiga") = ModelloRow.Item("margineRiga")

                    .Item("CopertinaSfondoColore") = ModelloRow.Item("CopertinaSfondoColore")
                    .Item("InternoSfondoColore") = ModelloRow.Item("InternoSfondoColore")

                    .Item("ReportGraficiVisibile") = ModelloRow.Item("ReportGraficiVisibile")
                    .Item("ReportElencoVisibile") = ModelloRow.Item("ReportElencoVisibile")

                    .Item("OrdinamentoComeRaccoglitore") = ModelloRow.Item("OrdinamentoComeRaccoglitore")
                    .Item("Ordinamento1") = ModelloRow.Item("Ordinamento1")
                    .Item("Ordinamento1Direzione") = ModelloRow.Item("Ordinamento1Direzione")
                    .Item("Ordinamento2") = ModelloRow.Item("Ordinamento2")
                    .Item("Ordinamento2Direzione") = ModelloRow.Item("Ordinamento2Direzione")

                End With

                ' Row was changed directly, not through the BindingSource, so the bound controls
                ' are refreshed to show the copied values.
                BsDtRaccoglitori.ResetBindings(True)


                AggiornaGrafica()

            End If


        End If


    End Sub

    ''' <summary>
    ''' Lets through only digits and backspace. Any other key is swallowed by setting Handled.
    ''' </summary>
    Private Sub ControlloTastiNumeri(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBase.KeyPress, TxtAltezza.KeyPress, TxtPagine.KeyPress, TxtRighe.KeyPress
        If InStr("1234567890" & vbBack & vbBack, e.KeyChar) <= 0 AndAlso Asc(e.KeyChar) <> 8 Then e.Handled = True
    End Sub

    Private Sub TxtMisure_Validated(sender As Object, e As EventArgs) Handles TxtBase.Validated, TxtAltezza.Validated
        AggiornaGrafica()
    End Sub

    ''' <summary>
    ''' A blank box becomes 100, the minimum, so it passes. Values outside 100–500 mm cancel the
    ''' focus change, show the error and set ErroriMisure.
    ''' </summary>
    Private Sub TxtMisure_Validating(sender As Object, e As CancelEventArgs) Handles TxtBase.Validating, TxtAltezza.Validating
        Dim ok As Boolean = False
        If sender.text = "" Then sender.text = 100
        If IsNumeric(sender.text) AndAlso sender.text >= 100 AndAlso sender.text <= 500 Then
            Err1.SetError(sender, "")
            ErroriMisure = ErroriMisure Or ok
        Else
            Err1.SetError(sender, "Misura non valida, valori ammessi (da 100 a 500 mm)")
            e.Cancel = True
            ErroriMisure = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts even numbers from 2 to 200, and a blank box becomes 2. For example, 7 passes the
    ''' range but DivRem leaves Mod2 = 1, so it is rejected.
    ''' </summary>
    Private Sub TxtPagine_Validating(sender As Object, e As CancelEventArgs) Handles TxtPagine.Validating
        Dim ok As Boolean = False

        If sender.text = "" Then sender.text = 2
        If IsNumeric(sender.text) AndAlso sender.Text >= 2 AndAlso sender.text <= 200 Then
            Dim Mod2 As Integer
            Math.DivRem(CInt(sender.text), 2, Mod2)
            If Mod2 = 0 Then
                ErroriMisure = ErroriMisure Or ok
                Err1.SetError(sender, "")
            Else
                Err1.SetError(sender, "Numero di pagine non valido, valori ammessi (da 2 a 200); solo numeri pari!")
                e.Cancel = True AndAlso sender.text <> ""
                ErroriMisure = True
            End If
        Else
            Err1.SetError(sender, "Numero di pagine non valido, valori ammessi (da 2 a 200); solo numeri pari!")
            e.Cancel = True
            ErroriMisure = True
        End If

    End Sub

    ''' <summary>
    ''' Margin boxes, including the row margin, accept 1–100 mm, and a blank box becomes 1.
    ''' </summary>
    Private Sub TxtMargini_Validating(sender As Object, e As CancelEventArgs) Handles TxtMargineDestro.Validating, TxtMargineInferiore.Validating, TxtMargineRiga.Validating, TxtMargineSinistro.Validating, TxtMargineSuperiore.Validating
        Dim ok As Boolean = False
        If sender.text = "" Then sender.text = 1
        If IsNumeric(sender.text) AndAlso sender.Text >= 1 AndAlso sender.text <= 100 Then
            ErroriMisure = ErroriMisure Or ok
            Err1.SetError(sender, "")
        Else
            Err1.SetError(sender, "Misura non valida, valori ammessi (da 1 a 100 mm)")
            ErroriMisure = True
            e.Cancel = True

        End If
    End Sub

    ''' <summary>
    ''' Accepts 2 to 30 rows per page, and a blank box becomes 2.
    ''' </summary>
    Private Sub TxtRighe_Validating(sender As Object, e As CancelEventArgs) Handles TxtRighe.Validating
        Dim ok As Boolean = False
        If sender.text = "" Then sender.text = 2
        If IsNumeric(sender.text) AndAlso sender.Text >= 2 AndAlso sender.text <= 30 Then
            ErroriMisure = ErroriMisure Or ok
            Err1.SetError(sender, "")

        Else
            Err1.SetError(sender, "Numero di righe non valido, valori ammessi (da 2 a 30)")
            e.Cancel = True
            ErroriMisure = True
        End If

    End Sub

    ''' <summary>
    ''' Previews keep the image's pixel width and set height = width / ratio. The cover ratio is
    ''' Base/Altezza and the inner ratio doubles Base for a two-page spread. With Base 200, Altezza
    ''' 250 and a 1000 px image, the cover is 1000×1250 and the inner spread 1000×625. Any exception
    ''' skips the images, but the colour labels below are still updated.
    ''' </summary>
    Private Sub AggiornaGrafica()
        If Row Is Nothing Then Exit Sub
        Try
            'copertina
            If Row.IsNull("Copertina") = False Then

                Dim ratio As Object = Row("Base") / Row("Altezza")
                Dim fs As New MemoryStream(CType(Row("Copertina"), Byte()))

                Dim photo As Image = Image.FromStream(fs)


                Dim width As Int16 = photo.Width
                Dim height As Int16 = photo.Width / ratio
                photo = New Bitmap(width, height)

                Dim thumbGraph As Graphics = Graphics.FromImage(photo)

                ' The original is re-read from the same stream and stretched into the new bitmap,
                ' so the preview shows the page shape rather than the photo's own proportions.
                thumbGraph.DrawImage(Image.FromStream(fs), New Rectangle(0, 0, width, height))
                PicCopertina.Image = photo
                BtnCopertinaDelete.Enabled = True
            End If

            'interno
            If Row.IsNull("Interno") = False Then

                Dim Ratio As Object = (Row("Base") * 2) / Row("Altezza")
                Dim fs As New MemoryStream(CType(Row("Interno"), Byte()))

                Dim photo As Image = Image.FromStream(fs)


                Dim width As Int16 = photo.Width

                Dim height As Int16 = photo.Width / Ratio
                photo = New Bitmap(width, height)

                Dim thumbGraph As Graphics = Graphics.FromImage(photo)

                thumbGraph.DrawImage(Image.FromStream(fs), New Rectangle(0, 0, width, height))
                PicInterno.Image = photo
                BtnInternoDelete.Enabled = True
            End If
        Catch ex As Exception
        End Try

        ' Outside the Try, so the swatches reflect the stored colours even when image drawing
        ' failed.
        LblCopertinaSfondo.BackColor = Color.FromArgb(CType(Row("CopertinaSfondoColore"), Integer))
        LblInternoSfondo.BackColor = Color.FromArgb(CType(Row("InternoSfondoColore"), Integer))

    End Sub

    Private Sub ChkModelloSalva_CheckedChanged(sender As Object, e As EventArgs) Handles ChkModelloSalva.CheckedChanged
        ' The template name can be edited only while "save as template" is checked.
        TxtModelloNome.Enabled = ChkModelloSalva.Checked
    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click
        Me.Close()
    End Sub

    Private Sub ChkOrdinamentoRaccoglitore_CheckedChanged(sender As Object, e As EventArgs) Handles ChkOrdinamentoRaccoglitore.CheckedChanged
        ' When the ordering follows the album's, the four sort selectors are disabled and cleared.
        CmbPrimoCampo.Enabled = Not ChkOrdinamentoRaccoglitore.Checked
        CmbPrimoCampoDirezione.Enabled = Not ChkOrdinamentoRaccoglitore.Checked
        CmbSecondoCampo.Enabled = Not ChkOrdinamentoRaccoglitore.Checked
        CmbSecondoCampoDirezione.Enabled = Not ChkOrdinamentoRaccoglitore.Checked

        If ChkOrdinamentoRaccoglitore.Checked Then
            CmbPrimoCampo.Text = ""
            CmbPrimoCampoDirezione.Text = ""
            CmbSecondoCampo.Text = ""
            CmbSecondoCampoDirezione.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Order of steps: validate, check the title and duplicate names, check existing offsets
    ''' against the new size, commit edits, rescale offsets, write the row and images, optionally
    ''' save a template, optionally import the PDF, then close. Any earlier Exit Sub leaves the
    ''' database untouched.
    ''' </summary>
    Private Sub BtnSalva_Click(sender As System.Object, e As System.EventArgs) Handles BtnSalva.Click
        ' Reset before ValidateChildren, because the Validating handlers can only set the flag,
        ' never clear it.
        ErroriMisure = False
        Me.ValidateChildren()

        If TxtTitolo.Text = "" Then
            Err1.SetError(TxtTitolo, "Il campo non può essere vuoto!, inserire il titolo")
            MessageBox.Show("Sono presenti degli errori che impediscono il salvataggio, si prega di correggerli", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else

            Err1.SetError(TxtTitolo, "")
        End If

        If ErroriMisure Then
            MessageBox.Show("Sono state rilevati degli errori nelle misure." & vbCrLf & vbCrLf & "Il salvataggio è stato annullato !", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If ChkModelloSalva.Checked Then
            ' Asks for confirmation when exactly one template already has the chosen name.
            ' Declining aborts the whole save.
            If Mod1.Dbl.ExecuteCmd("SELECT COUNT(*) FROM Raccoglitori where IsModello = -1 and Raccoglitore = " & Mod1.Dbl.FixSql(TxtModelloNome.Text, False, False), True) = 1 Then
                If MessageBox.Show("Esiste già un modello con lo stesso nome, si desidera sovrascriverne i dati ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    MessageBox.Show("Salvataggio annullato", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        End If

        ' The row itself is excluded by ID (a new one has none: 0). Names need to be unique only
        ' among records of the same kind, albums or templates.
        If Mod1.Dbl.ExecuteCmd("SELECT COUNT(*) FROM Raccoglitori where ID <> " & If(Row.IsNull("ID"), 0, Row("ID")).ToString & " AND Raccoglitore = " & Mod1.Dbl.FixSql(TxtTitolo.Text, False, False) & " and IsModello = " & IIf(_isModello, "-1", "0"), True) > 0 Then
            ' LblTitolo.Tag supplies the word used in these messages, "nome" in template mode.
            MessageBox.Show("Esiste già un " & IIf(_isModello, "modello", "raccoglitore") & " con lo stesso " & LblTitolo.Tag & ", il salvataggio è stato annullato!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Err1.SetError(TxtTitolo, "Esiste già un " & IIf(_isModello, "modello", "raccoglitore") & " con lo stesso " & LblTitolo.Tag & ", è necessario cambiare il " & LblTitolo.Tag & ".")
            Exit Sub
        Else
            Err1.SetError(TxtTitolo, "")
        End If


        Dim Altezza, Base As Integer
        Dim CoeffRid As Double
        Dim OffX1, OffX2, OffY As Integer

        ' Only existing records can have placed items. Base and Altezza are read from the
        ' database, so they are still the old size because the row has not been written yet.
        If Not Row.IsNull("ID") Then
            Base = Mod1.Dbl.ExecuteCmd("Select Base from Raccoglitori where ID = " & Row("ID").ToString, True)
            Altezza = Mod1.Dbl.ExecuteCmd("Select Altezza from Raccoglitori where ID = " & Row("ID").ToString, True)

            ' Pagina − Round(Pagina/2)·2 is zero for even pages and non-zero for odd ones. OffX1
            ' is the largest horizontal offset on even pages and OffX2 on odd pages, with 0 when
            ' there are none.
            OffX1 = Mod1.Dbl.ExecuteCmd("Select iif(isnull(max(OffX)),0,max(OffX)) from ArchivioBasiFotoRaccoglitori where Pagina - (Round(Pagina/2.0))*2 = 0 and IdRaccoglitore = " & Row("ID").ToString, True)
            OffX2 = Mod1.Dbl.ExecuteCmd("Select iif(isnull(max(OffX)),0,max(OffX)) from ArchivioBasiFotoRaccoglitori where Pagina - (Round(Pagina/2.0))*2 <> 0 and IdRaccoglitore = " & Row("ID").ToString, True)
            OffY = Mod1.Dbl.ExecuteCmd("Select iif(isnull(max(OffX)),0,max(OffY)) from ArchivioBasiFotoRaccoglitori where IdRaccoglitore = " & Row("ID").ToString, True)

            Dim nw, nh As Int16
            nw = 1680
            nh = 1050
            ' Fits a two-page spread into a 1680×1050 area, shrinking whichever side limits. With
            ' Base 200 and Altezza 250 the ratio 400/250 = 1.6 is not below 1.6, so nw =
            ' 1050/250·400 = 1680. With Base 250 and Altezza 250, 2 > 1.6 gives nh = 1680/500·250
            ' = 840.
            If (nw / nh) < ((Row("Base") * 2) / Row("Altezza")) Then
                nh = nw / (Row("Base") * 2) * Row("Altezza")
            Else
                nw = (nh / Row("Altezza")) * (Row("Base") * 2)
            End If

            Dim ow, oh As Int16
            ow = 1680
            oh = 1050
            If ow / oh < (Base * 2) / Altezza Then
                oh = (ow / (Base * 2)) * Altezza
            Else
                ow = (oh / Altezza) * (Base * 2)
            End If
            ' Odd-page offsets are made relative to the middle of the old spread by subtracting
            ' half its width.
            OffX2 = OffX2 - (ow / 2)

            ' Ratio of the typed width to the stored width, used to convert all three offsets
            ' before they are compared with the new spread.
            CoeffRid = TxtBase.Text / Base

            OffX1 = OffX1 / CoeffRid
            OffX2 = OffX2 / CoeffRid
            OffY = OffY / CoeffRid

            ' Rejects the save if the larger page offset exceeds half the new spread width or the
            ' vertical offset exceeds its height. Both size boxes are marked with the error.
            If (IIf(OffX1 > OffX2, OffX1, OffX2) > nw / 2) Or OffY > nh Then
                MessageBox.Show("Le misure impostate sono troppo piccole per contenere tutti i francobolli presenti nel raccoglitore!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Err1.SetError(TxtBase, "Le misure impostate sono troppo piccole per contenere tutti i francobolli presenti nel raccoglitore")
                Err1.SetError(TxtAltezza, "Le misure impostate sono troppo piccole per contenere tutti i francobolli presenti nel raccoglitore")
                Exit Sub
            Else
                Err1.SetError(TxtBase, "")
                Err1.SetError(TxtAltezza, "")
            End If


        End If

        ' Commits the bound controls' edits into Row before its values are read below and written
        ' to the table.
        BsDtRaccoglitori.EndEdit()


        'rispostare indietro le foto nel formato vecchio
        If Not _isModello AndAlso Not Row.IsNull("ID") Then
            Base = Mod1.Dbl.ExecuteCmd("Select Base from Raccoglitori where ID = " & Row("ID").ToString, True)
            Altezza = Mod1.Dbl.ExecuteCmd("Select Altezza from Raccoglitori where ID = " & Row("ID").ToString, True)
            Dim BaseNuova As Integer = CInt(Row("Base"))
            Dim Coeff As Double = BaseNuova / Base
            Dim nw, nh As Int16
            nw = 1680
            nh = 1050

            If (nw / nh) < ((Base * 2) / Altezza) Then
                nh = nw / (Base * 2) * Altezza
            Else
                nw = (nh / Altezza) * (Base * 2)
            End If

            ' Half of this old spread width and half of the new one below are used to shift
            ' odd-page offsets between the two layouts.
            Dim vecchiaNw As Int16 = nw

            nw = 1680
            nh = 1050

            If (nw / nh) < ((Row("Base") * 2) / Row("Altezza")) Then
                nh = nw / (Row("Base") * 2) * Row("Altezza")
            Else
                nw = (nh / Row("Altezza")) * (Row("Base") * 2)
            End If

            Dim nuovaNw As Int16 = nw

            ' Replace turns a comma decimal separator into a dot for the SQL text. Worked case:
            ' old Base 200/Altezza 250 gives an old width of 1680, new Base 150/Altezza 250 gives
            ' 1260, and Coeff is 0.75. An even-page OffX of 600 becomes 800, and an odd-page OffX
            ' of 1000 becomes (1000 − 840)/0.75 + 630 ≈ 843.
            Mod1.Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = OffX / " & Replace(Coeff, ",", ".") & ", OffY = OffY / " & Replace(Coeff, ",", ".") & " where IdRaccoglitore = " & Row("ID").ToString & " and Pagina - (Round(Pagina/2.0))*2 = 0", False)
            Mod1.Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = ((OffX - " & Replace(vecchiaNw / 2, ",", ".") & ") /" & Replace(Coeff, ",", ".") & ") + " & Replace(nuovaNw / 2, ",", ".") & ", OffY = OffY / " & Replace(Coeff, ",", ".") & " where IdRaccoglitore = " & Row("ID").ToString & " and Pagina - (Round(Pagina/2.0))*2 <> 0", False)
        End If


        ' Writes the row without the image columns. The image file names below are built from
        ' Row("ID") after this call.
        Mod1.Dbl.RowInsUpd(Row, "Raccoglitori", _campiDaEscludere)

        ' A null image deletes both the large and small file for that ID. Otherwise SalvaFoto
        ' stores it, and the last two flags differ between the cover and inner-page calls.
        If Row.Item("Copertina") Is DBNull.Value Then
            Mod1.CancellaFoto(Mod1.PercorsoRaccoglitori & "\Grandi\Copertina\" & Row.Item("ID").ToString & ".jpg")
            Mod1.CancellaFoto(Mod1.PercorsoRaccoglitori & "\Piccole\Copertina\" & Row.Item("ID").ToString & ".jpg")
        Else
            EventiGestione.SalvaFoto(-1, Mod1.PercorsoRaccoglitori, Row.Item("Copertina"), Row("ID").ToString, False, True, False)
        End If

        If Row.Item("Interno") Is DBNull.Value Then
            Mod1.CancellaFoto(Mod1.PercorsoRaccoglitori & "\Grandi\Interno\" & Row.Item("ID").ToString & ".jpg")
            Mod1.CancellaFoto(Mod1.PercorsoRaccoglitori & "\Piccole\Interno\" & Row.Item("ID").ToString & ".jpg")
        Else
            EventiGestione.SalvaFoto(-1, Mod1.PercorsoRaccoglitori, Row.Item("Interno"), Row("ID").ToString, False, False, True)
        End If

        EventiGestione.RaccoglitoreSalvataggio(Row.Item("ID"), Row.Item("IsModello"))

        If ChkModelloSalva.Checked Then

            ' The same row is stored again as a template under TxtModelloNome: over the template of
            ' that name, whose overwrite was confirmed above, or else as a new one. Its images are
            ' then saved under the template's ID. The album's ID comes back afterwards, for the PDF
            ' import below.
            Dim IdRaccoglitore As Object = Row("ID")
            Using Cmd As New OleDb.OleDbCommand("Select ID from Raccoglitori where IsModello = -1 and Raccoglitore = @Nome", Mod1.Dbl.OleConn)
                Cmd.Parameters.AddWithValue("@Nome", TxtModelloNome.Text)
                ' ExecuteScalar returns Nothing when no template has that name, and it is turned
                ' into DBNull here.
                Row("ID") = If(Cmd.ExecuteScalar, DBNull.Value)
            End Using

            ' Only the ID is restored after the template save. The row keeps IsModello and the
            ' template name until the form closes.
            Row("IsModello") = True
            Row("Raccoglitore") = TxtModelloNome.Text

            Mod1.Dbl.RowInsUpd(Row, "Raccoglitori", _campiDaEscludere)

            If Not Row.IsNull("Copertina") Then
                EventiGestione.SalvaFoto(-1, Mod1.PercorsoRaccoglitori, Row.Item("Copertina"), Row("ID").ToString, False, True, False)
            End If

            If Not Row.IsNull("Interno") Then
                EventiGestione.SalvaFoto(-1, Mod1.PercorsoRaccoglitori, Row.Item("Interno"), Row("ID").ToString, False, False, True)
            End If

            EventiGestione.RaccoglitoreSalvataggio(Row.Item("ID"), True)
            Row("ID") = IdRaccoglitore

        End If


        ' Runs only if BtnCaricaModello_Click stored a file in the Tag. An unset Tag compares
        ' equal to an empty string.
        If LblImportazionePdf.Tag <> "" Then
            Me.Enabled = False


            If Not Directory.Exists(Mod1.PercorsoRaccoglitori & "\Grandi\Interno\") Then
                Directory.CreateDirectory(Mod1.PercorsoRaccoglitori & "\Grandi\Interno\")
            End If

            ' Old page images for this ID are removed first, so the progress count starts at zero
            ' and no stale pages remain. Files that cannot be deleted are skipped.
            For Each FoE In Directory.GetFiles(Mod1.PercorsoRaccoglitori & "\Grandi\Interno\", Row("ID").ToString & "_*")
                Try
                    File.Delete(FoE)
                Catch ex As Exception
                End Try
            Next

            Dim _trd As New Thread(AddressOf ThImportazionePDF)

            ' The smaller of the requested pages and the PDF's even page count. For example, 20
            ' requested against a 12-page tag gives 12, which becomes the progress denominator.
            Dim NPages As Int16 = IIf(CInt(TxtPagine.Text) > CInt(LblImportazionePdf.Tag.ToString.Split(",")(1)), LblImportazionePdf.Tag.ToString.Split(",")(1), TxtPagine.Text)

            _trd.Start()

            ' The form is disabled and the UI thread polls with DoEvents until the worker ends.
            ' Progress is files created × 100 / NPages, so 3 of 12 shows 25%.
            While _trd.IsAlive
                LblImportazionePdf.Text = "Importazione pdf in corso (" & CInt((Directory.GetFiles(Mod1.PercorsoRaccoglitori & "\Grandi\Interno\", Row("ID").ToString & "_*").Length * 100) / NPages).ToString & "%)"
                System.Windows.Forms.Application.DoEvents()
            End While

            Me.Enabled = True
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' The rendering process started by ThImportazionePDF. It is set only on the worker thread.
    ''' </summary>
    Private _p As Process


    ''' <summary>
    ''' Worker body: runs "mutool draw" at 200 dpi on pages 1 through TxtPagine.Text, writing one
    ''' PNG per page named ID_n.png into Grandi\Interno. Backslashes are converted to the platform
    ''' separator. WaitForExit keeps the thread alive until rendering ends, which is what
    ''' BtnSalva_Click's loop waits for.
    ''' </summary>
    Private Sub ThImportazionePDF()
        _p = New Process
        Dim _psi As New ProcessStartInfo("mutool")

        With _psi
            .Arguments = "draw -o """ & (Mod1.PercorsoRaccoglitori & "\Grandi\Interno\").Replace("\", Path.DirectorySeparatorChar) & Row("ID").ToString & "_%d.png"" -r 200 """ & LblImportazionePdf.Tag.ToString.Split(",")(0) & """ 1-" & TxtPagine.Text
            .WindowStyle = ProcessWindowStyle.Hidden
        End With

        _p.StartInfo = _psi
        _p.Start()

        _p.WaitForExit()

    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        ' Albums are deleted only after confirmation, and declining still closes the form.
        ' Templates are deleted without asking.
        If Not _isModello Then
            If MessageBox.Show("Attenzione tutti i francobolli appartenenti ai raccoglitori selezionati resteranno in archivio senza un raccoglitore abbinato! Confermate l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim PuoCancellare As Boolean = True

                EventiGestione.RaccoglitoreEliminazione(Row.Item("ID"), Row.Item("IsModello"))


            End If
        Else
            EventiGestione.RaccoglitoreEliminazione(Row.Item("ID"), Row.Item("IsModello"))

        End If
        Me.Close()
    End Sub




End Class
