' Drives a stamp-import workbench. A scanned or opened JPEG is shown in PicAnteprima, and a
' background worker crops and shrinks it and passes it to Obj.Decodifica. Each stamp it reports
' becomes a row with a temporary ID in DtArchivioBasiFoto and a thumbnail in LstImporta, and
' parking writes the selected ones to the database and announces their new IDs through
' EventiGestione. A second list, LstLaboratorio, mirrors the user's stored photos held in
' DtArchivioBasiFotoL. Its item Text packs IdIntestazione and a raccoglitore flag as "a,b", which
' drawing, tooltips, selection and buttons all parse. EventiGestione events keep that list in step
' through AggiuntaRimozione and Rimozione, and chosen stamps leave through
' DtArchivioBasiFotoSelezionate, Dbl.DtFrancobolliTagliati or other forms.
Imports irrKlang
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO

Public Class FrmLaboratorio

#Region "Variabili"

    ''' <summary>
    ''' Import table. Its columns come from GetArchivioBasiFotoByID(0), its rows are the stamps
    ''' found in the current image keyed by the temporary IDs from _ID, and Pulisci empties it
    ''' before each new image.
    ''' </summary>
    Dim DtArchivioBasiFoto As DataTable = Dbl.GetArchivioBasiFotoByID(0)

    'Lista per l'immagine in analisi
    Dim FrancobolliRettangoli As New List(Of FrancobolloRettangolo)
    ''' <summary>
    ''' True while CaricaLst rebuilds LstImporta, so Lst_DrawItem does not paint items whose Tag
    ''' image has not been set yet.
    ''' </summary>
    Dim NoDraw As Boolean = False
    ''' <summary>
    ''' Maximum reported by Obj through InitPgr; Obj_ValueChanged divides by it to turn the worker's
    ''' progress into a percentage.
    ''' </summary>
    Dim _massimo As Integer
    ''' <summary>
    ''' IDs of the selected LstImporta items, kept by Lst_ItemSelectionChanged and shown as the
    ''' selected count.
    ''' </summary>
    Dim _selezionati As New List(Of Integer)
    ''' <summary>
    ''' Search key read by FindByIdFoto. Callers must set it just before each List.Find, because the
    ''' predicate has no other way to receive the ID.
    ''' </summary>
    Dim _idFotoToFind As Integer
    ''' <summary>
    ''' Next temporary ID for import rows. It starts at 0 and drops by one per new row (0, -1, -2,
    ''' ...), and both Obj_FrancobolloRiconosciuto and FrancobolloFotoSalvata take from it.
    ''' </summary>
    Dim _ID As Long
    ''' <summary>
    ''' Starts at -1 and drops by 10000 on each MiniPaint opening (-10001, -20001, ...), which keeps
    ''' these IDs far below the ones handed out by _ID.
    ''' </summary>
    Dim _IDMiniPaint As Long = -1

    'Raccoglitore
    Dim DtArchivioBasiFotoL As DataTable
    ''' <summary>
    ''' Filled by AggiungiFotoScheda and Xray with the chosen photos. It is public so a caller can
    ''' read it after the form returns DialogResult.OK.
    ''' </summary>
    Public DtArchivioBasiFotoSelezionate As DataTable = Dbl.GetArchivioBasiFotoByID(0)
    ''' <summary>
    ''' Backing field of FromScheda. LstLaboratorio_MouseDown also reads it, so no drag starts while
    ''' the form works for a scheda.
    ''' </summary>
    Public _fromScheda As Boolean

    'Lista Laboratorio
    Dim oldIdTooltip As Long
    ''' <summary>
    ''' IDs of the selected LstLaboratorio items, in the order they were selected. TagliaL,
    ''' AggiungiFotoScheda, BtnCopia and the export read this list rather than SelectedItems.
    ''' </summary>
    Dim _selezionatiL As New List(Of Integer)
    ''' <summary>
    ''' MouseDown arms _startDragL when something is selected. _startedDragL lets MouseMove start
    ''' only one drag, and MouseUp clears both flags.
    ''' </summary>
    Dim _startDragL As Boolean
    Dim _startedDragL As Boolean

    'Matite
    Dim PRed As New Pen(Brushes.Red, 8)
    ''' <summary>
    ''' PRed and PBlue8 draw the markers for a missing IdIntestazione and a missing raccoglitore
    ''' under each thumbnail. PBlue4 and PSkyBlue4 frame selected and unselected items. All four are
    ''' reused by every draw and disposed in the Disposed handler.
    ''' </summary>
    Dim PBlue8 As New Pen(Brushes.Blue, 8)
    Dim PBlue4 As New Pen(Brushes.Blue, 4)
    Dim PSkyBlue4 As New Pen(Brushes.SkyBlue, 4)
    ''' <summary>
    ''' Bounds of the item being drawn, taken with ItemBoundsPortion.Entire so the marker lines sit
    ''' near the bottom of the whole item.
    ''' </summary>
    Dim _recItemLst As Rectangle

    ''' <summary>
    ''' Set from the worker thread by Obj_SfondoErrato, then read and reset in
    ''' Bw1_RunWorkerCompleted once the run ends.
    ''' </summary>
    Dim _sfondoErrato As Boolean

    ''' <summary>
    ''' Raw user32 entry used by the Load handler to send list-view messages. Those calls sit inside
    ''' Try, so the form still loads where the library is absent.
    ''' </summary>
    Private Declare Function SendMessageW Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr

#End Region

