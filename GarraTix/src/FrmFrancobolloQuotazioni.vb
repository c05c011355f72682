' Shows the quotations stored for one heading in an editable grid, where the user can edit, add,
' delete and save them. The constructor loads a DataTable and fills the grid from it.
' AfterCommitEdit copies each committed cell back into the matching table row by ID, and BtnSalva
' writes every changed table row. Deletion and addition act at once: a delete updates the database
' directly, and an addition goes through FrmQuotazioneAggiungi before the grid gets the new row.
' Rows whose Utente differs from Dbl.CondivisioneUtente are locked.
Imports TenTec.Windows.iGridLib

Public Class FrmFrancobolloQuotazioni

#Region " Membri "
    Private _dtIntestazioniQuotazioni As DataTable
    Private _idIntestazione As Long
#End Region

    Public Sub New(ByVal idIntestazione As Long)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _idIntestazione = idIntestazione
        ' Both combos draw from DtVoci, filtered on Tipo and sorted by Voce.
        Me.CmbFonteQuotazione.FillWithData(New DataView(Dbl.DtVoci, "Tipo ='FonteQuotazione'", "Voce", DataViewRowState.CurrentRows), "Voce")
        Me.CmbStatiUso.FillWithData(New DataView(Dbl.DtVoci, "Tipo ='StatoUso'", "Voce", DataViewRowState.CurrentRows), "Voce")
        Me.CelData.DropDownControl = New DropDownCalendar()
        _dtIntestazioniQuotazioni = Dbl.GetQuotazioniByIdIntestazione(idIntestazione)
        ' Newest Data comes first, then FonteQuotazione and StatoUso ascending; Sort is called
        ' again after each addition.
        GrdDati.SortObject.Add("Data", iGSortOrder.Descending)
        GrdDati.SortObject.Add("FonteQuotazione", iGSortOrder.Ascending)
        GrdDati.SortObject.Add("StatoUso", iGSortOrder.Ascending)
        GrdDati.FillWithData(_dtIntestazioniQuotazioni, True)
        GrdDati.Sort()
        GrdDati.Rows.AutoHeight()
        ' ImageIndex -1 hides the delete icon, so CellClick's ImageIndex = 0 test fails and the
        ' locked row cannot be deleted.
        For Each cella As iGCell In Me.GrdDati.Cols("Utente").Cells
            If cella.Value <> Dbl.CondivisioneUtente Then
                cella.Row.Cells("Cancella").ImageIndex = -1
                cella.Row.ReadOnly = iGBool.[True]
                cella.Row.BackColor = Color.LightGray
                cella.Row.CellSelectable = iGBool.[False]
            End If
        Next
    End Sub


    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click
        Dim row As DataRow

        ' Committing the open edit fires AfterCommitEdit, so the last typed value reaches the
        ' DataTable before RowState is checked.
        Me.GrdDati.CommitEditCurCell()

        For Each r As iGRow In GrdDati.Rows
            ' Rows are matched by ID; deleted rows were already removed from the grid and are not
            ' visited.
            row = _dtIntestazioniQuotazioni.Select("ID =" & r.Cells("ID").Value.ToString)(0)
            If row.RowState <> DataRowState.Unchanged Then
                row("UltimaModifica") = Now
                Dbl.RowInsUpd(row, "IntestazioniQuotazioni", Nothing)
                ' The row's ID after RowInsUpd is copied back into the grid cell.
                r.Cells("ID").Value = row("ID")
            End If
        Next

        ' The notification is sent with this heading's id before the form closes.
        EventiGestione.QuotazioniSalvate(_idIntestazione)
        Me.Close()
    End Sub

    Private Sub GrdDati_AfterCommitEdit(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles GrdDati.AfterCommitEdit
        ' The grid column key is used as the DataTable column name, so the two must match.
        _dtIntestazioniQuotazioni.Select("ID = " & GrdDati.Cells(e.RowIndex, "ID").Value.ToString)(0)(GrdDati.Cols(e.ColIndex).Key) = Me.GrdDati.Cells(e.RowIndex, e.ColIndex).Value
        GrdDati.Rows.AutoHeight()
    End Sub


    Private Sub GrdDati_CellClick(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles GrdDati.CellClick
        If GrdDati.Cols(e.ColIndex).Key = "Cancella" AndAlso _
            GrdDati.Cells(e.RowIndex, e.ColIndex).ImageIndex = 0 AndAlso _
            MessageBox.Show("Confermi la cancellazione della quotazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' This is a soft delete: Cancellazione is set to -1 straight away, without waiting for
            ' Salva.
            Dbl.ExecuteCmd("Update IntestazioniQuotazioni set Cancellazione = -1, UltimaModifica = now() where ID = " & CLng(GrdDati.Cells(e.RowIndex, "ID").Value).ToString, False)
            GrdDati.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub


    Private Sub BtnAggiungiQuotazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAggiungiQuotazione.Click
        ' The row is added to the table before the dialog runs; a null ID afterwards means nothing
        ' was stored, so the row is removed and Salva never sees it.
        Dim rowAggiungi As DataRow = _dtIntestazioniQuotazioni.Rows.Add
        Dim frm As New FrmQuotazioneAggiungi(rowAggiungi)
        rowAggiungi("IdIntestazione") = _idIntestazione

        frm.ShowDialog()

        If rowAggiungi("ID") IsNot DBNull.Value Then
            With GrdDati.Rows.Add
                .Cells("ID").Value = rowAggiungi("ID")
                .Cells("Utente").Value = rowAggiungi("Utente")
                .Cells("Data").Value = rowAggiungi("Data")
                .Cells("FonteQuotazione").Value = rowAggiungi("FonteQuotazione")
                .Cells("StatoUso").Value = rowAggiungi("StatoUso")
                .Cells("Quotazione").Value = rowAggiungi("Quotazione")
                .Cells("Annotazioni").Value = rowAggiungi("Annotazioni")
            End With
            GrdDati.Sort()
            GrdDati.Rows.AutoHeight()
        Else
            _dtIntestazioniQuotazioni.Rows.Remove(rowAggiungi)
        End If
    End Sub

    Private Sub GrdDati_BeforeCommitEdit(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles GrdDati.BeforeCommitEdit
        If GrdDati.Cols(e.ColIndex).Key = "Annotazioni" AndAlso _
            e.NewText.Length > 255 Then
            ' Cancelling keeps the cell's previous value, as the message tells the user.
            e.Result = TenTec.Windows.iGridLib.iGEditResult.Cancel
            MessageBox.Show("La lunghezza del campo è superiore al numero di caratteri consentiti (255 caratteri). E' stato ripristinato il valore precedente!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub GrdDati_TextBoxFilterChar(ByVal sender As System.Object, ByVal e As iGTextBoxFilterCharEventArgs) Handles GrdDati.TextBoxFilterChar
        ' Blocks further typing once the box holds 255 characters. BeforeCommitEdit
        ' still checks the final length.
        e.Char = IIf(Not Char.IsControl(e.Char) AndAlso GrdDati.TextBox.Text.Length >= 255, Nothing, e.Char)
    End Sub
End Class
