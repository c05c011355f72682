' Shows the albums, or the templates when IsModello is True, as icons in a list, and opens each
' album in its own tab, where the shared photo canvas Pp draws its pages. Setting IsModello loads
' the table and builds each thumbnail through Aggiunta. A double click calls ImpostaRaccoglitore,
' which adds or selects the album's tab; Tbc_SelectedIndexChanged then builds the drawing surface
' in CreaImmagine and restores the page through the binding source Bs. Each album tab is named
' after the album id and its Tag holds the last page position, while tab 0 holds the list.
' Application-wide events are subscribed in New and removed in the Disposed handler.
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms.BindingNavigator
Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts as the empty page table loaded in New, so callers never receive Nothing before an
    ''' album is shown.
    ''' </summary>
    Public ReadOnly Property DtRaccoglitoriPagine As System.Data.DataTable
        Get
            Return _dtRaccoglitoriPagine
        End Get
    End Property
    Public Sub New()
        InitializeComponent()
        _Avanzate = New Avanzate(Me)
        rect = New List(Of record)
        _rettangoliOld = New List(Of record)
        Rettangoli = New List(Of Rectangle)
        _immagini = New List(Of Image)
        DtFrancobolliPartenza = New DataTable
        ' No album shown yet (the laboratory): an empty page, which the shared photo events search.
        _dtRaccoglitoriPagine = Mod1.Dbl.GetRaccoglitorePagine(0, 0, 0)
        ' The timer is created in the components container, so it is disposed along with the
        ' designer components.
        tm = New Timer(components) With {.Interval = 100}
        AddHandler tm.Tick, AddressOf tm_tick
        _dfTitolo = New StringFormat With {.Alignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisWord}
        _dfCenter = New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        _dfFar = New StringFormat With {.Alignment = StringAlignment.Far}
        _dfNear = New StringFormat With {.Alignment = StringAlignment.Near}
        _fntTitolo = New Font("Arial", 11)
        _fntPaginaNumero = New Font("Arial", 12)
        ' PercorsoImmagini72 is copied once here, so later changes to it do not reach this
        ' instance.
        _percorsoImmagini = PercorsoImmagini72
        _distanzaIncollaMinima = 10
        AddHandler Pp.Pic.MouseMove, AddressOf Pic_MouseMove
        AddHandler Pp.Pic.MouseLeave, AddressOf Pic_MouseLeave
        AddHandler Pp.Pic.DragPrima, AddressOf IncollaPrima
        AddHandler Pp.Pic.DragDopo, AddressOf IncollaDopo
        AddHandler Pp.MnuAllinea1.Click, AddressOf Pic_AllineamentoOrizzontaleInAlto
        AddHandler Pp.MnuAllinea2.Click, AddressOf Pic_AllineamentoOrizzontaleAlCentro
        AddHandler Pp.MnuAllinea3.Click, AddressOf Pic_MnuAllineamentoOrizzontaleInFondo
        AddHandler Pp.MnuAllinea4.Click, AddressOf Pic_MnuAllineamentoVerticaleASinistra
        AddHandler Pp.MnuAllinea5.Click, AddressOf Pic_MnuAllineamentoVerticaleAlCentro
        AddHandler Pp.MnuAllinea6.Click, AddressOf Pic_MnuAllineamentoVerticaleADestra
        AddHandler Pp.MnuAllinea7.Click, AddressOf Pic_MnuSpaziaturaOrizzontale
        AddHandler Pp.MnuAllinea8.Click, AddressOf Pic_DisponiPaginaSx
        AddHandler Pp.MnuAllinea9.Click, AddressOf Pic_DisponiPaginaDx
        AddHandler Pp.MnuAllinea10.Click, AddressOf Pic_DisponiPaginaEntrambi
        AddHandler Pp.MnuAllinea11.Click, AddressOf Pic_MnuAllineamentoSinistra
        AddHandler Pp.MnuAllinea12.Click, AddressOf Pic_MnuAllineamentoCentro
        AddHandler Pp.MnuAllinea13.Click, AddressOf Pic_MnuAllineamentoDestra
        AddHandler Pp.BtnTitoliOnOff.Click, AddressOf Pic_BtnTitoliOnOff_Click
        AddHandler Pp.BtnCorniciOnOff.Click, AddressOf Pic_BtnCorniciOnOff_Click
        ' The layout buttons of the photo canvas are hidden elsewhere; the album viewer shows them.
        For Each b As ToolStripItem In {Pp.MnuAllinea1, Pp.MnuAllinea2, Pp.MnuAllinea3, Pp.MnuAllinea4, Pp.MnuAllinea5, Pp.MnuAllinea6, Pp.MnuAllinea7, Pp.MnuAllinea8, Pp.MnuAllinea9, Pp.MnuAllinea10, Pp.MnuAllinea11, Pp.MnuAllinea12, Pp.MnuAllinea13, Pp.Sep4, Pp.Sep6, Pp.Sep7, Pp.Sep9, Pp.Sep11, Pp.BtnTitoliOnOff, Pp.BtnCorniciOnOff}
            b.Visible = True
        Next
        ' These handlers keep the viewer in step with photo and album changes made elsewhere; the
        ' Disposed handler must remove each one added here.
        AddHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        AddHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminata
        AddHandler EventiGestione.FrancobolliRaccoglitoreFotoIncollate, AddressOf FrancobolliRaccoglitoreFotoIncollate
        AddHandler EventiGestione.FrancobolliRaccoglitoreFotoScollegate, AddressOf FrancobolliRaccoglitoreFotoScollegate
        AddHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        AddHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolliSchedaFotoScollegata
        AddHandler EventiGestione.RaccoglitoreSalvato, AddressOf RaccoglitoreSalvato
        ' Saving a template and saving an album share one handler, and so do the two deletion
        ' events below.
        AddHandler EventiGestione.RaccoglitoreModelloSalvato, AddressOf RaccoglitoreSalvato
        AddHandler EventiGestione.RaccoglitoreEliminato, AddressOf RaccoglitoreEliminato
        AddHandler EventiGestione.RaccoglitoreModelloEliminato, AddressOf RaccoglitoreEliminato
    End Sub
    ''' <summary>
    ''' Removes every subscription added in New so that the event source keeps no reference to the
    ''' disposed control and stops calling its handlers, then releases the graphics and tables it
    ''' owns.
    ''' </summary>
    Private Sub UcRaccoglitoreVisualizzatore_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        RemoveHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        RemoveHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminata
        RemoveHandler EventiGestione.FrancobolliRaccoglitoreFotoIncollate, AddressOf FrancobolliRaccoglitoreFotoIncollate
        RemoveHandler EventiGestione.FrancobolliRaccoglitoreFotoScollegate, AddressOf FrancobolliRaccoglitoreFotoScollegate
        RemoveHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        RemoveHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolliSchedaFotoScollegata
        RemoveHandler EventiGestione.RaccoglitoreSalvato, AddressOf RaccoglitoreSalvato
        RemoveHandler EventiGestione.RaccoglitoreModelloSalvato, AddressOf RaccoglitoreSalvato
        RemoveHandler EventiGestione.RaccoglitoreEliminato, AddressOf RaccoglitoreEliminato
        RemoveHandler EventiGestione.RaccoglitoreModelloEliminato, AddressOf RaccoglitoreEliminato
        If DtArchivioBasiFotoRaccoglitori IsNot Nothing Then DtArchivioBasiFotoRaccoglitori.Dispose()
        DtArchivioBasiFotoRaccoglitori = Nothing
        RowRaccoglitore = Nothing
        rect = Nothing
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = Nothing
        If Img IsNot Nothing Then Img.Dispose()
        Img = Nothing
        DtFrancobolliPartenza.Dispose()
        DtFrancobolliPartenza = Nothing
        _Avanzate = Nothing
        _rowOver = Nothing
        _immagini = Nothing
        Rettangoli = Nothing
        Lv = Nothing
    End Sub

    ''' <summary>
    ''' Every assignment, even of the value already set, reloads the list through
    ''' CaricaDatiRaccoglitori.
    ''' </summary>
    Public Property IsModello() As Boolean
        Get
            Return _isModello
        End Get
        Set(value As Boolean)
            _isModello = value
            Call CaricaDatiRaccoglitori()
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the list from the database: both image lists are cleared with the items, because
    ''' thumbnails are keyed by album id and a stale key would survive otherwise. BeginUpdate and
    ''' EndUpdate keep the list from repainting once per added item.
    ''' </summary>
    Private Sub CaricaDatiRaccoglitori()
        If Mod1.Dbl Is Nothing Then Exit Sub
        _dtRaccoglitori = Mod1.Dbl.GetRaccoglitoriByTipo(IsModello)
        Lst.BeginUpdate()
        Lst.Items.Clear()
        Me.ImgGrandi.Images.Clear()
        Me.ImgPiccole.Images.Clear()
        ' Rows whose name is '---' are left out of the list.
        For Each r As DataRow In _dtRaccoglitori.Select("Raccoglitore <> '---'")
            Call Aggiunta(r)
        Next
        Lst.EndUpdate()
        Lst.Refresh()
    End Sub
    ''' <summary>
    ''' Adds one list item named after the album id and gives it two thumbnails, large and small,
    ''' under that same id. The small cover photo is stored into the row's Copertina field; with no
    ''' photo, a plain rectangle in the row's background colour is used instead.
    ''' </summary>
    Private Sub Aggiunta(ByVal Row As DataRow)
        Dim Img As Image, ms As New System.IO.MemoryStream()
        Dim itm As ListViewItem
        itm = New ListViewItem(Row("Raccoglitore").ToString)
        itm.Name = Row("ID").ToString
        Row("Copertina") = Mod1.LeggiFoto(Mod1.PercorsoRaccoglitori & "\Piccole\Copertina\" & Row("ID").ToString, False)
        If Not Row.IsNull("Copertina") Then
            ' PxMm here is the album's width-to-height ratio, so the redrawn cover keeps the
            ' album's proportions: with Base 300 and Altezza 400 the ratio is 0.75, and a 150 px
            ' wide photo is redrawn at 150 by 200.
            Dim PxMm As Double = Row("Base") / Row("Altezza")
            ms = New System.IO.MemoryStream(CType(Row("Copertina"), Byte()))
            Img = Image.FromStream(ms)
            Dim Base As Int16 = Img.Width
            Dim Altezza As Int16 = Img.Width / PxMm
            Img.Dispose()
            Img = New Bitmap(Base, Altezza)
            Dim Gr As Graphics = Graphics.FromImage(Img)
            ' The stream is still open after the first image is disposed, so it is decoded a
            ' second time as the source for the resized copy.
            Using Src As Image = Image.FromStream(ms)
                Gr.DrawImage(Src, New Rectangle(0, 0, Base, Altezza))
            End Using
            Gr.Dispose()
            Me.ImgGrandi.Images.Add(Row("ID").ToString, Mod1.ResizeImageContorno(Img, Me.ImgGrandi.ImageSize.Width, Me.ImgGrandi.ImageSize.Height, False))
            Me.ImgPiccole.Images.Add(Row("ID").ToString, Mod1.ResizeImageContorno(Img, Me.ImgPiccole.ImageSize.Width, Me.ImgPiccole.ImageSize.Height, False))
            itm.ImageKey = Row("ID").ToString
            Img.Dispose()
            ms.Dispose()
        Else
            ' Without a cover, the bitmap takes the album's stored width and height as pixel
            ' dimensions and is filled with the ARGB colour kept in CopertinaSfondoColore.
            Img = New Bitmap(CInt(Row("Base")), CInt(Row("Altezza")))
            Dim Gr As Graphics = Graphics.FromImage(Img)
            Gr.Clear(Color.FromArgb(Row("CopertinaSfondoColore")))
            Gr.Dispose()
            Me.ImgGrandi.Images.Add(Row("ID").ToString, Mod1.ResizeImageContorno(Img, Me.ImgGrandi.ImageSize.Width, Me.ImgGrandi.ImageSize.Height, False))
            Me.ImgPiccole.Images.Add(Row("ID").ToString, Mod1.ResizeImageContorno(Img, Me.ImgPiccole.ImageSize.Width, Me.ImgPiccole.ImageSize.Height, False))
            itm.ImageKey = Row("ID").ToString
            Img.Dispose()
        End If
        Lst.Items.Add(itm)
        Lst.Invalidate()
    End Sub

    Private Sub MnuIconeGrandi_Click(sender As System.Object, e As System.EventArgs) Handles MnuIconeGrandi.Click
        Lst.View = View.LargeIcon
    End Sub
    Private Sub MnuDettagli_Click(sender As System.Object, e As System.EventArgs) Handles MnuDettagli.Click
        Lst.View = View.SmallIcon
    End Sub
    ''' <summary>
    ''' Acts only when exactly one item is selected: a template opens its settings dialog, an album
    ''' opens in a tab.
    ''' </summary>
    Private Sub Lst_DoubleClick(sender As Object, e As System.EventArgs) Handles Lst.DoubleClick
        If Lst.SelectedItems.Count <> 1 Then Exit Sub
        If IsModello Then
            Call BtnRaccoglitoreImpostazioni_Click(Nothing, Nothing)
        Else
            ImpostaRaccoglitore(CInt(Lst.SelectedItems(0).Name), Nothing)
        End If
    End Sub
    ''' <summary>
    ''' IdRaccoglitore must be present in _dtRaccoglitori, because the first row of the Select
    ''' result is indexed directly and an empty result throws. HighLight is handed to the canvas;
    ''' when it is set, the view jumps to the page that holds it.
    ''' </summary>
    Public Sub ImpostaRaccoglitore(ByVal IdRaccoglitore As Integer, Optional ByVal HighLight As PictureBoxPlus.CHighLight = Nothing)
        Dim rowR As DataRow = _dtRaccoglitori.Select("ID = " & IdRaccoglitore.ToString)(0)
        _idRaccoglitore = IdRaccoglitore
        Pp.Pic.HighLight = HighLight
        Dim Tbp As TabPage = Nothing
        For Each tb As TabPage In Tbc.TabPages
            If tb.Name = _idRaccoglitore.ToString Then
                Tbp = tb
                Exit For
            End If
        Next
        ' A new tab is named after the album id, which Tbc_SelectedIndexChanged parses back, and
        ' its Tag starts at position 0.
        If Tbp Is Nothing Then
            Tbc.TabPages.Add(IdRaccoglitore.ToString, rowR("Raccoglitore"))
            Tbp = Tbc.TabPages(Tbc.TabPages.Count - 1)
            Tbp.ImageIndex = 2
            Tbp.Tag = 0
        End If
        ' Selecting another tab raises Tbc_SelectedIndexChanged, which restores that tab's
        ' position. On a tab that is already selected, position 0 is set instead, and when Bs is
        ' already at 0 the page is refreshed directly, since assigning the same value would not
        ' move the position.
        If Tbc.SelectedTab IsNot Tbp Then
            Tbc.SelectedTab = Tbp
        Else
            If Bs.Position <> 0 Then
                Bs.Position = 0
            Else
                Call Bs_CurrentChanged(Nothing, Nothing)
            End If
        End If
        If HighLight IsNot Nothing Then
            ' Called directly so that the image for this album is built before the position
            ' changes.
            Call Tbc_SelectedIndexChanged(Nothing, Nothing)
            ' Pg becomes the even number at or above Pagina + 1, so the spread that contains the
            ' page is shown: Pagina 2 gives Pg 3, r 1 and Pg 4, while Pagina 1 gives Pg 2, r 0 and
            ' Pg 2.
            Dim Pg As Int16 = HighLight.Pagina + 1
            Dim r As Double = Pg - Int(Pg / 2) * 2
            Pg = Pg + r
            Bs.Position = Pg
        End If
        Call VisualizzazionePulsantiRaccoglitoreNavigazione(True)
    End Sub
    ''' <summary>
    ''' A click in the 20 by 20 pixel top-left corner of an album tab closes it. The loop starts at
    ''' 1, so the list tab is never closed. The next tab, or else the previous one unless it is the
    ''' list, is chosen to become current.
    ''' </summary>
    Private Sub Tbc_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Tbc.MouseClick
        For I As Int16 = 1 To Tbc.TabPages.Count - 1
            Dim R As System.Drawing.Rectangle = Tbc.GetTabRect(I)
            If R.Contains(e.Location) Then
                Dim P As TabPage = Nothing
                If e.X >= 0 + R.X AndAlso e.X <= 20 + R.X Then
                    If e.Y >= 0 + R.Y AndAlso e.Y <= 20 + R.Y Then
                        If Tbc.TabCount > I + 1 Then
                            P = Tbc.TabPages(I + 1)
                        Else
                            If Not Tbc.TabPages(I - 1).Name = "TpRaccoglitoriElencoVisualizza" Then P = Tbc.TabPages(I - 1)
                        End If
                        ' NoMove keeps Tbc_SelectedIndexChanged from running while RemoveAt shifts
                        ' the selection, and is cleared right after.
                        NoMove = P IsNot Nothing
                        ' Drops the zoom setting stored for the album being closed, when there is
                        ' exactly one.
                        If _Avanzate.DtZoom.Select("IdRaccoglitore = " & Tbc.TabPages(I).Name.ToString).Length = 1 Then
                            _Avanzate.DtZoom.Rows.Remove(_Avanzate.DtZoom.Select("IdRaccoglitore = " & Tbc.TabPages(I).Name.ToString)(0))
                        End If

                        Tbc.TabPages.RemoveAt(I)
                        NoMove = False
                        ' When the tab shown before was the list, the control does not jump to a
                        ' neighbouring album tab.
                        If Not _posizioneTabPrima AndAlso P IsNot Nothing AndAlso Tbc.SelectedTab IsNot P Then
                            Tbc.SelectedTab = P
                        End If
                        Exit For
                    End If
                End If
            End If
        Next
        ' The list and the canvas are kept mutually exclusive, based on whether tab 0 ends up
        ' selected.
        Lst.Visible = Tbc.SelectedIndex = 0
        Pp.Visible = Not Lst.Visible
        If Lst.Visible Then Lst.Focus()
    End Sub
    Private Sub Tbc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tbc.SelectedIndexChanged
        If NoMove Or Tbc.SelectedTab Is Nothing Then Exit Sub
        ' Records as a Boolean whether the tab selected before this change was index 0, the list,
        ' before the new index is stored.
        _posizioneTabPrima = _oldPosizioneTab = 0
        _oldPosizioneTab = CShort(Me.Tbc.SelectedIndex)
        If Tbc.SelectedTab.Name = "TpRaccoglitoriElencoVisualizza" Then
            Lst.Visible = True
            Pp.Visible = False
            Lst.Focus()
        Else
            Lst.Visible = False
            Pp.Visible = True
            ' The tab name is the album id; CreaImmagine does nothing more when the id matches the
            ' one last drawn.
            _idRaccoglitore = CInt(Tbc.SelectedTab.Name)
            CreaImmagine(False)
            If TypeOf (Me.Parent) Is Form AndAlso Me.Parent.Name = "FrmRaccoglitoreVisualizzatore" Then
                Me.Parent.Text = "Raccoglitore " & Tbc.SelectedTab.Text
                Me.Parent.Tag = Tbc.SelectedTab.Name
            End If
            ' The tab's Tag holds the position to return to; when Bs is already there, the page is
            ' refreshed directly.
            If Bs.Position <> Tbc.SelectedTab.Tag Then
                Bs.Position = Tbc.SelectedTab.Tag
            Else
                Call Bs_CurrentChanged(Nothing, Nothing)
            End If
        End If
        Call VisualizzazionePulsantiRaccoglitoreNavigazione(Not (Tbc.SelectedIndex = 0))
    End Sub

#Region "Relazaione sul raccoglitore."
    ''' <summary>
    ''' Id 0 opens the dialog for a new album or template.
    ''' </summary>
    Private Sub BtnRaccoglitoreNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRaccoglitoreNuovo.Click
        Dim f As New FrmRaccoglitore(0, IsModello)
        f.ShowDialog()
    End Sub
    Private Sub BtnRaccoglitoreImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRaccoglitoreModifica.Click
        ' The id is taken before the dialog, which may delete the record and its list item.
        Dim Id As String = IIf(Lst.Visible, Lst.SelectedItems(0).Name, Tbc.SelectedTab.Name)
        Dim f As New FrmRaccoglitore(CInt(Id), IsModello)
        f.ShowDialog()
        ' The dialog may have closed every tab, and may have removed or renamed the album, so the
        ' redraw happens only while the current tab still carries the same id.
        If Tbc.SelectedTab Is Nothing Then Exit Sub
        If Tbc.SelectedTab.Name = Id Then
            Call CreaImmagine(True)
            ' The stored position is clamped to Pagine + 2, so that a reduced page count cannot
            ' leave the tab past its last spread.
            If Tbc.SelectedTab.Tag > RowRaccoglitore("Pagine") + 2 Then
                Tbc.SelectedTab.Tag = RowRaccoglitore("Pagine") + 2
            End If
            If Bs.Position = Tbc.SelectedTab.Tag Then
                Call Bs_CurrentChanged(Nothing, Nothing)
                DisegnaPagina(Tbc.SelectedTab.Tag, Nothing, True, True)
            Else
                Bs.Position = Tbc.SelectedTab.Tag
            End If
        End If

    End Sub
    ''' <summary>
    ''' Edit and both exports need exactly one selection; delete accepts one or more.
    ''' </summary>
    Private Sub Lst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Lst.SelectedIndexChanged
        BtnRaccoglitoreModifica.Enabled = Lst.SelectedItems.Count = 1
        BtnRaccoglitoreDelete.Enabled = Lst.SelectedItems.Count > 0
        BtnEsportaPDF.Enabled = Lst.SelectedItems.Count = 1
        BtnEsportaCSV.Enabled = Lst.SelectedItems.Count = 1
    End Sub
    ''' <summary>
    ''' Albums are deleted only after confirmation, all selected items when the list is visible and
    ''' otherwise the album of the current tab. Templates are deleted without asking, always from
    ''' the list selection. Each deletion goes out as an event, and the deletion handlers subscribed
    ''' in New react to it.
    ''' </summary>
    Private Sub BtnRaccoglitoreDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRaccoglitoreDelete.Click
        If Not IsModello Then
            If MessageBox.Show("Attenzione tutti i francobolli appartenenti ai raccoglitori selezionati resteranno in archivio senza un raccoglitore abbinato! Confermate l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If Lst.Visible Then
                    For Each itm As ListViewItem In Lst.SelectedItems
                        EventiGestione.RaccoglitoreEliminazione(CInt(itm.Name), IsModello)
                    Next
                Else
                    EventiGestione.RaccoglitoreEliminazione(CInt(Tbc.SelectedTab.Name), IsModello)
                End If
            End If
        Else
            For Each itm As ListViewItem In Lst.SelectedItems
                EventiGestione.RaccoglitoreEliminazione(CInt(itm.Name), IsModello)
            Next
        End If
    End Sub
    ''' <summary>
    ''' The page navigation controls are shown only while an album tab is active.
    ''' </summary>
    Private Sub VisualizzazionePulsantiRaccoglitoreNavigazione(ByVal Stato As Boolean)
        Sep8.Visible = Stato
        MnuQualità.Visible = Stato
        BtnFirst.Visible = Stato
        BtnPrevious.Visible = Stato
        Sep1.Visible = Stato
        TxtPagine.Visible = Stato
        LblPosizione.Visible = Stato
        BtnNext.Visible = Stato
        BtnLast.Visible = Stato
    End Sub
