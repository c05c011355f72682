''' <summary>
''' Lists the user's own shared cards (Condividi set, Utente = the sharing name) and what became of
''' each upload, as the local database records it: UploadToServer sets UltimoInvio and the
''' server's IdIntestazioneWeb when a card is accepted, and deletes a deleted card once the server
''' has it.
''' </summary>
Public Class FrmEsitoSchedeCondivise

    Private Sub FrmEsitoSchedeCondivise_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Carica()
    End Sub

    Private Sub Carica()
        Dim Cmd As New OleDb.OleDbCommand("Select Titolo, EmissioneAnno, Nazione, Serie, IdIntestazioneWeb, UltimaModifica, UltimoInvio, Cancellazione from Intestazioni where Condividi = -1 and Utente = @Utente order by Titolo", Dbl.OleConn)
        Cmd.Parameters.AddWithValue("@Utente", Dbl.CondivisioneUtente)
        Dim Dt As New DataTable
        Dim Da As New OleDb.OleDbDataAdapter(Cmd)
        Da.Fill(Dt)
        Da.Dispose()
        Cmd.Dispose()

        Dim inviate, inAttesa As Integer
        LstSchede.BeginUpdate()
        LstSchede.Items.Clear()
        For Each Dr As DataRow In Dt.Rows
            Dim esito As String
            If Dr("Cancellazione") Then
                esito = "Eliminata, in attesa di invio"
                inAttesa += 1
            ElseIf Dr.IsNull("UltimoInvio") Then
                esito = "Mai inviata"
                inAttesa += 1
            ElseIf Dr("UltimaModifica") > Dr("UltimoInvio") Then
                esito = "Modificata dopo l'ultimo invio, in attesa"
                inAttesa += 1
            Else
                esito = "Accettata dal server"
                inviate += 1
            End If
            Dim Itm As ListViewItem = LstSchede.Items.Add(Dr("Titolo").ToString)
            Itm.SubItems.Add(Dr("EmissioneAnno").ToString)
            Itm.SubItems.Add(Dr("Nazione").ToString)
            Itm.SubItems.Add(Dr("Serie").ToString)
            Itm.SubItems.Add(esito)
            Itm.SubItems.Add(If(Dr.IsNull("UltimoInvio"), "", Format(Dr("UltimoInvio"), "dd/MM/yyyy HH:mm")))
            Itm.SubItems.Add(Dr("IdIntestazioneWeb").ToString)
        Next
        LstSchede.EndUpdate()
        LblTotali.Text = Dt.Rows.Count.ToString & " schede condivise da " & Dbl.CondivisioneUtente & ": " & inviate.ToString & " accettate dal server, " & inAttesa.ToString & " in attesa di invio."
    End Sub
End Class
