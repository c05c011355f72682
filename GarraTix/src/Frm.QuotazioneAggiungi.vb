' Form that fills a caller-supplied DataRow with a new quotation once the amount is present and
' numeric. The constructor binds two combo boxes to filtered views of Dbl.DtVoci. Saving
' validates, writes the fields into the row, hands it to Dbl.RowInsUpd, raises QuotazioniSalvate
' and closes.
Imports System.Windows.Forms
Public Class FrmQuotazioneAggiungi
    Private _row As DataRow

    Public Sub New(ByRef Row As DataRow)
        InitializeComponent()

        ' set delle variabili..
        _row = Row

        TxtQuotazione.ContextMenu = Cm

        ' Connessione dei controlli
        CmbFonte.DataSource = New DataView(Dbl.DtVoci, "Tipo ='FonteQuotazione'", "Voce", DataViewRowState.CurrentRows)
        CmbStatoUso.DataSource = New DataView(Dbl.DtVoci, "Tipo ='StatoUso'", "Voce", DataViewRowState.CurrentRows)
    End Sub

    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click
        ValidateChildren()

        'controlli di validità
        Dim isErrors As Boolean = False

        If TxtQuotazione.Text = "" Then
            Err1.SetError(TxtQuotazione, "E' necessario specificare un valore!")
            isErrors = True
        Else
            ' Reached only for non-empty text, so each case sets exactly one error message.
            If IsNumeric(TxtQuotazione.Text) = False Then
                Err1.SetError(TxtQuotazione, "Formato numerico non riconosciuto")
                isErrors = True
            Else
                ' Clears an error left over from an earlier failed attempt.
                Err1.SetError(TxtQuotazione, "")
            End If
        End If

        If isErrors = True Then
            MessageBox.Show("Non è stato possibile salvare la nuova quotazione in quanto sono presenti degli errori. Correggere e riprovare.", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' On errors the row is left untouched and the form stays open.
            Exit Sub
        End If
        
        'Salvataggio delle informazioni
        _row("Data") = DtpData.Value
        _row("FonteQuotazione") = CmbFonte.SelectedValue
        _row("StatoUso") = CmbStatoUso.SelectedValue
        ' The text is assigned as is, so conversion depends on the column's type.
        _row("Quotazione") = TxtQuotazione.Text
        _row("Annotazioni") = TxtNote.Text
        _row("Utente") = Dbl.CondivisioneUtente
        _row("UltimaModifica") = Now
        _row("Valuta") = "Euro"

        Dbl.RowInsUpd(_row, "IntestazioniQuotazioni", Nothing)

        'Evento generale..
        EventiGestione.QuotazioniSalvate(CLng(_row("IdIntestazione")))

        Me.Close()
    End Sub

End Class
