' Implements the binder viewer's menu commands, page navigation and its reactions to notifications
' about stamp photos and binders. Most photo notifications first test whether the photo's ID
' appears in _dtRaccoglitoriPagine, the placements of the loaded binder, and redraw the page at
' Bs.Position only on a match. Binder notifications keep _dtRaccoglitori, the list items in Lst
' and the thumbnails in ImgGrandi and ImgPiccole in step, all keyed by the binder ID as text. The
' nested Avanzate class attaches mouse, key, scroll and zoom handlers to Pp.Pic and remembers zoom
' and scroll per binder, keyed by the container's _idRaccoglitore.
Imports System.IO


Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    Private Sub MnuRimuovi_Click(sender As System.Object, e As System.EventArgs) Handles MnuRimuovi.Click
        ' Nothing is deleted unless the user answers Yes. Each selected placement row is deleted
        ' by its own statement, keyed on IdArchivioBasiFotoRaccoglitore rather than on the photo
        ' ID.
        If MessageBox.Show("I francobolli selezionati saranno rimossi dal raccoglitore. Confermate l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            For Each rec As record In _Avanzate.Selezionati
                Dbl.ExecuteCmd("DELETE from ArchivioBasiFotoRaccoglitori where Id = " & rec.IdArchivioBasiFotoRaccoglitore.ToString, False)
            Next
            ' The selection is copied into a new list, so the notification receives a list object
            ' separate from _Avanzate.Selezionati.
            Dim L As New List(Of record)
            For Each rec As record In _Avanzate.Selezionati
                L.Add(rec)
            Next
            EventiGestione.RaccoglitoreFotoScollegate(L)
            CreaImmagine(True)
            AbilitazionePulsantiAllineamenti()

        End If
    End Sub

    'associazioni
    Private Sub FrancobolloFotoSalvata(IdIntestazione As Integer, IdArchivioBasiFoto As Integer, FotoByte As Byte(), Foto As Bitmap)
        ' The redraw is skipped when the saved photo is not placed in the loaded binder.
        If _dtRaccoglitoriPagine.Select("IdArchivioBasiFoto = " & IdArchivioBasiFoto.ToString).Length > 0 Then
            DisegnaPagina(Bs.Position, Nothing, True, False)
        End If
    End Sub
    Private Sub FrancobolloFotoEliminata(IdIntestazione As Integer, IdArchivioBasiFoto As Integer, _
                                         IdArchivioBasiFotoPrincipale As Integer)
        If _dtRaccoglitoriPagine.Select("IdArchivioBasiFoto = " & IdArchivioBasiFoto.ToString).Length > 0 Then
            ' Only the first matching placement row is removed from the local table before the
            ' redraw.
            _dtRaccoglitoriPagine.Rows.Remove(_dtRaccoglitoriPagine.Select("IdArchivioBasiFoto = " & IdArchivioBasiFoto.ToString)(0))
            DisegnaPagina(Bs.Position, Nothing, True, True)
        End If
    End Sub
    ''' <summary>
    ''' The table argument is not read; the current page is always redrawn.
    ''' </summary>
    Private Sub FrancobolliRaccoglitoreFotoIncollate(DtRaccoglitoriPagine As DataTable)
        DisegnaPagina(Bs.Position, Nothing, True, False)
    End Sub
    Private Sub FrancobolliRaccoglitoreFotoScollegate(Francobolli As List(Of record))
        DisegnaPagina(Bs.Position, Nothing, True, True)
    End Sub
    Private Sub FrancobolliSchedaFotoCollegata(foto As DataRow())
        Dim Trovato As Boolean
        ' The loop stops at the first photo whose ID is placed in the binder, because a single
        ' redraw covers any number of matches.
        For Each r As DataRow In foto
            If _dtRaccoglitoriPagine.Select("IdArchivioBasiFoto = " & r("ID").ToString).Length > 0 Then
                Trovato = True
                Exit For
            End If
        Next
        If Trovato Then
            DisegnaPagina(Bs.Position, Nothing, True, True)
        End If
    End Sub
    Private Sub FrancobolliSchedaFotoScollegata(IdIntestazione As Integer, IdArchivioBasiFoto As Integer, _
                                                IdArchivioBasiFotoPrincipale As Integer)
        If _dtRaccoglitoriPagine.Select("IdArchivioBasiFoto = " & IdArchivioBasiFoto.ToString).Length > 0 Then
            DisegnaPagina(Bs.Position, Nothing, True, True)
        End If
    End Sub
    Private Sub RaccoglitoreSalvato(IdRaccoglitore As Integer)
        ' Rows(0) assumes the saved binder exists in the database.
        Dim dtTmp = Dbl.GetRaccoglitoreByID(IdRaccoglitore)
        Dim rTmp As DataRow = dtTmp.Rows(0)
        ' A binder whose IsModello flag differs from this control's flag belongs to the other kind
        ' of list and is ignored.
        If rTmp("IsModello") <> IsModello Then
            Exit Sub
        End If

        If Lst.Items(IdRaccoglitore.ToString) Is Nothing Then
            ' The values are passed in the same order as the columns of _dtRaccoglitori. Aggiunta
            ' then builds the visible entry for the new row.
            _dtRaccoglitori.Rows.Add(rTmp("ID"), rTmp("Raccoglitore"), rTmp("Pagine"), rTmp("PaginaRighe"), rTmp("Base"), rTmp("Altezza"), rTmp("Annotazioni"), rTmp("margineTop"), rTmp("margineLeft"), rTmp("margineRight"), rTmp("margineBottom"), rTmp("margineRiga"), rTmp("CopertinaSfondoColore"), rTmp("InternoSfondoColore"), rTmp("DataCreazione"), rTmp("StampaTitolo"), rTmp("ReportGraficiVisibile"), rTmp("OrdinamentoComeRaccoglitore"), rTmp("ReportElencoVisibile"), rTmp("Ordinamento1"), rTmp("Ordinamento1Direzione"), rTmp("Ordinamento2"), rTmp("Ordinamento2Direzione"), rTmp("UltimaModifica"), rTmp("Utente"), rTmp("IsModello"), rTmp("Copertina"), rTmp("Interno"))
            Aggiunta(rTmp)
        Else
            ' ItemArray is copied by position, so this depends on the database row and
            ' _dtRaccoglitori having the same columns in the same order.
            Dim rDest = _dtRaccoglitori.Select("ID = " & rTmp("ID").ToString)(0)
            Dim index As Short
            'per i campi ID - Raccoglitore - Copertina - Interno e' sufficiente aggiornare solo la copertina
            For Each c In rTmp.ItemArray
                rDest.Item(index) = c
                index += 1
            Next
            ' The copied Copertina value is then replaced by the small cover image read from disk,
            ' which may be null.
            rDest("Copertina") = LeggiFoto(PercorsoRaccoglitori & "\Piccole\Copertina\" & rDest("ID").ToString, False)
            Lst.Items(IdRaccoglitore.ToString).Text = rDest("Raccoglitore")
            'ricostruisco
            Dim ms As New MemoryStream
            If Not rDest.IsNull("Copertina") Then
                Dim ar As Double
                Dim baseFoto As Short
                Dim altezzaFoto As Short
                ' The thumbnail keeps the cover's width and takes its height from the binder's
                ' proportions. For example, Base 300 and Altezza 400 give ar 0.75, so a 600 pixel
                ' wide cover becomes a 600 by 800 bitmap, and the original is stretched into it.
                ar = rDest("Base") / rDest("Altezza")
                ms = New MemoryStream(CType(rDest("Copertina"), Byte()))
                Dim foto = Image.FromStream(ms)
                baseFoto = foto.Width
                altezzaFoto = foto.Width / ar
                foto = New Bitmap(baseFoto, altezzaFoto)
                Dim g = Graphics.FromImage(foto)
                Dim r = New Rectangle(0, 0, baseFoto, altezzaFoto)
                g.DrawImage(Image.FromStream(ms), r)
                ' Each old thumbnail is removed by key before the new one is added, so each image
                ' list keeps one image per binder ID.
                ImgGrandi.Images.RemoveByKey(rDest("ID").ToString)
                ImgGrandi.Images.Add(rDest("ID").ToString, ResizeImageContorno(foto, ImgGrandi.ImageSize.Width, ImgGrandi.ImageSize.Height, False))
                ImgPiccole.Images.RemoveByKey(rDest("ID").ToString)
                ImgPiccole.Images.Add(rDest("ID").ToString, ResizeImageContorno(foto, ImgPiccole.ImageSize.Width, ImgPiccole.ImageSize.Height, False))
                Lst.Items(IdRaccoglitore.ToString).ImageKey = rDest("ID").ToString
            Else
                ' With no cover image, a bitmap of Base by Altezza filled with the cover
                ' background colour stands in for the cover.
                Dim foto As New Bitmap(CInt(rDest("Base")), CInt(rDest("Altezza")))
                Dim g = Graphics.FromImage(foto)
                g.Clear(Color.FromArgb(rDest("CopertinaSfondoColore")))
                ImgGrandi.Images.RemoveByKey(rDest("ID").ToString)
                ImgGrandi.Images.Add(rDest("ID").ToString, ResizeImageContorno(foto, ImgGrandi.ImageSize.Width, ImgGrandi.ImageSize.Height, False))
                ImgPiccole.Images.RemoveByKey(rDest("ID").ToString)
                ImgPiccole.Images.Add(rDest("ID").ToString, ResizeImageContorno(foto, ImgPiccole.ImageSize.Width, ImgPiccole.ImageSize.Height, False))
                Lst.Items(IdRaccoglitore.ToString).ImageKey = rDest("ID").ToString
            End If
        End If
    End Sub
    Private Sub RaccoglitoreEliminato(IdRaccoglitore As Integer)
        ' The current binder ID is reset to zero even when the deleted binder is not shown in this
        ' list.
        _idRaccoglitore = 0
        If Lst.Items(IdRaccoglitore.ToString) IsNot Nothing Then
            _dtRaccoglitori.Rows.Remove(_dtRaccoglitori.Select("ID = " & IdRaccoglitore.ToString)(0))
            Lst.Items.Remove(Lst.Items(IdRaccoglitore.ToString))
            ImgGrandi.Images.RemoveByKey(IdRaccoglitore.ToString)
            ' Lst.Sort() reorders the remaining items after the removal.
            Lst.Sort()
        End If
        For Each TP As TabPage In Tbc.TabPages
            If TP.Name = IdRaccoglitore.ToString Then
                ' The loop exits as soon as the tab is removed, because changing TabPages while
                ' For Each is still enumerating it would fail on the next step.
                Tbc.TabPages.Remove(TP)
                Exit Sub
            End If
        Next
    End Sub


    Private Sub ControlloTastiNumeri(sender As Object, e As KeyPressEventArgs) Handles TxtPagine.KeyPress
        ' InStr returns 0 when the typed character is not a digit or backspace. Setting Handled
        ' then drops that key press.
        If InStr("1234567890" & Chr(Keys.Back) & Chr(Keys.Back), e.KeyChar) <= 0 Then
            If Asc(e.KeyChar) <> Keys.Back Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub TxtPagine_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtPagine.KeyDown

        If e.KeyCode = Keys.Enter Then NavigaAPagina(TxtPagine.Text)

    End Sub

    Private Sub NavigaAPagina(Pagina As String)
        ' The page number is read from TxtPagine.Text, and the Pagina argument is not used. An
        ' empty box goes back to position 0.
        If TxtPagine.Text <> "" Then
            Dim IndexPosition As Short = 0
            Dim IndexPage As Short
            IndexPage = CInt(TxtPagine.Text)
            Dim resto As Integer
            Math.DivRem(IndexPage, 2, resto)
            ' An even page n maps to position n + 2, and an odd page maps to n + 1. So pages 2 and
            ' 3 both give position 4, and pages 0 and 1 give position 2.
            IndexPosition = IndexPage + 2 - resto
            If Bs.Position <> IndexPosition Then
                If IndexPosition >= 0 AndAlso IndexPosition <= Bs.Count - 1 Then
                    Bs.Position = IndexPosition
                    ' Writing the parsed number back normalises the text, so "007" becomes "7".
                    TxtPagine.Text = IndexPage
                Else
                    MessageBox.Show("Pagina inesistente!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Else
            If Bs.Position <> 0 Then
                Bs.Position = 0
            End If
        End If

    End Sub

    Private Sub MnuQualità_Click(sender As System.Object, e As System.EventArgs) Handles MnuQualitàStandard.Click, _
    MnuQualitàAlta.Click
        ' Both menu items share this handler. Only the item whose name matches the sender ends up
        ' checked.
        MnuQualitàAlta.Checked = sender.name = "MnuQualitàAlta"
        MnuQualitàStandard.Checked = sender.name = "MnuQualitàStandard"
        If MnuQualitàStandard.Checked Then
            ' Standard quality draws from the 72 folder and high quality from the 300 folder. The
            ' page is redrawn so the change appears at once.
            _percorsoImmagini = PercorsoImmagini72
        Else
            _percorsoImmagini = PercorsoImmagini300
        End If
        MnuQualità.Text = "Qualità (" + sender.text + ")"
        DisegnaPagina(Bs.Position, Nothing, True, False)

    End Sub


    Private Sub MnuImmaginiEsportaSelezione_Click(sender As System.Object, e As System.EventArgs) Handles MnuImmaginiEsportaSelezione.Click
        Dim lista As New List(Of Image)
        For Each rec As record In _Avanzate.Selezionati
            ' Export always reads the 300 folder, whichever quality is set for display. The bytes
            ' are read whole into a MemoryStream, so each Image is built from memory rather than
            ' from the open file.
            lista.Add(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & rec.IdArchivioBasiFoto.ToString & ".jpg"))))
        Next
        Dim F As New FrmEsportaImmagini(lista)
        F.ShowDialog()
    End Sub

    Private Sub MnuImmaginiEsportaTutto_Click(sender As System.Object, e As System.EventArgs) Handles MnuImmaginiEsportaTutto.Click
        Dim lista As New List(Of Image)
        Dim dt As DataTable
        ' The export covers every placement in the current binder, ordered by page and then by
        ' position on the page.
        dt = Dbl.ExecuteDa("Select IdArchivioBasiFoto from ArchivioBasiFotoRaccoglitori where IdRaccoglitore = " & _idRaccoglitore.ToString & " order by Pagina, OffX, OffY")
        For Each r As DataRow In dt.Rows
            lista.Add(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & r("IdArchivioBasiFoto").ToString & ".jpg"))))
        Next
        Dim F As New FrmEsportaImmagini(lista)
        F.ShowDialog()
    End Sub

    Private Sub MnuApriScheda_Click(sender As System.Object, e As System.EventArgs) Handles MnuApriScheda.Click
        Dim dtTmp As DataTable
        Dim idIntestazione As Integer
        Dim F As FrmScheda
        Dim V As Visualizzatore
        ' Only the first selected stamp is used. Its header ID is found through the placement row
        ' in the loaded page table.
        idIntestazione = _dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & _Avanzate.Selezionati(0).IdArchivioBasiFotoRaccoglitore.ToString)(0)("IdIntestazione")
        dtTmp = Dbl.GetArchivioBasiFotoByIdIntestazione(idIntestazione)
        For Each r As DataRow In dtTmp.Rows
            ' The Foto column of every photo under the header is filled from the 72 folder before
            ' the viewer is built.
            r("Foto") = LeggiFoto(PercorsoImmagini72 & r("ID").ToString, False)
        Next
        V = New Visualizzatore(dtTmp)
        V.IdIntestazione = idIntestazione
        ' The entry for the selected photo is preselected. Find throws if no item has that key.
        V.Lst.Items.Find(_Avanzate.Selezionati(0).IdArchivioBasiFoto.ToString, False)(0).Selected = True
        F = New FrmScheda(False, V, idIntestazione)

        'per non permettere la condivisione della scheda con utenti esterni all'abbonamento
        If Dbl.ExecuteCmd("SELECT Utente FROM Intestazioni WHERE (ID = " & idIntestazione.ToString & ")", True) <> Dbl.CondivisioneUtente Then
            With F
                .ChkCondividi.Visible = False
                .PicCondividi.Visible = False
                .ShowDialog()
            End With

        Else
            F.ShowDialog()
        End If
        ' The page is redrawn after the modal dialog closes.
        DisegnaPagina(Bs.Position, Nothing, True, True)

    End Sub
    Partial Public Class Avanzate
        Private _premuto As Boolean
        Private _selezionati As List(Of record)
        Private _selezionatiR As List(Of Rectangle)
        Private _rettangoli As List(Of record)
        Private _puntoIniziale As Point
        Private _puntoCorrente As Point
        Private _puntoTmp As Point
        Private _tmpRec As Rectangle
        Private _objPic As PicPlus
        Private _recSelezione As Rectangle
        ''' <summary>
        ''' _zoom is the current zoom factor of the picture, and it starts at 1.
        ''' </summary>
        Private _zoom As Single
        Private _cl As Point
        Private _p As Pen
        Private _ctrlOn As Boolean
        Private _container As UcRaccoglitoreVisualizzatore
        ''' <summary>
        ''' Spostamento is a public flag that code outside this class can set or read.
        ''' </summary>
        Public Spostamento As Boolean
        Private _locSpostamentoIniziale As Point
        Private _oldClip As Rectangle
        Private _bmCursore As Bitmap
        Public Sub New(ByVal Container As UcRaccoglitoreVisualizzatore)
            _container = Container
            _objPic = Container.Pp
            _selezionati = New List(Of record)
            _selezionatiR = New List(Of Rectangle)
            _rettangoli = New List(Of record)
            _zoom = 1
            ' The pen width is set to 2 divided by the zoom. For example, zoom 2 gives width 1 and
            ' zoom 0.5 gives width 4, so the drawn width follows the inverse of the zoom.
            _p = New Pen(Color.Blue, 2 / _zoom)
            ' _dtZoom holds one row per binder, with its zoom factor and scroll offsets.
            _dtZoom = New DataTable
            _dtZoom.Columns.Add("IdRaccoglitore", GetType(Integer))
            _dtZoom.Columns.Add("Zoom", GetType(Single))
            _dtZoom.Columns.Add("ScrollX", GetType(Integer))
            _dtZoom.Columns.Add("ScrollY", GetType(Integer))
            ' The constructor subscribes to the picture's events, so each Avanzate instance must
            ' be built after Container.Pp exists.
            AddHandler _objPic.Pic.MouseDown, AddressOf Pic_mouseDown
            AddHandler _objPic.Pic.MouseMove, AddressOf Pic_mouseMove
            AddHandler _objPic.Pic.MouseUp, AddressOf Pic_mouseUp
            AddHandler _objPic.Pic.Paint, AddressOf Pic_paint
            AddHandler _objPic.Pic.AutoScrollPositionChanged, AddressOf Pic_AutoScrollPositionChanged
            AddHandler _objPic.Pic.Scroll, AddressOf Pic_Scroll
            AddHandler _objPic.Pic.ZoomCambiato, AddressOf Pic_zoomCambiato
            AddHandler _objPic.Pic.KeyDown, AddressOf Pic_keyDownAndUp
            AddHandler _objPic.Pic.KeyUp, AddressOf Pic_keyDownAndUp
        End Sub
        Private Sub Pic_AutoScrollPositionChanged()
            Dim r As DataRow = getRowZoom()
            ' AutoScrollPosition is stored as the control reports it. This happens on both scroll
            ' events, so the saved offsets follow the latest scroll.
            r("ScrollX") = _container.Pp.Pic.AutoScrollPosition.X
            r("ScrollY") = _container.Pp.Pic.AutoScrollPosition.Y
            r = Nothing
        End Sub

        Private _dtZoom As DataTable
        Private Sub Pic_Scroll(sender As System.Object, e As System.Windows.Forms.ScrollEventArgs)
            Dim r As DataRow = getRowZoom()
            r("ScrollX") = _container.Pp.Pic.AutoScrollPosition.X
            r("ScrollY") = _container.Pp.Pic.AutoScrollPosition.Y
            r = Nothing
        End Sub
        Private Sub Pic_zoomCambiato(zoom As Short)
            ' The zoom argument is not used. The factor is read from the picture's current level,
            ' and the pen width is rescaled to match.
            _zoom = _objPic.Pic.GetLivelloCorrente.Zoom
            _p.Width = 2 / _zoom
            Dim r As DataRow = getRowZoom()
            r("Zoom") = _zoom
            r("ScrollX") = _container.Pp.Pic.AutoScrollPosition.X
            r("ScrollY") = _container.Pp.Pic.AutoScrollPosition.Y

            r = Nothing
        End Sub
        Private Function getRowZoom() As DataRow
            ' An existing row is returned only when exactly one row matches the current binder.
            ' Otherwise a new row is added with only IdRaccoglitore set, leaving its other columns
            ' null until they are assigned.
            If _dtZoom.Select("IdRaccoglitore = " & _container._idRaccoglitore.ToString).Length = 1 Then
                Return _dtZoom.Select("IdRaccoglitore = " & _container._idRaccoglitore.ToString)(0)
            Else
                Return _dtZoom.Rows.Add(_container._idRaccoglitore)
            End If
        End Function

        Private Sub Pic_keyDownAndUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
            ' The same handler runs on key down and key up, so _ctrlOn follows whether Ctrl is
            ' currently held.
            _ctrlOn = e.Control
        End Sub
    End Class
End Class
