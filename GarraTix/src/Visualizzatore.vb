' Shows a set of stamp photos held in a DataTable as owner-drawn thumbnails, and enables action
' buttons from the current selection and from who owns each photo. The constructor or
' CaricaLstFoto fills Lst with one item per row, and each item's Name and ImageKey are the row ID,
' so every later lookup goes back to the table through "ID = key". Lst_DrawItem paints each
' thumbnail from the row's Foto bytes. Selection changes call AbilitazionePulsanti. Handlers
' attached on Load and removed on Disposed keep the table and list in step with photo events
' raised through EventiGestione. The IdIntestazione property must be set before adding photos is
' allowed.
Imports System.Drawing.Imaging
Public Class Visualizzatore

    ''' <summary>
    ''' This table feeds both the list and the drawing, and the constructor that takes a table
    ''' replaces it. Lookups by item key index the result with (0), so they expect the row for every
    ''' listed ID to still be present.
    ''' </summary>
    Public DtArchivioBasiFoto As DataTable = Dbl.GetArchivioBasiFotoByID(0)
    Private _idIntestazione As Long
    ''' <summary>
    ''' Holds the ID of the last item the tooltip was set for, so the tooltip is rebuilt only when
    ''' the pointer reaches a different item.
    ''' </summary>
    Private oldIDIdArchivioBasiFoto As Integer
    ''' <summary>
    ''' These scratch fields are reused by Lst_DrawItem on every paint.
    ''' </summary>
    Dim Rec As Rectangle
    Dim Mem As System.IO.MemoryStream
    Dim Row As DataRow
    Dim Img As Image
    Dim Sz As Size

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()


    End Sub
    ''' <summary>
    ''' Hides the save label and enables Add before IdIntestazione is known. Assigning the property
    ''' later recomputes both.
    ''' </summary>
    Public Sub New(ByVal Foto As DataTable)
        InitializeComponent()
        LblInfoSalvataggio.Visible = False
        BtnAggiungi.Enabled = True
        DtArchivioBasiFoto = Foto
        CaricaLstFoto()
    End Sub


    Private Sub Visualizzatore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The eliminated and unlinked events share one handler, because both remove a photo and
        ' may promote a new principal photo.
        AddHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        AddHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminataScollegata
        AddHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        AddHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolloFotoEliminataScollegata
    End Sub
    ''' <summary>
    ''' Detaches exactly the handlers attached on Load; without this, the shared events would keep
    ''' calling into this disposed instance.
    ''' </summary>
    Private Sub Visualizzatore_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        RemoveHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminataScollegata

        RemoveHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        RemoveHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolloFotoEliminataScollegata

    End Sub


    Private Sub AggiornaLblNumero()
        ' Counts possessed stamps in two parts: the binders for the first row's IdIntestazione,
        ' plus the binders of each row whose IdIntestazione is 0. Example: the intestazione has 2
        ' binders with Posseduto > 0, and two rows with IdIntestazione 0 have 1 and 0 such
        ' binders, so Francoboll is 3.
        If DtArchivioBasiFoto.Rows.Count > 0 Then
            Dim Francoboll As Integer
            If DtArchivioBasiFoto.Rows(0)("IdIntestazione") Is DBNull.Value Then
                Francoboll = 0
            Else
                Francoboll = Dbl.GetArchivioBasiFotoRaccoglitoriByIdIntestazione(DtArchivioBasiFoto.Rows(0)("IdIntestazione")).Select("Posseduto >0").Length
            End If
            Dim Row As DataRow
            ' This local Row hides the class-level Row used for drawing.
            For Each Row In DtArchivioBasiFoto.Select("IdIntestazione = 0")
                'Leggo tutti i raccoglitori che posseggono il francobollo
                Francoboll += Dbl.GetArchivioBasiFotoRaccoglitoriByIdArchivioBasiFoto(Row("ID")).Select("Posseduto >0").Length
            Next
            LblNumero.Text = Francoboll.ToString & " francoboll" & PluraleSingolare(Francoboll, "o", "i") & " possedut" & PluraleSingolare(Francoboll, "o", "i") & "."
        Else
            LblNumero.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch. Item text is empty because Lst_DrawItem paints the whole
    ''' item, and the Tag keeps IdIntestazione for selection and for unlinking.
    ''' </summary>
    Public Sub CaricaLstFoto()
        Dim Row As DataRow
        Lst.Items.Clear()
        If DtArchivioBasiFoto IsNot Nothing Then
            For Each Row In DtArchivioBasiFoto.Select("IdIntestazione > -1", "")
                ' Uses the Add(key, text, imageKey) overload, so both the key and the image key
                ' are the photo ID.
                Lst.Items.Add(Row("ID").ToString, "", Row("ID").ToString).Tag = Row("IdIntestazione")
            Next
            AggiornaLblNumero()
        Else
            LblNumero.Text = "0 francobolli"
        End If
        AbilitazionePulsanti()
    End Sub

    Private Sub Lst_DrawItem(sender As Object, e As System.Windows.Forms.DrawListViewItemEventArgs) Handles Lst.DrawItem

        Row = DtArchivioBasiFoto.Select("ID = " & e.Item.ImageKey)(0)
        If Row Is Nothing Then Exit Sub

        ' A row without a photo gets the Question resource encoded as JPEG and written back into
        ' the row, so later paints skip the re-encoding.
        If Row("Foto") Is DBNull.Value Then
            Dim ms As New System.IO.MemoryStream
            My.Resources.Question.Save(ms, ImageFormat.Jpeg)
            Row("Foto") = ms.ToArray
        End If

        Rec = e.Item.GetBounds(ItemBoundsPortion.Entire)


        Mem = New System.IO.MemoryStream(CType(Row("Foto"), Byte()))
        e.Graphics.FillRectangle(Brushes.White, e.Bounds)
        Img = Image.FromStream(Mem)

        ' Fits the image into the item bounds less 16 pixels and centres it. Example: bounds
        ' 120x100 give a 104x84 target; if Sz is 104x60, the offsets are 120/2-104/2 = 8 and
        ' 100/2-60/2 = 20.
        Sz = ImmagineAdatta(Img, New Size(e.Bounds.Width - 16, e.Bounds.Height - 16))
        e.Graphics.DrawImage(Img, e.Bounds.X + CInt(e.Bounds.Width / 2 - Sz.Width / 2), e.Bounds.Y + CInt(e.Bounds.Height / 2 - Sz.Height / 2), Sz.Width, Sz.Height)
        ' The image is disposed before its stream, because Image.FromStream needs the stream open
        ' for the image's whole lifetime.
        Img.Dispose()
        Mem.Dispose()
        ' The principal photo gets a badge in its top-left corner.
        If Row("Principale") Then
            e.Graphics.DrawImage(My.Resources.coccarda, e.Bounds.X + 5, e.Bounds.Y + 5)
        End If

        ' Every item gets a sky-blue frame inset by 2 to 4 pixels, and a selected item has a blue
        ' frame drawn over it at the same spot.
        Using PenBordo As New Pen(Color.SkyBlue, 4)
            e.Graphics.DrawPolygon(PenBordo, New Point() {New Point(e.Bounds.X + 2, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Height + e.Bounds.Y - 4), New Point(e.Bounds.X + 2, e.Bounds.Height + e.Bounds.Y - 4)})
        End Using
        If e.Item.Selected Then
            Using PenSelezione As New Pen(Color.Blue, 4)
                e.Graphics.DrawPolygon(PenSelezione, New Point() {New Point(e.Bounds.X + 2, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Y + 2), New Point(e.Bounds.Width + e.Bounds.X - 4, e.Bounds.Height + e.Bounds.Y - 4), New Point(e.Bounds.X + 2, e.Bounds.Height + e.Bounds.Y - 4)})
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Selects the items whose Tag matches IdIntestazione and clears the selection on all the
    ''' others.
    ''' </summary>
    Public Sub ImpostaSelezione(IdIntestazione As Long)
        Dim Item As ListViewItem
        For Each Item In Lst.Items
            Item.Selected = (Item.Tag = IdIntestazione)
        Next

    End Sub
    Private Sub Lst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Lst.SelectedIndexChanged
        AbilitazionePulsanti()

    End Sub

    Private Sub Lst_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lst.MouseDoubleClick
        ' Opens the full viewer only for a single item selected with the left button, and only
        ' when its row has DpiW > 0.
        If Lst.SelectedItems.Count = 1 AndAlso DtArchivioBasiFoto.Select("ID = " & Lst.SelectedItems(0).ImageKey)(0)("DpiW") > 0 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
            VisualizzaFoto(Lst.SelectedItems(0).ImageKey, False)

        End If
    End Sub

    Private Sub Lst_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lst.MouseMove
        If Lst.GetItemAt(e.X, e.Y) Is Nothing Then
            Tlt.SetToolTip(sender, "")
            Exit Sub
        End If
        ' The integer field is compared with the string ImageKey through implicit conversion.
        If Not oldIDIdArchivioBasiFoto = Lst.GetItemAt(e.X, e.Y).ImageKey Then
            Tlt.ToolTipTitle = "Proprietario dell'immagine"
            ' The tooltip shows the Utente column of the photo under the pointer.
            Tlt.SetToolTip(sender, DtArchivioBasiFoto.Select("ID = " & Lst.GetItemAt(e.X, e.Y).ImageKey)(0)("Utente"))
            oldIDIdArchivioBasiFoto = Lst.GetItemAt(e.X, e.Y).ImageKey
        End If

    End Sub

    Private Sub Visualizzatore_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Thumbnail size depends on the item bounds, so a resize forces a repaint.
        Lst.Invalidate()
    End Sub

    ''' <summary>
    ''' Only the first selected item decides ownership: FotoMia is true when its Utente equals
    ''' Dbl.CondivisioneUtente.
    ''' </summary>
    Private Sub AbilitazionePulsanti()
        Dim Row As DataRow = Nothing
        Dim FotoMia As Boolean = False
        If Lst.SelectedItems.Count > 0 Then
            ' If the selected key no longer has a row, the buttons keep their previous state.
            If DtArchivioBasiFoto.Select("ID = " & Lst.SelectedItems(0).ImageKey).Length = 0 Then Exit Sub
            Row = DtArchivioBasiFoto.Select("ID = " & Lst.SelectedItems(0).ImageKey)(0)
            FotoMia = Row("Utente") = Dbl.CondivisioneUtente
        End If


        ' AndAlso matters here, because Row stays Nothing when nothing is selected and must not be
        ' read.
        BtnXRay.Enabled = If(Lst.SelectedItems.Count = 1 AndAlso Row("DpiW") > 0, True, False)

        ' The principal button needs one selected photo of this user that is not principal yet.
        BtnFotoPrincipale.Enabled = If(FotoMia AndAlso Lst.SelectedItems.Count = 1, If(Row("Principale"), False, True), False)
        ' Eliminate needs at least one selected photo whose first item is this user's, and stays
        ' off when the single selected row has DpiW -1. Unlink always mirrors it.
        BtnElimina.Enabled = If(Lst.SelectedItems.Count > 0 AndAlso FotoMia, Not ((Lst.SelectedItems.Count = 1 AndAlso Row("DpiW") = -1) Or Lst.SelectedItems.Count = 0), False)
        BtnScollega.Enabled = BtnElimina.Enabled
        BtnLocalizzazione.Enabled = If(Lst.SelectedItems.Count = 1 AndAlso Row("DpiW") > 0, True, False)
    End Sub

    ''' <summary>
    ''' Builds a separate table from the selected rows and shows it in FrmXRayC. Each row's Foto is
    ''' first replaced with the file read from PercorsoImmagini300 plus the ID, and this is written
    ''' into DtArchivioBasiFoto too, so the list then draws those bytes.
    ''' </summary>
    Private Sub XRay(Doppioni As Boolean)
        Dim Dt As DataTable
        Dim Row2 As DataRow
        Dim Item As ListViewItem

        Dt = Dbl.GetArchivioBasiFotoByID(0)


        For Each Item In Lst.SelectedItems
            Row2 = DtArchivioBasiFoto.Select("ID = " & Item.Name)(0)
            Row2("Foto") = LeggiFoto(PercorsoImmagini300 & Item.Name, False)
            ' The Rows.Add values follow the table's column order; a change to the schema needs a
            ' matching change here.
            Dt.Rows.Add(Row2("ID"), Row2("IdIntestazione"), Row2("Principale"), Row2("Base"), Row2("Altezza"), Row2("DpiW"), Row2("DpiH"), Row2("DataAcquisizione"), Row2("Rapporto"), Row2("Utente"), Row2("UltimaModifica"), Row2("Foto"))
        Next

        Dim Frm As New FrmXRayC(Dt, Doppioni)
        Frm.WindowState = FormWindowState.Maximized
        ' The form is shown modally and disposed once it closes.
        Frm.ShowDialog()
        Frm.Dispose()

    End Sub
    Private Sub BtnLocalizzazione_Click(sender As Object, e As EventArgs) Handles BtnLocalizzazione.Click
        ' Uses the first selected item; the button is enabled only when exactly one photo is
        ' selected.
        Dim Frm As New FrmFotoLocalizzazione(0, Lst.SelectedItems(0).Name)
        Frm.ShowDialog()

    End Sub

    Private Sub BtnXRayMisto_Click(sender As Object, e As EventArgs) Handles BtnXRayMisto.Click
        XRay(False)
    End Sub

    Private Sub BtnXRayDoppioni_Click(sender As Object, e As EventArgs) Handles BtnXRayDoppioni.Click
        XRay(True)

    End Sub

    Private Sub MnuApriImmagine_Click(sender As Object, e As EventArgs) Handles MnuApriImmagine.Click
        ' Stays False unless the format check fails.
        Dim ErrMsg As Boolean
        If Ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Using Img As Image = Image.FromFile(Ofd.FileName)
                    ' The real image format is checked, not only the extension. A file GDI+ cannot
                    ' read (OutOfMemoryException) and a non-JPEG file give the same warning; any
                    ' other error is not taken for a bad format.
                    If Img.RawFormat.Equals(Imaging.ImageFormat.Jpeg) Then
                        ' PreparaImmagine runs inside the Using, so the image remains valid
                        ' through its modal FrmFoto dialog.
                        PreparaImmagine(Img, Ofd.FileName)
                    Else
                        ErrMsg = True
                    End If
                End Using
            Catch ex As OutOfMemoryException
                ErrMsg = True
            End Try
            If ErrMsg Then
                MessageBox.Show("Il formato dell'immagine non è valido!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' A value of 0 shows the save notice and keeps Add disabled; only a positive value enables
    ''' adding.
    ''' </summary>
    Public Property IdIntestazione As Long
        Get
            Return Me._idIntestazione
        End Get
        Set(ByVal value As Long)
            Me._idIntestazione = value

            LblInfoSalvataggio.Visible = _idIntestazione = 0
            BtnAggiungi.Enabled = _idIntestazione > 0
        End Set
    End Property

    ''' <summary>
    ''' One handler serves both buttons, and the flag passed on is True only for BtnElimina. This
    ''' handler does not change the table or the list itself.
    ''' </summary>
    Private Sub BtnScollega_Click(sender As Object, e As EventArgs) Handles BtnScollega.Click, BtnElimina.Click
        Dim IdArchivioBasiFoto As New List(Of Integer)
        Dim IdIntestazioni As New List(Of Integer)

        For Each Item As ListViewItem In Lst.SelectedItems
            IdArchivioBasiFoto.Add(Item.Name)
            IdIntestazioni.Add(Item.Tag)
        Next
        EventiGestione.EliminaScollegaFrancobolliFoto(IdArchivioBasiFoto, IdIntestazioni, sender.name = "BtnElimina")
    End Sub

    Private Sub BtnFotoPrincipale_Click(sender As Object, e As EventArgs) Handles BtnFotoPrincipale.Click
        ' The button is disabled first, so a repeated click cannot run the update twice.
        BtnFotoPrincipale.Enabled = False
        ' Every current principal is cleared and saved before the new one is set, so the table
        ' ends with a single principal photo.
        For Each Row As DataRow In DtArchivioBasiFoto.Select("Principale")
            Row("Principale") = False
            Dbl.ArchivioBasiFotoIdIntestazioneUPD(Row("IdIntestazione"), Row("Principale"), Row("ID"))
        Next
        Dim Row2 As DataRow = DtArchivioBasiFoto.Select("ID = " & Lst.SelectedItems(0).Name)(0)
        Row2("Principale") = True
        Dbl.ArchivioBasiFotoIdIntestazioneUPD(Row2("IdIntestazione"), Row2("Principale"), Row2("ID"))
        Lst.Invalidate()
        ' The change is announced after both database updates are done.
        EventiGestione.FrancobolloImpostaPrincipale(Row2("IdIntestazione"), Row2("ID"))
    End Sub

    Private Sub MnuAggiungiDaLaboratorio_Click(sender As Object, e As EventArgs) Handles MnuAggiungiDaLaboratorio.Click
        Dim Frmlab As New FrmLaboratorio
        Frmlab.FromScheda = True
        Frmlab.WindowState = FormWindowState.Maximized
        Dim Esito As DialogResult = Frmlab.ShowDialog()
        ' The selected rows are read before Dispose, because the table belongs to the laboratory
        ' form.
        Dim Foto() As DataRow = Frmlab.DtArchivioBasiFotoSelezionate.Select
        ' The laboratory's album viewer listens to the shared photo events until it is disposed.
        Frmlab.Dispose()
        ' Photos are linked only when the dialog returns OK and at least one photo was chosen.
        If Esito = Windows.Forms.DialogResult.OK Then
            If Foto.Length > 0 Then
                EventiGestione.AggiungiCollegaFoto(Foto, IdIntestazione)

            End If
        End If
    End Sub

    Private Sub PreparaImmagine(img As Image, Optional FileName As String = "")

        ' Saves a new photo row: the image is encoded as JPEG, and IdIntestazione is stored as
        ' DBNull while it is 0. The row is principal only when the list is empty. Rapporto is
        ' width over height, so an 800x600 image gives about 1.333.
        Dim Dt As DataTable = Dbl.GetArchivioBasiFotoByID(0)
        Dim ms As New System.IO.MemoryStream
        Dim Row As DataRow
        Dim Pth As New List(Of String)
        img.Save(ms, ImageFormat.Jpeg)
        Row = Dt.Rows.Add(Nothing, IIf(IdIntestazione > 0, IdIntestazione, DBNull.Value), DtArchivioBasiFoto.Rows.Count = 0, img.Width, img.Height, img.HorizontalResolution, img.VerticalResolution, Now, img.Width / img.Height, Dbl.CondivisioneUtente, Now, ms.ToArray)
        Pth.Add("Foto")
        Dbl.RowInsUpd(Row, "ArchivioBasiFoto", Pth)
        ' Row.Item("ID") is read after RowInsUpd, so the saved ID is expected to be set by then.
        EventiGestione.SalvaFoto(CInt(IdIntestazione), PercorsoImmagini, Row.Item("Foto"), Row.Item("ID").ToString, False, False, False)

        Dim Frm As New FrmFoto(img, -1, Row, True)
        Frm.BtnAnnulla.Visible = True
        ' The new photo is linked unless the FrmFoto dialog is cancelled.
        If Frm.ShowDialog <> DialogResult.Cancel Then

            EventiGestione.AggiungiCollegaFoto(Dt.Select, Dt.Rows(0)("IdIntestazione"))

        End If
    End Sub

    Private Sub FrancobolloFotoSalvata(ByVal IdIntestazone As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal FotoByte() As Byte, ByVal Foto As Bitmap)
        ' Events for photos not in this table are ignored; otherwise the new bytes and aspect
        ' ratio are stored and the list is repainted.
        If DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFoto.ToString).Length = 0 Then Exit Sub
        Dim Riga As DataRow = DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFoto.ToString)(0)
        Riga("Foto") = FotoByte
        Riga("Rapporto") = Foto.Width / Foto.Height
        Lst.Invalidate()
    End Sub
    Private Sub FrancobolloFotoEliminataScollegata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal IdArchivioBasiFotoPrincipale As Integer)
        Dim Riga1 As DataRow = Nothing
        ' Events for photos not listed in this panel are ignored.
        If Lst.Items(IdArchivioBasiFoto.ToString) Is Nothing Then Exit Sub
        ' The new principal photo is flagged in place when it is already listed. Otherwise it is
        ' loaded by ID, given the Question image, and added to both the table and the list.
        If DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFotoPrincipale.ToString).Length = 1 Then
            Riga1 = DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFotoPrincipale.ToString)(0)
        End If
        If Riga1 IsNot Nothing Then
            Riga1("Principale") = True
        Else
            Dim Tbl As DataTable = Dbl.GetArchivioBasiFotoByID(IdArchivioBasiFotoPrincipale)
            ' If the lookup does not return exactly one row, no principal photo is added.
            If Tbl.Rows.Count = 1 Then
                Dim Riga As DataRow
                Riga = Tbl.Rows(0)
                Dim ms As New System.IO.MemoryStream
                My.Resources.Question.Save(ms, ImageFormat.Jpeg)
                Riga("Foto") = ms.ToArray
                DtArchivioBasiFoto.Rows.Add(Riga("ID"), Riga("IdIntestazione"), Riga("Principale"), Riga("Base"), Riga("Altezza"), Riga("DpiW"), Riga("DpiH"), Riga("DataAcquisizione"), Riga("Rapporto"), Riga("Utente"), Riga("UltimaModifica"), Riga("Foto"))
                Lst.Items.Add(Riga("ID").ToString, "", Riga("ID").ToString).Tag = Riga("IdIntestazione")
            End If
        End If
        ' The affected photo is removed from the table and the list together, so they stay in
        ' step.
        If Lst.Items(IdArchivioBasiFoto.ToString) IsNot Nothing Then
            DtArchivioBasiFoto.Rows.Remove(DtArchivioBasiFoto.Select("ID = " & IdArchivioBasiFoto.ToString)(0))
            Lst.Items.Remove(Lst.Items(IdArchivioBasiFoto.ToString))
        End If

        AggiornaLblNumero()
        AbilitazionePulsanti()
    End Sub

    Private Sub FrancobolliSchedaFotoCollegata(Foto() As DataRow)
        Dim RowO, RowN As DataRow

        ' Photos whose ID is already present are skipped. New rows take this panel's
        ' IdIntestazione, not the IdIntestazione of the source row.
        For Each RowO In Foto
            If DtArchivioBasiFoto.Select("ID = " & RowO("ID").ToString).Length = 0 Then
                RowN = DtArchivioBasiFoto.Rows.Add(RowO("ID"), IdIntestazione, RowO("Principale"), RowO("Base"), RowO("Altezza"), RowO("DpiW"), RowO("DpiH"), RowO("DataAcquisizione"), RowO("Rapporto"), RowO("Utente"), RowO("UltimaModifica"), RowO("Foto"))
                Lst.Items.Add(RowN("ID").ToString, "", RowN("ID").ToString).Tag = RowN("IdIntestazione")
            End If
        Next

        ' After linking, a single remaining row with DpiW -1 is removed. Example: the table holds
        ' only that row and two photos arrive; there are three rows briefly, then two.
        If Foto.Length > 0 AndAlso DtArchivioBasiFoto.Select("DpiW = -1").Length = 1 Then
            RowN = DtArchivioBasiFoto.Select("DpiW = -1")(0)
            Lst.Items.Remove(Lst.Items(RowN("ID").ToString))
            DtArchivioBasiFoto.Rows.Remove(RowN)
        End If
        AggiornaLblNumero()
        AbilitazionePulsanti()

    End Sub

End Class
