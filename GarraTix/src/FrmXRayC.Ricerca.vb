' Runs the search side of the form. Filter controls are read and checked, packed into a Filtro
' kept in ObjFiltro, and handed out through the Cerca event, first with True and then with False.
' Paging and page-size changes raise Cerca again with that same kept filter. RecordTotali's setter
' rebuilds the Paginazione list with one entry per page, and BsPaginazione's position becomes the
' page index. Handlers such as SchedaSalvata, SchedaEliminata and RaccoglitoreSalvato change
' single rows of GrdDati and GrdRaccoglitori by id instead of running the search again.
Imports TenTec.Windows.iGridLib
Imports System.Deployment.Application
Imports System.ComponentModel

Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

#Region "Funzioni"

    ''' <summary>
    ''' Reloads one binder by id and puts its name into the matching GrdRaccoglitori row, adding a
    ''' row when none matches. Rows(0) is read without a check, so the id must exist in the
    ''' database.
    ''' </summary>
    Private Sub RaccoglitoreSalvato(ByVal IdRaccoglitore As Int32)
        Dim DtRaccoglitore = Dbl.GetRaccoglitoreByID(IdRaccoglitore)
        Dim Trovato As Boolean = False
        For Each Cella As iGCell In GrdRaccoglitori.Cols("ID").Cells
            If Cella.Value = IdRaccoglitore Then
                Cella.Row.Cells("Raccoglitore").Value = DtRaccoglitore.Rows(0)("Raccoglitore")
                Trovato = True
                Exit For
            End If
        Next
        If Not Trovato Then
            With GrdRaccoglitori.Rows.Add
                .Cells("ID").Value = DtRaccoglitore.Rows(0)("ID")
                .Cells("Raccoglitore").Value = DtRaccoglitore.Rows(0)("Raccoglitore")
            End With
        End If
        ' Sorts again by the name sort set up in UcTrova_Load, because a renamed or added binder
        ' may now belong elsewhere.
        GrdRaccoglitori.Sort()
    End Sub
    ''' <summary>
    ''' Removes the first grid row whose ID matches. An id that isn't in the grid leaves the grid
    ''' unchanged.
    ''' </summary>
    Private Sub RaccoglitoreEliminato(ByVal IdRaccoglitore As Int32)
        For Each Cella As iGCell In GrdRaccoglitori.Cols("ID").Cells
            If Cella.Value = IdRaccoglitore Then
                GrdRaccoglitori.Rows.RemoveAt(Cella.RowIndex)
                Exit For
            End If
        Next
    End Sub
    Private Sub DtVociBeforeChange()

    End Sub
    Private Sub DtVociAfterChange()

        ' Binds the lists again to Dbl.DtVoci, which DtVociRefresh replaces, then puts back the
        ' text of the last search filter into each combo (the filter keeps it escaped for SQL).
        InitBs()
        ' InitBs has just cleared every combo, including the text of the two period combos, so the
        ' saved values can only be written after it. Utente is written back without the quote
        ' replacement.
        CmbColore.Text = Replace(ObjFiltro.Colore, "''", "'")
        CmbSerie.Text = Replace(ObjFiltro.Serie, "''", "'")
        CmbNazione.Text = Replace(ObjFiltro.Nazione, "''", "'")
        CmbPeriodo.Text = Replace(ObjFiltro.Periodo, "''", "'")
        CmbPeriodoDettaglio.Text = Replace(ObjFiltro.PeriodoDettaglio, "''", "'")
        CmbDentellatura.Text = Replace(ObjFiltro.Dentellatura, "''", "'")
        CmbFiligrana.Text = Replace(ObjFiltro.Filigrana, "''", "'")
        CmbValuta.Text = Replace(ObjFiltro.Valuta, "''", "'")
        CmbCatalogo.Text = Replace(ObjFiltro.CatalogoNome, "''", "'")
        CmbTag.Text = Replace(ObjFiltro.MioTag, "''", "'")
        CmbUtente.Text = ObjFiltro.Utente
    End Sub
    ''' <summary>
    ''' Removes the row of a deleted card from the current page and lowers the total count.
    ''' </summary>
    Private Sub SchedaEliminata(ByVal IdIntestazione As Long)
        For Each Cella As iGCell In GrdDati.Cols("IdIntestazione").Cells
            If Cella.Value = IdIntestazione Then
                GrdDati.Rows.RemoveAt(Cella.RowIndex)
                Exit For
            End If
        Next

        ' The count goes down even when the card was not on this page. The RecordTotali setter
        ' rewrites the results label and rebuilds the page list.
        RecordTotali = RecordTotali - 1
        AggiornaTotali()
        AbilitazionePulsanti()
    End Sub
    ''' <summary>
    ''' Reloads one card by id and refreshes the visible cells of its GrdDati row. Rows(0) assumes
    ''' the card exists.
    ''' </summary>
    Private Sub SchedaSalvata(ByVal IdIntestazione As Long)
        Dim Dt As DataTable = Dbl.GetSchedaByID(IdIntestazione)
        Dim Dr As DataRow = Dt.Rows(0)
        For Each Cella As iGCell In GrdDati.Cols("IdIntestazione").Cells
            If Cella.Value = IdIntestazione Then
                With Cella.Row
                    .Cells("Titolo").Value = Dr("Titolo")

                    ' When there is no full issue value, the bare year is shown instead, as text.
                    If Dr.IsNull("Emissione") Then
                        .Cells("Emissione").Value = Dr("EmissioneAnno").ToString
                    Else
                        .Cells("Emissione").Value = Dr("Emissione")
                    End If

                    If Dr("Valore") Is DBNull.Value Then
                        .Cells("Valore").Value = ""
                    Else
                        ' Values in € are shown with two decimals and group separators for the
                        ' current culture (for example 1234.5 becomes 1,234.50 in an English
                        ' culture). Other currencies show the raw value, and a null value shows as
                        ' empty.
                        If Dr("Valuta").ToString = "€" Then
                            .Cells("Valore").Value = Format(Dr("Valore"), "n2")
                        Else
                            .Cells("Valore").Value = Dr("Valore")
                        End If
                    End If
                    .Cells("Valuta").Value = Dbl.GetDato(Dr, "Valuta")
                    .Cells("Descrizione").Value = Dr("Descrizione").ToString

                    .Cells("Nazione").Value = Dr("Nazione").ToString
                    .Cells("Periodo").Value = Dr("Periodo").ToString

                    .Cells("PeriodoDettaglio").Value = Dr("PeriodoDettaglio").ToString

                    ' Quotazioni is blanked, so the grid no longer shows a quotation value that
                    ' the edit may have made stale.
                    .Cells("Quotazioni").Value = ""
                    .Cells("UltimaModifica").Value = Dr("UltimaModifica")

                    ' Asks the grid to repaint the area of the row's title cell.
                    GrdDati.Invalidate(.Cells("Titolo").GetBounds(True))
                End With
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' After quotations are saved, only the Quotazioni cell of the matching row is blanked, and the
    ''' title area is repainted.
    ''' </summary>
    Private Sub QuotazioniSalvate(ByVal IdIntestazione As Long)
        For Each Cella As iGCell In GrdDati.Cols("IdIntestazione").Cells
            If Cella.Value = IdIntestazione Then
                With Cella.Row
                    .Cells("Quotazioni").Value = ""
                    GrdDati.Invalidate(.Cells("Titolo").GetBounds(True))
                End With
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' For each record whose ownership changed, counts its owned entries in
    ''' ArchivioBasiFotoRaccoglitori again and writes the count into Posseduti. There is no Exit
    ''' For, so every grid row sharing that ID is updated. The cost is records × rows, plus one
    ''' query per match.
    ''' </summary>
    Private Sub ProprietàPossedutoChanged(ByVal Francobolli As List(Of record), ByVal Proprietà As Boolean)
        For Each Rec In Francobolli
            For Each Cella As iGCell In GrdDati.Cols("ID").Cells
                ' Rows with a null ID are skipped, because comparing DBNull to a number would
                ' fail.
                If Cella.Value IsNot DBNull.Value Then
                    If Cella.Value = Rec.IdArchivioBasiFoto Then
                        Cella.Row.Cells("Posseduti").Value = Dbl.ExecuteCmd("Select count(*) from ArchivioBasiFotoRaccoglitori where IdArchivioBasiFoto = " & Rec.IdArchivioBasiFoto.ToString & " and Posseduto = -1", True)
                    End If
                End If
            Next
        Next
        AggiornaTotali()
    End Sub

