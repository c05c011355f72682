''' <summary>
''' Sets DialogResult to OK when BtnAttiva is clicked, which ends a ShowDialog call, and after each
''' text change enables BtnAttiva only while TxtLicenza holds at least one character.
''' </summary>
Public Class FrmLicenza

    Private Sub BtnAttiva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAttiva.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub TxtLicenza_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtLicenza.TextChanged
        BtnAttiva.Enabled = TxtLicenza.Text.Length > 0
    End Sub
End Class
