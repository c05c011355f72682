Imports System.Drawing.Image
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports TenTec.Windows.iGridLib

''' <summary>
''' Shared state and helpers used across the program: image resizing, colour-palette extraction,
''' opening photo and record windows, importing records received from the web service, and gzip
''' string packing. Dbl, WS and the Percorso paths are read here but never set, so they must be
''' assigned before the helpers that use them run.
''' </summary>
Module Mod1
    ''' <summary>
    ''' Shared instance whose ResizeimageClassico, AdjustBContrast and CalcolaMediaBrightness are
    ''' called by GetPaletteJpg before the pixels are counted.
    ''' </summary>
    Public Obj As New BRADADEX.ImageUtlity2
    Public FattoreArrotondato As Double = 12.39
    Public FattorePxToCm As Double = 0.0084666666666667
    ''' <summary>
    ''' Ck is sent with PwdWs as the first two arguments of both web-service calls at the end of
    ''' ProcessaRicezione.
    ''' </summary>
    Public Ak, Ck As String
    Public PwdWs As String = "YOUR_WS_PASSWORD"
    Public PercorsoBase As String
    Public PercorsoRaccoglitori As String
    Public PercorsoTmp As String
    ''' <summary>
    ''' Paths are joined to a record ID with plain string concatenation, as in PercorsoImmagini72
    ''' &amp; ID &amp; ".jpg", so each must already end with a folder separator.
    ''' </summary>
    Public PercorsoImmagini, PercorsoImmagini72, PercorsoImmagini300 As String
    ''' <summary>
    ''' Every database helper in this module calls through this, so it must be set before any of
    ''' them runs.
    ''' </summary>
    Public Dbl As DbLayer
    Public Cm As New ContextMenu
    ''' <summary>
    ''' Only ProcessaRicezione calls this, and only when ServicePack is False.
    ''' </summary>
    Public WS As WebReference.FrancobollinoServices
    Public IsCopiaPiùVolte As Boolean
    Public Punteggi As New List(Of Integer)
    Public TolleranzaPalette As Object = 20
    ''' <summary>
    ''' Returns the largest size with the image's aspect ratio that fits inside Dimensioni. For a
    ''' 400x200 image in a 100x100 box, the height needs 200% and the width 400%, so the Else branch
    ''' gives width 100 and height 100*0.5=50.
    ''' </summary>
    Public Function ImmagineAdatta(ByVal Immagine As Image, ByVal Dimensioni As Size) As Size
        Dim Result As New Size
        Dim Rapporto As Double = Immagine.Height / Immagine.Width
        ' Compares how much each side overflows the box, as a percentage. The side that overflows
        ' more sets the scale.
        If Immagine.Height * 100 / Dimensioni.Height > Immagine.Width * 100 / Dimensioni.Width Then
            Result.Height = Dimensioni.Height
            ' Result.Width is an Integer, so the Double result is rounded on assignment.
            Result.Width = Result.Height / Rapporto
        Else
            Result.Width = Dimensioni.Width
            Result.Height = Result.Width * Rapporto
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Scales an image down to fit VarW x VarH, keeping its proportions. Int16 parameters limit the
    ''' target to 32767 pixels per side.
    ''' </summary>
    Public Function ResizeImage(ByVal ObjImg As Image, ByVal VarW As Int16, ByVal VarH As Int16) As Image

        Dim VarHt As Int16, VarWd As Int16
        '---valutazione proporzionale---
        If (ObjImg.Width < VarW And ObjImg.Height < VarH) Then
            ' The original object is returned only when both sides are strictly smaller than the
            ' target. An image exactly as wide as VarW is redrawn.
            Return ObjImg
        Else

            ' Wider than the target ratio: the width fills VarW. For 800x600 into 400x400, VarHt =
            ' 600/(800/400) = 300 and VarWd = 300*1.333 = 400.
            If (ObjImg.Width / ObjImg.Height > VarW / VarH) Then
                VarHt = ObjImg.Height / (ObjImg.Width / VarW)
                VarWd = VarHt * (ObjImg.Width / ObjImg.Height)
            Else
                ' Taller or equal ratio: the height fills VarH. For 300x600 into 400x400 this
                ' gives VarHt 400 and VarWd 200.
                VarHt = VarH
                VarWd = VarHt * (ObjImg.Width / ObjImg.Height)
            End If
            '---Controllo proporzionalità---
            If VarWd > ObjImg.Width Then
                VarWd = ObjImg.Width
                VarHt = ObjImg.Width * (ObjImg.Width / ObjImg.Height)
            ElseIf VarHt > ObjImg.Height Then
                VarHt = ObjImg.Height
                VarWd = ObjImg.Height * (ObjImg.Width / ObjImg.Height)
            End If
            '---Fine valutazione proporzione---
            Dim bm As Bitmap
            Dim grDest As Graphics
            Dim ms As New MemoryStream
            bm = New Bitmap(CInt(VarWd), CInt(VarHt))
            grDest = Graphics.FromImage(bm)
            grDest.DrawImage(ObjImg, 0, 0, VarWd, VarHt)
            bm.Save(ms, Imaging.ImageFormat.Jpeg)
            ' Returns a new Bitmap of the scaled size, drawn from ObjImg.
            Return bm
        End If
    End Function
    ''' <summary>
    ''' Same scaling as ResizeImage, then the scaled picture is drawn on a canvas of exactly VarW x
    ''' VarH. It is centred horizontally, and vertically either centred or set on the bottom edge.
    ''' </summary>
    Function ResizeImageContorno(ByVal ObjImg As Image, ByVal VarW As Int16, ByVal VarH As Int16, Optional AllineaInBasso As Boolean = False) As Image

        Dim VarHt, VarWd As Int16
        '---valutazione proporzioni---
        If (ObjImg.Width < VarW And ObjImg.Height < VarH) Then
            ' Images smaller than the target on both sides come back unpadded, so the result is
            ' not always VarW x VarH.
            Return ObjImg
        Else

            If (ObjImg.Width / ObjImg.Height > VarW / VarH) Then
                VarHt = ObjImg.Height / (ObjImg.Width / VarW)
                VarWd = VarHt * (ObjImg.Width / ObjImg.Height)
            Else
                VarHt = VarH
                VarWd = VarHt * (ObjImg.Width / ObjImg.Height)
            End If
            '---Controllo proporzionalità---
            If VarWd > ObjImg.Width Then
                VarWd = ObjImg.Width
                VarHt = ObjImg.Width * (ObjImg.Width / ObjImg.Height)
            ElseIf VarHt > ObjImg.Height Then
                VarHt = ObjImg.Height
                VarWd = ObjImg.Height * (ObjImg.Width / ObjImg.Height)
            End If
            '---Fine valutazione proporzione---
            Dim bm, bm2 As Bitmap
            Dim grDest As Graphics
            Dim ms As New MemoryStream
            bm = New Bitmap(CInt(VarWd), CInt(VarHt))
            grDest = Graphics.FromImage(bm)
            grDest.DrawImage(ObjImg, 0, 0, VarWd, VarHt)
            ' The canvas area not covered by the scaled picture keeps the new bitmap's initial
            ' pixels.
            bm2 = New Bitmap(VarW, VarH)
            grDest = Graphics.FromImage(bm2)
            If AllineaInBasso Then
                ' For 800x600 into 400x400, the scaled 400x300 picture lands at (0,100) when
                ' bottom-aligned and at (0,50) when centred.
                grDest.DrawImage(bm, New Point((VarW - VarWd) / 2, VarH - VarHt))
            Else
                grDest.DrawImage(bm, New Point((VarW - VarWd) / 2, (VarH - VarHt) / 2))
            End If
            Return bm2
        End If
    End Function
    ''' <summary>
    ''' Counts the pixels of a shrunk, contrast-adjusted copy of Img into 11 colour buckets and
    ''' returns the 11 rows of a table with their X index and percentage Valore. Rows 7, 8 and 10
    ''' end up holding sums of other buckets.
    ''' </summary>
    Function GetPaletteJpg(ByVal Img As Image) As DataRow()
        Dim BrightMedio, brightMin, brightMax As Byte, Hue As Short
        Dim Palette As List(Of Integer)
        Dim Rapporto As Double = Img.Width / Img.Height
        ' H is chosen so the resized area Rapporto*H*H is near 20000 pixels. For a 4:3 image, H =
        ' round(sqrt(15000)) = 122 and the width is about 163.
        Dim H As Int16 = Math.Round(Math.Sqrt(20000 / Rapporto), 0)
        Img = Obj.ResizeimageClassico(Img, Rapporto * H, H)
        ' The middle argument is 1 + (0.8 - average brightness). An average of 0.5 gives 1.3, and
        ' an average above 0.8 gives less than 1.
        Dim Img2 As Bitmap = Obj.AdjustBContrast(Img, 1, 1 + (0.8 - Obj.CalcolaMediaBrightness(Img)), 1)
        Dim SameValues As Boolean
        Dim Saturazione As Double
        Dim Luminosita As Double

        Dim lngX As Int32
        Dim i As Long  ' variabile contatore
        Dim bbuff As StringBuilder
        Dim Totale As Double
        Dim dt As DataTable

        ' The table is used for its columns only. Clearing it leaves exactly the 11 rows added
        ' below, so the fixed indices 0 to 10 used later line up with the buckets.
        dt = Dbl.GetArchivioSorgentePalette
        dt.Rows.Clear()

        Dim obj2 As New BRADADEX.ImageUtlity2(Img2)


        Palette = New List(Of Integer)
        ' Buckets 0 to 10, all starting at zero.
        For i0 = 1 To 11
            Palette.Add(0)
        Next
        ' bits is read as 4 bytes per pixel, and the loop starts at i = 0 because a Long defaults
        ' to 0.
        lngX = obj2.Colors.bits.Length
        While i < lngX
            ' Bytes i+2, i+1 and i are passed as red, green and blue, so each pixel is taken to be
            ' stored blue first.
            obj2.ColorToHSV(Color.FromArgb(obj2.Colors.bits(i + 2), obj2.Colors.bits(i + 1), obj2.Colors.bits(i)), Hue, Saturazione, Luminosita)
            ' Near-black pixels and dark grey pixels go to bucket 0, light grey pixels to bucket
            ' 1, and only coloured pixels reach the hue bands. For example, hue 200, saturation
            ' 0.6 and luminosity 0.4 land in bucket 5.
            If Luminosita < 0.05 Then
                Palette(0) += 1
            ElseIf Saturazione < 0.05 Then
                If Luminosita < 0.5 Then
                    Palette(0) += 1
                Else
                    Palette(1) += 1
                End If
            Else
                If Hue <= 15 Or Hue >= 335 Then
                    Palette(2) += 1 'Rosso
                ElseIf Hue > 15 AndAlso Hue <= 35 Then
                    Palette(9) += 1 'Marrone
                ElseIf Hue > 35 AndAlso Hue <= 50 Then
                    Palette(8) += 1 'Arancione
                ElseIf Hue > 50 AndAlso Hue <= 70 Then
                    Palette(3) += 1 'Giallo
                ElseIf Hue > 70 AndAlso Hue <= 180 Then
                    Palette(4) += 1 'Verde
                ElseIf Hue > 180 AndAlso Hue <= 210 Then
                    Palette(5) += 1 'Cyan
                ElseIf Hue > 210 AndAlso Hue <= 260 Then
                    Palette(6) += 1 'Blu
                ElseIf Hue > 260 AndAlso Hue <= 290 Then
                    Palette(7) += 1 'Viola
                ElseIf Hue > 290 AndAlso Hue < 335 Then
                    Palette(10) += 1 'Magenta
                End If
            End If
            i += 4
            ' Runs once per pixel, about 20000 times, so the window keeps handling messages during
            ' the count.
            Application.DoEvents()
        End While


        ' Each bucket becomes a share of all pixels, rounded to 2 decimals. For example, 5000 of
        ' 20000 pixels gives 25.
        Dim numPixel As Integer = (obj2.Colors.bits.Length / 4)
        Dim ind As Long
        For Each l In Palette
            dt.Rows.Add(ind, Math.Round((l * 100 / numPixel), 2))
            ind += 1
        Next
        ' Sums only the coloured buckets 2 to 10 and rescales each of them to a share of that sum.
        ' With black 40, white 20 and colours totalling 40, a colour at 10 becomes 25. Buckets 0
        ' and 1 keep their share of all pixels.
        Totale = dt.Compute("sum (Valore)", "x >1")
        For Each rw As DataRow In dt.Select("x >1")
            ' When every coloured bucket is 0, Totale is 0 but no row passes this test, so no
            ' division happens.
            If rw("Valore") > 0 Then
                rw("Valore") = rw("Valore") / Totale * 100

            End If
        Next

        ' These merges must run before the overwrites below, because rows 7, 8 and 10 are first
        ' folded into rows 2, 9 and 6. Example: red 10, magenta 5, brown 3 and orange 2 give row 2
        ' = 15 and row 9 = 5.
        dt.Rows(2)("Valore") += dt.Rows(10)("Valore")

        dt.Rows(9)("Valore") += dt.Rows(8)("Valore")
        dt.Rows(6)("Valore") += dt.Rows(7)("Valore")

        ' Row 7 becomes red plus brown, row 8 blue plus cyan, and row 10 yellow plus green, using
        ' the merged values. With the figures above, row 7 = 20.
        dt.Rows(7)("Valore") = dt.Rows(2)("Valore") + dt.Rows(9)("Valore")
        dt.Rows(8)("Valore") = dt.Rows(6)("Valore") + dt.Rows(5)("Valore")
        dt.Rows(10)("Valore") = dt.Rows(3)("Valore") + dt.Rows(4)("Valore")
        ' Select with no filter returns all 11 rows. ProcessaRicezione reads X and Valore from
        ' each of them.
        Return dt.Select
    End Function

    ''' <summary>
    ''' Loads the photo rows of one heading record, fills each Foto from the 72 folder, and opens
    ''' them in FrmScheda. The window is modal or an MDI child of FrmMain.
    ''' </summary>
    Public Sub ApriScheda(ByVal IdIntestazione As Int64, Optional ByVal ShowDialog As Boolean = False)
        Dim dt As DataTable
        Dim F As FrmScheda

        Dim v As Visualizzatore

        dt = Dbl.GetArchivioBasiFotoByIdIntestazione(IdIntestazione)

        For Each rw As DataRow In dt.Rows
            ' Called without the placeholder option, so a row whose file is missing gets Nothing
            ' in Foto.
            rw("Foto") = LeggiFoto(PercorsoImmagini72 & rw("ID").ToString)
        Next

        v = New Visualizzatore(dt)
        v.IdIntestazione = IdIntestazione
        F = New FrmScheda(False, v, IdIntestazione)
        ' When the record's Utente differs from the current sharing user, the sharing checkbox and
        ' icon are hidden.
        If Dbl.ExecuteCmd("SELECT Utente FROM Intestazioni WHERE (ID = " & IdIntestazione.ToString & ")", True) <> Dbl.CondivisioneUtente Then
            With F
                .ChkCondividi.Visible = False
                .PicCondividi.Visible = False
            End With
        End If
        If ShowDialog Then
            F.ShowDialog()
        Else
            F.MdiParent = FrmMain
            F.Show()
        End If

    End Sub

    ''' <summary>
    ''' Any number other than 1, including 0 and negatives, gives the plural. IIf evaluates both
    ''' strings and returns an Object that is converted to String.
    ''' </summary>
    Public Function PluraleSingolare(ByVal Numero As Integer, ByVal Singolare As String, ByVal Plurale As String) As String
        Return IIf(Numero <> 1, Plurale, Singolare)
    End Function

    ''' <summary>
    ''' Callers pass the path without the extension, because ".jpg" is appended here. A missing file
    ''' gives Nothing, unless UseQuestionForNull is set.
    ''' </summary>
    Public Function LeggiFoto(ByVal percorso As String, Optional ByVal UseQuestionForNull As Boolean = False) As Byte()
        Dim b() As Byte = Nothing
        If IO.File.Exists(percorso & ".jpg") Then
            b = IO.File.ReadAllBytes(percorso & ".jpg")
        End If
        ' The placeholder is the Question resource saved in its own raw format, not necessarily
        ' JPEG.
        If b Is Nothing Then
            If UseQuestionForNull Then
                Dim bmp As New System.IO.MemoryStream
                My.Resources.Question.Save(bmp, My.Resources.Question.RawFormat)
                b = bmp.ToArray
            End If
        End If
        Return b
    End Function


    ''' <summary>
    ''' Opens the 300 image modally in FrmFoto. The bottom panel shows for the owner, and the
    ''' editing tools show only for the owner when SolaLettura is False.
    ''' </summary>
    Public Sub VisualizzaFoto(ByVal IdArchivioBasiFoto As Integer, Optional ByVal SolaLettura As Boolean = False)
        Dim bmp As System.IO.MemoryStream
        Dim img As Image
        Dim F As FrmFoto
        Dim IsProprietario As Boolean
        ' The placeholder option guarantees bytes, so the stream always has data. The stream stays
        ' open while the image lives.
        bmp = New IO.MemoryStream(LeggiFoto(PercorsoImmagini300 & IdArchivioBasiFoto.ToString, True))
        img = Image.FromStream(bmp)
        F = New FrmFoto(img, IdArchivioBasiFoto, Nothing, False)
        ' Counts rows with both this ID and the current user. Any count above 0 makes the current
        ' user the owner.
        IsProprietario = Dbl.ExecuteCmd("SELECT COUNT(ID) FROM ArchivioBasiFoto where id = " & IdArchivioBasiFoto.ToString & " and Utente = " & Dbl.FixSql(Dbl.CondivisioneUtente, False, False), True) > 0
        With F
            .PnlBottom.Visible = IsProprietario
            .PicAnteprima.Pic.CropAttivo = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.Pic.ResetZoom()
            .PicAnteprima.BtnUndo.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnRedo.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.Sep2.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnFreeRotate.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnAlign.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnRuotaSx.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnRuotaDx.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.TxtRotazioneLibera.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.Sep1.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.Sep2.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnSfondoColore.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.BtnGomma.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.MnuBrushSize.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.Sep5.Visible = IsProprietario AndAlso Not SolaLettura
            .PicAnteprima.Pic.OverGrafico = True
            .PicAnteprima.Pic.onSizeChangeResetZoom = True
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Unlike LeggiFoto, the full path including the extension is expected. A missing file is
    ''' ignored.
    ''' </summary>
    Public Sub CancellaFoto(ByVal Percorso As String)
        If IO.File.Exists(Percorso) Then IO.File.Delete(Percorso)
    End Sub
    ''' <summary>
    ''' Opens a document with the desktop's program. Mono opens none itself (Access denied), so off
    ''' Windows the desktop's opener xdg-open does.
    ''' </summary>
    Public Sub ApriDocumento(ByVal Percorso As String)
        ' The path is wrapped in double quotes so that spaces in it stay within one argument to
        ' xdg-open.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & Percorso & """") Else Process.Start(Percorso)
    End Sub
    ''' <summary>
    ''' Returns the first open FrmXRayC whose xRayON is False. Windows opened through the
    ''' two-argument constructor set it True and are skipped unless it is cleared later.
    ''' </summary>
    Public Function GetFrmFrancobolliArchivio(ByVal CreaIstanzaSeAssente As Boolean) As FrmXRayC
        For Each F As Form In Application.OpenForms
            If TypeOf F Is FrmXRayC AndAlso Not CType(F, FrmXRayC).xRayON Then
                Return CType(F, FrmXRayC)
            End If
        Next
        ' A new instance is returned without being shown, so the caller must show it.
        If CreaIstanzaSeAssente Then
            Return New FrmXRayC

        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Builds a form at run time that holds one UcRaccoglitoreVisualizzatore filling it. The form
    ''' is returned unshown, so the caller decides how to open it.
    ''' </summary>
    Public Function GetFrmRaccoglitoreVisualizzatore(ByVal Raccoglitore As String, ByVal IdRaccoglitore As Integer, Optional Highlight As PictureBoxPlus.CHighLight = Nothing) As Form
        Dim F As New Form
        Dim UCR As New UcRaccoglitoreVisualizzatore()

        With UCR
            .AllowDrop = True
            .BackColor = System.Drawing.Color.White
            .Dock = System.Windows.Forms.DockStyle.Fill
            .Location = New System.Drawing.Point(0, 0)
            .Name = "UcRaccoglitoreVisualizzatore1"
            .Size = New System.Drawing.Size(884, 562)
            .TabIndex = 0
            .IsModello = False
        End With
        With F
            .AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            .AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            .BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
            .ClientSize = New System.Drawing.Size(884, 562)
            .Icon = FrmMain.Icon
            .Name = "FrmRaccoglitoreVisualizzatore"
            .Text = "Raccoglitore " & Raccoglitore
            .Controls.Add(UCR)

        End With
        ' Runs after the control is on the form, with the optional highlight passed through as
        ' Nothing by default.
        UCR.ImpostaRaccoglitore(IdRaccoglitore, Highlight)
        ' When the form closes, its controls and the form are disposed through ReleaseMem.
        AddHandler F.FormClosing, AddressOf FrmRaccoglitoreVisualizzatore_formclosing
        Return F
    End Function
    Private Sub FrmRaccoglitoreVisualizzatore_formclosing(sender As Object, e As EventArgs)
        ReleaseMem(sender)
    End Sub
    ''' <summary>
    ''' Inserts a placeholder photo row built from the Question resource as JPEG, then writes the
    ''' same bytes through EventiGestione.SalvaFoto under the row's ID.
    ''' </summary>
    Public Function InserisciFotoInterrogativa(ByVal IdIntestazione As Long) As DataRow
        Dim Row As DataRow
        Dim Ms As IO.MemoryStream
        Dim flds As List(Of String)
        ' The table is fetched for its columns, and the empty value array leaves every column at
        ' its default before the fields below are set.
        Row = Dbl.GetArchivioBasiFotoByID(0).Rows.Add(New Object() {})
        Ms = New IO.MemoryStream
        flds = New List(Of String)
        flds.Add("Foto")
        My.Resources.Question.Save(Ms, Imaging.ImageFormat.Jpeg)
        ' An ID of 0 is stored as DBNull, and the IsNull check below turns it back into 0 for
        ' SalvaFoto.
        If IdIntestazione = 0 Then
            Row("IdIntestazione") = DBNull.Value
        Else
            Row("IdIntestazione") = IdIntestazione
        End If
        Row("Principale") = True
        Row("Base") = My.Resources.Question.Width
        Row("Altezza") = My.Resources.Question.Height
        Row("DpiW") = -1
        Row("DpiH") = -1
        Row("DataAcquisizione") = Now
        Row("Rapporto") = 0
        Row("Foto") = Ms.ToArray
        Row("Utente") = Dbl.CondivisioneUtente
        Row("UltimaModifica") = Now()
        Dbl.RowInsUpd(Row, "ArchivioBasiFoto", flds)
        ' Row("ID") is read after RowInsUpd, so the insert must have set it by then.
        EventiGestione.SalvaFoto(If(Row.IsNull("IdIntestazione"), 0, CInt(Row("IdIntestazione"))), PercorsoImmagini, Ms.ToArray, Row("ID").ToString, False, False, False)
        Return Row
    End Function

    ''' <summary>
    ''' Rebuilds Ricerca as the text of every column from index 1 on, each followed by a space.
    ''' Column 0 is skipped. For columns ID, Nazione "Italia", Valore 5 and Ricerca, the result is
    ''' "Italia 5  ".
    ''' </summary>
    Public Sub ImpostaCampoRicerca(ByRef Row As DataRow)
        Dim i As Int16, s As String = ""
        ' Cleared first, so Ricerca's own column adds only an empty string and a space, never its
        ' old text.
        Row("Ricerca") = ""
        For i = 1 To Row.Table.Columns.Count - 1
            If Not Row(i) Is Nothing Then
                s &= Row(i).ToString & " "
            End If
        Next
        Row("Ricerca") = s
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first. Leaf controls are disposed here, and each container is
    ''' disposed at the end of its own recursive call. Obj is late-bound, so any object with a
    ''' Controls collection is accepted.
    ''' </summary>
    Public Sub ReleaseMem(ByRef Obj)
        For Each cntrl In Obj.Controls
            If cntrl.controls.count > 0 Then
                ReleaseMem(cntrl)
            Else
                Try
                    cntrl.dispose()
                    cntrl = Nothing
                Catch ex As Exception
                End Try
            End If
        Next
        Try
            ' Under Mono a disposed form's Dispose raises Disposed again, whose handler calls this.
            If Not Obj.IsDisposed Then Obj.dispose()
            Obj = Nothing
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Imports records received as XML. Each node names its table and web ID, its foreign keys are
    ''' mapped to local IDs, and the matching local row is updated or inserted. Photo files and
    ''' their palette are written, and received and unresolved IDs are reported back unless
    ''' ServicePack is set.
    ''' </summary>
    Public Sub ProcessaRicezione(ByVal Dato As String, ByRef pb As ToolStripProgressBar, Optional ByVal ServicePack As Boolean = False)
        Dim Xml As New XmlDocument
        Dim RicevuteOk, NonTrovatiIDIntestazione As String, CheckID, IdWebLocale, IdWebRemoto As Int64
        Dim Esito As Int16, aTable, ExecCmd, CheckCmd As String
        Dim Serie, SerieDescrizione, foto300, foto72, pericolosita As String

        aTable = ""
        CheckCmd = ""
        RicevuteOk = ""
        NonTrovatiIDIntestazione = ""
        ExecCmd = ""
        Serie = ""
        SerieDescrizione = ""
        foto300 = ""
        foto72 = ""
        pericolosita = ""

        ' Set from the last node whose table matched the Select Case. Both reports at the end send
        ' this one value.
        Dim IdTable As Byte

        ' With no resolver, LoadXml fetches no external DTDs or entities.
        Xml.XmlResolver = Nothing
        Xml.LoadXml(Dato)
        ' Each child of the document's first node is one record. Its attributes are Tabella, ID
        ' and the column values.
        For Each Nd As XmlNode In Xml.FirstChild
            IdWebRemoto = 0 : IdWebLocale = 0 : CheckID = 0
            aTable = "" : CheckCmd = "" : foto300 = "" : foto72 = "" : pericolosita = "" : ExecCmd = ""
            Esito = 0
            aTable = Nd.Attributes("Tabella").Value
            ' Such a node is skipped before NomeSql would throw. It is neither counted nor
            ' reported.
            If aTable.Contains("]") Then Continue For
            Select Case aTable
                Case "Intestazioni"
                    IdTable = 0
                Case "IntestazioniCataloghi"
                    IdTable = 1
                Case "IntestazioniQuotazioni"
                    IdTable = 2
                Case "ArchivioBasiFoto"
                    IdTable = 3
            End Select
            IdWebRemoto = Nd.Attributes("ID").Value
            ' A local ID above 0 means this web record was already imported and is updated below;
            ' otherwise it is inserted.
            IdWebLocale = Dbl.ExecuteCmd("Select ID from " & NomeSql(aTable) & " where IdIntestazioneWeb = " & IdWebRemoto.ToString, True)
            ' After these removals, the remaining attributes are exactly the columns to write.
            Nd.Attributes.RemoveNamedItem("ID")
            Nd.Attributes.RemoveNamedItem("Tabella")
            If aTable <> "Intestazioni" Then
                ' Child rows need their heading already imported. If it is not, the record goes to
                ' the not-found list, is not counted on pb, and is not acknowledged.
                If aTable = "IntestazioniQuotazioni" Or aTable = "IntestazioniCataloghi" Or aTable = "ArchivioBasiFoto" Then
                    CheckID = Dbl.ExecuteCmd("Select ID from Intestazioni where IdIntestazioneWeb = " & CLng(Nd.Attributes("IdIntestazione").Value).ToString, True)
                    If CheckID > 0 Then
                        Nd.Attributes("IdIntestazione").InnerXml = CheckID
                    Else
                        NonTrovatiIDIntestazione &= IdWebRemoto.ToString & ","
                        Continue For
                    End If
                    ' The base64 images are taken out before the SQL is built, so they never
                    ' become column values.
                    If aTable = "ArchivioBasiFoto" Then
                        foto300 = Nd.Attributes("img300").Value
                        Nd.Attributes.RemoveNamedItem("img300")
                        foto72 = Nd.Attributes("img72").Value
                        Nd.Attributes.RemoveNamedItem("img72")
                    End If
                Else
                    ' Any other table is treated as a child of ArchivioBasiFoto and has its
                    ' IdArchivioBasiFoto mapped the same way.
                    CheckID = Dbl.ExecuteCmd("Select ID from ArchivioBasiFoto where IdIntestazioneWeb = " & CLng(Nd.Attributes("IdArchivioBasiFoto").Value).ToString, True)
                    If CheckID > 0 Then
                        Nd.Attributes("IdArchivioBasiFoto").InnerXml = CheckID
                    Else
                        NonTrovatiIDIntestazione &= IdWebRemoto.ToString & ","
                        Continue For
                    End If
                End If
            End If
            If IdWebLocale > 0 Then
                CheckCmd = "Update " & NomeSql(aTable) & " set "
                For Each att As XmlAttribute In Nd.Attributes
                    ' Update skips SerieDescrizione and Principale. Insert skips only
                    ' SerieDescrizione.
                    If att.Name <> "SerieDescrizione" AndAlso att.Name <> "Principale" Then CheckCmd &= NomeSql(att.Name) & "="
                    If att.Name <> "SerieDescrizione" AndAlso att.Name <> "Principale" Then
                        ' These five columns become SQL null when empty. Every other value passes
                        ' through ReFixXml and FixSql.
                        If (att.Name = "EmissioneAnno" Or att.Name = "Valore" Or att.Name = "Tiratura" Or att.Name = "Base" Or att.Name = "Altezza") AndAlso att.InnerXml = "" Then
                            CheckCmd &= "null,"
                        Else
                            CheckCmd &= Dbl.FixSql(UploadToServer.ReFixXml(att.InnerXml), False, False) & ","
                        End If
                        ' For headings, the raw values joined by spaces become the Ricerca column.
                        If aTable = "Intestazioni" Then
                            pericolosita &= att.InnerXml & " "
                        End If

                    End If

                Next
                ' The trailing comma from the loop is kept for headings because "Ricerca=" follows
                ' it. Other tables drop it with Left.
                If aTable = "Intestazioni" Then
                    CheckCmd &= "Ricerca=" & Dbl.FixSql(pericolosita, False, False) & ",UltimaModifica=now() where IdIntestazioneWeb=" & IdWebRemoto.ToString
                Else
                    CheckCmd = Left(CheckCmd, CheckCmd.Length - 1) & ",UltimaModifica=now() where IdIntestazioneWeb=" & IdWebRemoto.ToString
                End If
                Esito = Dbl.ExecuteCmd(CheckCmd, False)
            Else

                CheckCmd = "Insert into " & NomeSql(aTable) & " ("

                For Each att As XmlAttribute In Nd.Attributes
                    ' Column names and values are appended in the same order. IdIntestazioneWeb is
                    ' added last with the remote ID.
                    If att.Name <> "SerieDescrizione" Then CheckCmd &= NomeSql(att.Name) & ","
                    If att.Name <> "SerieDescrizione" Then
                        If (att.Name = "EmissioneAnno" Or att.Name = "Valore" Or att.Name = "Tiratura" Or att.Name = "Base" Or att.Name = "Altezza") AndAlso att.InnerXml = "" Then
                            ExecCmd &= "null,"
                        Else
                            ExecCmd &= Dbl.FixSql(UploadToServer.ReFixXml(att.InnerXml), False, False) & ","
                        End If
                        If aTable = "Intestazioni" Then
                            pericolosita &= att.InnerXml & " "

                        End If

                    End If

                Next

                If aTable = "Intestazioni" Then
                    CheckCmd &= "Ricerca,IdIntestazioneWeb) values (" & ExecCmd & Dbl.FixSql(pericolosita, False, False) & "," & IdWebRemoto.ToString & ")"
                Else
                    CheckCmd &= "IdIntestazioneWeb) values (" & ExecCmd & IdWebRemoto.ToString & ")"
                End If
                Esito = Dbl.ExecuteCmd(CheckCmd, False)
                ' The local ID of a new photo is read back because the files below are named by
                ' it.
                If aTable = "ArchivioBasiFoto" Then IdWebLocale = Dbl.ExecuteCmd("Select ID from " & NomeSql(aTable) & " where IdIntestazioneWeb = " & IdWebRemoto.ToString, True)
            End If
            If aTable = "ArchivioBasiFoto" Then
                ' Both files are overwritten under the local ID. Invalid base64 throws and stops
                ' the import.
                File.WriteAllBytes(PercorsoImmagini300 & IdWebLocale.ToString & ".jpg", Convert.FromBase64String(foto300))
                File.WriteAllBytes(PercorsoImmagini72 & IdWebLocale.ToString & ".jpg", Convert.FromBase64String(foto72))
                Dim dr As DataRow
                ' Exactly 11 existing palette rows are updated by X. Any other count, including 0,
                ' leads to 11 inserts.
                If Dbl.ExecuteCmd("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & IdWebLocale.ToString, True) = 11 Then
                    Dim Palette As DataRow() = GetPaletteJpg(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & IdWebLocale.ToString & ".jpg"))))
                    For Each dr In Palette
                        ' Commas become dots, so a value formatted as "12,5" reaches the SQL as
                        ' 12.5.
                        Dbl.ExecuteCmd("Update ArchivioBasiPalette Set Valore = " & Replace(dr("Valore").ToString, ",", ".") & ", UltimaModifica = now() where IdArchivioBasiFoto = " & IdWebLocale.ToString & " and X = " & dr("X").ToString, False)
                    Next
                Else
                    Dim Palette As DataRow() = GetPaletteJpg(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & IdWebLocale.ToString & ".jpg"))))
                    For Each dr In Palette
                        Dbl.ExecuteCmd("Insert into ArchivioBasiPalette (IdArchivioBasiFoto,X,Valore) values (" & IdWebLocale.ToString & "," & dr("X").ToString & "," & Replace(dr("Valore").ToString, ",", ".") & ")", False)
                    Next
                End If


            End If
            If aTable = "Intestazioni" Then
                'serie
                Serie = UploadToServer.ReFixXml(Nd.Attributes("Serie").InnerXml)
                ' Heading nodes must carry both Serie and SerieDescrizione attributes.
                SerieDescrizione = UploadToServer.ReFixXml(Nd.Attributes("SerieDescrizione").InnerXml)
                ' A new series is added only to the in-memory Dbl.DtVoci, with an empty
                ' description stored as "-". VerificaTabelleEsterne later writes these added rows
                ' to Voci.
                If Serie <> "" Then
                    If SerieDescrizione = "" Then SerieDescrizione = "-"
                    If Dbl.DtVoci.Select("Tipo = 'Serie' and Voce =" & Dbl.FixSql(Serie, False, False) & " and SottoVoce = " & Dbl.FixSql(SerieDescrizione, False, False)).Length = 0 Then
                        Dbl.DtVoci.Rows.Add("Serie", Serie, SerieDescrizione)
                    End If
                End If
                'fine serie
            End If
            ' A record is added to the acknowledged list only after all its writes succeed.
            RicevuteOk &= IdWebRemoto.ToString & ","

            ' Adding past pb.Maximum throws, so the caller must size it to the number of records.
            If pb IsNot Nothing Then pb.Value += 1
            Application.DoEvents()
        Next
        If ServicePack = False Then
            ' Left drops the trailing comma of each ID list.
            If RicevuteOk.Length > 0 Then WS.P015(PwdWs, Ck, Left(RicevuteOk, RicevuteOk.Length - 1), IdTable)
            If NonTrovatiIDIntestazione.Length > 0 Then WS.P016(PwdWs, Ck, Left(NonTrovatiIDIntestazione, NonTrovatiIDIntestazione.Length - 1), IdTable)
        End If
    End Sub

    ''' <summary>
    ''' Wraps a table or column name in brackets. A name containing "]" would close the bracket
    ''' early, so it is rejected with an ArgumentException.
    ''' </summary>
    Private Function NomeSql(ByVal Nome As String) As String
        If Nome.Contains("]") Then Throw New ArgumentException("Nome non valido: " & Nome)
        Return "[" & Nome & "]"
    End Function

    ''' <summary>
    ''' Shows a series as a filtered FrmXRayC: it sets the filters, runs the search, totals the
    ''' three quotation columns, and finally shows the form modally.
    ''' </summary>
    Public Sub VisualizzaSerie(ByVal Serie As String, ByVal SerieDescrizione As String, ByVal Nazione As String, ByVal Periodo As String, ByVal SottoPeriodo As String, ByVal Utente As String)
        If Serie = "" Then
            MessageBox.Show("Il francobollo non risulta appartenere ad alcuna serie", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim FrmA As New FrmXRayC
            FrmA.Tls.Visible = False
            FrmA.Sc.Panel1Collapsed = True
            ' Show runs the form's Load before the filters below are set.
            FrmA.Show()
            FrmA.WindowState = FormWindowState.Maximized
            FrmA.CmbSerie.Text = Serie
            FrmA.CmbNazione.Text = Nazione
            FrmA.CmbPeriodo.Text = Periodo
            FrmA.CmbPeriodoDettaglio.Text = SottoPeriodo
            ' Results are sorted by Emissione, then by Valore.
            FrmA.GrdDati.SortObject.Clear()
            FrmA.GrdDati.SortObject.Add("Emissione")
            FrmA.GrdDati.SortObject.Add("Valore")



            FrmA.LblSerieDescrizione.Text = IIf(SerieDescrizione = "-", "Nessuna descrizione disponibile per la serie", SerieDescrizione)
            FrmA.PnlSerie.Visible = True
            FrmA.BtnCerca_Click(Nothing, Nothing)
            ' One row gives "1 francobollo" and any other count gives "francobolli".
            FrmA.LblSerieTotali.Text = FrmA.GrdDati.Rows.Count.ToString & " francoboll" & PluraleSingolare(FrmA.GrdDati.Rows.Count, "o", "i")
            ' ShowDialog cannot open a form that is already visible, so the form is hidden before
            ' the final ShowDialog.
            FrmA.Visible = False
            FrmA.Text = "Serie " & Serie
            Dim Qnuovo, QNuovolinguellato, QUsato As Double
            ' Each Quotazioni cell holds three parts joined by "#". Empty cells are filled first
            ' by getUltimeQuotazioni.
            For Each cell As iGCell In FrmA.GrdDati.Cols("Quotazioni").Cells
                If cell.Value = "" Then
                    Call getUltimeQuotazioni(cell.Row.Cells("IdIntestazione").Value, cell)
                End If
                ' A "-" part is counted as 0.
                Qnuovo += Replace(cell.Value.ToString.Split("#")(0), "-", "0")
                QNuovolinguellato += Replace(cell.Value.ToString.Split("#")(1), "-", "0")
                QUsato += Replace(cell.Value.ToString.Split("#")(2), "-", "0")
            Next
            FrmA.LblQuotazioniNuovo.Text = Format(Qnuovo, "c2")
            FrmA.LblQuotazioniNuovoLinguellato.Text = Format(QNuovolinguellato, "c2")
            FrmA.LblQuotazioniUsato.Text = Format(QUsato, "c2")
            FrmA.ShowDialog()
        End If

    End Sub
    ''' <summary>
    ''' Fills a cell with the latest three quotations as "Q1#Q2#Q3". Each part is "-" or a currency
    ''' amount, so VisualizzaSerie can always split three parts.
    ''' </summary>
    Public Sub getUltimeQuotazioni(ByVal IdIntestazione As Long, ByRef CellaQuotazione As iGCell)
        ' @IdIntestazione is replaced textually with the numeric ID.
        Dim dt As DataTable = Dbl.ExecuteDa(Replace(Dbl.SQLUltimeQuotazioni, "@IdIntestazione", IdIntestazione))
        If dt.Rows.Count = 1 Then
            If dt.Rows(0).Item("Q1") = "-" Then
                CellaQuotazione.Value = "-" & "#"
            Else
                CellaQuotazione.Value = Format(CDbl(dt.Rows(0).Item("Q1")), "c2") & "#"
            End If
            If dt.Rows(0).Item("Q2") = "-" Then
                CellaQuotazione.Value += "-" & "#"
            Else
                CellaQuotazione.Value += Format(CDbl(dt.Rows(0).Item("Q2")), "c2") & "#"
            End If
            If dt.Rows(0).Item("Q3") = "-" Then
                CellaQuotazione.Value += "-"
            Else
                CellaQuotazione.Value += Format(CDbl(dt.Rows(0).Item("Q3")), "c2")
            End If
        Else
            ' With zero or several rows, the cell gets three dashes.
            CellaQuotazione.Value = "-#-#-"
        End If


    End Sub
    ''' <summary>
    ''' Adds to Voci the lookup values found in headings changed since today's date that Voci lacks,
    ''' then the Nazione/Periodo and Periodo/PeriodoDettaglio pairs, then the pending Serie rows,
    ''' and finally refreshes the lookups.
    ''' </summary>
    Public Sub VerificaTabelleEsterne(ByRef Pb1)
        Dim CL As New List(Of String)
        CL.Add("Valuta")
        CL.Add("Colore")
        CL.Add("Nazione")
        CL.Add("Periodo")
        CL.Add("PeriodoDettaglio")
        CL.Add("Dentellatura")
        CL.Add("DentellaturaTipo")
        CL.Add("Filigrana")
        CL.Add("TipoStampa")
        CL.Add("Dentellatura")
        CL.Add("DentellaturaTipo")
        CL.Add("Filigrana")
        CL.Add("TipoStampa")
        CL.Add("Disegnatore")
        CL.Add("Categoria")
        CL.Add("SottoCategoria")
        CL.Add("StampatoDa")
        CL.Add("Tipologia")
        Pb1.Visible = True
        ' There are 18 list entries plus 4 later steps, so the bar ends exactly at Maximum, 22.
        Pb1.Maximum = CL.Count + 4
        Pb1.Value = 0
        For Each s As String In CL
            ' Each name is used both as the Tipo text and as the column read. An entry listed
            ' twice adds nothing the second time, because NOT IN then finds the first run's rows.
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) Select distinct " & Dbl.FixSql(s, False, False) & "," & s & ",'-' from Intestazioni where UltimaModifica >= #" & Format(Now, "MM/dd/yyyy") & "# and " & s & " is not null and " & s & " <> '' and " & s & " not in (Select Voce from Voci where Tipo='" & s & "')", False)
            Pb1.Value += 1
            Application.DoEvents()
        Next
        ' A pair counts as present when "Voce#SottoVoce" matches "Nazione#Periodo".
        Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) Select distinct 'NazionePeriodo',Nazione,Periodo from Intestazioni where UltimaModifica >= #" & Format(Now, "MM/dd/yyyy") & "# and Nazione is not null and Periodo is not null and Nazione <>'' and Periodo <>'' and Nazione+'#'+Periodo not in (Select Voce+'#'+SottoVoce from Voci where Tipo='NazionePeriodo')", False)
        Pb1.Value += 1
        Application.DoEvents()
        Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) Select distinct 'PeriodoPeriodoDettaglio',Periodo,PeriodoDettaglio from Intestazioni where UltimaModifica >= #" & Format(Now, "MM/dd/yyyy") & "# and Periodo is not null and PeriodoDettaglio is not null and Periodo <>'' and PeriodoDettaglio <>'' and Periodo+'#'+PeriodoDettaglio not in (Select Voce+'#'+SottoVoce from Voci where Tipo='PeriodoPeriodoDettaglio')", False)
        Pb1.Value += 1
        Application.DoEvents()
        ' GetChanges is Nothing when DtVoci has no pending changes. Otherwise it includes the
        ' Serie rows added by ProcessaRicezione.
        If Dbl.DtVoci.GetChanges IsNot Nothing Then

            For Each rw As DataRow In Dbl.DtVoci.GetChanges.Select("Tipo = 'Serie'")
                Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Serie'," & Dbl.FixSql(rw("Voce"), False, False) & "," & Dbl.FixSql(rw("SottoVoce"), False, False) & ")", False)
            Next

        End If
        Pb1.Value += 1
        Application.DoEvents()
        ' Called last, after every insert above has run.
        EventiGestione.DtVociRefresh()
        Pb1.Visible = False
    End Sub
    ''' <summary>
    ''' Brings forward the viewer already open for this raccoglitore, or creates, tags and maximizes
    ''' a new MDI child.
    ''' </summary>
    Public Sub VisualizzaRaccoglitore(ByVal IdRaccoglitore As Integer, ByVal RaccoglitoreNome As String)
        Dim F As Form
        For Each F In Application.OpenForms
            ' The lookup depends on the name set in GetFrmRaccoglitoreVisualizzatore and on the
            ' Tag set below.
            If TypeOf F Is Form AndAlso F.Name = "FrmRaccoglitoreVisualizzatore" AndAlso F.Tag = IdRaccoglitore Then
                F.Focus()
                F.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        F = GetFrmRaccoglitoreVisualizzatore(RaccoglitoreNome, IdRaccoglitore)
        F.Tag = IdRaccoglitore
        F.MdiParent = FrmMain
        F.Show()
        F.WindowState = FormWindowState.Maximized
        F = Nothing
    End Sub
    ''' <summary>
    ''' Gzips the string's text as written by a StreamWriter with its default UTF-8 encoding.
    ''' </summary>
    Public Function ComprimiStringa(Dati As String) As Byte()
        Dim ryout As New System.IO.MemoryStream()
        Dim zout As New System.IO.Compression.GZipStream(ryout, System.IO.Compression.CompressionMode.Compress)
        Dim sw As New System.IO.StreamWriter(zout)
        sw.Write(Dati)
        ' Closing the writer also closes the gzip stream, which writes the gzip trailer. ToArray
        ' still works on the closed MemoryStream.
        sw.Close()
        Return ryout.ToArray() ' Questo è il byte zippato
    End Function
    ''' <summary>
    ''' Reverses ComprimiStringa. Data that is not gzip throws while reading.
    ''' </summary>
    Public Function DecomprimiStringa(Dati As Byte()) As String
        Dim rySource As IO.MemoryStream = New IO.MemoryStream(Dati)
        Dim zinput As New System.IO.Compression.GZipStream(rySource, System.IO.Compression.CompressionMode.Decompress)
        Dim sr As New System.IO.StreamReader(zinput)
        Dim Result As String = ""
        Result = sr.ReadToEnd
        sr.Close()
        Return Result
    End Function

    ''' <summary>
    ''' Holds a name, an ID and an icon. All three are set once in the constructor and exposed
    ''' read-only.
    ''' </summary>
    Public Class ProgramInfo
        Private _ProgrammaNome As String
        Private _ProgrammaID As String
        Private _icona As Image
        Public Sub New(ProgrammaNome As String, ProgrammaID As String, Icona As Image)
            _ProgrammaNome = ProgrammaNome
            _ProgrammaID = ProgrammaID
            _icona = Icona
        End Sub
        Public ReadOnly Property ProgrammaNome As String
            Get
                Return _ProgrammaNome
            End Get
        End Property
        Public ReadOnly Property ProgrammaID As String
            Get
                Return _ProgrammaID
            End Get
        End Property
        Public ReadOnly Property Icona As Image
            Get
                Return _icona
            End Get
        End Property
    End Class
End Module