#End Region

#Region "Eventi"

#End Region

#Region "Ricerca"

    ''' <summary>
    ''' Runs the one-time setup: binder sort and list, a default page size of 100, pagination
    ''' binding, combo lists, and the binder-grid enable state.
    ''' </summary>
    Private Sub UcTrova_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A repeated Load (the filter is set at the end of the first) leaves the filters and grids
        ' as they are. The grid may already hold a known source's card from Me_Load.
        If ObjFiltro IsNot Nothing Then Exit Sub
        GrdRaccoglitori.SortObject.Add("Raccoglitore", iGSortOrder.Ascending)
        CaricaRaccoglitoriNomi()
        CmbPageSize.Text = "100"
        BsPaginazione.DataSource = Paginazione
        InitBs()
        AggiornaColoreGriglia()
        TxtCatalogoNumero.Enabled = False

        ' An empty ContextMenu replaces the default edit menu of the numeric boxes. This removes
        ' right-click paste, which would get past the KeyPress filter in
        ' ControlloCaratteriDigitati. One instance is shared by all five boxes.
        TxtValore.ContextMenu = New System.Windows.Forms.ContextMenu
        TxtAnnoDal.ContextMenu = TxtValore.ContextMenu
        TxtAnnoAl.ContextMenu = TxtValore.ContextMenu
        TxtBase.ContextMenu = TxtValore.ContextMenu
        TxtAltezza.ContextMenu = TxtValore.ContextMenu

        ' Same argument order as in Ricerca: fifteen empty texts (the binder id list included),
        ' NoFiltro True, no catalogue, binders unchecked, no tag or currency, sharing True, no
        ' user.
        ObjFiltro = New Filtro( _
         "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", True, "", False, "", "", True, "")
    End Sub
    ''' <summary>
    ''' Binds each lookup combo to a new DataView of Dbl.DtVoci filtered by Tipo and sorted by Voce.
    ''' Tag and user come from their own queries. The period combos are not rebound here; their
    ''' lists come from the nation and period LostFocus handlers.
    ''' </summary>
    Private Sub InitBs()
        CmbColore.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Colore'", "Voce", DataViewRowState.CurrentRows)
        CmbSerie.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Serie'", "Voce", DataViewRowState.CurrentRows)
        CmbNazione.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Nazione'", "Voce", DataViewRowState.CurrentRows)
        CmbDentellatura.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Dentellatura'", "Voce", DataViewRowState.CurrentRows)
        CmbFiligrana.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Filigrana'", "Voce", DataViewRowState.CurrentRows)
        CmbValuta.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Valuta'", "Voce", DataViewRowState.CurrentRows)
        CmbCatalogo.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'Catalogo'", "Voce", DataViewRowState.CurrentRows)
        CmbTag.DataSource = Dbl.ExecuteDa("Select distinct tag from ArchivioBasiFotoRaccoglitori where tag is not null and tag <> '' order by tag")
        CmbUtente.DataSource = Dbl.ExecuteDa("Select distinct Utente from Intestazioni where Cancellazione = 0 order by Utente")

        ' Setting DBNull clears the selection, so every combo starts empty instead of on its first
        ' item.
        CmbValuta.SelectedValue = DBNull.Value
        CmbTag.SelectedValue = DBNull.Value
        CmbCatalogo.SelectedValue = DBNull.Value
        CmbColore.SelectedValue = DBNull.Value
        CmbSerie.SelectedValue = DBNull.Value
        CmbNazione.SelectedValue = DBNull.Value
        CmbPeriodo.SelectedValue = DBNull.Value
        CmbPeriodoDettaglio.SelectedValue = DBNull.Value
        CmbDentellatura.SelectedValue = DBNull.Value
        CmbFiligrana.SelectedValue = DBNull.Value
        CmbUtente.SelectedValue = DBNull.Value
        ' Under Mono the two period combos, whose lists stay, go to their first item when cleared
        ' from a later one: their text is emptied too.
        CmbPeriodo.Text = ""
        CmbPeriodoDettaglio.Text = ""
    End Sub
    ''' <summary>
    ''' The filter panel is disabled while the search runs, so the filters can't be edited in the
    ''' middle of it. It is enabled again even when Ricerca stops early on a validation error.
    ''' </summary>
    Public Sub BtnCerca_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCerca.Click
        PnlFiltro.Enabled = False
        InitRicerca()
        Ricerca()
        PnlFiltro.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears the custom-sort flag. Resets GrdDati to ascending by title only when X-Ray is
    ''' disabled, or when it is off and the series panel is hidden. Otherwise the current sort is
    ''' kept.
    ''' </summary>
    Private Sub InitRicerca()
        _OrdinamentoCustom = False
        If DisattivaXRay OrElse (Not xRayON AndAlso Not PnlSerie.Visible) Then
            GrdDati.SortObject.Clear()
            GrdDati.SortObject.Add("Titolo", iGSortOrder.Ascending)
        End If
    End Sub
    Private Sub BtnFiltriReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFiltriReset.Click
        ResetFiltri(False)
    End Sub
    Private Sub Ricerca()
        ' Validation runs first so Validated handlers, such as copying the from-year into an empty
        ' to-year, finish before the controls are read.
        ValidateChildren()
        ' A catalogue name without a number is rejected: the box is marked orange and the search
        ' stops.
        If Not Trim(CmbCatalogo.Text) = "" AndAlso TxtCatalogoNumero.Text = "" Then
            TxtCatalogoNumero.BackColor = Color.Orange
            Err1.SetError(Me.TxtCatalogoNumero, "Occorre inserire un valore!")
            MessageBox.Show("Filtro di ricerca non valido, correggere gli errori evidenziati!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            TxtCatalogoNumero.BackColor = Color.White
            Err1.SetError(Me.TxtCatalogoNumero, "")
        End If

        ' A value is accepted empty or numeric; anything else marks the box and stops the search.
        If Not TxtValore.Text = "" AndAlso Not IsNumeric(TxtValore.Text) Then
            TxtValore.BackColor = Color.Orange
            Err1.SetError(Me.TxtValore, "Formato numerico non riconosciuto!")
            MessageBox.Show(" non valido, correggere gli errori evidenziati!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            TxtValore.BackColor = Color.White
            Err1.SetError(Me.TxtValore, "")
        End If

        ' Builds a comma list of the selected binder IDs and trims the last comma. For example,
        ' rows with IDs 3 and 7 give "3,7", and no selection gives "".
        IdRaccoglitori = ""
        For Each Riga As iGRow In GrdRaccoglitori.SelectedRows
            IdRaccoglitori &= Riga.Cells("ID").Value.ToString & ","
        Next
        If IdRaccoglitori <> "" Then IdRaccoglitori = Strings.Left(IdRaccoglitori, IdRaccoglitori.Length - 1)

        ' NoFiltro is True only when every text box is empty and no combo has a selected value.
        ' The binder selection and the checkboxes do not count.
        NoFiltro = Not ((TxtRicercaLibera.Text <> "" OrElse TxtValore.Text <> "" OrElse TxtAnnoDal.Text <> "" OrElse TxtAnnoAl.Text <> "") OrElse _
            Not (CmbColore.SelectedValue = "") OrElse _
            Not (TxtCatalogoNumero.Text = "") OrElse _
            Not (CmbSerie.SelectedValue = "") OrElse _
            Not (CmbNazione.SelectedValue = "") OrElse _
            Not (CmbPeriodo.SelectedValue = "") OrElse _
            Not (CmbPeriodoDettaglio.SelectedValue = "") OrElse _
            Not (CmbDentellatura.SelectedValue = "") OrElse _
            Not (CmbFiligrana.SelectedValue = "") OrElse _
            Not (TxtBase.Text = "") OrElse _
            Not (TxtAltezza.Text = "") OrElse _
            Not (CmbValuta.SelectedValue = "") OrElse _
            Not (CmbTag.SelectedValue = "") OrElse _
            Not (CmbCatalogo.SelectedValue = "") OrElse _
            Not (CmbUtente.SelectedValue = ""))

        ObjFiltro = New Filtro(
        TxtRicercaLibera.Text,
        TxtValore.Text,
        CmbColore.Text,
        CmbSerie.Text,
        CmbNazione.Text,
        CmbPeriodo.Text,
        CmbPeriodoDettaglio.Text,
        CmbDentellatura.Text,
        CmbFiligrana.Text,
        TxtAnnoDal.Text,
        TxtAnnoAl.Text,
        TxtCatalogoNumero.Text,
        TxtBase.Text,
        TxtAltezza.Text,
        IdRaccoglitori,
        NoFiltro,
        CmbCatalogo.Text,
        ChkRaccoglitori.Checked,
        CmbTag.Text,
        CmbValuta.Text,
        ChkCondivisione.Checked, CmbUtente.Text)
        ' The same filter is raised twice, True first. The paging handlers raise only the False
        ' form with the kept filter, so the False call is the one repeated for each page, while
        ' the True one runs once per new search.
        RaiseEvent Cerca(ObjFiltro, True)
        RaiseEvent Cerca(ObjFiltro, False)
    End Sub
    ''' <summary>
    ''' Lets through only digits, the comma used as decimal separator, and Backspace. For example,
    ''' "12,5" can be typed but "." and letters are dropped. Enter is marked handled here as well.
    ''' </summary>
    Private Sub ControlloCaratteriDigitati(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtAnnoDal.KeyPress, TxtAltezza.KeyPress, TxtBase.KeyPress, TxtValore.KeyPress, TxtAnnoAl.KeyPress
        If Strings.InStr("1234567890," & Chr(Keys.Back) & Chr(Keys.Back), e.KeyChar) <= 0 AndAlso Asc(e.KeyChar) <> Keys.Back Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A single year typed into the from-box becomes a one-year range. For example, 1950 gives
    ''' 1950–1950.
    ''' </summary>
    Private Sub TxtAnnoDal_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAnnoDal.Validated
        If TxtAnnoAl.Text = "" Then TxtAnnoAl.Text = TxtAnnoDal.Text
    End Sub

    ''' <summary>
    ''' Clears the text filters and the binder checkbox. With NoLoad False it also rebinds the
    ''' combos and reloads the binder list. ObjFiltro is left as it is, so paging still uses the
    ''' last search.
    ''' </summary>
    Private Sub ResetFiltri(ByVal NoLoad As Boolean)
        If Not NoLoad Then InitBs()

        TxtRicercaLibera.Text = ""
        TxtValore.Text = ""
        TxtAnnoDal.Text = ""
        TxtAnnoAl.Text = ""
        TxtCatalogoNumero.Text = ""
        TxtBase.Text = ""
        TxtAltezza.Text = ""
        ' When this changes the value, CheckedChanged runs AggiornaColoreGriglia, which disables
        ' the binder grid and tag combo and clears the selection.
        ChkRaccoglitori.Checked = False
        TxtCatalogoNumero.Enabled = False
        If Not NoLoad Then CaricaRaccoglitoriNomi()

        TxtValore.Select()
    End Sub
    Private Sub CaricaRaccoglitoriNomi()
        ' Refills the binder grid from the database, then sorts it with the name sort added in
        ' UcTrova_Load.
        GrdRaccoglitori.FillWithData(Dbl.GetRaccoglitoriNomiFiltro, True)
        GrdRaccoglitori.Sort()


    End Sub
#End Region

#Region "Paginazione"

    ''' <summary>
    ''' The combo text is converted to a number for the page size, and the page list is rebuilt.
    ''' ObjFiltro is Nothing until UcTrova_Load finishes, so if this fires while Load sets "100", no
    ''' search is raised.
    ''' </summary>
    Private Sub CmbPageSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbPageSize.SelectedIndexChanged
        _PageSize = CmbPageSize.Text
        AggiornaPaginazione()
        If ObjFiltro IsNot Nothing Then
            RaiseEvent Cerca(ObjFiltro, False)
        End If
    End Sub

    ''' <summary>
    ''' Current is Nothing when the page list is empty, for example with zero results. Position is
    ''' zero-based and becomes the page index.
    ''' </summary>
    Private Sub BsPaginazione_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BsPaginazione.CurrentChanged
        If BsPaginazione.Current Is Nothing Then Exit Sub
        _PageIndex = CType(BsPaginazione.Position, Int16)

        ' The filter of the last search is kept, so every page uses the same filter as the
        ' totals and page list. It is built from the controls only when no filter exists yet.
        If ObjFiltro Is Nothing Then
            ObjFiltro = New Filtro(
       TxtRicercaLibera.Text,
       TxtValore.Text,
       CmbColore.Text,
       CmbSerie.Text,
       CmbNazione.Text,
       CmbPeriodo.Text,
       CmbPeriodoDettaglio.Text,
       CmbDentellatura.Text,
       CmbFiligrana.Text,
       TxtAnnoDal.Text,
       TxtAnnoAl.Text,
       TxtCatalogoNumero.Text,
       TxtBase.Text,
       TxtAltezza.Text,
       IdRaccoglitori,
       NoFiltro,
       CmbCatalogo.Text,
       ChkRaccoglitori.Checked,
       CmbTag.Text,
       CmbValuta.Text,
       ChkCondivisione.Checked, CmbUtente.Text)
        End If

        ' _noLoad is True while AggiornaPaginazione rebinds, so binding events raised by the
        ' rebuild don't start a query.
        If Not _noLoad Then
            RaiseEvent Cerca(ObjFiltro, False)
        End If

    End Sub
    ''' <summary>
    ''' Adds one entry per page by stepping through the record count. For example, 250 records with
    ''' size 100 step 1, 101, 201, giving 3 pages; 200 records give 2; 0 records give none.
    ''' </summary>
    Private Sub AggiornaPaginazione()
        Paginazione.Clear()
        For Pagina As Integer = 1 To RecordTotali Step _PageSize
            Paginazione.Add(0)
        Next
        Me._noLoad = True
        BsPaginazione.DataSource = Paginazione
        BsPaginazione.ResetBindings(True)
        _noLoad = False

    End Sub
    Public ReadOnly Property PaginaIndex() As Int16
        Get
            Return _PageIndex
        End Get
    End Property
    ''' <summary>
    ''' The setter writes the count with group separators into the results label, joined to a
    ''' singular or plural ending, and always rebuilds the page list.
    ''' </summary>
    Public Property RecordTotali() As Int32
        Get
            Return _recordTotali
        End Get
        Set(ByVal value As Int32)
            _recordTotali = value
            LblRisultati.Text = Format(_recordTotali, "n0") & " Sched" & PluraleSingolare(_recordTotali, "a", "e")

            AggiornaPaginazione()
        End Set
    End Property
    ''' <summary>
    ''' Compact mode hides the binder group and moves the advanced group and the navigator Bn to
    ''' where that group was. Normal mode shows it again and puts both back at x = 582.
    ''' </summary>
    Public Property VisualizzazioneCompatta() As Boolean
        Get
            Return _visualizzazioneCompatta
        End Get
        Set(ByVal value As Boolean)
            _visualizzazioneCompatta = value
            If _visualizzazioneCompatta Then
                GrbRaccoglitori.Visible = False
                GrbAvanzate.Left = GrbRaccoglitori.Left
                Bn.Left = GrbAvanzate.Left
            Else
                GrbRaccoglitori.Visible = True
                GrbAvanzate.Left = 582
                Bn.Left = 582
            End If
        End Set
    End Property
    ''' <summary>
    ''' Counts the entries in Paginazione through the binding source, which gives one per page.
    ''' </summary>
    Public ReadOnly Property PagineTotali() As Int16
        Get
            Return BsPaginazione.DataSource.count
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Enter in any listed filter field runs a search, like the button but without disabling the
    ''' panel. Handled is set so the key isn't processed further. This handler doesn't check
    ''' Handled, so Enter still searches in the numeric boxes, where ControlloCaratteriDigitati also
    ''' marks it handled.
    ''' </summary>
    Private Sub Ricerca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles TxtRicercaLibera.KeyPress, TxtValore.KeyPress, CmbColore.KeyPress, CmbSerie.KeyPress, CmbNazione.KeyPress, CmbPeriodo.KeyPress, CmbPeriodoDettaglio.KeyPress, CmbDentellatura.KeyPress, CmbFiligrana.KeyPress, TxtAnnoDal.KeyPress, TxtAnnoAl.KeyPress, _
          CmbCatalogo.KeyPress, TxtCatalogoNumero.KeyPress, TxtAltezza.KeyPress, TxtBase.KeyPress, CmbValuta.KeyPress, CmbTag.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then e.Handled = True : InitRicerca() : Ricerca()
    End Sub
    ''' <summary>
    ''' Both context menus share this handler, so all four items are updated whenever either menu
    ''' opens.
    ''' </summary>
    Private Sub Cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CmsGriglia.Opening, CmsRaccoglitori.Opening
        MnuGrigliaSelezionaTutto.Enabled = GrdDati.Rows.Count > 0
        MnuRaccoglitoriSelezionaTutto.Enabled = GrdRaccoglitori.Rows.Count > 0
        MnuGrigliaDeselezionaTutto.Enabled = GrdDati.SelectedRows.Count > 0
        MnuRaccoglitoriDeselezionaTutto.Enabled = GrdRaccoglitori.SelectedRows.Count > 0
    End Sub
    Private Sub MnuRaccoglitoriSelezionaTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRaccoglitoriSelezionaTutto.Click
        GrdRaccoglitori.PerformAction(iGActions.SelectAll)
    End Sub

    Private Sub MnuRaccoglitoriDeselezionaTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRaccoglitoriDeselezionaTutto.Click
        GrdRaccoglitori.PerformAction(iGActions.DeselectAll)
    End Sub
    Private Sub ChkRaccoglitori_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkRaccoglitori.CheckedChanged
        AggiornaColoreGriglia()
    End Sub
    ''' <summary>
    ''' The binder grid and the tag combo are usable only while ChkRaccoglitori is checked.
    ''' Disabling them blanks the tag and clears the selection, because Ricerca reads the selected
    ''' rows even when the grid is disabled.
    ''' </summary>
    Private Sub AggiornaColoreGriglia()
        GrdRaccoglitori.Enabled = ChkRaccoglitori.Checked
        CmbTag.Enabled = GrdRaccoglitori.Enabled
        CmbTag.Text = IIf(CmbTag.Enabled, CmbTag.Text, "")
        If Not GrdRaccoglitori.Enabled Then GrdRaccoglitori.PerformAction(iGActions.DeselectAll)
    End Sub
    ''' <summary>
    ''' Runs on both selection and typing. A catalogue number is only allowed with a catalogue name,
    ''' and removing the name clears the number and its error mark.
    ''' </summary>
    Private Sub CmbCatalogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCatalogo.SelectedIndexChanged, CmbCatalogo.TextChanged
        TxtCatalogoNumero.Enabled = Not Trim(CmbCatalogo.Text) = ""
        TxtCatalogoNumero.Text = IIf(TxtCatalogoNumero.Enabled, TxtCatalogoNumero.Text, "")
        TxtCatalogoNumero.BackColor = Color.White
        Err1.SetError(Me.TxtCatalogoNumero, "")
    End Sub
    ''' <summary>
    ''' Runs on every focus loss, not only on a change. It rebinds the period list to the
    ''' NazionePeriodo rows for the nation typed, then clears both period combos, even when the
    ''' nation is the same as before.
    ''' </summary>
    Private Sub CmbNazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNazione.LostFocus
        CmbPeriodo.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'NazionePeriodo' and Voce = " & Dbl.FixSql(CmbNazione.Text, False, False), "Voce", DataViewRowState.CurrentRows)
        CmbPeriodo.SelectedValue = DBNull.Value
        CmbPeriodoDettaglio.SelectedValue = DBNull.Value
        CmbPeriodo.Text = ""
        CmbPeriodoDettaglio.Text = ""
    End Sub
    ''' <summary>
    ''' Rebinds the detail list to the PeriodoPeriodoDettaglio rows for the current period text,
    ''' then clears the detail combo each time the period combo loses focus.
    ''' </summary>
    Private Sub CmbPeriodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbPeriodo.LostFocus
        CmbPeriodoDettaglio.DataSource = New DataView(Dbl.DtVoci, "Tipo = 'PeriodoPeriodoDettaglio' and Voce = " & Dbl.FixSql(CmbPeriodo.Text, False, False), "Voce", DataViewRowState.CurrentRows)
        CmbPeriodoDettaglio.SelectedValue = DBNull.Value
        CmbPeriodoDettaglio.Text = ""
    End Sub

End Class
