''' <summary>
''' Modal dialog that asks for a number from 1 to 20 and whether to sort by year. Callers read Ris
''' and OrdinaPerAnno after an OK result.
''' </summary>
Public Class FrmDisponi

    Public Ris As Short
    Public OrdinaPerAnno As Boolean

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Ris = TxtNumero.Text
        OrdinaPerAnno = ChkOrdina.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub TxtNumero_TextChanged(sender As Object, e As EventArgs) Handles TxtNumero.TextChanged
        ' IsNumeric is checked first, so the numeric comparisons only ever convert numeric text.
        ' Input such as "25" or "abc" disables OK, which keeps the conversion to Short in
        ' BtnOk_Click within range.
        BtnOk.Enabled = (IsNumeric(TxtNumero.Text) AndAlso TxtNumero.Text >= 1 AndAlso TxtNumero.Text <= 20)
    End Sub
End Class
