''' <summary>
''' Exports the list of images passed to the constructor into a chosen folder as numbered JPEG, TIFF
''' or BMP files. Picking a folder enables the export button; the user also sets a name prefix, a
''' starting number and an optional JPEG quality. A shared change handler keeps the sample file name
''' and the quality controls in step with the selected format. On export, the starting number is
''' parsed, the codec and optional quality parameter are chosen, and each image is written through
''' SaveImg under a zero-padded sequential name, optionally skipping files that already exist.
''' </summary>
Public Class FrmEsportaImmagini

#Region "Dichiarazioni"
    Private _listaImmagini As New List(Of Image)
#End Region

#Region "Costruttori e distruttori"
    ''' <summary>
    ''' Keeps the caller's list reference rather than copying it, so export writes whatever the list
    ''' holds when the button is clicked.
    ''' </summary>
    Public Sub New(ByRef Immagini As generic.List(Of Image))
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _listaImmagini = Immagini

        TxtCompressione.ContextMenu = Cm
        TxtNumerazione.ContextMenu = Cm
        TxtSuffisso.ContextMenu = Cm
    End Sub
#End Region

#Region "Gestione form"
#Region "Funzioni"
    Private Sub BtnEsporta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEsporta.Click
        ' Controlla validazione  dati
        Me.ValidateChildren()

        Dim ContatoreImmagini As Int16
        Dim Numerazione As Integer
        ' The original text is kept separately from the parsed number because its length sets the
        ' zero-padding width of every generated name.
        If Not Integer.TryParse(TxtNumerazione.Text, Numerazione) Then
            MessageBox.Show("Valore non valido!, il numero iniziale deve essere un numero intero", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim estensione As String = ".jpg"
        Dim ImgCodecInfo As System.Drawing.Imaging.ImageCodecInfo
        Dim Encoder As System.Drawing.Imaging.Encoder
        ' Stays Nothing unless JPEG output with compression is chosen, so the encoder then uses
        ' its own default settings.
        Dim EncoderParams As Imaging.EncoderParameters = Nothing
        Dim ParametriCompressione As Imaging.EncoderParameters
        Dim EncoderValue As Imaging.EncoderParameter

        ' JPEG is the starting codec, and the TIFF and BMP checks below replace it. GetEncoder may
        ' return Nothing if no matching codec is installed.
        ImgCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
        Encoder = System.Drawing.Imaging.Encoder.Quality
        ParametriCompressione = New System.Drawing.Imaging.EncoderParameters(1)
        If RdbJPG.Checked AndAlso ChkCompressione.Checked Then ' se jpeg e compressione attivata
            EncoderValue = New System.Drawing.Imaging.EncoderParameter(Encoder, CType(TxtCompressione.Text, Integer))
            ParametriCompressione.Param(0) = EncoderValue
            EncoderParams = ParametriCompressione
        End If

        ' The quality parameter was built before this check, but choosing TIFF or BMP clears
        ' ChkCompressione in RdbChange, so EncoderParams stays Nothing for these formats.
        If RdbTif.Checked Then
            ImgCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Tiff)
            estensione = ".tif"
        End If

        If RdbBmp.Checked Then
            ImgCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Bmp)
            estensione = ".bmp"
        End If

        If ChkSovrascrivi.Checked Then
            For Each img As Image In _listaImmagini
                'Salva immagine
                SaveImg(img, LblPercorso.Text & "\" & Trim(TxtSuffisso.Text) & Replace(Space(Math.Max(0, TxtNumerazione.Text.Length - Numerazione.ToString.Length)), " ", "0") & Numerazione.ToString & estensione, ImgCodecInfo, EncoderParams)
                ' Incrementa contatore immagini
                ContatoreImmagini += 1
                ' Incrementa nome
                Numerazione += 1
            Next

        Else
            For Each Img As Image In _listaImmagini
                ' Existing files are skipped and not counted, but the number still advances, so
                ' each image keeps the name tied to its position in the list.
                If Not IO.File.Exists(LblPercorso.Text & "\" & Trim(TxtSuffisso.Text) & Replace(Space(Math.Max(0, TxtNumerazione.Text.Length - Numerazione.ToString.Length)), " ", "0") & Numerazione.ToString & estensione) Then
                    'Salva immagine
                    SaveImg(Img, LblPercorso.Text & "\" & Trim(TxtSuffisso.Text) & Replace(Space(Math.Max(0, TxtNumerazione.Text.Length - Numerazione.ToString.Length)), " ", "0") & Numerazione.ToString & estensione, ImgCodecInfo, EncoderParams)
                    ' Incrementa contatore immagini
                    ContatoreImmagini += 1
                End If
                ' Incrementa nome
                Numerazione += 1
            Next

        End If

        MessageBox.Show("Esportazione completata, sono state esportate n. " & ContatoreImmagini.ToString & " immagin" & PluraleSingolare(ContatoreImmagini, "e", "i"), "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub SaveImg(ByVal Img As Image, ByVal Percorso As String, ByVal CodecInfo As System.Drawing.Imaging.ImageCodecInfo, ByVal EncPar As System.Drawing.Imaging.EncoderParameters)
        ' FileMode.Create truncates any existing file, which is what makes the overwrite branch
        ' replace files.
        Using fs As New IO.FileStream(Percorso, IO.FileMode.Create)
            Img.Save(fs, CodecInfo, EncPar)
        End Using
    End Sub

    Private Sub LnkCartella_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LnkCartella.Click, PicCartella.Click
        If Fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            PicCartellaStatus.Image = My.Resources.Resources.check2
            LblPercorso.Text = Fbd.SelectedPath
            BtnEsporta.Enabled = True
        End If
    End Sub

    Private Function GetEncoder(ByVal format As Imaging.ImageFormat) As Imaging.ImageCodecInfo
        ' Returns the first installed codec whose FormatID equals the format's Guid, or Nothing if
        ' none matches.
        Dim codecs As Imaging.ImageCodecInfo() = Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then Return codec
        Next
        Return Nothing
    End Function

    Private Sub TxtControlloCaratteriNumerici(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtNumerazione.KeyPress, TxtCompressione.KeyPress
        ' The If returns 0 or 1, which converts to False or True. Digits and backspace are
        ' accepted, and any other key is marked handled and discarded.
        e.Handled() = If(InStr("1234567890" & Chr(Keys.Back) & Chr(Keys.Back), e.KeyChar.ToString) > 0 OrElse Asc(e.KeyChar) = Keys.Back, 0, 1)
    End Sub

    Private Sub TxtSuffisso_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtSuffisso.KeyPress
        ' Accepts ASCII letters, digits, underscore, space and backspace, so the prefix stays
        ' within these characters.
        Dim testo As String = "1234567890" & Chr(Keys.Back) & Chr(Keys.Back) & "qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM_ "
        e.Handled() = If(InStr(testo, e.KeyChar.ToString) > 0 OrElse Asc(e.KeyChar) = Keys.Back, 0, 1)
    End Sub

    ''' <summary>
    ''' Also runs on every text change, so the sample name stays current. The sample shows the
    ''' numbering text as typed, which matches the first exported name because the padding rebuilds
    ''' the same width.
    ''' </summary>
    Private Sub RdbChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbBmp.CheckedChanged, RdbJPG.CheckedChanged, RdbTif.CheckedChanged, TxtNumerazione.TextChanged, TxtSuffisso.TextChanged, TxtCompressione.TextChanged
        Dim estensione As String = ".jpg"

        If RdbTif.Checked Then
            estensione = ".tif"
            ' Quality applies only to JPEG, so it is switched off and unchecked here for TIFF and
            ' BMP.
            ChkCompressione.Enabled = False
            ChkCompressione.Checked = False
            TxtCompressione.Enabled = False
        End If

        If RdbBmp.Checked Then
            estensione = ".bmp"
            ChkCompressione.Enabled = False
            ChkCompressione.Checked = False
            TxtCompressione.Enabled = False
        End If

        If RdbJPG.Checked Then
            ' Re-enables the controls without re-checking ChkCompressione, so the user must turn
            ' compression back on.
            ChkCompressione.Enabled = True
            TxtCompressione.Enabled = True
        End If

        LblEsempioValore.Text = Trim(TxtSuffisso.Text) & TxtNumerazione.Text & estensione
    End Sub
#End Region

#Region "Controlli e validazione"
    Private Sub TxtCompressione_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtCompressione.Validating
        ' Empty text and values above 100 are rejected. Cancel keeps the focus in the field.
        Dim valore As Double
        If Not Double.TryParse(TxtCompressione.Text, valore) OrElse valore > 100 Then
            MessageBox.Show("Valore non valido!, il fattore di compressione deve essere compreso da 0 a 100", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub
#End Region
#End Region

End Class
