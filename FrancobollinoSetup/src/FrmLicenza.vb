''' <summary>
''' Each button sets the form's DialogResult, which closes it when shown with ShowDialog: OK means
''' accepted, No means refused.
''' </summary>
Public Class FrmLicenza

    Private Sub BtnAccetta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAccetta.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnNonAccetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNonAccetto.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
