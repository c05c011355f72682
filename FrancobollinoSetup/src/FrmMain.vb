''' <summary>
''' Installer start form that looks for an existing data folder in three candidate document paths,
''' then sets the shared paths (PercorsoSetup, PercorsoBase, PercorsoImmagini72 and
''' PercorsoImmagini300) and decides whether an update can be offered. The update panel runs
''' FrmAvanzamento in update mode. The new-installation path first asks for confirmation when old
''' data exists, then shows the licence dialog, then runs FrmAvanzamento in new mode. The form hides
''' itself while the progress dialog is open and closes once it returns.
''' </summary>
Public Class FrmMain
    ''' <summary>
    ''' Candidate folders in priority order; index 0, the MyDocuments one, is the fallback when none
    ''' of them exists.
    ''' </summary>
    Private _percorsiBase As New List(Of String)
    ''' <summary>
    ''' Set to True when any candidate folder exists; it controls the overwrite warning in
    ''' NuovaInstallazione.
    ''' </summary>
    Private _datiVecchi As Boolean

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Devo verificare dov'è installato il vecchio Francobollino (se presente)
        _percorsiBase.Add(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\Francobollino\")
        _percorsiBase.Add(Environment.GetEnvironmentVariable("UserProfile") + "\Documenti\Francobollino\")
        _percorsiBase.Add(Environment.GetEnvironmentVariable("UserProfile") + "\Documents\Francobollino\")

        PercorsoSetup = My.Application.Info.DirectoryPath + "\"

        ' The first existing folder wins and both Exit For paths stop the search there.
        ' ImpostaConn is called only when DB\Francobollino.mdb is also present in that folder.
        For Each solcors In _percorsiBase
            If IO.Directory.Exists(solcors) Then
                'C'era già Francobollino
                _datiVecchi = True

                PercorsoBase = solcors
                PercorsoImmagini72 = PercorsoBase + "Immagini\72\"
                PercorsoImmagini300 = PercorsoBase + "Immagini\300\"

                If IO.Directory.Exists(solcors + "DB") Then
                    'Trovata una vecchia installazione di Francobollino già con DB
                    If IO.File.Exists(solcors + "DB\Francobollino.mdb") Then
                        'Trovato file DB
                        ImpostaConn()
                        Exit For
                    End If
                End If
                Exit For
            End If
        Next

        ' With no folder found, the paths default to the first candidate, the update panel is
        ' hidden and a new installation starts straight from Load.
        If _datiVecchi = False Then
            PercorsoBase = _percorsiBase(0)
            PercorsoImmagini72 = PercorsoBase + "Immagini\72\"
            PercorsoImmagini300 = PercorsoBase + "Immagini\300\"

            'Primo avvio, non ci stanno precedenti installazioni
            'Mostro solo Nuova installazione
            PnlAggiornamentoEsterno.Visible = False
            NuovaInstallazione()
        End If
    End Sub

    Private Sub PnlAggiornamento_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlAggiornamento.MouseEnter
        ' Hover feedback: the outer panel turns blue on enter and back to white on leave; the
        ' new-installation panels do the same.
        PnlAggiornamentoEsterno.BackColor = Color.Blue
    End Sub

    Private Sub PnlAggiornamento_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlAggiornamento.MouseLeave
        PnlAggiornamentoEsterno.BackColor = Color.White
    End Sub

    Private Sub PnlAggiornamento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlAggiornamento.Click
        ' Hiding before the modal dialog and closing after it returns keeps this form from
        ' reappearing after the progress form.
        Me.Hide()
        ' True selects update mode; NuovaInstallazione passes False.
        Dim frmTemp As New FrmAvanzamento(True)
        frmTemp.ShowDialog()
        Me.Close()
    End Sub

    Private Sub PnlNuovaInstallazione_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlNuovaInstallazione.MouseEnter
        PnlNuovaInstallazioneEsterno.BackColor = Color.Blue
    End Sub

    Private Sub PnlNuovaInstallazione_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlNuovaInstallazione.MouseLeave
        PnlNuovaInstallazioneEsterno.BackColor = Color.White
    End Sub

    Private Sub PnlNuovaInstallazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PnlNuovaInstallazione.Click
        NuovaInstallazione()
    End Sub

    Private Sub NuovaInstallazione()
        ' The warning is shown only when an earlier folder was found, and any answer other than
        ' Yes cancels.
        If _datiVecchi = True Then
            'Cancello eventuali installazioni precedenti, va bene?
            If MessageBox.Show("Attenzione: procedendo con una nuova installazione verranno cancellati eventuali dati esistenti!" + vbCrLf + vbCrLf + _
            "Confermi l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                MessageBox.Show("Installazione annullata", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        ' Only OK from the licence dialog continues; any other result counts as refusal.
        If FrmLicenza.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Accettate condizioni di licenza
            Dim frmTemp As New FrmAvanzamento(False)
            Me.Hide()
            frmTemp.ShowDialog()
            Me.Close()
        Else
            MessageBox.Show("Installazione annullata", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            'Non accettate condizioni di licenza
        End If
    End Sub
End Class
