''' <summary>
''' Chooses the name under which the user's cards are shared. The name is registered with the
''' server (P006, 0 = registered, 1 = already used by someone else), then written to Voci
''' CondivisioneUtente and to the cached Dbl.DtVoci. "Demo" means no name yet; once chosen, the
''' name stays, because the user's own rows carry it in Utente, and only the e-mail can be sent
''' again.
''' </summary>
Public Class FrmCondivisioneImpostazioni

    ''' <summary>
    ''' The default instance is shown again from the menu, so it is refilled each time it appears.
    ''' </summary>
    Private Sub FrmCondivisioneImpostazioni_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        Dim nome As String = Dbl.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce")
        TxtNome.ReadOnly = (nome <> "Demo")
        TxtNome.Text = IIf(nome = "Demo", "", nome)
        LblEsito.Text = ""
    End Sub

    Private Sub TxtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtNome.TextChanged
        BtnSalva.Enabled = TxtNome.Text.Trim.Length > 0 AndAlso TxtNome.Text.Trim <> "Demo"
    End Sub

    Private Sub BtnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSalva.Click
        Dim nome As String = TxtNome.Text.Trim
        Dim esito As Byte
        Try
            esito = WS.P006(PwdWs, Ck, Ak, nome, TxtEmail.Text.Trim)
        Catch ex As Exception
            LblEsito.Text = "Impossibile registrare il nome. Verificare il collegamento a internet!"
            Exit Sub
        End Try
        If esito = 1 Then
            LblEsito.Text = "Il nome """ & nome & """ è già usato da un altro utente."
            Exit Sub
        ElseIf esito <> 0 Then
            LblEsito.Text = "Registrazione del nome non riuscita."
            Exit Sub
        End If

        Dim Cmd As New OleDb.OleDbCommand("Update Voci set Voce = @Voce where Tipo = 'CondivisioneUtente'", Dbl.OleConn)
        Cmd.Parameters.AddWithValue("@Voce", nome)
        Cmd.ExecuteNonQuery()
        Cmd.Dispose()
        Dbl.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce") = nome
        Dbl.CondivisioneUtente = nome
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