#Region "Codice generato"

    ''' <summary>
    ''' Releases tables, lists and pens, then ends with ReleaseMem and a forced collection.
    ''' </summary>
    Private Sub FrmLaboratorio_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Mono disposes a closed MDI child twice (when it closes and again after WM_CLOSE).
        If DtArchivioBasiFoto Is Nothing Then Exit Sub

        DtArchivioBasiFoto.Dispose()
        ' The guard above tests this field, so setting it to Nothing makes a second Disposed call
        ' stop before it touches fields that are already released.
        DtArchivioBasiFoto = Nothing

        FrancobolliRettangoli = Nothing
        _selezionati = Nothing

        DtArchivioBasiFotoL.Dispose()
        DtArchivioBasiFotoL = Nothing

        DtArchivioBasiFotoSelezionate.Dispose()
        DtArchivioBasiFotoSelezionate = Nothing

        _selezionatiL = Nothing

        PRed.Dispose()
        PRed = Nothing

        PBlue8.Dispose()
        PBlue8 = Nothing

        PBlue4.Dispose()
        PBlue4 = Nothing

        PSkyBlue4.Dispose()
        PSkyBlue4 = Nothing

        _recItemLst = Nothing

        ' ReleaseMem runs only after every field has been dropped, and GC.Collect then asks for a
        ' full collection straight away.
        ReleaseMem(Me)
        GC.Collect()

    End Sub

    Private Sub FrmLaboratorio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each AddHandler here has a matching RemoveHandler in FrmImporta_FormClosed. Adding one
        ' without the other leaves this form subscribed to EventiGestione after it closes.
        AddHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        AddHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminata
        AddHandler EventiGestione.FrancobolliRaccoglitoreFotoIncollate, AddressOf FrancobolliRaccoglitoreFotoIncollate
        AddHandler EventiGestione.FrancobolliRaccoglitoreFotoScollegate, AddressOf FrancobolliRaccoglitoreFotoScollegate
        AddHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        AddHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolliSchedaFotoScollegata
        AddHandler EventiGestione.FrancobolliImportati, AddressOf FrancobolliImportati

        ' A rotation moves the image under the stored stamp rectangles, so PulisciSelezione drops
        ' both the rectangles and the highlight.
        AddHandler PicAnteprima.Pic.RotazioneCambiata, AddressOf PulisciSelezione
        PicAnteprima.Pic.CropAttivo = True

        ' CaricaDati fills LstLaboratorio during Load. It calls DoEvents per row, so the UI keeps
        ' handling messages while photos are read from disk.
        CaricaDati()
        UcRv.Pp.Pic.ImpostaFormParent(Me)

        ' &H1035 is the list-view message LVM_SETICONSPACING. The low word is the horizontal
        ' spacing and the high word the vertical, so &H640082 gives 130 x 100 pixels for the 80 px
        ' thumbnails. Without user32 (Mono) the lists keep their own spacing.
        Try
            SendMessageW(LstLaboratorio.Handle, &H1035, IntPtr.Zero, CType(&H640082, IntPtr))
            SendMessageW(LstImporta.Handle, &H1035, IntPtr.Zero, CType(&H8C00AA, IntPtr))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub FrmLaboratorio_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Both splitters are collapsed to their first panel's minimum size once the form is on
        ' screen.
        Sc.SplitterDistance = Sc.Panel1MinSize
        Sc2.SplitterDistance = Sc2.Panel1MinSize

        UcRv.IsModello = False

    End Sub

    ''' <summary>
    ''' Detaches every EventiGestione handler that the Load handler attached.
    ''' </summary>
    Private Sub FrmImporta_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        RemoveHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        RemoveHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminata
        RemoveHandler EventiGestione.FrancobolliRaccoglitoreFotoIncollate, AddressOf FrancobolliRaccoglitoreFotoIncollate
        RemoveHandler EventiGestione.FrancobolliRaccoglitoreFotoScollegate, AddressOf FrancobolliRaccoglitoreFotoScollegate
        RemoveHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        RemoveHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolliSchedaFotoScollegata
        RemoveHandler EventiGestione.FrancobolliImportati, AddressOf FrancobolliImportati

    End Sub

    Private Sub BtnScansiona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnScansiona.Click

        Dim ListaAppoggio As Collection

        ' The form stays disabled while the TWAIN dialog runs and is enabled again whatever the
        ' outcome.
        Me.Enabled = False

        ListaAppoggio = TwainHandler.ScanImages("", "jpg")

        'La scansione si può effettuare con un solo foglio per volta è inutile mostrare la crop
        If ListaAppoggio.Count = 1 Then
            ' ScanImages returns a 1-based Collection of file paths. Only a result with exactly
            ' one image is loaded; zero or several images are reported as a failed scan.
            PreparaImmagine(Image.FromFile(ListaAppoggio.Item(1)))
        Else
            MessageBox.Show("Non è stato possibile effettuare la scansione!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Me.Enabled = True

    End Sub

    Private Sub BtnApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApri.Click

        If Ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim ErroreFormato As Boolean

            Try
                Dim I As Image = Image.FromFile(Ofd.FileName)
                ' Only JPEG is accepted. Another format is disposed at once and flagged, and a
                ' file that Image.FromFile cannot read lands in the Catch with the same message.
                If I.RawFormat.Equals(ImageFormat.Jpeg) Then PreparaImmagine(I, Ofd.FileName) Else ErroreFormato = True : I.Dispose()
            Catch ex As Exception
                ErroreFormato = True
            End Try

            If ErroreFormato Then
                MessageBox.Show("Il formato dell'immagine non è valido!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If

    End Sub

    Private Sub BtnSepara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSepara.Click

        ' Locks the menus, preview and lists so the image and crop cannot change while Bw1 reads
        ' them on its own thread.
        DisabilitaAbilita(False)
        LblInfo.Text = "Attendere prego analisi immagine in corso..."

        Bw1.RunWorkerAsync()

    End Sub

    Private Sub MnuParcheggia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuParcheggia.Click, BtnParcheggia.Click
        ' The form stays disabled until FrancobolliImportati runs, which is where it is enabled
        ' again after a save.
        Me.Enabled = False
        Salva()
    End Sub

    Private Sub BtnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuElimina.Click, BtnElimina.Click

        For Each Lvwitem As ListViewItem In LstImporta.SelectedItems
            ' Each selected ID is removed from both the table and the list so the two stay in
            ' step. Items are found again by Name, which holds the row ID.
            DtArchivioBasiFoto.Rows.Remove(DtArchivioBasiFoto.Select("ID = " & Lvwitem.Name)(0))
            LstImporta.Items.Remove(LstImporta.Items(Lvwitem.Name))
            _selezionati.Clear()
        Next

        ' The count label follows the remaining item count.
        LblNumeroValore.Text = LstImporta.Items.Count

    End Sub

#End Region

#Region "Procedure"

    Private Sub PreparaImmagine(ByVal img As Image, Optional ByVal FileName As String = "")
        ' Clears the previous analysis before loading. OffsetCrop is one fiftieth of the width,
        ' for example 20 px for a 1000 px wide image.
        Pulisci()
        PicAnteprima.Pic.OffsetCrop = img.Width / 50
        PicAnteprima.Pic.ImpostaImmagine(img, 0)
        BtnSepara.Enabled = True
        BtnMinipaint.Enabled = True
        ' The title gets the dialog's file name only when a name was passed, which happens for
        ' opened files and not for scans.
        Me.Text = "Importa" + IIf(FileName.Length > 0, " (" & Ofd.FileName & ")", "")

    End Sub


    Private Sub Obj_InitPgr(ByVal MaxValue As Integer)
        _massimo = MaxValue
    End Sub

    ''' <summary>
    ''' Same signature as Obj_FrancobolloRiconosciuto, so that method can pass itself to Invoke.
    ''' </summary>
    Private Delegate Sub FrancobolloRiconosciutoHandler(ByVal Francobollo() As Byte, ByVal Rect As Rectangle, ByVal W As Integer, ByVal H As Integer, ByVal HR As Short, ByVal VR As Short)

    Private Sub Obj_FrancobolloRiconosciuto(ByVal Francobollo() As Byte, ByVal Rect As Rectangle, ByVal W As Integer, ByVal H As Integer, ByVal HR As Short, ByVal VR As Short)

        ' Obj raises this from the Bw1 worker thread. Invoke re-runs the call on the UI thread and
        ' blocks the worker until it returns, so the table, list and labels are changed only on
        ' the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New FrancobolloRiconosciutoHandler(AddressOf Obj_FrancobolloRiconosciuto), Francobollo, Rect, W, H, HR, VR)
            Exit Sub
        End If

        ' Values follow the order AggiuntaRimozione uses: ID, IdIntestazione (null), Principale,
        ' Base, Altezza, DpiW, DpiH, DataAcquisizione, Rapporto, Utente, UltimaModifica, Foto.
        ' Rapporto is W / H, so 300 by 200 gives 1.5.
        DtArchivioBasiFoto.Rows.Add(_ID, DBNull.Value, True, W, H, HR, VR, Now, W / H, Dbl.CondivisioneUtente, Now, Francobollo)
        ' The rectangle is stored under the same ID, which lets Lst_SelectedIndexChanged highlight
        ' the stamp on the preview.
        FrancobolliRettangoli.Add(New FrancobolloRettangolo(_ID, Rect.X, Rect.Y, Rect.Width, Rect.Height))

        ' Adding 1 to a numeric string adds numerically, so "4" becomes 5.
        LblNumeroValore.Text += 1
        Punteggi(3) += 1

        _ID -= 1

    End Sub
    Private Sub Obj_ValueChanged(ByVal Value As Integer)
        ' Progress is 100 minus the share of _massimo that Value still holds. With _massimo 200
        ' and Value 50 the worker reports 75%.
        Bw1.ReportProgress(100 - ((Value * 100) / _massimo))
    End Sub


    Private Sub Obj_SfondoErrato()
        _sfondoErrato = True
    End Sub


    ''' <summary>
    ''' Resets every piece of import state for a new image: rows, rectangles, highlight, pointer,
    ''' items, selection and counters.
    ''' </summary>
    Private Sub Pulisci()
        DtArchivioBasiFoto.Rows.Clear()
        FrancobolliRettangoli.Clear()
        PicAnteprima.Pic.PulisciSelezione()

        PicAnteprima.InitPuntatore()

        LstImporta.Items.Clear()
        _selezionati.Clear()
        ' Calling the selection handler with the now empty list disables the import buttons and
        ' clears the preview highlight.
        Lst_SelectedIndexChanged(LstImporta, Nothing)

        LblSelezionatiValore.Text = "0"
        LblNumeroValore.Text = "0"
    End Sub

    ''' <summary>
    ''' Drops only the rectangles and the highlight and keeps the found stamps, for use when the
    ''' preview's geometry changes.
    ''' </summary>
    Private Sub PulisciSelezione()
        FrancobolliRettangoli.Clear()
        PicAnteprima.Pic.PulisciSelezione()
    End Sub

    Private Sub DisabilitaAbilita(ByVal Abilita As Boolean)

        TlsMenù.Enabled = Abilita
        PicAnteprima.Enabled = Abilita
        LstImporta.Enabled = Abilita
        UcRv.Enabled = Abilita

    End Sub

    Private Sub CaricaLst()

        ' NoDraw holds off Lst_DrawItem while items exist without their image. Rows in Deleted
        ' state are skipped because their fields can no longer be read.
        NoDraw = True
        LstImporta.Clear()
        For Each R As DataRow In DtArchivioBasiFoto.Rows
            ' Each item's Name is the row ID and its Tag a decoded Image; the other handlers find
            ' the row again through that Name.
            If R.RowState <> DataRowState.Deleted Then LstImporta.Items.Add(R.Item("ID").ToString, "", -1).Tag = Image.FromStream(New MemoryStream(CType(R.Item("Foto"), Byte())))
        Next
        NoDraw = False

        LstImporta.Invalidate()
        PicAnteprima.Pic.PulisciSelezione()

    End Sub


#End Region

#Region "Listview Importati"

    Private Sub Lst_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstImporta.DragOver
        ' Drops onto the import list are refused.
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub Lst_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles LstImporta.ItemSelectionChanged

        If e.IsSelected Then
            ' The item Name string is converted to Integer, so _selezionati holds row IDs: "-3"
            ' becomes -3.
            _selezionati.Add(e.Item.Name)
        Else
            _selezionati.Remove(e.Item.Name)
        End If

        LblSelezionatiValore.Text = _selezionati.Count

    End Sub

    Private Sub Lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstImporta.SelectedIndexChanged

        ' Parking and deleting need at least one selected item and editing needs exactly one. The
        ' arrow panel hides when parking is not possible.
        BtnParcheggia.Enabled = LstImporta.SelectedItems.Count > 0
        If BtnParcheggia.Enabled = False Then PnlFreccia.Visible = False
        BtnElimina.Enabled = LstImporta.SelectedItems.Count > 0
        BtnModifica.Enabled = LstImporta.SelectedItems.Count = 1

        ' Rectangles exist only for stamps from the last analysis. Items added through
        ' FrancobolloFotoSalvata have none and are simply left out of the highlight.
        If LstImporta.SelectedItems.Count > 0 AndAlso FrancobolliRettangoli.Count > 0 Then
            Dim Lrec As New List(Of Rectangle)
            Dim fr As FrancobolloRettangolo
            For Each I As ListViewItem In LstImporta.SelectedItems
                ' _idFotoToFind must be set before each Find, since FindByIdFoto reads it.
                _idFotoToFind = I.Name
                fr = FrancobolliRettangoli.Find(AddressOf FindByIdFoto)
                If fr IsNot Nothing Then Lrec.Add(New Rectangle(fr.X, fr.Y, fr.W, fr.H))
            Next

            ' The preview is updated only if at least one rectangle was found, so the previous
            ' highlight stays otherwise.
            If Lrec.Count > 0 Then PicAnteprima.Pic.ImpostaSelezione(Lrec)
        Else
            PicAnteprima.Pic.PulisciSelezione()
        End If

    End Sub

    Private Sub Lst_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnModifica.Click, MnuModifica.Click

        ' Opens FrmFoto on the selected item's image and row with -1, the IdIntestazione value
        ' that FrancobolloFotoSalvata treats as an edit of this import list.
        Dim Frm As New FrmFoto(LstImporta.SelectedItems(0).Tag, -1, DtArchivioBasiFoto.Select("ID = " & LstImporta.SelectedItems(0).Name)(0), False)
        Frm.ShowDialog()


    End Sub

    Private Sub Lst_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles LstImporta.DrawItem

        ' While CaricaLst is refilling the list, nothing is painted.
        If NoDraw Then Exit Sub

        e.Graphics.FillRectangle(Brushes.White, e.Bounds)

        'Foto interna
        Dim Img As Image = CType(e.Item.Tag, Image)
        ' The image is fitted into the bounds less 4 px and centred. Bounds 130 wide and a fitted
        ' width of 100 give an x offset of 15.
        Dim sz As Size = ImmagineAdatta(Img, New Size(e.Bounds.Width - 4, e.Bounds.Height - 4))
        e.Graphics.DrawImage(e.Item.Tag, e.Bounds.X + CInt((e.Bounds.Width / 2) - (sz.Width / 2)), e.Bounds.Y + CInt((e.Bounds.Height / 2) - (sz.Height / 2)), sz.Width, sz.Height)

        'Cornice
        Using PenBordo As New Pen(Color.SkyBlue, 4)
            ' A SkyBlue frame is always drawn with corners inset by 2 and 4 px. A selected item
            ' gets a blue frame over it on the same corners.
            e.Graphics.DrawPolygon(PenBordo, New Point() {New Point(e.Bounds.X + 2, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Height + e.Bounds.Y - 4), New Point(e.Bounds.X + 2, e.Bounds.Height + e.Bounds.Y - 4)})
        End Using

        'Selezione
        If e.Item.Selected Then
            Using PenSelezione As New Pen(Color.Blue, 4)
                e.Graphics.DrawPolygon(PenSelezione, New Point() {New Point(e.Bounds.X + 2, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Height + e.Bounds.Y - 4), New Point(e.Bounds.X + 2, e.Bounds.Height + e.Bounds.Y - 4)})
            End Using
        End If


    End Sub

    Private Sub Bw1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork


        ' The handlers are attached for this run only and removed in Finally, so a later analysis
        ' does not receive each event twice.
        AddHandler Obj.InitPgr, AddressOf Obj_InitPgr
        AddHandler Obj.FrancobolloRiconosciuto, AddressOf Obj_FrancobolloRiconosciuto
        AddHandler Obj.PgrValueChanged, AddressOf Obj_ValueChanged
        AddHandler Obj.SfondoErrato, AddressOf Obj_SfondoErrato

        Dim p As Point = PicAnteprima.Pic.GetLivelloCorrente.CornerLeft
        Dim Crp As Rectangle = PicAnteprima.Pic.TheCrop.Rec

        Dim imgZ As Image

        ' The worker uses a 32-bit ARGB copy of just the crop area, so the preview's own image is
        ' not touched off the UI thread.
        Dim imgO As Image = PicAnteprima.Pic.ImgCorrente.Clone(New Rectangle(Crp.X, Crp.Y, Crp.Width, Crp.Height), Imaging.PixelFormat.Format32bppArgb)
        imgZ = imgO

        'ridimensiono l'immagine per contenere le risorse occorrenti e velocizzare le varie decodifiche
        Dim Ra As Double = imgZ.Width
        Dim W As Short = 500
        ' A crop wider or taller than 500 px is shrunk, and Ra becomes the new width divided by
        ' the old. A 2000 px wide crop that comes back 500 px wide gives Ra 0.25. Smaller crops
        ' keep Ra at 1.
        If imgZ.Width > W Or imgZ.Height > W Then
            imgZ = ResizeImage(imgZ, W, W)
            Ra = imgZ.Width / Ra
        Else
            Ra = 1
        End If

        Dim PMin As Point = New Point(Crp.X, Crp.Y)

        Try
            'dobbiamo decodificare l'immagine originale, siamo nell'icona di taglia
            Obj.Decodifica(imgZ, imgO, PMin, Ra)
        Finally
            RemoveHandler Obj.InitPgr, AddressOf Obj_InitPgr
            RemoveHandler Obj.FrancobolloRiconosciuto, AddressOf Obj_FrancobolloRiconosciuto
            RemoveHandler Obj.PgrValueChanged, AddressOf Obj_ValueChanged
            RemoveHandler Obj.SfondoErrato, AddressOf Obj_SfondoErrato
            ' Without a resize, imgZ is the same object as imgO, so it is disposed separately only
            ' when it is a different copy.
            If imgZ IsNot imgO Then imgZ.Dispose()
            imgO.Dispose()
        End Try

    End Sub

    Private Sub Bw1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        ' The percentage comes from Obj_ValueChanged through ReportProgress.
        LblInfo.Text = "Attendere prego analisi immagine in corso... " & e.ProgressPercentage.ToString & "%"
    End Sub

    Private Sub Bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted

        ' The list is rebuilt before any message, so stamps reported before a failure still
        ' appear.
        CaricaLst()

        If e.Error IsNot Nothing Then
            MessageBox.Show("Non è stato possibile analizzare l'immagine!", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' The flag is reset after its message, so the next run starts without it.
        If _sfondoErrato Then
            MessageBox.Show("Sfondo non omogeneo, prova a selezionare un area più piccola", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        _sfondoErrato = False

        LblInfo.Text = "Pronto."
        DisabilitaAbilita(True)

        ' Selecting every found stamp also highlights them all on the preview through
        ' Lst_SelectedIndexChanged.
        SelezionaTutto()

    End Sub

    Private Sub Cm_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Cm.Opening

        ' Menu entries mirror the button rules: select-all needs items, while editing needs
        ' exactly one selected item.
        MnuSelezionaTutto.Enabled = LstImporta.Items.Count > 0
        MnuCancellaSelezione.Enabled = LstImporta.SelectedItems.Count > 0
        MnuElimina.Enabled = BtnElimina.Enabled
        MnuParcheggia.Enabled = BtnParcheggia.Enabled
        MnuModifica.Enabled = LstImporta.SelectedItems.Count = 1
        MnuEsportaImmagini.Enabled = LstImporta.SelectedItems.Count > 0

    End Sub

    Private Sub MnuSelezionaTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSelezionaTutto.Click
        SelezionaTutto()
    End Sub

    Private Sub SelezionaTutto()
        Dim Lvw As ListViewItem
        For Each Lvw In LstImporta.Items
            Lvw.Selected = True
        Next
    End Sub

    Private Sub MnuCancellaSelezione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCancellaSelezione.Click

        Dim Lvw As ListViewItem
        For Each Lvw In LstImporta.Items
            Lvw.Selected = False
        Next

    End Sub

    Private Sub BtnMinipaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMiniPaint.Click, BtnMinipaint.Click

        ' Copies the current crop area for MiniPaint. Each opening takes a new ID from
        ' _IDMiniPaint and passes Nothing in place of a row.
        Dim imgZ As Image = PicAnteprima.Pic.ImgCorrente.Clone(PicAnteprima.Pic.TheCrop.Rec, Imaging.PixelFormat.Format32bppArgb)
        _IDMiniPaint -= 10000
        Dim F As New FrmFoto(imgZ, _IDMiniPaint, Nothing, False)
        F.ShowDialog()

    End Sub

    Private Sub Cm2_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Cm2.Opening

        ' MiniPaint is offered only when the preview has a current layer.
        MnuMiniPaint.Enabled = PicAnteprima.Pic.GetLivelloCorrente IsNot Nothing

    End Sub

    ''' <summary>
    ''' Predicate for List.Find that compares each rectangle's IdFoto with _idFotoToFind, which the
    ''' caller sets.
    ''' </summary>
    Private Function FindByIdFoto(ByVal obj As FrancobolloRettangolo) As Boolean

        If obj.IdFoto = _idFotoToFind Then Return True
        Return False

    End Function

#End Region

#Region "Listview laboratorio"

    Private Sub BtnEliminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEliminaL.Click, MnuEliminaL.Click

        ' IdF gets the photo IDs and IdP the IdIntestazione part of each item's Text, in matching
        ' order, for EliminaScollegaFrancobolliFoto.
        Dim IdF As New List(Of Integer)
        Dim IdP As New List(Of Integer)

        For Each I As ListViewItem In LstLaboratorio.SelectedItems
            IdF.Add(I.Name)
            IdP.Add(I.Text.Split(",")(0))
        Next

        EventiGestione.EliminaScollegaFrancobolliFoto(IdF, IdP, True)

    End Sub

    Private Sub Salva()

        Dim IdFrancobolli As New List(Of Integer)
        Dim Lstr As New List(Of String)
        Dim FrRect As FrancobolloRettangolo
        ' Lstr names the Foto column and is passed to RowInsUpd with each row.
        Lstr.Add("Foto")
        Dim Riga As DataRow

        ' For each selected stamp, the code drops its rectangle, writes the row, saves the image
        ' through SalvaFoto, and removes the item and row from this form.
        For Each itm As ListViewItem In LstImporta.SelectedItems
            Riga = DtArchivioBasiFoto.Select("ID = " & itm.Name)(0)
            _idFotoToFind = Riga("ID")
            FrRect = FrancobolliRettangoli.Find(AddressOf FindByIdFoto)
            If FrRect IsNot Nothing Then FrancobolliRettangoli.Remove(FrRect)
            ' The temporary ID is cleared before RowInsUpd. The value read back from the row
            ' afterwards is what goes to IdFrancobolli and SalvaFoto.
            Riga.Item("ID") = System.DBNull.Value
            Dbl.RowInsUpd(Riga, "ArchivioBasiFoto", Lstr)
            IdFrancobolli.Add(Riga.Item("ID"))
            EventiGestione.SalvaFoto(0, PercorsoImmagini, Riga("Foto"), Riga("ID").ToString, True, False, False)
            LstImporta.Items.Remove(itm)
            DtArchivioBasiFoto.Rows.Remove(Riga)
            Punteggi(3) += 1
            ' DoEvents lets the list repaint between saves.
            Application.DoEvents()
        Next

        LblNumeroValore.Text = DtArchivioBasiFoto.Rows.Count
        LstImporta.SelectedItems.Clear()

        ' The collected IDs go out once, after the loop, for the other forms to pick up.
        EventiGestione.ImportazioneFrancobolli(IdFrancobolli)

        Me.Select()

    End Sub

    ''' <summary>
    ''' Keeps both lists in step with a saved photo. With IdIntestazione -1, an existing import row
    ''' gets the new bytes and thumbnail; otherwise the photo becomes a new import row under the
    ''' next _ID. A LstLaboratorio item with the same ID gets new bytes, Rapporto and image in
    ''' either case.
    ''' </summary>
    Private Sub FrancobolloFotoSalvata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal FotoByte As Byte(), ByVal Foto As Bitmap)

        If IdIntestazione = -1 Then

            Dim Rb As DataRow = Nothing

            ' A row is taken only when exactly one import row matches the ID.
            If DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFoto.ToString).Length = 1 Then Rb = DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFoto.ToString)(0)

            If Rb IsNot Nothing Then
                Rb("Foto") = FotoByte
                If LstImporta.Items(IdArchivioBasiFoto.ToString) IsNot Nothing Then LstImporta.Items(IdArchivioBasiFoto.ToString).Tag = Image.FromStream(New MemoryStream(CType(Rb.Item("Foto"), Byte())))
            Else
                ' A new row takes its sizes and resolutions from the saved bitmap. Rapporto is
                ' width / height, so 400 by 500 gives 0.8.
                Rb = DtArchivioBasiFoto.Rows.Add(_ID, DBNull.Value, True, Foto.Width, Foto.Height, Foto.HorizontalResolution, Foto.VerticalResolution, Now, Foto.Width / Foto.Height, Dbl.CondivisioneUtente, Now, FotoByte)
                _ID -= 1
                LstImporta.Items.Add(Rb.Item("ID").ToString, "", -1).Tag = Foto
                Punteggi(3) += 1
                LstImporta.Invalidate()
                LblNumeroValore.Text = LstImporta.Items.Count
                PicAnteprima.Pic.PulisciSelezione()
            End If

        End If

        ' This update runs for any IdIntestazione, not just -1.
        If LstLaboratorio.Items(IdArchivioBasiFoto.ToString) IsNot Nothing Then
            With DtArchivioBasiFotoL.Select("ID = " & IdArchivioBasiFoto.ToString)(0)
                .Item("Foto") = FotoByte
                .Item("Rapporto") = Foto.Width / Foto.Height

            End With
            LstLaboratorio.Items(IdArchivioBasiFoto.ToString).Tag = Foto
            LstLaboratorio.Invalidate()
        End If

    End Sub

    Private Sub FrancobolloFotoEliminata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal IdArchivioBasiFotoPrincipale As Integer)
        ' Only LstLaboratorio is touched; Rimozione does nothing there if the ID is not listed.
        Rimozione(IdArchivioBasiFoto)
    End Sub

    ''' <summary>
    ''' For each pasted page row, a photo with IdIntestazione above 0 leaves the list. Otherwise the
    ''' second Text field becomes IdArchivioBasiFotoRaccoglitore, so "0,0" with value 12 becomes
    ''' "0,12", which MouseMove and the buttons read as being in a raccoglitore.
    ''' </summary>
    Private Sub FrancobolliRaccoglitoreFotoIncollate(ByVal DtRaccoglitorePagine As DataTable)

        For Each R As DataRow In DtRaccoglitorePagine.Rows
            ' IsNull is tested first, so a null IdIntestazione never reaches the comparison.
            If Not R.IsNull("IdIntestazione") AndAlso R("IdIntestazione") > 0 Then
                Rimozione(R("IdArchivioBasiFoto"))
            ElseIf LstLaboratorio.Items(R("IdArchivioBasiFoto").ToString) IsNot Nothing Then
                LstLaboratorio.Items(R("IdArchivioBasiFoto").ToString).Text = LstLaboratorio.Items(R("IdArchivioBasiFoto").ToString).Text.Split(",")(0) & "," & R("IdArchivioBasiFotoRaccoglitore").ToString
            End If
        Next

        LstLaboratorio.Invalidate()
        ' Clears the selection after the paste.
        MnuDeselezionaTuttoL_Click(MnuDeselezionaTuttoL, New System.EventArgs)

    End Sub

    Private Sub FrancobolliRaccoglitoreFotoScollegate(ByVal Francobolli As List(Of [record]))

        For Each R As [record] In Francobolli
            ' Each unlinked photo is checked again against the database, with DoEvents between
            ' photos.
            AggiuntaRimozione(R.IdArchivioBasiFoto)
            Application.DoEvents()
        Next

    End Sub

    Private Sub FrancobolliSchedaFotoCollegata(ByVal Foto() As DataRow)

        For Each R As DataRow In Foto
            ' Each linked row's ID is checked again through AggiuntaRimozione.
            AggiuntaRimozione(R("ID"))
        Next

    End Sub

    Private Sub FrancobolliSchedaFotoScollegata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal IdArchivioBasiFotoPrincipale As Integer)
        AggiuntaRimozione(IdArchivioBasiFoto)
    End Sub

    Private Sub FrancobolliImportati(ByVal IdArchivioBasiFoto As List(Of Integer))

        For Each Id As Integer In IdArchivioBasiFoto
            AggiuntaRimozione(Id)
        Next
        ' Ends the disabled state begun by MnuParcheggia_Click.
        Me.Enabled = True

    End Sub


    ''' <summary>
    ''' Setting it switches the toolbar between workbench mode and scheda-picking mode. MnuCopia is
    ''' hidden in both modes.
    ''' </summary>
    Public Property FromScheda() As Boolean
        Get
            Return _fromScheda
        End Get
        Set(ByVal value As Boolean)

            _fromScheda = value

            BtnXRay.Visible = Not FromScheda
            BtnAggiungiScheda.Visible = FromScheda
            BtnLocalizzazione.Visible = Not FromScheda
            BtnEliminaL.Visible = Not FromScheda
            Sep1.Visible = Not FromScheda
            Sep2.Visible = Not FromScheda
            MnuCopia.Visible = False
            LblInfo.Visible = Not FromScheda

        End Set
    End Property

    ''' <summary>
    ''' Centres PicProgress over LstLaboratorio, loads the user's photos and adds an item for each
    ''' one whose 72-dpi file gives data.
    ''' </summary>
    Private Sub CaricaDati()

        PicProgress.Left = ((LstLaboratorio.Width / 2) + LstLaboratorio.Left) - (PicProgress.Width / 2)
        PicProgress.Top = ((LstLaboratorio.Height / 2) + LstLaboratorio.Top) - (PicProgress.Height / 2)
        PicProgress.Visible = True
        DtArchivioBasiFotoL = Dbl.GetArchivioBasiFotoInAnalisi(Dbl.CondivisioneUtente)
        LstLaboratorio.Enabled = False

        LstLaboratorio.BeginUpdate()

        For Each R As DataRow In DtArchivioBasiFotoL.Rows

            ' Foto is replaced with the bytes read from disk. A row whose file gives null gets no
            ' item but stays in DtArchivioBasiFotoL.
            R("Foto") = LeggiFoto(PercorsoImmagini72 & R("ID").ToString, False)
            If R.IsNull("Foto") = False Then
                With LstLaboratorio.Items.Add(New ListViewItem(""))
                    .Name = R("ID")
                    If R.IsNull("IdIntestazione") Then
                        ' Text is "a,b". Here a is IdIntestazione (0 when null), and b is 1 if any
                        ' ArchivioBasiFotoRaccoglitori row references the photo, otherwise 0. A
                        ' photo without IdIntestazione that sits in two raccoglitori gets "0,1".
                        .Text = "0," & IIf(Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & R("ID").ToString & ")", True) > 0, "1", "0")
                    Else
                        .Text = R("IdIntestazione").ToString & "," & IIf(Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & R("ID").ToString & ")", True) > 0, "1", "0")
                    End If
                End With
            End If

            ' Keeps the form responsive while many photo files are read.
            Application.DoEvents()

        Next

        LblTotale.Text = LstLaboratorio.Items.Count.ToString & " francoboll" & PluraleSingolare(LstLaboratorio.Items.Count, "o", "i")

        LstLaboratorio.EndUpdate()
        LstLaboratorio.Refresh()
        LstLaboratorio.Enabled = True
        PicProgress.Visible = False

        ' Runs the import-list handler once to set the import buttons; that handler does not use
        ' its sender.
        Lst_SelectedIndexChanged(LstLaboratorio, New EventArgs)

    End Sub

    Private Sub LstLaboratorio_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles LstLaboratorio.DrawItem

        _recItemLst = e.Item.GetBounds(ItemBoundsPortion.Entire)
        ' The Image is decoded from the row bytes on the first draw only. Its own Tag then caches
        ' the size fitted into the item less 4 by 24 px, which leaves room for the markers under
        ' the picture.
        If e.Item.Tag Is Nothing Then e.Item.Tag = Image.FromStream(New MemoryStream(CType(DtArchivioBasiFotoL.Select("ID = " & e.Item.Name)(0).Item("Foto"), Byte())))

        'Foto interna
        If e.Item.Tag.tag Is Nothing Then e.Item.Tag.tag = ImmagineAdatta(CType(e.Item.Tag, Image), New Size(e.Bounds.Width - 4, e.Bounds.Height - 24))

        ' Not disposed: Mono hands every item of the list the same Graphics.
        Dim g As Graphics = e.Graphics

            'Sfondo
            g.DrawImage(e.Item.Tag, e.Bounds.X + CInt((e.Bounds.Width / 2) - (e.Item.Tag.tag.Width / 2)), e.Bounds.Y + 6, e.Item.Tag.tag.Width, e.Item.Tag.tag.Height)
            ' A red mark left of centre when the first Text field is 0 (no IdIntestazione), and a
            ' blue mark right of centre when the second is 0 (in no raccoglitore). Both sit 12 px
            ' above the item's bottom.
            If e.Item.Text.Split(",")(0) = "0" Then e.Graphics.DrawLine(PRed, _recItemLst.X + CInt(_recItemLst.Width / 2) - 12, (_recItemLst.Y + _recItemLst.Height) - 12, _recItemLst.X + CInt(_recItemLst.Width / 2) - 4, (_recItemLst.Y + _recItemLst.Height) - 12)
            If e.Item.Text.Split(",")(1) = "0" Then e.Graphics.DrawLine(PBlue8, _recItemLst.X + CInt(_recItemLst.Width / 2), (_recItemLst.Y + _recItemLst.Height) - 12, _recItemLst.X + CInt(_recItemLst.Width / 2) + 8, (_recItemLst.Y + _recItemLst.Height) - 12)

            'Selezione
            If e.Item.Selected Then
                ' A selected item gets a blue frame and any other item a SkyBlue one, on the same
                ' inset corners.
                e.Graphics.DrawPolygon(PBlue4, New Point() {New Point(e.Bounds.X + 2, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Height + e.Bounds.Y - 4), New Point(e.Bounds.X + 2, e.Bounds.Height + e.Bounds.Y - 4)})
            Else
                e.Graphics.DrawPolygon(PSkyBlue4, New Point() {New Point(e.Bounds.X + 2, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Height + e.Bounds.Y - 4), New Point(e.Bounds.X + 2, e.Bounds.Height + e.Bounds.Y - 4)})
            End If

        ' PnlFreccia overlaps the list, so it is repainted after each item so that it stays
        ' visible.
        If PnlFreccia.Visible Then
            PnlFreccia.Invalidate()
        End If

    End Sub

    Private Sub LstLaboratorio_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstLaboratorio.DragDrop


    End Sub

    Private Sub LstLaboratorio_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstLaboratorio.DragOver
        ' Drops are refused here too. The dragged stamps travel through Dbl.DtFrancobolliTagliati,
        ' which TagliaL fills, and not through the drag data.
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub LstLaboratorio_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles LstLaboratorio.ItemSelectionChanged

        If e.IsSelected Then
            ' Names are row IDs converted to Integer, kept in selection order.
            _selezionatiL.Add(e.Item.Name)
        Else
            _selezionatiL.Remove(e.Item.Name)
        End If

    End Sub

    Private Sub LstLaboratorio_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstLaboratorio.MouseMove

        Dim Is0S As Boolean
        Dim Is0R As Boolean

        If _startDragL AndAlso Not _startedDragL Then
            '
            ' We are in the MouseMove event, and we haven't initiated dragging already, so start the DoDragDrop procedure.
            '
            _startedDragL = True
            ' TagliaL runs first, so the shared table holds the selection before DoDragDrop
            ' starts. The drag data itself is an empty string.
            TagliaL()
            LstLaboratorio.DoDragDrop("", DragDropEffects.Move)
            Exit Sub
        End If

        ' Over empty space the labels reset and oldIdTooltip goes back to 0.
        If LstLaboratorio.GetItemAt(e.X, e.Y) Is Nothing Then
            oldIdTooltip = 0
            LblRed.Visible = False
            LblRed2.Visible = False
            LblBlu.Visible = False
            LblBlu2.Visible = False
            LblSfondo.Text = "Passa il mouse sopra i francobolli per avere delle info."
        Else

            ' Hovering over the same item as last time needs no update.
            If oldIdTooltip = CType(LstLaboratorio.GetItemAt(e.X, e.Y).Name, Double) Then Exit Sub

            ' Is0S is true when the second Text field is above 0 (in a raccoglitore), and Is0R
            ' when the first is 0 (no IdIntestazione). Red labels show for Is0R, and blue ones
            ' when Is0S is false.
            Is0S = CType(LstLaboratorio.GetItemAt(e.X, e.Y).Text.Split(",")(1), Double) > 0
            Is0R = LstLaboratorio.GetItemAt(e.X, e.Y).Text.Split(",")(0) = "0"

            ' Info labels show only with at most one selected item. With more, they are hidden
            ' once, and oldIdTooltip 0 stops that reset from repeating.
            If LstLaboratorio.SelectedItems.Count <= 1 Then
                If CType(LstLaboratorio.GetItemAt(e.X, e.Y).Name, Double) <> oldIdTooltip Then
                    LblSfondo.Text = ""
                    LblRed.Visible = Is0R
                    LblRed2.Visible = Is0R
                    LblBlu.Visible = Not (Is0S)
                    LblBlu2.Visible = Not (Is0S)
                    oldIdTooltip = LstLaboratorio.GetItemAt(e.X, e.Y).Name
                End If
            Else
                If oldIdTooltip = 0 Then Exit Sub
                oldIdTooltip = 0
                LblRed.Visible = False
                LblRed2.Visible = False
                LblBlu.Visible = False
                LblBlu2.Visible = False
                LblSfondo.Text = "Passa il mouse sopra i francobolli per avere delle info."
            End If

        End If

    End Sub

    Private Sub LstLaboratorio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstLaboratorio.SelectedIndexChanged

        ' BtnCopia counts _selezionatiL while the rest count SelectedItems. BtnLocalizzazione
        ' needs one item in a raccoglitore, and BtnApriScheda needs one with a non-zero
        ' IdIntestazione.
        BtnCopia.Enabled = _selezionatiL.Count > 0
        BtnXRay.Enabled = LstLaboratorio.SelectedItems.Count > 0
        BtnEliminaL.Enabled = LstLaboratorio.SelectedItems.Count > 0
        BtnAggiungiScheda.Enabled = LstLaboratorio.SelectedItems.Count > 0
        BtnLocalizzazione.Enabled = LstLaboratorio.SelectedItems.Count = 1 AndAlso (CType(LstLaboratorio.SelectedItems(0).Text.Split(",")(1), Double) > 0)
        BtnApriScheda.Enabled = LstLaboratorio.SelectedItems.Count = 1 AndAlso Not LstLaboratorio.SelectedItems(0).Text.Split(",")(0) = "0"
        BtnModificaL.Enabled = LstLaboratorio.SelectedItems.Count = 1

    End Sub

