''' <summary>
''' Modal dialog that asks for a new title. OK stores the typed text for callers to read through
''' Risp and returns OK, while Annulla returns No.
''' </summary>
Public Class FrmCambioTitolo

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        _risp = TxtTitolo.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnAnnulla_Click(sender As Object, e As EventArgs) Handles BtnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stays Nothing unless OK was pressed, so callers should check the dialog result before
    ''' reading Risp.
    ''' </summary>
    Private _risp As String
    Public ReadOnly Property Risp As String
        Get
            Return _risp
        End Get
    End Property

End Class
