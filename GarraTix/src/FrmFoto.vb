' A dialog that shows an image in a cropping preview and stores the cropped area as JPEG bytes for
' a photo-archive record. The constructor picks the record: it loads it by ID when the ID is
' positive, and otherwise uses the row the caller passes in. Saving crops the image, encodes it,
' fills in the row's size fields for a new row, and hands the bytes to EventiGestione. In add
' mode, Annulla undoes the new record when the user cancels or closes without saving. The
' _fotoSalvata flag tells the closing handler which case applies.
Imports System.Windows.Forms


Public Class FrmFoto

    ''' <summary>
    ''' A positive ID means a stored record; -1 with a row means a new record whose ID is read at
    ''' save time.
    ''' </summary>
    Dim _idArchivioBasiFoto As Integer
    Dim _rowArchivioBasiFoto As DataRow

    Dim _tmpImg As Image
    ''' <summary>
    ''' True when the form was opened to add a photo, so an unsaved close must undo the addition.
    ''' </summary>
    Dim _provenienzaAggiungiFoto As Boolean
    Dim _fotoSalvata As Boolean

    Public Sub New(ByVal MyImg As Drawing.Image, ByVal IdArchivioBasiFoto As Integer, ByRef RowArchivioBasiFoto As DataRow, Optional ByVal ProvenienzaAggiungiFoto As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _provenienzaAggiungiFoto = ProvenienzaAggiungiFoto
        _idArchivioBasiFoto = IdArchivioBasiFoto
        ' Only positive IDs are read from the database, and the first row is used, so the lookup
        ' must return at least one row.
        If _idArchivioBasiFoto > 0 Then
            Dim DtsArchivioBasiFoto As DataTable = Dbl.GetArchivioBasiFotoByID(_idArchivioBasiFoto)
            _rowArchivioBasiFoto = DtsArchivioBasiFoto.Rows(0)
        Else
            _rowArchivioBasiFoto = RowArchivioBasiFoto
        End If
        Me.PicAnteprima.Pic.CropAttivo = True
        ' The preview gets a clone, so cropping never alters the caller's image.
        Me.PicAnteprima.Pic.ImpostaImmagine(CType(MyImg.Clone, Bitmap), 0)
        Me.PicAnteprima.Pic.OffsetCrop = 0
    End Sub

    Private Sub BtnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnulla.Click
        Me.Annulla()
        Me.Close()
    End Sub


    Private Sub Annulla()
        ' Deletes both the 300 and 72 dpi files named after the row ID. It then marks the photo
        ' and its palettes with Cancellazione = -1 instead of deleting the rows.
        Call CancellaFoto(PercorsoImmagini300 & _rowArchivioBasiFoto.Item("ID").ToString & ".jpg")
        Call CancellaFoto(PercorsoImmagini72 & _rowArchivioBasiFoto.Item("ID").ToString & ".jpg")
        Dbl.ExecuteCmd("Update ArchivioBasiFoto set Cancellazione = -1, UltimaModifica = now() where ID = " & _rowArchivioBasiFoto.Item("ID").ToString, False)
        Dbl.ExecuteCmd("Update ArchivioBasiPalette set Cancellazione = -1, UltimaModifica = now() where IdArchivioBasiFoto = " & _rowArchivioBasiFoto.Item("ID").ToString, False)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click
        Me.PicAnteprima.Pic.ResetStrumenti(True)


        Dim MyOffset As Drawing.Point = Me.PicAnteprima.Pic.GetLivelloCorrente.CornerLeft
        Dim MyRectangle As Rectangle = Me.PicAnteprima.Pic.TheCrop.Rec
        Dim MyStream As New IO.MemoryStream
        ' Only the crop rectangle is copied, as 32bpp ARGB, before JPEG encoding.
        Dim NewImg As Drawing.Image = CType(Me.PicAnteprima.Pic.ImgCorrente.Clone(New Rectangle(MyRectangle.X, MyRectangle.Y, MyRectangle.Width, MyRectangle.Height), Drawing.Imaging.PixelFormat.Format32bppArgb), Drawing.Image)

        NewImg.Save(MyStream, Drawing.Imaging.ImageFormat.Jpeg)
        Dim MyImg() As Byte = MyStream.ToArray

        Dim MyWidth As Integer = NewImg.Width
        Dim MyHeight As Integer = NewImg.Height

        ' Mono reads no resolution (0); the photo is stored at 300 dpi, and a photo with 0 could not be opened.
        Dim DpiW As Integer = CInt(IIf(NewImg.HorizontalResolution = 0, 300, NewImg.HorizontalResolution))
        Dim DpiH As Integer = CInt(IIf(NewImg.VerticalResolution = 0, 300, NewImg.VerticalResolution))
        ' Both operands are Integer, but / returns a Double, so a 1200x800 crop gives 1.5.
        Dim rapporto As Double = NewImg.Width / NewImg.Height
        ' For a new row, its ID is adopted here, so a positive ID sends the save to SalvaFoto
        ' below.
        If _idArchivioBasiFoto = -1 AndAlso Not _rowArchivioBasiFoto Is Nothing Then
            _idArchivioBasiFoto = CInt(_rowArchivioBasiFoto.Item("ID"))
            _rowArchivioBasiFoto.Item("Foto") = MyImg
            _rowArchivioBasiFoto.Item("Base") = MyWidth
            _rowArchivioBasiFoto.Item("Altezza") = MyHeight
            _rowArchivioBasiFoto.Item("DpiW") = DpiW
            _rowArchivioBasiFoto.Item("DpiH") = DpiH
            _rowArchivioBasiFoto.Item("Rapporto") = rapporto

        End If

        If _idArchivioBasiFoto > 0 Then
            Dim IdIntestazione As Integer
            If Not _rowArchivioBasiFoto Is Nothing AndAlso Not _rowArchivioBasiFoto.IsNull("IdIntestazione") Then
                IdIntestazione = CInt(_rowArchivioBasiFoto.Item("IdIntestazione"))
            Else
                ' A missing IdIntestazione is passed on as 0.
                IdIntestazione = 0
            End If
            Call EventiGestione.SalvaFoto(IdIntestazione, PercorsoImmagini, MyImg, CStr(_idArchivioBasiFoto), True, False, False)
            NewImg.Dispose()
        Else
            ' Reached when no positive ID exists, for example with -1 and no row; NewImg is handed
            ' over without being disposed here.
            Call EventiGestione.SalvaFotoInMemoria(-1, _idArchivioBasiFoto, MyImg, NewImg)
        End If
        _fotoSalvata = True
        ' Set last: Mono closes a modal form, here disposing it, as soon as DialogResult is set.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub FrmFoto_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        _rowArchivioBasiFoto = Nothing
        If Not _tmpImg Is Nothing Then _tmpImg = Nothing
        Call ReleaseMem(Me)
    End Sub

    Private Sub FrmFoto_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The addition is undone only in add mode and only if Salva never completed.
        If _provenienzaAggiungiFoto AndAlso Not _fotoSalvata Then
            Call Annulla()
        End If
        Me.Dispose()
    End Sub

    Private Sub BtnCopiaSuAppunti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCopiaSuAppunti.Click
        ' Copies the same crop rectangle but skips ResetStrumenti, so it takes the rectangle as
        ' currently set.
        Dim MyRectangle As Rectangle = Me.PicAnteprima.Pic.TheCrop.Rec
        Dim NewImg As Drawing.Image = CType(Me.PicAnteprima.Pic.ImgCorrente.Clone(New Rectangle(MyRectangle.X, MyRectangle.Y, MyRectangle.Width, MyRectangle.Height), Drawing.Imaging.PixelFormat.Format32bppArgb), Drawing.Image)
        Clipboard.SetImage(NewImg)

    End Sub
End Class
