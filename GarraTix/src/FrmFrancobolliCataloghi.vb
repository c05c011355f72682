' Lets the current user edit catalogue numbers for one heading in an iGrid filled from a DataTable
' loaded in the constructor. Committed cell edits are copied back into that DataTable, matched by
' the Catalogo value. The save button then writes each row: an empty Numero marks a stored record
' as deleted, and any other value is inserted or updated. Rows belonging to other users are shown
' grey and locked.
Imports TenTec.Windows.iGridLib

Public Class FrmFrancobolliCataloghi
    Private _dtIntestazioniCataloghi As DataTable
    Private _idIntestazione As Int64

    Sub New(ByVal IdIntestazione As Int64)
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent.
        _idIntestazione = IdIntestazione
        ' Grid rows are tied to this table only by Catalogo, and Select(...)(0) takes the first
        ' match, so two rows with the same Catalogo would both map to the first one.
        _dtIntestazioniCataloghi = dbl.GetCataloghiByIdIntestazione(_idIntestazione)
        GrdDati.SortObject.Add("Catalogo", iGSortOrder.Ascending)
        GrdDati.FillWithData(_dtIntestazioniCataloghi, True)
        GrdDati.Sort()

        'se la riga non è quella dell'utente corrente allora la lascio in sola lettura
        Dim iCell As iGCell
        ' Each row's Utente is compared with dbl.CondivisioneUtente, and any row that differs can
        ' be neither edited nor selected.
        For Each iCell In GrdDati.Cols("Utente").Cells
            If iCell.Value <> dbl.CondivisioneUtente Then
                iCell.Row.ReadOnly = iGBool.True
                iCell.Row.BackColor = Color.LightGray
                iCell.Row.CellSelectable = iGBool.False
            End If
        Next
    End Sub

    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click
        ' This commits any edit still open so that AfterCommitEdit copies the last typed value
        ' into the DataTable before the rows are saved.
        GrdDati.CommitEditCurCell()
        Dim row As DataRow
        Dim iGrow As iGRow
        For Each iGrow In GrdDati.Rows
            row = _dtIntestazioniCataloghi.Select("Catalogo =" & dbl.FixSql(CStr(iGrow.Cells("Catalogo").Value), False, False))(0)
            row("UltimaModifica") = Now

            ' A null Numero and an empty Numero are both treated as removal. A row without an ID
            ' was never stored, so nothing is written for it.
            If row.IsNull("Numero") Then
                If row("ID").ToString <> "" Then
                    dbl.ExecuteCmd("Update IntestazioniCataloghi set Cancellazione = -1, UltimaModifica = now() where ID = " & row("ID").ToString, False)
                End If
            ElseIf row("Numero").ToString = "" Then
                If row("ID").ToString <> "" Then
                    dbl.ExecuteCmd("Update IntestazioniCataloghi set Cancellazione = -1, UltimaModifica = now() where ID = " & row("ID").ToString, False)
                End If
            Else
                dbl.RowInsUpd(row, "IntestazioniCataloghi", Nothing)
            End If
            iGrow.Cells("ID").Value = row("ID")
        Next
        Me.Close()
    End Sub

    Private Sub GrdDati_AfterCommitEdit(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles GrdDati.AfterCommitEdit
        ' The committed value is written to the DataTable column whose name equals the grid column
        ' key.
        _dtIntestazioniCataloghi.Select("Catalogo = " & dbl.FixSql(CStr(GrdDati.Cells(e.RowIndex, "Catalogo").Value), False, False))(0).Item(GrdDati.Cols(e.ColIndex).Key) = GrdDati.Cells(e.RowIndex, e.ColIndex).Value
    End Sub

    Private Sub GrdDati_BeforeCommitEdit(ByVal sender As Object, ByVal e As iGBeforeCommitEditEventArgs) Handles GrdDati.BeforeCommitEdit
        ' This rejects Numero text longer than 10 characters, such as pasted text, and puts back
        ' the previous value.
        If GrdDati.Cols(e.ColIndex).Key = "Numero" AndAlso e.NewText.Length > 10 Then 'controllo la lunghezza del numero del catalogo
            e.Result = iGEditResult.RestoreOldText
            MessageBox.Show("La lunghezza del campo è superiore al numero di caratteri consentiti (10 caratteri). E' stato ripristinato il valore precedente!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub GrdDati_TextBoxFilterChar(ByVal sender As Object, ByVal e As iGTextBoxFilterCharEventArgs) Handles GrdDati.TextBoxFilterChar
        ' Once the text box holds 10 characters, printable characters are dropped while control
        ' keys like backspace still pass. This applies to every text column, not only Numero.
        e.Char = CChar(IIf(GrdDati.TextBox.Text.Length >= 10 AndAlso Not Char.IsControl(e.Char), Nothing, e.Char))
    End Sub
End Class
