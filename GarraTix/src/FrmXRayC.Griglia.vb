' Drives the results grid GrdDati of the form: it subscribes to the EventiGestione notifications
' on first load and unsubscribes on closing, sets the title and buttons by mode, runs Init, and
' owner-draws the photo, title and last-change cells. Photo and quotation data are fetched lazily
' while a cell is being painted and cached back into the cell, in AuxValue or Value, so later
' repaints skip the lookup. Selection and double-click events route to the button-enabling logic,
' the photo-location dialog or AperturaScheda.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Data

Imports TenTec.Windows.iGridLib

Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

    ''Il parametro XRayON controlla quando xRay deve essere fatto, e pilota anche lo stanziamento degli eventi

    Private Sub FrmXRayC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Mirrors the AddHandler list in Me_Load one for one; otherwise the publisher keeps a
        ' reference to the closed form and keeps calling its handlers.
        ' FrancobolloFotoEliminataScollegata serves two events, so it is removed twice.
        RemoveHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        RemoveHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminataScollegata
        RemoveHandler EventiGestione.FrancobolloFotoPrincipaleCambiata, AddressOf FrancobolloFotoPrincipaleCambiata
        RemoveHandler EventiGestione.FrancobolliRaccoglitoreFotoIncollate, AddressOf FrancobolliRaccoglitoreFotoIncollate
        RemoveHandler EventiGestione.FrancobolliRaccoglitoreFotoScollegate, AddressOf FrancobolliRaccoglitoreFotoScollegate
        RemoveHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        RemoveHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolloFotoEliminataScollegata
        RemoveHandler EventiGestione.RaccoglitoreSalvato, AddressOf RaccoglitoreSalvato
        RemoveHandler EventiGestione.RaccoglitoreEliminato, AddressOf RaccoglitoreEliminato
        RemoveHandler EventiGestione.DtVociBeforeChange, AddressOf DtVociBeforeChange
        RemoveHandler EventiGestione.DtVociAfterChange, AddressOf DtVociAfterChange
        RemoveHandler EventiGestione.ESchedaEliminata, AddressOf SchedaEliminata
        RemoveHandler EventiGestione.ESchedaSalvata, AddressOf SchedaSalvata
        RemoveHandler EventiGestione.EQuotazioniSalvate, AddressOf QuotazioniSalvate
        RemoveHandler EventiGestione.EProprietàPossedutoChanged, AddressOf ProprietàPossedutoChanged

    End Sub

    ''' <summary>
    ''' The row-count guard exits before everything below, so a reloaded form with rows keeps its
    ''' earlier title, formats and colours and does not call Init again.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'quando questa form viene ricreata non deve ri-stanziare gli eventi
        If GrdDati.Rows.Count > 0 Then Exit Sub

        ' Any event added here needs a matching RemoveHandler in FormClosing, or the handler runs
        ' twice after the form is recreated.
        AddHandler EventiGestione.FrancobolloFotoSalvata, AddressOf FrancobolloFotoSalvata
        AddHandler EventiGestione.FrancobolloFotoEliminata, AddressOf FrancobolloFotoEliminataScollegata
        AddHandler EventiGestione.FrancobolloFotoPrincipaleCambiata, AddressOf FrancobolloFotoPrincipaleCambiata
        AddHandler EventiGestione.FrancobolliRaccoglitoreFotoIncollate, AddressOf FrancobolliRaccoglitoreFotoIncollate
        AddHandler EventiGestione.FrancobolliRaccoglitoreFotoScollegate, AddressOf FrancobolliRaccoglitoreFotoScollegate
        AddHandler EventiGestione.FrancobolliSchedaFotoCollegata, AddressOf FrancobolliSchedaFotoCollegata
        AddHandler EventiGestione.FrancobolliSchedaFotoScollegata, AddressOf FrancobolloFotoEliminataScollegata
        AddHandler EventiGestione.RaccoglitoreSalvato, AddressOf RaccoglitoreSalvato
        AddHandler EventiGestione.RaccoglitoreEliminato, AddressOf RaccoglitoreEliminato
        AddHandler EventiGestione.DtVociBeforeChange, AddressOf DtVociBeforeChange
        AddHandler EventiGestione.DtVociAfterChange, AddressOf DtVociAfterChange
        AddHandler EventiGestione.ESchedaEliminata, AddressOf SchedaEliminata
        AddHandler EventiGestione.ESchedaSalvata, AddressOf SchedaSalvata
        AddHandler EventiGestione.EQuotazioniSalvate, AddressOf QuotazioniSalvate
        AddHandler EventiGestione.EProprietàPossedutoChanged, AddressOf ProprietàPossedutoChanged

        'setto i formati standard per il disegno delle celle
        _rf.Alignment = StringAlignment.Far
        ' _rf right-aligns the quotation figures at their x point, and _sfTitolo left-aligns the
        ' description and cuts it with an ellipsis inside its rectangle.
        _sfTitolo.Alignment = StringAlignment.Near
        _sfTitolo.Trimming = StringTrimming.EllipsisCharacter

        ' xRay mode hides the folders button and names the mode by _doppioniOn, while archive mode
        ' hides the associate and XRay buttons.
        If xRayON = True Then
            BtnRaccoglitori.Visible = False
            If _doppioniOn = True Then
                Me.Text = "XRay - modalità doppioni"
            Else
                Me.Text = "XRay - modalità mista"
            End If
        Else
            Me.Text = "Archivio"
            BtnAssociaDissocia.Visible = False
            BtnXray.Visible = False
        End If

        'lancio la ricerca
        Init()

        ' Focus goes to the search box only after Init has filled the grid.
        TxtValore.Select()

        'setto i colori di selezione delle celle
        GrdDati.SelCellsBackColor = Color.FromArgb(100, Color.SkyBlue)
        ' The selection back colour has alpha 100, so it is a translucent tint over the
        ' custom-drawn cells, and the no-focus colours copy it so the selection looks the same
        ' when the grid loses focus.
        GrdDati.SelCellsForeColor = Color.Black
        GrdDati.SelCellsBackColorNoFocus = GrdDati.SelCellsBackColor
        GrdDati.SelCellsForeColorNoFocus = Color.Black

    End Sub

    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'se non ci sono risultati devo forzare qualcosa sulla grid
        'altrimenti non compaiono tutte le scritte "Nessuna riga da visualizzare" ed "Il filtro nasconde tutte le righe"
        If GrdDati.Rows.Count = 0 Then
            'tocca mettere una riga vera e poi toglierla perchè le righe fantasma non si vedono mai
            GrdDati.Rows.AddRange(30)
            GrdDati.Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' ObjFiltro stays Nothing until a search has run, so sorting an empty grid does nothing.
    ''' Outside active xRay mode the sort flags _ordinamentoCustom and reruns Trova, while in active
    ''' xRay mode the sorted rows stay as they are.
    ''' </summary>
    Private Sub GrdDati_AfterContentsSorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdDati.AfterContentsSorted
        If ObjFiltro Is Nothing Then Exit Sub

        If xRayON = False OrElse DisattivaXRay = True Then
            _ordinamentoCustom = True
            Trova()
        End If
    End Sub

    Private Sub GrdDati_CustomDrawCellBackground(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCustomDrawCellEventArgs) Handles GrdDati.CustomDrawCellBackground
        Select Case GrdDati.Cols(e.ColIndex).Key
            ' AuxValue works as a per-cell cache: while it is Nothing the photo is loaded and
            ' scaled, and afterwards it is only drawn.
            Case "Foto"
                Dim f As Object
                If GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue Is Nothing Then
                    ' The file path is PercorsoImmagini72 followed by the row ID, and the raw
                    ' result is also kept in the cell Value.
                    f = LeggiFoto(PercorsoImmagini72 & GrdDati.Cells(e.RowIndex, "ID").Value.ToString, False)
                    GrdDati.Cells(e.RowIndex, "Foto").Value = f
                    If f Is Nothing Then
                        Dim img As Bitmap = My.Resources.Question
                        Dim sz As Size = New Size(100, 100)
                        Dim imgRid As Size = ImmagineAdatta(img, sz)
                        ' With no photo, the Question resource is scaled to fit a 100 x 100 box
                        ' instead.
                        GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue = New ImgDato(My.Resources.Question, ImmagineAdatta(My.Resources.Question, New Size(100, 100)))
                    Else
                        ' Image.FromStream needs its stream open for as long as the image lives,
                        ' so ms must not be disposed while the cached image is in use.
                        Dim ms As New MemoryStream(CType(f, Byte()))
                        Dim fullImg As Image = Image.FromStream(ms)
                        Dim sz As Size = New Size(100, 100)
                        Dim imgRid As Size = ImmagineAdatta(fullImg, sz)
                        GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue = New ImgDato(fullImg, imgRid)
                    End If
                End If
                ' Centres the scaled image in the cell. For a 120 x 110 cell and an 80 x 100 image
                ' the offsets are CInt(60 - 40) = 20 and CInt(55 - 50) = 5. AuxValue is an Object,
                ' so Img and sz are resolved late-bound.
                e.Graphics.DrawImage(GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue.Img, e.Bounds.X + CInt((e.Bounds.Width / 2) - GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue.sz.Width / 2), e.Bounds.Y + CInt((e.Bounds.Height / 2) - (GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue.sz.Height / 2)), GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue.sz.Width, GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue.sz.Height)

            Case "Titolo"
                ' The flag fills the rightmost 100 pixels of the cell at full height.
                e.Graphics.DrawImage(getBandiera(GrdDati.Cells(e.RowIndex, "Nazione").Value, GrdDati.Cells(e.RowIndex, "Periodo").Value.ToString, GrdDati.Cells(e.RowIndex, "PeriodoDettaglio").Value.ToString), e.Bounds.X + e.Bounds.Width - 100, e.Bounds.Y, 100, e.Bounds.Height)

                ' An empty Quotazioni cell is filled by getUltimeQuotazioni, which gets the cell
                ' itself, so the lookup runs once per row.
                If GrdDati.Cells(e.RowIndex, "Quotazioni").Value = "" Then
                    getUltimeQuotazioni(GrdDati.Cells(e.RowIndex, "IdIntestazione").Value, GrdDati.Cells(e.RowIndex, "Quotazioni"))
                End If

                ' The description is drawn in grey 25 pixels below the top, in a 50-pixel-high box
                ' that leaves 150 pixels free on the right.
                e.Graphics.DrawString(GrdDati.Cells(e.RowIndex, "Descrizione").Value.ToString, _fontDescrizione, Brushes.Gray, New RectangleF(e.Bounds.X + 5, e.Bounds.Y + 25, e.Bounds.Width - 150, 50), _sfTitolo)

                ' Three LED icons sit 110 pixels apart (at 95, 205 and 315), 25 pixels above the
                ' bottom. Each figure is right-aligned through _rf so that it ends 5 pixels before
                ' its icon.
                e.Graphics.DrawImage(My.Resources.ledgreen, e.Bounds.X + 95, e.Bounds.Y + e.Bounds.Height - 25, 16, 16)
                ' Quotazioni must hold at least three "#"-separated parts: for example
                ' "12,50#8,00#3,00" shows 12,50, 8,00 and 3,00 in that order.
                e.Graphics.DrawString(GrdDati.Cells(e.RowIndex, "Quotazioni").Value.ToString.Split("#")(0), _fontQuotazioni, Brushes.Black, e.Bounds.X + 90, e.Bounds.Y + e.Bounds.Height - 20, _rf)
                e.Graphics.DrawImage(My.Resources.ledlightgreen, e.Bounds.X + 205, e.Bounds.Y + e.Bounds.Height - 25, 16, 16)
                e.Graphics.DrawString(GrdDati.Cells(e.RowIndex, "Quotazioni").Value.ToString.Split("#")(1), _fontQuotazioni, Brushes.Black, e.Bounds.X + 200, e.Bounds.Y + e.Bounds.Height - 20, _rf)
                e.Graphics.DrawImage(My.Resources.ledlightblue, e.Bounds.X + 315, e.Bounds.Y + e.Bounds.Height - 25, 16, 16)
                e.Graphics.DrawString(GrdDati.Cells(e.RowIndex, "Quotazioni").Value.ToString.Split("#")(2), _fontQuotazioni, Brushes.Black, e.Bounds.X + 310, e.Bounds.Y + e.Bounds.Height - 20, _rf)

            Case "UltimaModifica"
                ' The background is painted white first, so a cell that matches neither date shows
                ' as blank.
                e.Graphics.FillRectangle(Brushes.White, e.Bounds)
                'sync
                If GrdDati.Cells(e.RowIndex, "UltimaModifica").Value = "01/01/2001" Or (Not GrdDati.Cells(e.RowIndex, "UltimaModifica").AuxValue Is Nothing AndAlso GrdDati.Cells(e.RowIndex, "UltimaModifica").AuxValue = "01/01/2001") Then
                    ' On the first match the date moves from Value to AuxValue and Value is
                    ' cleared, so the grid prints no text over the icon. Later repaints still
                    ' match through the AuxValue test.
                    If GrdDati.Cells(e.RowIndex, e.ColIndex).Value.ToString <> "" Then
                        GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue = GrdDati.Cells(e.RowIndex, e.ColIndex).Value
                        GrdDati.Cells(e.RowIndex, e.ColIndex).Value = ""
                    End If
                    ' The icon is stretched over the whole cell bounds.
                    e.Graphics.DrawImage(My.Resources.sync, e.Bounds)
                End If
                'pers
                If GrdDati.Cells(e.RowIndex, "UltimaModifica").Value = "01/01/2099" Or (Not GrdDati.Cells(e.RowIndex, "UltimaModifica").AuxValue Is Nothing AndAlso GrdDati.Cells(e.RowIndex, "UltimaModifica").AuxValue = "01/01/2099") Then
                    ' Same move-and-clear step as above, for the second sentinel date and the pers
                    ' icon.
                    If GrdDati.Cells(e.RowIndex, e.ColIndex).Value.ToString <> "" Then
                        GrdDati.Cells(e.RowIndex, e.ColIndex).AuxValue = GrdDati.Cells(e.RowIndex, e.ColIndex).Value
                        GrdDati.Cells(e.RowIndex, e.ColIndex).Value = ""
                    End If
                    e.Graphics.DrawImage(My.Resources.pers, e.Bounds)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Every selection change recomputes the button states.
    ''' </summary>
    Private Sub GrdDati_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdDati.SelectionChanged
        AbilitazionePulsanti()
    End Sub
    ''' <summary>
    ''' Delete needs at least one selected row and open needs exactly one. The associate and XRay
    ''' buttons are managed only in xRay mode, since archive mode hides them.
    ''' </summary>
    Private Sub AbilitazionePulsanti()
        'PULSANTE ELIMINA
        BtnElimina.Enabled = GrdDati.SelectedRows.Count >= 1

        'PULSANTE APRI SCHEDA
        BtnApriScheda.Enabled = GrdDati.SelectedRows.Count = 1


        If xRayON Then
            'PULSANTE ASSOCIA/DISSOCIA e PULSANTE XRAY
            ControllaStatoPulsanteAssocia()
        End If
    End Sub

    ''' <summary>
    ''' Only a Posseduti cell with a value above zero opens the photo-location dialog for that
    ''' IdIntestazione. Any other double-click, including Posseduti at 0, opens the record through
    ''' AperturaScheda.
    ''' </summary>
    Private Sub GrdDati_CellDoubleClick(ByVal sender As Object, ByVal e As iGCellDoubleClickEventArgs) Handles GrdDati.CellDoubleClick
        If e.ColIndex = GrdDati.Cols("Posseduti").Index AndAlso GrdDati.Cells(e.RowIndex, e.ColIndex).Value > 0 Then
            Dim Frm As New FrmFotoLocalizzazione(GrdDati.Cells(e.RowIndex, "IdIntestazione").Value, 0)
            Frm.ShowDialog()
        Else
            AperturaScheda()
        End If
    End Sub

    ''' <summary>
    ''' Picks the flag mainly by Nazione. Italia is not among the cases, so it falls to Case Else,
    ''' where Periodo chooses the image.
    ''' </summary>
    Private Function getBandiera(ByVal Nazione As String, ByVal Periodo As String, ByVal PeriodoDettaglio As String) As Image
        Select Case Nazione
            Case "Città del Vaticano"
                Return My.Resources.vaticano
            Case "Trieste"
                Return My.Resources.Trieste
            Case "Sovrano Militare Ordine di Malta"
                Return My.Resources.smom
            Case "Repubblica di San Marino"
                Return My.Resources.sanMarino
            Case "Possedimenti Italiani"
                Return My.Resources.Colonie
            Case "URSS"
                Return My.Resources.urss
            Case "Vietnam"
                Return My.Resources.vietnam
            Case "Nicaragua"
                Return My.Resources.nicaragua
            Case "Repubblica popolare cinese"
                Return My.Resources.reppopcin
            Case "Ungheria"
                Return My.Resources.ungheria

            Case Else
                ' For example, ("Italia", "Regno") returns Regno, while ("Italia", "") or an
                ' unlisted country returns the blank image.
                If Nazione = "Italia" AndAlso Periodo = "Regno" Then Return My.Resources.Regno
                If Nazione = "Italia" AndAlso Periodo = "Repubblica Italiana" Then Return My.Resources.italia
                If Nazione = "Italia" AndAlso Periodo = "Somalia A.F.I." Then Return My.Resources.somafi
                Return My.Resources.blank
        End Select


    End Function

End Class