#End Region

#Region "Azioni laboratorio"

    Private Sub LstLaboratorio_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstLaboratorio.MouseDown
        ' A drag is armed only when something is already selected and the form is not working for
        ' a scheda.
        _startDragL = (LstLaboratorio.SelectedItems.Count > 0) AndAlso (Not _fromScheda)
    End Sub

    Private Sub LstLaboratorio_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstLaboratorio.MouseUp
        _startDragL = False
        _startedDragL = False
    End Sub

    Private Sub ModificaFoto(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnModificaL.Click, MnuModificaL.Click
        ' Opens the single selected photo by ID.
        VisualizzaFoto(LstLaboratorio.SelectedItems(0).Name, False)
    End Sub

    ''' <summary>
    ''' Removes the photo's row and item only when the list has it; the total label is refreshed
    ''' either way.
    ''' </summary>
    Private Sub Rimozione(ByVal IdArchivioBasiFoto As Integer)

        If LstLaboratorio.Items(IdArchivioBasiFoto.ToString) IsNot Nothing Then
            DtArchivioBasiFotoL.Rows.Remove(DtArchivioBasiFotoL.Select("ID = " & IdArchivioBasiFoto.ToString)(0))
            LstLaboratorio.Items.Remove(LstLaboratorio.Items(IdArchivioBasiFoto.ToString))
        End If

        ' The label joins the count with the singular or plural ending chosen by PluraleSingolare.
        LblTotale.Text = LstLaboratorio.Items.Count.ToString & " francoboll" & PluraleSingolare(LstLaboratorio.Items.Count, "o", "i")

    End Sub

    Private Sub Cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Cms.Opening

        ' MnuCopia and the export read _selezionatiL, while the other entries read SelectedItems.
        MnuDeselezionaTuttoL.Enabled = LstLaboratorio.SelectedItems.Count > 0
        MnuSeleziona.Enabled = LstLaboratorio.Items.Count > 0
        MnuCopia.Enabled = _selezionatiL.Count > 0
        MnuEliminaL.Enabled = LstLaboratorio.SelectedItems.Count > 0
        MnuXray.Enabled = BtnXRay.Enabled
        MnuModificaL.Enabled = LstLaboratorio.SelectedItems.Count = 1
        MnuEsportaImmaginiDaParcheggio.Enabled = _selezionatiL.Count > 0

    End Sub

    Private Sub BtnTaglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCopia.Click, BtnCopia.Click
        TagliaL()
    End Sub

    ''' <summary>
    ''' Replaces the contents of the shared Dbl.DtFrancobolliTagliati with one row per ID in
    ''' _selezionatiL. Values go in by position, so they must follow that table's column order (DpiH
    ''' comes before DpiW here), and fixed values fill the columns this form has no data for.
    ''' </summary>
    Private Sub TagliaL()

        Dbl.DtFrancobolliTagliati.Rows.Clear()
        Dim R As DataRow
        For Each Id As Integer In _selezionatiL
            R = DtArchivioBasiFotoL.Select("ID = " & Id.ToString)(0)
            With R
                Dbl.DtFrancobolliTagliati.Rows.Add(.Item("ID"), _
                                                Nothing, _
                                                Dbl.GetDato(R, "IdIntestazione"), _
                                                0, _
                                                "", _
                                                .Item("Base"), _
                                                .Item("Altezza"), _
                                                "Non specificato", _
                                                .Item("DpiH"), _
                                                .Item("DpiW"), _
                                                True, _
                                                Nothing, _
                                                True, _
                                                .Item("DataAcquisizione"), _
                                                "", _
                                                .Item("Rapporto"), _
                                                .Item("Foto"), _
                                                .Item("Utente"), _
                                                .Item("UltimaModifica"))

            End With
        Next
        ' Resets the shared copy flag each time a new set is cut.
        IsCopiaPiùVolte = False

    End Sub

    ''' <summary>
    ''' Brings one photo's entry in LstLaboratorio in line with the database. If ScrivaniaStato
    ''' allows it, an unlisted photo is added when its 72-dpi file reads, and a listed one gets its
    ''' IdIntestazione and Text refreshed. If ScrivaniaStato refuses, a listed photo is removed.
    ''' </summary>
    Private Sub AggiuntaRimozione(ByVal IdArchivioBasiFoto As Integer)

        Dim IdI As Object
        ' This local table hides the import field of the same name. Rows(0) requires that the ID
        ' exists in the database.
        Dim DtArchivioBasiFoto As DataTable = Dbl.GetArchivioBasiFotoByID(IdArchivioBasiFoto)
        Dim R As DataRow = DtArchivioBasiFoto.Rows(0)

        If ScrivaniaStato(R("ID")) Then
            If DtArchivioBasiFotoL.Select("ID = " & IdArchivioBasiFoto.ToString).Length = 0 Then

                R("Foto") = LeggiFoto(PercorsoImmagini72 & R("ID").ToString, False)
                ' Without a readable 72-dpi file the photo is not added at all.
                If R.IsNull("Foto") Then Exit Sub
                If R.IsNull("IdIntestazione") Then IdI = DBNull.Value Else IdI = R("IdIntestazione")

                DtArchivioBasiFotoL.Rows.Add(R.Item("ID"), IdI, R.Item("Principale"), R.Item("Base"), R.Item("Altezza"), R.Item("DpiW"), R.Item("DpiH"), R.Item("DataAcquisizione"), R.Item("Rapporto"), R.Item("Utente"), R.Item("UltimaModifica"), R.Item("Foto"))
                With LstLaboratorio.Items.Add(New ListViewItem(""))

                    .Name = R.Item("ID")
                    .ImageKey = R("ID").ToString
                    .Tag = Image.FromStream(New MemoryStream(CType(R.Item("Foto"), Byte())))

                    If R.IsNull("IdIntestazione") Then
                        .Text = "0," & IIf(Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & R.Item("ID").ToString & ")", True) > 0, "1", "0")
                    Else
                        .Text = R.Item("IdIntestazione").ToString & "," & IIf(Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & R.Item("ID").ToString & ")", True) > 0, "1", "0")
                    End If

                    ' Scrolls the list so the newly added photo is on screen.
                    .EnsureVisible()
                End With

            ElseIf R.IsNull("IdIntestazione") Then
                DtArchivioBasiFotoL.Select("ID = " & IdArchivioBasiFoto.ToString)(0).Item("IdIntestazione") = DBNull.Value
                LstLaboratorio.Items(IdArchivioBasiFoto.ToString).Text = "0," & IIf(Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & R.Item("ID").ToString & ")", True) > 0, "1", "0")
            Else
                DtArchivioBasiFotoL.Select("ID = " & IdArchivioBasiFoto.ToString)(0).Item("IdIntestazione") = R.Item("IdIntestazione")
                LstLaboratorio.Items(IdArchivioBasiFoto.ToString).Text = R.Item("IdIntestazione").ToString & "," & IIf(Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & R.Item("ID").ToString & ")", True) > 0, "1", "0")
            End If

        ElseIf DtArchivioBasiFotoL.Select("ID = " & IdArchivioBasiFoto.ToString).Length <> 0 Then
            ' The photo no longer qualifies for the list, so its row and item go.
            DtArchivioBasiFotoL.Rows.Remove(DtArchivioBasiFotoL.Select("ID = " & R("ID").ToString)(0))
            LstLaboratorio.Items.Remove(LstLaboratorio.Items(R("ID").ToString))

        End If

    End Sub

    Private Sub BtnAggiungiScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAggiungiScheda.Click
        AggiungiFotoScheda()
    End Sub

    ''' <summary>
    ''' Fills DtArchivioBasiFotoSelezionate with the selected photos that have no IdIntestazione,
    ''' using 72-dpi file bytes and Principale False, and counts the others. With 3 selected and 1
    ''' already linked, it adds 2 rows and shows a notice about 1. With DaScheda the form closes
    ''' with OK for its caller.
    ''' </summary>
    Private Sub AggiungiFotoScheda(Optional ByVal DaScheda As Boolean = True)

        DtArchivioBasiFotoSelezionate.Rows.Clear()
        Dim Foto As Byte() = Nothing
        Dim R As DataRow
        Dim RowDaScartare As Int16

        For Each Id As Integer In _selezionatiL

            R = DtArchivioBasiFotoL.Select("ID = " & Id.ToString)(0)

            If R.IsNull("IdIntestazione") Then
                Foto = LeggiFoto(PercorsoImmagini72 & R.Item("ID").ToString, False)
                DtArchivioBasiFotoSelezionate.Rows.Add(R.Item("ID"), Dbl.GetDato(R, "IdIntestazione"), False, R.Item("Base"), R.Item("Altezza"), R.Item("DpiW"), R.Item("DpiH"), R.Item("DataAcquisizione"), R.Item("Rapporto"), R.Item("Utente"), R.Item("UltimaModifica"), Foto)
            Else
                RowDaScartare += 1
            End If

        Next

        ' The notice builds its Italian singular or plural wording from RowDaScartare through
        ' PluraleSingolare.
        If Not RowDaScartare = 0 Then
            MessageBox.Show(RowDaScartare.ToString & " francoboll" & PluraleSingolare(RowDaScartare, "o", "i") & " non " & PluraleSingolare(RowDaScartare, "è stato aggiunto", "sono stati aggiunti") & " in quanto già collegat" & PluraleSingolare(RowDaScartare, "o", "i") & " ad " & PluraleSingolare(RowDaScartare, " un altra scheda", "altre schede") & ".", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        If DaScheda Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub MnuXrayDoppioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuXrayDoppioni.Click, BtnXrayDoppioni.Click
        Xray(True)
    End Sub

    Private Sub MnuXrayMisto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuXrayStandard.Click, BtnXrayMisto.Click
        Xray(False)
    End Sub

    ''' <summary>
    ''' Fills the shared selection table from the 300-dpi files with Principale True, then opens
    ''' FrmXRayC on it as a maximised window under the same MDI parent. Doppioni is passed through
    ''' unchanged.
    ''' </summary>
    Private Sub Xray(ByVal Doppioni As Boolean)

        Dim Foto As Byte() = Nothing
        DtArchivioBasiFotoSelezionate.Rows.Clear()
        Dim R As DataRow
        For Each LvItem As ListViewItem In LstLaboratorio.SelectedItems
            R = DtArchivioBasiFotoL.Select("ID = " & LvItem.Name)(0)
            Foto = LeggiFoto(PercorsoImmagini300 & R.Item("ID").ToString, False)
            DtArchivioBasiFotoSelezionate.Rows.Add(R.Item("ID"), Dbl.GetDato(R, "IdIntestazione"), True, R.Item("Base"), R.Item("Altezza"), R.Item("DpiW"), R.Item("DpiH"), R.Item("DataAcquisizione"), R.Item("Rapporto"), R.Item("Utente"), R.Item("UltimaModifica"), Foto)
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Dim Frm As New FrmXRayC(DtArchivioBasiFotoSelezionate, Doppioni)
        Frm.MdiParent = Me.MdiParent
        Frm.Show()
        Frm.WindowState = FormWindowState.Maximized

    End Sub

    Private Sub MnuSelezionaTuttoL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSelezionaTuttoL.Click
        Dim Lvw As ListViewItem
        For Each Lvw In LstLaboratorio.Items
            Lvw.Selected = True
        Next
    End Sub

    Private Sub MnuSelezionaSconosciuti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSelezionaSconosciuti.Click
        Dim Lvw As ListViewItem
        For Each Lvw In LstLaboratorio.Items
            ' Selects exactly the items whose first Text field is 0 and deselects the rest.
            Lvw.Selected = Lvw.Text.Split(",")(0) = "0" '0 se sconosciuto
        Next
    End Sub

    Private Sub MnuSelezionaFuoriRaccoglitore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSelezionaFuoriRaccoglitore.Click
        Dim Lvw As ListViewItem
        For Each Lvw In LstLaboratorio.Items
            ' Selects exactly the items whose second Text field is 0 and deselects the rest.
            Lvw.Selected = Lvw.Text.Split(",")(1) = "0" '0 se non è incollato in nessun raccoglitore
        Next

    End Sub

    Private Sub MnuDeselezionaTuttoL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDeselezionaTuttoL.Click
        Dim Lvw As ListViewItem
        For Each Lvw In LstLaboratorio.Items
            Lvw.Selected = False
        Next

    End Sub

    Private Sub BtnLocalizzazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLocalizzazione.Click

        ' Opens localisation for the single selected photo, which the button rule limits to one in
        ' a raccoglitore.
        Dim Frm As New FrmFotoLocalizzazione(0, LstLaboratorio.SelectedItems(0).Name)
        Frm.ShowDialog()

    End Sub

#End Region

#Region "Procedure"

    Public Sub AggiornaRaccoglitoreVisualizzatore()
        UcRv.Aggiorna()
    End Sub

    Private Sub BtnApriScheda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApriScheda.Click
        ' The scheda is opened by the first Text field, the IdIntestazione.
        ApriScheda(LstLaboratorio.SelectedItems(0).Text.Split(",")(0), True)
    End Sub

    ''' <summary>
    ''' True only when the photo belongs to Dbl.CondivisioneUtente and is not both in a raccoglitore
    ''' and linked with IdIntestazione above 0. Owned and in a raccoglitore with IdIntestazione 0
    ''' gives True. Owned, in a raccoglitore and IdIntestazione 5 gives False. Owned by another user
    ''' gives False.
    ''' </summary>
    Private Function ScrivaniaStato(ByVal IdArchivioBasiFoto As Integer) As Boolean

        Dim Dipiazzata As Boolean
        Dim NonInanalisi As Boolean
        Dim NonInscheda As Boolean

        'Accertarsi che la foto sia mia
        Dipiazzata = Dbl.ExecuteCmd("SELECT COUNT(ID) FROM ArchivioBasiFoto where id = " & IdArchivioBasiFoto.ToString & " and Utente = " & Dbl.FixSql(Dbl.CondivisioneUtente, False, False), True) = 1

        'Accertarsi che la foto sia contenuta in raccoglitori
        NonInanalisi = Dbl.ExecuteCmd("SELECT count(ID) FROM ArchivioBasiFotoRaccoglitori WHERE (IdArchivioBasiFoto = " & IdArchivioBasiFoto.ToString & ")", True) = 0

        'Accertarsi che la foto sia contenuta in schede
        NonInscheda = Dbl.ExecuteCmd("Select count(ID) from ArchivioBasiFoto where ID = " & IdArchivioBasiFoto.ToString & " and IdIntestazione >0", True) = 0

        ' Refused when the photo is not the user's, or when both the raccoglitore and the scheda
        ' checks find a link.
        If Not Dipiazzata OrElse Not (NonInanalisi Or NonInscheda) Then Return False

        Return True

    End Function

#End Region

    Private Sub BtnParcheggia_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnParcheggia.MouseEnter

        PnlFreccia.BackgroundImage = My.Resources.freccia
        ' The arrow is placed near the right edge of the import list, 30 px below the top of Sc2.
        PnlFreccia.Left = LstImporta.Width - 70
        PnlFreccia.Top = Sc2.Top + 30
        PnlFreccia.Visible = True

    End Sub

    Private Sub BtnParcheggia_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnParcheggia.MouseLeave
        PnlFreccia.Visible = False
    End Sub

    Private Sub MnuEsportaImmaginiDaParcheggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEsportaImmaginiDaParcheggio.Click

        Dim ImagesForExport As New List(Of Image)

        For Each Id As Integer In _selezionatiL
            ' Only IDs whose 300-dpi .jpg exists are exported. Reading the bytes first builds the
            ' Image from memory, so the file is not held open.
            If File.Exists(PercorsoImmagini300 & Id.ToString & ".jpg") Then ImagesForExport.Add(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & Id.ToString & ".jpg"))))
        Next

        Dim FormEsp As New FrmEsportaImmagini(ImagesForExport)
        FormEsp.ShowDialog()

    End Sub

    Private Sub MnuEsportaImmagini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEsportaImmagini.Click

        Dim ImagesForExport As New List(Of Image)
        Dim R As DataRow
        For Each LvItem As ListViewItem In LstImporta.SelectedItems
            R = DtArchivioBasiFoto.Select("ID = " & LvItem.Name)(0)
            ' Exports the in-memory bytes of the selected import rows, including rows that are not
            ' saved yet.
            ImagesForExport.Add(Image.FromStream(New MemoryStream(CType(R.Item("Foto"), Byte()))))
        Next

        Dim FormEsp As New FrmEsportaImmagini(ImagesForExport)
        FormEsp.ShowDialog()


    End Sub

End Class
