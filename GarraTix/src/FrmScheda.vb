' Edits one stamp card, a row of the Intestazioni table, and writes it back on save. Each combo's
' Tag holds '#'-separated parts: the first part is both the Tipo used to filter Dbl.DtVoci for its
' list and the column of _rowScheda it binds to. Saving runs BtnSave_Click, then SalvaScheda, then
' BindingDatiVerificaTabelleEsterne, which copies control values into _rowScheda and adds unknown
' values to Voci; Dbl.RowInsUpd then stores the row. _statoCampi is a text snapshot of the fields,
' taken at Load and after each save, delete or restore. FormClosing compares it, along with
' _dtScheda's pending changes, to decide whether to ask about saving.
Imports System.Windows.Forms
Imports System.Drawing.Font
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' The Visualizzatore passed to the constructor is docked in PnlFoto and disposed by this form when
''' it closes.
''' </summary>
Public Class FrmScheda

    '*** Vsualizzatore della foto
    Dim Vis As Visualizzatore

    ''' <summary>
    ''' Used by ComboBox_DrawItem: black normal text for items with no matching child entry in
    ''' DtVoci, bold blue for items that have one.
    ''' </summary>
    Dim BNormal As New SolidBrush(Color.Black)
    Dim BBlue As New SolidBrush(Color.Blue)
    Dim FontBold As New Font("Verdana", 8, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 8)

    ''' <summary>
    ''' Set for the whole of SalvaScheda so the combo handlers return at once. Otherwise rewriting
    ''' combo text during binding would clear the dependent combos and the series description.
    ''' </summary>
    Dim _salvataggioInCorso As Boolean

    ' Field values as they were after load or after the last save.
    Dim _statoCampi As String

    ''' <summary>
    ''' _dtScheda holds the single card being edited and _rowScheda is its row. SalvaScheda treats a
    ''' DBNull ID as a first insert.
    ''' </summary>
    Dim _dtScheda As DataTable
    Dim _rowScheda As DataRow

    ''' <summary>
    ''' Shown by ControlloCampiObbligatoriCondivisione next to each field that sharing requires but
    ''' is empty.
    ''' </summary>
    Dim _msgShare As String = "Per condividere la scheda è necessario specificare un valore per questo campo"

    ''' <summary>
    ''' IsNew chooses between a blank row owned by the current user and loading row IdIntestazione
    ''' into the controls. The change handlers are attached only at the end, so the values written
    ''' here do not trigger them and do not reset dependent combos.
    ''' </summary>
    Public Sub New(ByVal IsNew As Boolean, ByVal obj As Visualizzatore, ByVal IdIntestazione As Integer)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        '*** fare qualcosa dopo l'istanziazione 
        Vis = obj
        ' Fills the photo panel with the viewer and enables its photo menu.
        Vis.Dock = DockStyle.Fill
        Vis.TlsMenùFoto.Enabled = True
        PnlFoto.Controls.Add(Vis)

        ' Must run before values are loaded, because it sets every combo's SelectedValue to empty
        ' and would otherwise wipe the loaded text.
        SetDataSourceComboBox(Me)

        If IsNew Then

            ' GetSchedaByID(0) supplies the table shape. The blank row added to it is the one
            ' later saved, with Utente preset to the current user.
            _dtScheda = Dbl.GetSchedaByID(0)
            _rowScheda = _dtScheda.Rows.Add()
            _rowScheda("Utente") = Dbl.CondivisioneUtente

            LblSchedaCurataDa.Text &= Dbl.CondivisioneUtente

        Else

            _dtScheda = Dbl.GetSchedaByID(IdIntestazione)
            _rowScheda = _dtScheda.Rows(0)

            TxtTitolo.Text = Dbl.GetDato(_rowScheda, "Titolo")
            TxtDescrizione.Text = Dbl.GetDato(_rowScheda, "Descrizione")
            CmbSerie.Text = Dbl.GetDato(_rowScheda, "Serie")

            ' The description is filled only when exactly one Serie entry matches. Column 2 of
            ' DtVoci is SottoVoce, as the three-value Rows.Add calls in SalvaScheda show. The box
            ' becomes editable because a series is now set.
            If CmbSerie.Text <> "" AndAlso Dbl.DtVoci.Select("Tipo = 'Serie' and Voce = " & Dbl.FixSql(CmbSerie.Text, False, False)).Length = 1 Then
                TxtSerieDescrizione.Text = Dbl.DtVoci.Select("Tipo = 'Serie' and Voce = " & Dbl.FixSql(CmbSerie.Text, False, False))(0)(2)
                TxtSerieDescrizione.ReadOnly = False
            End If

            ' Repeats what ChkEmissione_CheckedChanged would do, since that handler is not
            ' attached yet: an exact date enables the picker and locks the year box. The year is
            ' still loaded from EmissioneAnno.
            If Not _rowScheda.IsNull("Emissione") Then
                ChkEmissione.Checked = True
                DtpEmissione.Value = Dbl.GetDato(_rowScheda, "Emissione")
                DtpEmissione.Enabled = True
                TxtAnnoEmissione.Enabled = False
            End If
            TxtAnnoEmissione.Text = Dbl.GetDato(_rowScheda, "EmissioneAnno")

            If Not _rowScheda.IsNull("Scadenza") Then
                ChkScadenza.Checked = True
                DtpScadenza.Value = Dbl.GetDato(_rowScheda, "Scadenza")
                DtpScadenza.Enabled = True
            End If
            TxtValore.Text = Dbl.GetDato(_rowScheda, "Valore")
            CmbValuta.Text = Dbl.GetDato(_rowScheda, "Valuta")
            CmbColore.Text = Dbl.GetDato(_rowScheda, "Colore")
            CmbNazione.Text = Dbl.GetDato(_rowScheda, "Nazione")
            CmbPeriodi.Text = Dbl.GetDato(_rowScheda, "Periodo")
            CmbPeriodiDettagli.Text = Dbl.GetDato(_rowScheda, "PeriodoDettaglio")
            TxtNote.Text = Dbl.GetDato(_rowScheda, "Annotazioni")

            CmbStampatoDa.Text = Dbl.GetDato(_rowScheda, "StampatoDa")
            CmbTipoStampa.Text = Dbl.GetDato(_rowScheda, "TipoStampa")
            CmbDisegnatore.Text = Dbl.GetDato(_rowScheda, "Disegnatore")
            CmbDentellatura.Text = Dbl.GetDato(_rowScheda, "Dentellatura")
            CmbDentellaturaTipo.Text = Dbl.GetDato(_rowScheda, "DentellaturaTipo")
            TxtMisuraBase.Text = Dbl.GetDato(_rowScheda, "Base")
            TxtMisuraAltezza.Text = Dbl.GetDato(_rowScheda, "Altezza")
            CmbFiligrana.Text = Dbl.GetDato(_rowScheda, "Filigrana")
            TxtTiratura.Text = Dbl.GetDato(_rowScheda, "Tiratura")
            ' Shown with group separators through "n0". BindingDatiVerificaTabelleEsterne removes
            ' "." before storing, so 12000 displays as "12.000" under a culture whose group
            ' separator is ".".
            If TxtTiratura.Text <> "" Then TxtTiratura.Text = Format(CDbl(TxtTiratura.Text), "n0")
            TxtFogliDa.Text = Dbl.GetDato(_rowScheda, "FogliDa")

            CmbCategoria.Text = Dbl.GetDato(_rowScheda, "Categoria")
            CmbSottocategoria.Text = Dbl.GetDato(_rowScheda, "SottoCategoria")
            CmbTipologie.Text = Dbl.GetDato(_rowScheda, "Tipologia")

            ChkCondividi.Checked = _rowScheda("Condividi")

            ' A stored Utente of "Unificato" is displayed under a fixed name instead.
            LblSchedaCurataDa.Text += IIf(_rowScheda("Utente") = "Unificato", "Francobollino", _rowScheda("Utente"))

            ' Needs _rowScheda("ID"), so it is called only for an existing card. New cards get it
            ' only through the catalog dialog after their first save.
            CaricaCataloghiInfo()

            BtnCataloghi.Enabled = True
            BtnQuotazioni.Enabled = True
            BtnDelete.Enabled = True
            ' The restore button is active only when UltimaModifica holds the fixed marker value.
            ' SalvaScheda writes that marker when the editor is not the card's owner.
            BtnRipristinaVersioneOriginale.Enabled = (_rowScheda("UltimaModifica") = "01/01/2099")

            'Abilito la combo periodo e la combo periododettaglio se in intestazione è presente la nazione
            CmbPeriodi.Enabled = If(Not _rowScheda.IsNull("Nazione") AndAlso _rowScheda("Nazione") <> "", True, False)
            ' Dependency chain Nazione → Periodo → PeriodoDettaglio and Categoria →
            ' Sottocategoria: a child combo is enabled only when its parent has a stored value.
            ' ComboValoreCambiato keeps the same rule when the user edits.
            CmbPeriodiDettagli.Enabled = If(Not _rowScheda.IsNull("Periodo") AndAlso _rowScheda("Periodo") <> "", True, False)

            'abilito la combo sottocategoria se in intestazione è presente la categoria
            CmbSottocategoria.Enabled = If(Not _rowScheda.IsNull("Categoria") AndAlso _rowScheda("Categoria") <> "", True, False)

        End If

        ' Run after loading. It takes the link labels out of the tab order.
        NoTabStop(Me)

        '** evento che si aziona quando l'utente seleziona una voce dalla cmbserie
        AddHandler CmbSerie.TextChanged, AddressOf CmbSerieValoreCambiato
        ' Both events are wired, so typing a series name and picking one from the list both
        ' refresh the description.
        AddHandler CmbSerie.SelectedIndexChanged, AddressOf CmbSerieValoreCambiato

        '** evento per abilitare e disabilitare la data di emsissione
        AddHandler ChkEmissione.CheckedChanged, AddressOf ChkEmissione_CheckedChanged

        '** evento per abilitare e disabilitare la data di scadenza
        AddHandler ChkScadenza.CheckedChanged, AddressOf ChkScadenza_CheckedChanged

        ' One shared handler for both events of three combos; ComboValoreCambiato tells them apart
        ' by control name.
        AddHandler CmbNazione.TextChanged, AddressOf ComboValoreCambiato
        AddHandler CmbPeriodi.TextChanged, AddressOf ComboValoreCambiato
        AddHandler CmbCategoria.TextChanged, AddressOf ComboValoreCambiato

        AddHandler CmbNazione.SelectedValueChanged, AddressOf ComboValoreCambiato
        AddHandler CmbPeriodi.SelectedValueChanged, AddressOf ComboValoreCambiato
        AddHandler CmbCategoria.SelectedValueChanged, AddressOf ComboValoreCambiato

    End Sub

    ''' <summary>
    ''' Recurses into any control that has children without testing the container itself. Only leaf
    ''' LinkLabels are changed.
    ''' </summary>
    Private Sub NoTabStop(ByVal controllo As Control)

        Dim ctrl

        For Each ctrl In controllo.Controls
            If ctrl.controls.count > 0 Then
                NoTabStop(ctrl)

            ElseIf TypeOf (ctrl) Is LinkLabel Then
                ' The cast to Label is valid because LinkLabel derives from Label.
                CType(ctrl, Label).TabStop = False
                ' Mono draws a right-aligned LinkLabel's text past its right edge, unseen and unclickable.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then CType(ctrl, Label).TextAlign = ContentAlignment.MiddleLeft

            End If
        Next

    End Sub

    ''' <summary>
    ''' Binds every leaf ComboBox to a DataView of DtVoci filtered on Tipo = first Tag part and
    ''' sorted by ValueMember. Every ComboBox in the form therefore needs a Tag.
    ''' </summary>
    Private Sub SetDataSourceComboBox(ByVal Controllo As Control)

        Dim ctrl
        Dim cmb As ComboBox
        For Each ctrl In Controllo.Controls
            If ctrl.Controls.Count > 0 Then
                SetDataSourceComboBox(ctrl)

            ElseIf TypeOf (ctrl) Is ComboBox Then
                cmb = ctrl
                With cmb
                    .DataSource = New DataView(Dbl.DtVoci, "Tipo = '" + cmb.Tag.split("#")(0) + "'", cmb.ValueMember, DataViewRowState.CurrentRows)
                    ' Leaves no item preselected after binding.
                    .SelectedValue = ""
                End With
                cmb = Nothing
            End If
        Next ctrl
    End Sub

    ''' <summary>
    ''' Concatenates CheckBox state, DateTimePicker value and TextBox/ComboBox text in control-tree
    ''' order, each followed by a null character. The separator keeps "ab"+"c" and "a"+"bc"
    ''' distinct. Vis is skipped, so photo-viewer controls never count as card edits.
    ''' </summary>
    Private Function StatoCampi(ByVal Controllo As Control) As String
        Dim stato As String = ""
        For Each ctrl As Control In Controllo.Controls
            If ctrl Is Vis Then Continue For
            If ctrl.Controls.Count > 0 Then
                stato &= StatoCampi(ctrl)
            ElseIf TypeOf ctrl Is CheckBox Then
                stato &= CType(ctrl, CheckBox).Checked.ToString & vbNullChar
            ElseIf TypeOf ctrl Is DateTimePicker Then
                stato &= CType(ctrl, DateTimePicker).Value.ToString & vbNullChar
            ElseIf TypeOf ctrl Is TextBox OrElse TypeOf ctrl Is ComboBox Then
                stato &= ctrl.Text & vbNullChar
            End If
        Next
        Return stato
    End Function

    ''' <summary>
    ''' True if the row has uncommitted changes or any field differs from the snapshot. A new card
    ''' counts as changed, because its added row stays pending until the first save calls
    ''' AcceptChanges.
    ''' </summary>
    Private Function SchedaModificata() As Boolean
        Return _dtScheda.GetChanges IsNot Nothing OrElse StatoCampi(Me) <> _statoCampi
    End Function

    Private Sub FrmScheda_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


        '*** Eventi disponibili sulllo statico
        AddHandler EventiGestione.DtVociBeforeChange, AddressOf DtVociBeforeChange
        ' Paired with the RemoveHandler calls in FormClosing, so the shared event source stops
        ' calling this form once it has closed.
        AddHandler EventiGestione.DtVociAfterChange, AddressOf DtVociAfterChange


        '*** contexMenu per le casella TXT numeriche
        TxtValore.ContextMenu = Cm
        TxtAnnoEmissione.ContextMenu = Cm
        TxtMisuraAltezza.ContextMenu = Cm
        TxtMisuraBase.ContextMenu = Cm
        TxtTiratura.ContextMenu = Cm

        ' Taken after the constructor filled the fields, so loaded values count as unmodified.
        _statoCampi = StatoCampi(Me)

    End Sub

    Private Sub FrmScheda_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Changes to _dtScheda and to the field values are checked. Answering Cancel, or a save
        ' stopped by a missing mandatory field, keeps the form open and skips the cleanup below.
        If SchedaModificata() Then
            ' Yes runs the same path as the Save button. Success is checked afterwards through
            ' SchedaModificata, because BtnSave_Click returns nothing.
            Select Case MessageBox.Show("Si desidera salvare la scheda ?", "Richiesta salvataggio scheda", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    BtnSave_Click(BtnSave, EventArgs.Empty)
                    ' When only the sharing fields are missing, the card is still saved with
                    ' sharing turned off, a warning is shown, and the close goes ahead.
                    If SchedaModificata() Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
            End Select
        End If

        ' Reached only when the close is not cancelled.
        RemoveHandler EventiGestione.DtVociBeforeChange, AddressOf DtVociBeforeChange
        RemoveHandler EventiGestione.DtVociAfterChange, AddressOf DtVociAfterChange

        'libero le erisorse occupate da visualizzatore in memoria
        Vis.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up the typed or selected series. An unknown or empty series blanks the description,
    ''' and an empty series also makes the description read-only.
    ''' </summary>
    Private Sub CmbSerieValoreCambiato(ByVal sender As Object, ByVal e As System.EventArgs)

        If _salvataggioInCorso Then Exit Sub

        If CmbSerie.Text <> "" AndAlso Dbl.DtVoci.Select("Tipo = 'Serie' and Voce = " & Dbl.FixSql(CmbSerie.Text, False, False)).Length = 1 Then
            TxtSerieDescrizione.Text = Dbl.DtVoci.Select("Tipo = 'Serie' and Voce = " & Dbl.FixSql(CmbSerie.Text, False, False))(0)(2)
        Else
            TxtSerieDescrizione.Text = ""
        End If

        TxtSerieDescrizione.ReadOnly = (CmbSerie.Text = "")

    End Sub

    ''' <summary>
    ''' The two are mutually exclusive: either an exact date or a bare year. On save, a checked date
    ''' overwrites the year box with that date's year.
    ''' </summary>
    Private Sub ChkEmissione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DtpEmissione.Enabled = ChkEmissione.Checked
        TxtAnnoEmissione.Enabled = Not ChkEmissione.Checked
    End Sub

    Private Sub ChkScadenza_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        DtpScadenza.Enabled = ChkScadenza.Checked

    End Sub
    ''' <summary>
    ''' A new nation resets the period and the period detail, and a new category resets the
    ''' subcategory. Each child is enabled only when its parent has text.
    ''' </summary>
    Private Sub ComboValoreCambiato(ByVal sender As Object, ByVal e As System.EventArgs)

        If _salvataggioInCorso Then Exit Sub

        Select Case sender.name
            Case "CmbNazione"

                CmbPeriodi.Enabled = (sender.text <> "")
                CmbPeriodi.SelectedValue = ""

                ' The period was cleared just above, so this enabling follows that reset value and
                ' the detail waits for a new period.
                CmbPeriodiDettagli.Enabled = (CmbPeriodi.SelectedValue <> "")
                CmbPeriodiDettagli.Text = ""

            Case "CmbPeriodi", "CmbNazione"

                CmbPeriodiDettagli.Enabled = (sender.text <> "")
                CmbPeriodiDettagli.SelectedValue = ""

            Case "CmbCategoria"
                'abilito la combo della sottocategoria
                CmbSottocategoria.Enabled = (CmbCategoria.Text <> "")
                CmbSottocategoria.SelectedValue = ""

        End Select

    End Sub

    ''' <summary>
    ''' Owner draw. e.Index is negative when there is no item to draw, so only the background is
    ''' painted. An item is bold blue when DtVoci has a row whose Tipo is the second Tag part, whose
    ''' Voce is the text of the control named by the third Tag part, and whose SottoVoce is the
    ''' item. Items already paired with the parent's current value stand out.
    ''' </summary>
    Private Sub ComboBox_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles CmbPeriodi.DrawItem, CmbSottocategoria.DrawItem, CmbPeriodiDettagli.DrawItem

        e.DrawBackground()

        If e.Index < 0 Then Exit Sub

        If Dbl.DtVoci.Select("Tipo = " & Dbl.FixSql(sender.tag.split("#")(1), False, False) & " and Voce = " & Dbl.FixSql(Controls.Find(sender.tag.split("#")(2), True)(0).Text, False, False) & " and SottoVoce = " & Dbl.FixSql(sender.Items(e.Index).item("Voce"), False, False)).Length = 0 Then
            e.Graphics.DrawString(sender.Items(e.Index).item("Voce"), FontNormal, BNormal, e.Bounds)
        Else
            e.Graphics.DrawString(sender.Items(e.Index).item("Voce"), FontBold, BBlue, e.Bounds)
        End If

    End Sub

    ''' <summary>
    ''' Setting Handled drops the key. Only digits and backspace (Chr(8)) get through, so typing "a"
    ''' gives InStr 0 and is discarded.
    ''' </summary>
    Private Sub ControlloCaratteriDigitati(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtMisuraAltezza.KeyPress, TxtMisuraBase.KeyPress, TxtTiratura.KeyPress, TxtAnnoEmissione.KeyPress

        'INSERISCO SOLO NUMERI
        e.Handled = InStr("1234567890" & Chr(8) & Chr(8), e.KeyChar) <= 0 AndAlso Asc(e.KeyChar) <> 8

    End Sub

    ''' <summary>
    ''' Like ControlloCattereDigitati but also accepts "," and "." for decimal amounts.
    ''' </summary>
    Private Sub TxtValore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValore.KeyPress

        e.Handled = InStr("1234567890,." & Chr(8) & Chr(8), e.KeyChar) <= 0 AndAlso Asc(e.KeyChar) <> 8

    End Sub

    ''' <summary>
    ''' Reformats on leaving the box, so a typed 12000 becomes "12.000" under a culture whose group
    ''' separator is ".".
    ''' </summary>
    Private Sub TxtTiratura_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TxtTiratura.Validating
        If TxtTiratura.Text <> "" Then TxtTiratura.Text = Format(CDbl(TxtTiratura.Text), "n0")
    End Sub

    ''' <summary>
    ''' The dropdown is rebuilt when the catalog dialog closes, so edits made there show without
    ''' reopening the card.
    ''' </summary>
    Private Sub MnuCataloghiGestione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCataloghiGestione.Click
        Dim f As New FrmFrancobolliCataloghi(_rowScheda("ID"))

        AddHandler f.FormClosed, AddressOf CaricaCataloghiInfo

        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Removes items from the top until only the last two remain. Of those, only the ones with a
    ''' Tag stay visible, and then one item is inserted per catalog row that has a number. Rows come
    ''' sorted by Catalogo descending and each goes to index 0, so catalogs B then A end up listed
    ''' A, B.
    ''' </summary>
    Private Sub CaricaCataloghiInfo()

        Dim Dt As DataTable
        Dim DropDownItem As ToolStripMenuItem
        Dim item
        Dim Riga As DataRow


        Dt = Dbl.GetCataloghiByIdIntestazione(_rowScheda("ID"))

        'Cancello tutti gli elementi del Dropdown esistenti
        While BtnCataloghi.DropDownItems.Count > 2
            BtnCataloghi.DropDownItems.RemoveAt(0)
        End While

        For Each item In BtnCataloghi.DropDownItems
            item.visible = item.tag IsNot Nothing
        Next

        For Each Riga In Dt.Select("ID is not null and Numero <>''", "Catalogo desc")
            ' An item is matched by Name, which holds the catalog row ID. After the removal above,
            ' a match can only be one of the two kept items or an ID already inserted in this
            ' loop.
            If BtnCataloghi.DropDownItems.Find(Riga("ID").ToString, False).Length = 1 Then
                '*** Se esiste viene aggiornato
                DropDownItem = BtnCataloghi.DropDownItems.Find(Riga("ID").ToString, False)(0)
                DropDownItem.Text = Replace(Riga("Catalogo"), "&", "&&") & ": " & Riga("Numero").ToString
            Else
                DropDownItem = New ToolStripMenuItem(Riga("ID").ToString & ": " & Riga("Numero").ToString)

                '*** Replace aggiunto in quanto per lo standard, per aggiungere un & alla stringa dobbiamo inserirne 2
                DropDownItem.Text = Replace(Riga("Catalogo").ToString, "&", "&&") & ": " & Riga("Numero").ToString
                DropDownItem.Name = Riga("ID")
                BtnCataloghi.DropDownItems.Insert(0, DropDownItem)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Enabled only once the card has an ID: at load for existing cards, or after the first save.
    ''' </summary>
    Private Sub BtnQuotazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuotazioni.Click

        Dim frm As New FrmFrancobolloQuotazioni(_rowScheda("ID"))
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Title and nation are both checked before returning, so both errors show together. Sharing
    ''' problems do not block saving; they only turn sharing off.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        PulisciErrori()

        '** fase di controllo campi obbligatori
        Dim MancaCampoObbligatorio As Boolean

        'Comuni
        If TxtTitolo.Text = "" Then
            Err1.SetError(TxtTitolo, "E' necessario indicare il titolo del francobollo, il campo è obbligatorio!")
            MancaCampoObbligatorio = True
        End If

        If CmbNazione.Text = "" Then
            Err1.SetError(CmbNazione, "E' necessario indicare la nazione del francobollo, il campo è obbligatorio!")
            MancaCampoObbligatorio = True
        End If

        If MancaCampoObbligatorio Then Exit Sub

        'Condivisione
        If ChkCondividi.Checked AndAlso ControlloCampiObbligatoriCondivisione() Then
            ChkCondividi.Checked = False
            SalvaScheda()
            MessageBox.Show("La scheda è stata salvata ma non è possibile condividerla" & vbNewLine & vbNewLine & "Per attivare la condivisione completa i campi mancanti e salva nuovamente.", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            SalvaScheda()
        End If

    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: bind the fields, maintain the lookup values, clear unchecked
    ''' dates, persist the row, accept changes, link photos to the now-known ID, then refresh the
    ''' combos and the snapshot. The form is disabled meanwhile so no input interleaves.
    ''' </summary>
    Private Sub SalvaScheda()

        Dim rowFotoInt As DataRow

        Me.Enabled = False
        _salvataggioInCorso = True

        ' The year is always stored, even with an exact date; a picker value in 1990 writes
        ' "1990".
        If ChkEmissione.Checked Then TxtAnnoEmissione.Text = Year(DtpEmissione.Value)

        'eseguo una validazione manuale per assegnare i valori alla riga
        Me.ValidateChildren()

        BindingDatiVerificaTabelleEsterne(Me)

        'gestione tabella esterna per serie
        If CmbSerie.Text <> "" Then

            ' The in-memory entry gets "-" when the description is empty.
            Dbl.DtVoci.Select("Tipo ='Serie' and Voce=" & Dbl.FixSql(CmbSerie.Text, False, False))(0)("SottoVoce") = IIf(TxtSerieDescrizione.Text = "", "-", TxtSerieDescrizione.Text)

            If Dbl.DtVoci.Select("Tipo = 'Serie' and  Voce = " & Dbl.FixSql(CmbSerie.Text, False, False)) Is Nothing Then
                'aggiungo il valore anche nella tabella voci

                Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('Serie'," & Dbl.FixSql(CmbSerie.Text, False, False) & "," & Dbl.FixSql(TxtSerieDescrizione.Text, False, False) & ")", False)
            Else
                Dbl.ExecuteCmd("Update Voci set SottoVoce = " & Dbl.FixSql(TxtSerieDescrizione.Text, False, False) & " where Tipo = 'Serie' and Voce = " & Dbl.FixSql(CmbSerie.Text, False, False), False)
            End If

        End If

        'controllo valori per nazione
        If CmbNazione.Text <> "" AndAlso CmbPeriodi.Text <> "" AndAlso Dbl.DtVoci.Select("Tipo = 'NazionePeriodo' and  Voce = " & Dbl.FixSql(CmbNazione.Text, False, False) & " and SottoVoce = " & Dbl.FixSql(CmbPeriodi.Text, False, False)).Length = 0 Then
            ' The new pairing is added both in memory and in the Voci table, so ComboBox_DrawItem
            ' shows it bold right away.
            Dbl.DtVoci.Rows.Add("NazionePeriodo", CmbNazione.Text, CmbPeriodi.Text)
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('NazionePeriodo'," & Dbl.FixSql(CmbNazione.Text, False, False) & "," & Dbl.FixSql(CmbPeriodi.Text, False, False) & ")", False)
        End If

        'Controllo valori per periodo dettaglio
        If CmbPeriodi.Text <> "" AndAlso CmbPeriodiDettagli.Text <> "" AndAlso Dbl.DtVoci.Select("Tipo='PeriodoPeriodoDettaglio' and Voce =" & Dbl.FixSql(CmbPeriodi.Text, False, False) & " and SottoVoce = " & Dbl.FixSql(CmbPeriodiDettagli.Text, False, False)).Length = 0 Then

            Dbl.DtVoci.Rows.Add("PeriodoPeriodoDettaglio", CmbPeriodi.Text, CmbPeriodiDettagli.Text)
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('PeriodoPeriodoDettaglio'," & Dbl.FixSql(CmbPeriodi.Text, False, False) & "," & Dbl.FixSql(CmbPeriodiDettagli.Text, False, False) & ")", False)

        End If

        'controllo valori per categoria-sottocategoria
        If CmbCategoria.Text <> "" AndAlso CmbSottocategoria.Text <> "" AndAlso Dbl.DtVoci.Select("Tipo = 'CategoriaSottoCategoria' and Voce = " & Dbl.FixSql(CmbCategoria.Text, False, False) & " and SottoVoce = " & Dbl.FixSql(CmbSottocategoria.Text, False, False)).Length = 0 Then
            'aggiungi il valore anche nella tabella voci

            Dbl.DtVoci.Rows.Add("CategoriaSottoCategoria", CmbCategoria.Text, CmbSottocategoria.Text)
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('CategoriaSottoCategoria'," & Dbl.FixSql(CmbCategoria.Text, False, False) & "," & Dbl.FixSql(CmbSottocategoria.Text, False, False) & ")", False)

        End If


        If Not ChkEmissione.Checked Then
            ' Must follow the binding step, which writes every DateTimePicker's value whether or
            ' not its checkbox is ticked.
            _rowScheda("Emissione") = System.DBNull.Value
        End If

        If Not ChkScadenza.Checked Then
            _rowScheda("Scadenza") = System.DBNull.Value
        End If

        '*** Aggiorno il capo di ricerca (titolo,serie,periodo) per essere ricercato dalla ricerca semplice/avanzata
        ImpostaCampoRicerca(_rowScheda)

        '*** SetUltimaModifica per sincronizzare su diskstation
        _rowScheda("UltimaModifica") = IIf(_rowScheda("Utente") <> Dbl.CondivisioneUtente, "01/01/2099", Now)

        ' A DBNull ID marks the first save. The buttons that need an ID are enabled here.
        If _rowScheda("ID") Is DBNull.Value Then
            'Incremento i punteggi per l'arca dei premi
            Punteggi(4) += 1
            BtnDelete.Enabled = True
            BtnCataloghi.Enabled = True
            BtnQuotazioni.Enabled = True
        End If

        ' The ID is read right after this call, so for a new card RowInsUpd must leave the new ID
        ' on the row.
        Dbl.RowInsUpd(_rowScheda, "Intestazioni", Nothing)

        ' Clears pending changes, so SchedaModificata reports no change once the snapshot is
        ' refreshed below.
        _dtScheda.AcceptChanges()

        'SetUniqueID inserisce l'ID nel campo IdIntestazione in dtbasifoto se è zero.
        EventiGestione.AggiungiCollegaFoto(Vis.DtArchivioBasiFoto.Select("IdIntestazione = 0"), _rowScheda("ID"))

        'Se non ci sono foto in dtArchivioBasiFoto, mette "interrogativa"
        If Vis.DtArchivioBasiFoto.Rows.Count = 0 Then
            rowFotoInt = InserisciFotoInterrogativa(_rowScheda("ID"))
            ' The placeholder photo is mirrored into the viewer's table with the current user and
            ' time.
            Vis.DtArchivioBasiFoto.Rows.Add(rowFotoInt("ID"), rowFotoInt("IdIntestazione"), rowFotoInt("Principale"), rowFotoInt("Base"), rowFotoInt("Altezza"), rowFotoInt("DpiW"), rowFotoInt("DpiH"), rowFotoInt("DataAcquisizione"), rowFotoInt("Rapporto"), Dbl.CondivisioneUtente, Now, rowFotoInt("Foto"))
        End If

        '** SaveFoto
        Vis.Refresh()
        ' Vis.IdIntestazione is set only after the reload, once the card has an ID.
        Vis.CaricaLstFoto()
        '** imposto campi readonly sul visualizzatore in modalità modifica
        Vis.IdIntestazione = _rowScheda("ID")

        EventiGestione.DtVociAcceptChanges()

        '*** Rinfresca la combo dopo il salvataggio in quanto potrebbe esserci una nazione in più...
        DtVociAfterChange()

        LblDataSalvataggio.Text = "Ultimo salvaggio: " & Now.ToString

        '*** Se è stato modificato abilito/disabilito il pulsante "Ripristina versione originale"
        BtnRipristinaVersioneOriginale.Enabled = (_rowScheda("UltimaModifica") = "01/01/2099")

        '** informo che c'è stato una salvataggio o cancellazione
        EventiGestione.SchedaSalvata(_rowScheda("ID"))

        ' Cleared before the snapshot so later edits trigger the handlers again.
        _salvataggioInCorso = False

        _statoCampi = StatoCampi(Me)

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' For each leaf control, the column is the first Tag part. Empty text boxes store DBNull,
    ''' combos store their text, and checkboxes store their Boolean state. TextBoxes and CheckBoxes
    ''' without a Tag are skipped. DateTimePickers and ComboBoxes are always written, so they need a
    ''' Tag.
    ''' </summary>
    Private Sub BindingDatiVerificaTabelleEsterne(ByVal Controllo As Control)

        Dim ctrl
        For Each ctrl In Controllo.Controls
            If ctrl.Controls.Count > 0 Then
                BindingDatiVerificaTabelleEsterne(ctrl)

            Else
                If TypeOf ctrl Is DateTimePicker Then _rowScheda.Item(ctrl.tag.split("#")(0)) = ctrl.value

                If TypeOf ctrl Is TextBox AndAlso ctrl.tag IsNot Nothing Then

                    If ctrl.name = "TxtTiratura" Then
                        ' Strips group separators, so "12.000" is stored as "12000".
                        _rowScheda.Item(ctrl.tag.split("#")(0)) = IIf(ctrl.text = "", DBNull.Value, Replace(ctrl.text, ".", ""))
                    Else
                        _rowScheda.Item(ctrl.tag.split("#")(0)) = IIf(ctrl.text = "", DBNull.Value, ctrl.text)
                    End If

                End If

                'aggiorna se stesso
                If TypeOf ctrl Is ComboBox Then

                    If ctrl.text <> "" Then

                        _rowScheda.Item(ctrl.tag.split("#")(0)) = ctrl.text

                        ' A value not yet listed under its Tipo is added to both Voci and DtVoci,
                        ' with "-" as the SottoVoce placeholder.
                        If Dbl.DtVoci.Select("Tipo = " & Dbl.FixSql(ctrl.tag.split("#")(0), False, False) & " and Voce = " & Dbl.FixSql(ctrl.text, False, False)).Length = 0 Then
                            'se la coppia voce-sottovoce non è già stata inserita va inserita
                            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values (" & Dbl.FixSql(ctrl.tag.split("#")(0), False, False) & "," & Dbl.FixSql(ctrl.text, False, False) & ",'-')", False)
                            Dbl.DtVoci.Rows.Add(ctrl.tag.split("#")(0), ctrl.text, "-")
                        End If

                        ' The DataView bound to this combo now includes any row just added, which
                        ' can move its selection. Writing the stored value back keeps the text.
                        ctrl.text = _rowScheda.Item(ctrl.tag.split("#")(0))

                    Else
                        _rowScheda.Item(ctrl.tag.split("#")(0)) = DBNull.Value
                    End If

                End If

                'in caso di check aggiungo 1 al punteggio
                If TypeOf ctrl Is CheckBox AndAlso ctrl.tag IsNot Nothing Then

                    'Se la scheda già esiste ed è condivisa non devo incrementare il punteggio
                    'la modifica al punteggio è qui in quanto si resetta ogni qualvolta viene chiuso
                    'il form, mentre se in frmGestione viene mostrato un messaggio di avviso per il salvataggio
                    If ctrl.name = "ChkCondividi" AndAlso _rowScheda(ctrl.tag.split("#")(0)).ToString = "False" AndAlso ctrl.Checked Then
                        Punteggi(5) += 1
                    End If

                    _rowScheda.Item(ctrl.tag.split("#")(0)) = ctrl.Checked

                End If
            End If

        Next


    End Sub

    ''' <summary>
    ''' Confirmation defaults to No.
    ''' </summary>
    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click

        If MessageBox.Show("Confermate la cancellazione della scheda ?", "Conferma cancellazione scheda", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        'informo che sto eliminando in modo da togliere le proprietà (sortirefiltrare ecc)
        'alla combo serie così da evitare eccezzioni
        EventiGestione.SchedaEliminata(_rowScheda("ID"))

        ' With a fresh snapshot, the field comparison in FormClosing sees no edits, so closing
        ' does not offer to save the card just deleted.
        _statoCampi = StatoCampi(Me)
        Close()

    End Sub
    Private Sub BtnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChiudi.Click
        ' Goes through FormClosing, which asks about saving when anything changed.
        Close()
    End Sub

    '*** Eventi del's tatico

    '** Sub che aggiorna e rinfresca le combo della scheda aperta, se per caso si intende aggiungere
    '** senza salvare una nuova voce
    Private Sub DtVociBeforeChange()
        '*** Metodo vuoto in quanto non serve più
    End Sub
    ''' <summary>
    ''' Sets every combo back to the value stored in _rowScheda. It is called from the shared DtVoci
    ''' event and after each save, so unsaved combo edits are replaced by the last stored values.
    ''' </summary>
    Private Sub DtVociAfterChange()

        CmbSerie.SelectedValue = _rowScheda("Serie")
        CmbValuta.SelectedValue = _rowScheda("Valuta")
        CmbColore.SelectedValue = _rowScheda("Colore")
        CmbNazione.SelectedValue = _rowScheda("Nazione")
        CmbPeriodi.SelectedValue = _rowScheda("Periodo")
        CmbPeriodiDettagli.SelectedValue = _rowScheda("PeriodoDettaglio")
        CmbStampatoDa.SelectedValue = _rowScheda("StampatoDa")
        CmbTipoStampa.SelectedValue = _rowScheda("TipoStampa")
        CmbDisegnatore.SelectedValue = _rowScheda("Disegnatore")
        CmbDentellatura.SelectedValue = _rowScheda("Dentellatura")
        CmbDentellaturaTipo.SelectedValue = _rowScheda("DentellaturaTipo")
        CmbFiligrana.SelectedValue = _rowScheda("Filigrana")
        CmbCategoria.SelectedValue = _rowScheda("Categoria")
        CmbSottocategoria.SelectedValue = _rowScheda("SottoCategoria")
        CmbTipologie.SelectedValue = _rowScheda("Tipologia")
        ' Mono leaves a combo whose list was reset showing its first item with none selected, which
        ' DBNull above doesn't change: an empty value empties the text.
        For Each cmb As ComboBox In {CmbSerie, CmbValuta, CmbColore, CmbNazione, CmbPeriodi, CmbPeriodiDettagli, CmbStampatoDa, CmbTipoStampa,
                                     CmbDisegnatore, CmbDentellatura, CmbDentellaturaTipo, CmbFiligrana, CmbCategoria, CmbSottocategoria, CmbTipologie}
            If _rowScheda.IsNull(cmb.Tag.Split("#")(0)) Then cmb.Text = ""
        Next

        '*** Le note non si aggiornano perchè sicuramente ha inserito una nuova Nazione e quindi non possono esserci note
        '*** non possono essere stati modificati i periodi dettagli perchè sono dipendenti dalla combo periodi e nazione.

    End Sub

    Private Sub LinkSerie_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSerie.LinkClicked
        ' Passes the current, possibly unsaved, field values.
        VisualizzaSerie(CmbSerie.Text, TxtSerieDescrizione.Text, CmbNazione.Text, CmbPeriodi.Text, CmbPeriodiDettagli.Text, _rowScheda("Utente"))
    End Sub

    Private Sub BtnRipristinaVersioneOriginale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRipristinaVersioneOriginale.Click

        '*** Imposto la data di modifica nel passato in modo che la scheda torni nel suo stato originale alla prossima sincro
        Dbl.ExecuteCmd("Update Intestazioni set UltimaModifica = '01/01/2001' where ID = " & _rowScheda("ID").ToString, False)

        MessageBox.Show("La scheda sarà riportata al suo stato originale alla prossima sincronizzazione!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

        BtnRipristinaVersioneOriginale.Enabled = False

        '*** Forzati l'aggioramento della griglia
        EventiGestione.SchedaSalvata(_rowScheda("ID"))

        ' Resetting the snapshot lets the close skip the save prompt; a save would have
        ' overwritten UltimaModifica again through SalvaScheda.
        _statoCampi = StatoCampi(Me)
        Close()

    End Sub

    ''' <summary>
    ''' Covers every field that either check can mark, so stale errors from an earlier attempt
    ''' disappear.
    ''' </summary>
    Private Sub PulisciErrori()
        Err1.SetError(TxtTitolo, "")
        Err1.SetError(TxtAnnoEmissione, "")
        Err1.SetError(TxtValore, "")
        Err1.SetError(CmbValuta, "")
        Err1.SetError(CmbColore, "")
        Err1.SetError(CmbNazione, "")
        Err1.SetError(CmbDentellatura, "")
        Err1.SetError(TxtMisuraBase, "")
        Err1.SetError(TxtMisuraAltezza, "")
    End Sub

    ''' <summary>
    ''' Checks every field without stopping early, so all gaps are marked at once; the result stays
    ''' False when none are missing. The year is satisfied either by the year box or by a checked
    ''' emission date.
    ''' </summary>
    Private Function ControlloCampiObbligatoriCondivisione() As Boolean


        If TxtTitolo.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(TxtTitolo, _msgShare)
        End If
        If TxtAnnoEmissione.Text = "" AndAlso Not ChkEmissione.Checked Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(TxtAnnoEmissione, _msgShare)
        End If
        If TxtValore.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(TxtValore, _msgShare)
        End If
        If CmbValuta.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(CmbValuta, _msgShare)
        End If
        If CmbColore.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(CmbColore, _msgShare)
        End If
        If CmbNazione.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(CmbNazione, _msgShare)
        End If
        If CmbDentellatura.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(CmbDentellatura, _msgShare)
        End If
        If TxtMisuraBase.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(TxtMisuraBase, _msgShare)
        End If
        If TxtMisuraAltezza.Text = "" Then
            ControlloCampiObbligatoriCondivisione = True
            Err1.SetError(TxtMisuraAltezza, _msgShare)
        End If

    End Function


End Class
