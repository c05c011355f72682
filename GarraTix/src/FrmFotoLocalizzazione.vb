' Shows a grid of binder placement rows, loaded either by heading or by photo archive id, and lets
' the user edit the page, state of use, owned flag and tag before saving. The constructor attaches
' a hyperlink manager to the grid and fills the state-of-use combo and the grid. The link events
' open either a photo viewer or a modal binder viewer. The tag is held to 50 characters twice: a
' key filter while typing, and a check when the edit is committed.
Imports TenTec.Windows.iGridLib

Public Class FrmFotoLocalizzazione

    Private WithEvents HCM As New iGHyperlinkCellManager

    Sub New(ByVal IdIntestazione As Long, ByVal IdArchivioBasiFoto As Long)
        
        InitializeComponent()

        'Imposto gestione link per griglia
        HCM.Attach(Me.GrdDati)

        'Imposto Combobox Stato d'uso
        CmbStatiUso.FillWithData(New DataView(Dbl.DtVoci, "Tipo ='StatoUso'", "Voce", DataViewRowState.CurrentRows), "Voce")

        ' IdIntestazione wins whenever it is positive; for example (0, 7) loads the rows for
        ' archive id 7.
        If IdIntestazione > 0 Then
            Me.GrdDati.FillWithData(Dbl.GetArchivioBasiFotoRaccoglitoriByIdIntestazione(IdIntestazione), True)
        Else
            Me.GrdDati.FillWithData(Dbl.GetArchivioBasiFotoRaccoglitoriByIdArchivioBasiFoto(IdArchivioBasiFoto), True)
        End If

    End Sub

    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click

        ' Pushes the cell still being edited into its row first; otherwise the last typed value
        ' would not be saved.
        Me.GrdDati.CommitEditCurCell()

        ' Each row is written back, whether changed or not, with one update call keyed by its ID
        ' cell.
        For Each r As iGRow In GrdDati.Rows

            Dbl.ArchivioBasiFotoRaccoglitoriUPD(CInt(r.Cells("IdRaccoglitore").Value), CInt(r.Cells("Pagina").Value), CStr(r.Cells("StatoUso").Value), CBool(r.Cells("Posseduto").Value), CStr(r.Cells("Tag").Value), CInt(r.Cells("ID").Value))

        Next

        Me.Close()

    End Sub

#Region "Gestione Link"

    Private Sub HCM_CellIsLink(ByVal sender As Object, ByVal e As iGHyperlinkCellManager.iGHCMCellIsLinkEventArgs) Handles HCM.CellIsLink

        ' Only the Foto and Raccoglitore columns are drawn as links.
        e.IsLink = (e.Cell.ColKey = "Foto") Or (e.Cell.ColKey = "Raccoglitore")

    End Sub

    Private Sub HCM_CellLinkClick(ByVal sender As Object, ByVal e As iGHyperlinkCellManager.iGHCMCellLinkClickEventArgs) Handles HCM.CellLinkClick

        If e.Cell.ColKey = "Foto" Then

            ' The ids come from GrdDati.CurRow, not from e.Cell.
            Mod1.VisualizzaFoto(CInt(GrdDati.CurRow.Cells("IdArchivioBasiFoto").Value), True)

        End If

        If e.Cell.ColKey = "Raccoglitore" Then

            'Invio Parametri evidenziazione delle foto
            Dim HL As New PictureBoxPlus.CHighLight(CShort(GrdDati.CurRow.Cells("Pagina").Value), CInt(GrdDati.CurRow.Cells("ID").Value))

            ' The highlight carries this row's Pagina and ID into the binder viewer, which opens
            ' modally.
            Mod1.GetFrmRaccoglitoreVisualizzatore(CStr(GrdDati.CurRow.Cells("Raccoglitore").Value), CInt(GrdDati.CurRow.Cells("IdRaccoglitore").Value), HL).ShowDialog()

        End If

    End Sub

#End Region

    Private Sub GrdDati_BeforeCommitEdit(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles GrdDati.BeforeCommitEdit

        Select Case GrdDati.Cols(e.ColIndex).Key

            'Campo di testo Tag
            Case "Tag"

                ' This catches text longer than 50 characters that did not pass through the filter.
                ' The 50 limit must match the one in TextBoxFilterChar.
                If e.NewText.Length > 50 Then

                    ' Sets the commit result to the enum's zero value.
                    e.Result = CType(0, TenTec.Windows.iGridLib.iGEditResult)

                    MessageBox.Show("La lunghezza del campo è superiore al numero di caratteri consentiti (50 caratteri). E' stato ripristinato il valore precedente!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

        End Select

    End Sub

    Private Sub GrdDati_TextBoxFilterChar(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGTextBoxFilterCharEventArgs) Handles GrdDati.TextBoxFilterChar

        ' The length is checked before the new character is added, so a 51st character is dropped
        ' while control characters (e.g. backspace) still get through.
        e.Char = IIf(GrdDati.TextBox.Text.Length >= 50 AndAlso Not Char.IsControl(e.Char), Nothing, e.Char)

    End Sub

End Class