#End Region

    ''' <summary>
    ''' Builds a sort expression from the album's two sort fields. "Numero di catalogo" is rewritten
    ''' in the row itself as "Catalogo", and "Anno d'emissione" becomes "Anno". A direction of
    ''' "Ascendente", or no direction, gives Asc, and any other text gives Desc. For example, Anno
    ''' d'emissione with Discendente plus Numero di catalogo with no direction gives "Anno
    ''' Desc,Catalogo Asc". With OrdinamentoComeRaccoglitore set, page and OffY come first.
    ''' </summary>
    Private Function getOrdinamentoReport() As String
        Dim R As String = ""
        If RowRaccoglitore("Ordinamento1").ToString = "Numero di catalogo" Then RowRaccoglitore("Ordinamento1") = "Catalogo"
        If RowRaccoglitore("Ordinamento2").ToString = "Numero di catalogo" Then RowRaccoglitore("Ordinamento2") = "Catalogo"
        R += IIf(RowRaccoglitore("Ordinamento1").ToString <> "", IIf(RowRaccoglitore("Ordinamento1").ToString = "Anno d'emissione", "Anno", RowRaccoglitore("Ordinamento1").ToString), "")
        If RowRaccoglitore("Ordinamento1").ToString <> "" Then R += IIf(RowRaccoglitore("Ordinamento1Direzione").ToString <> "", " " + IIf(RowRaccoglitore("Ordinamento1Direzione").ToString = "Ascendente", "Asc", "Desc"), " Asc")
        R += IIf(RowRaccoglitore("Ordinamento2").ToString <> "", IIf(R <> "", ",", "") + IIf(RowRaccoglitore("Ordinamento2").ToString = "Anno d'emissione", "Anno", RowRaccoglitore("Ordinamento2").ToString), "")
        If RowRaccoglitore("Ordinamento2").ToString <> "" Then R += IIf(RowRaccoglitore("Ordinamento2Direzione").ToString <> "", " " + IIf(RowRaccoglitore("Ordinamento2Direzione").ToString = "Ascendente", "Asc", "Desc"), " Asc")
        If CBool(RowRaccoglitore("OrdinamentoComeRaccoglitore")) Then
            R = "Pagina asc,  OffY asc" + IIf(R.Length > 0, "," & R, "")
        End If
        Return R
    End Function

    ''' <summary>
    ''' Searches the loaded images linearly by their Tag and returns Nothing when no image carries
    ''' that id.
    ''' </summary>
    Private Function GetImg(ID As Integer) As System.Drawing.Image
        For Each Img As Image In _immagini
            If Img.Tag = ID Then Return Img
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the bitmap that holds two facing pages for the current album, loading the large cover
    ''' and interior photos into the row first. The bitmap fits a 1680 by 1050 box while keeping the
    ''' two-page proportion, and it is skipped when the album is unchanged unless ForzaDisegno is
    ''' True.
    ''' </summary>
    Private Sub CreaImmagine(ByVal ForzaDisegno As Boolean)
        Pp.Pic.Visible = True
        Pp.TlsMenù.Enabled = True
        If ForzaDisegno = False Then
            If _idRaccoglitore = _tmpIdRaccoglitore Then Exit Sub
        End If
        _tmpIdRaccoglitore = _idRaccoglitore
        RowRaccoglitore = _dtRaccoglitori.Select("ID = " & _idRaccoglitore.ToString)(0)

        RowRaccoglitore("Copertina") = Mod1.LeggiFoto(Mod1.PercorsoRaccoglitori & "\Grandi\Copertina\" & _idRaccoglitore.ToString, False)
        RowRaccoglitore("Interno") = Mod1.LeggiFoto(Mod1.PercorsoRaccoglitori & "\Grandi\Interno\" & _idRaccoglitore.ToString, False)

        ' Zero base or height produces a warning and the image is not built.
        If RowRaccoglitore("Base") = 0 Or RowRaccoglitore("Altezza") = 0 Then
            MessageBox.Show("Le impostazioni del raccoglitore non consentono di disegnarlo!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Base = 1680
        Altezza = 1050
        ' With Base 300 and Altezza 400, the spread ratio 600/400 = 1.5 is below 1680/1050 = 1.6,
        ' so the height stays 1050 and the width becomes 1050/400 × 600 = 1575. With Base 500 and
        ' Altezza 300, the ratio 1000/300 is above 1.6, so the width stays 1680 and the height
        ' becomes 1680/1000 × 300 = 504.
        If Base / Altezza < RowRaccoglitore("Base") * 2 / RowRaccoglitore("Altezza") Then
            Altezza = Base / (RowRaccoglitore("Base") * 2) * RowRaccoglitore("Altezza")
        Else
            Base = Altezza / RowRaccoglitore("Altezza") * (RowRaccoglitore("Base") * 2)
        End If
        Img = New Bitmap(Base, Altezza)
        Gr = Graphics.FromImage(Img)
        BaseMm = RowRaccoglitore("Base") * 2
        ' PxMm is the pixel scale over the two-page width, which is 1575/600 = 2.625 in the first
        ' example; it is set before CalcolaPagineReport runs.
        PxMm = Img.Width / BaseMm
        Call CalcolaPagineReport()

    End Sub

End Class
