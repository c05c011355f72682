''' <summary>
''' Runs the startup checks on a splash form and then opens the main form. The chain runs in order:
''' Step1 checks the license and finds the data folder, Step2 opens the database and checks the user
''' name, and Step3 ticks the last items and starts a timer that calls AvviaProgramma. When a check
''' fails, the chain stops and a link label shows the problem. Clicking that link resumes the chain:
''' the license link reruns Step1 and the name link resumes at Step3. The data-folder link only
''' shows a message.
''' </summary>
Public NotInheritable Class FrmInizio
    ''' <summary>
    ''' Fires AvviaProgramma once, 2000 ms after Step3 ends.
    ''' </summary>
    Dim _tm As New Timer
    Dim _lic As QlmLicenseLib.QlmLicense
    ''' <summary>
    ''' Set only by AvviaProgramma; it decides whether closing the form hides it or ends the whole
    ''' program.
    ''' </summary>
    Dim _caricato As Boolean
    ''' <summary>
    ''' Candidate data folders, in search order; entry 0 is the path shown by the missing-folder
    ''' message.
    ''' </summary>
    Dim _percorsiBase As New List(Of String)

    Private Sub FrmInizio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Before startup finishes, closing ends the application with End; afterwards the form is
        ' only made invisible.
        If _caricato Then
            Me.Visible = False
        Else
            End
        End If
    End Sub


    Private Sub FrmInizio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Stops the checks from running again once the main form has been launched.
        If _caricato Then Exit Sub
        LblVersione.Text = "v." & My.Application.Info.Version.ToString
        Step1()
    End Sub

    Private Sub Step1()
        WS = New WebReference.FrancobollinoServices
        If CheckLicenza() Then
            ' Lets the license label repaint before the folder search runs.
            Application.DoEvents()
            _percorsiBase.Clear()
            _percorsiBase.Add(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Francobollino\")
            _percorsiBase.Add(Environment.GetEnvironmentVariable("UserProfile") & "\Documenti\Francobollino\")
            _percorsiBase.Add(Environment.GetEnvironmentVariable("UserProfile") & "\Documents\Francobollino\")

            For Each perc As String In _percorsiBase
                ' A candidate is accepted only if the folder, its DB subfolder and the database
                ' file all exist; the first match wins.
                If IO.Directory.Exists(perc) AndAlso IO.Directory.Exists(perc & "DB") AndAlso IO.File.Exists(perc & "DB\Francobollino.mdb") Then
                    PercorsoBase = perc
                    PercorsoRaccoglitori = PercorsoBase & "Raccoglitori"
                    PercorsoTmp = IO.Path.GetTempPath & "Francobollino"
                    PercorsoImmagini = PercorsoBase & "Immagini\"
                    PercorsoImmagini72 = PercorsoBase & "Immagini\72\"
                    PercorsoImmagini300 = PercorsoBase & "Immagini\300\"
                    ' Exit Sub follows so that Step2 runs once and the failure label below is
                    ' skipped.
                    Step2()
                    Exit Sub
                End If
            Next
            LnkDb.Image = My.Resources.aiuto
            LnkDb.Text = "Directory dati inesistente!"
            LnkDb.LinkArea = New LinkArea(0, 200)
            ' Removing before adding keeps a single handler when Step1 runs again after a license
            ' retry.
            RemoveHandler LnkDb.LinkClicked, AddressOf LnkDb_LinkClicked
            AddHandler LnkDb.LinkClicked, AddressOf LnkDb_LinkClicked
        End If
    End Sub

    Private Sub Step2()
        Dbl = New DbLayer
        LnkDb.Image = My.Resources.check2
        Application.DoEvents()
        ' Deletes the temp folder recursively, contents included.
        If IO.Directory.Exists(PercorsoTmp) Then IO.Directory.Delete(PercorsoTmp, True)
        ' The stored user name "Demo" means no name has been chosen, so the chain stops here until
        ' LnkNome is clicked.
        If Dbl.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce") = "Demo" Then
            ' Start 31 is the position of "Scegli", so only "Scegli il tuo nome" is clickable.
            LnkNome.LinkArea = New LinkArea(31, 80)
            LnkNome.Image = My.Resources.aiuto
            LnkNome.Text = "Nessun nome utente impostato!. Scegli il tuo nome"
        Else
            Step3()
        End If
    End Sub

    Private Sub Step3()
        ' Copies the name from the first matching Voci row into DbLayer before the main form uses
        ' it.
        Dbl.CondivisioneUtente = Dbl.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce")
        LnkNome.Image = My.Resources.check2
        Application.DoEvents()
        LblPulizia.Image = My.Resources.check2
        Application.DoEvents()
        LblSincronizzazione.Image = My.Resources.check2
        Application.DoEvents()
        _tm.Interval = 2000
        AddHandler _tm.Tick, AddressOf AvviaProgramma
        _tm.Start()
    End Sub

    Private Sub AvviaProgramma(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Set first, so that any later close only hides this form; the timer is stopped so this
        ' runs once.
        _caricato = True
        _tm.Stop()
        Me.Hide()
        ' Adds eight zero entries to Punteggi before the Correzioni routines and the main form
        ' run.
        Punteggi.Add(0)
        Punteggi.Add(0)
        Punteggi.Add(0)
        Punteggi.Add(0)
        Punteggi.Add(0)
        Punteggi.Add(0)
        Punteggi.Add(0)
        Punteggi.Add(0)
        ' The Correzioni routines run in this fixed order, with P20 between P11 and P12.
        Correzioni.P11()
        Correzioni.P20()
        Correzioni.P12()
        Correzioni.P13()
        Correzioni.P21()
        Correzioni.P22()
        Correzioni.P23()
        Correzioni.P24()

        FrmMain.Show()
    End Sub

    Private Function CheckLicenza() As Boolean
        Try
            Dim res As String = ""
            Dim msgOut As String = ""

            _lic = New QlmLicenseLib.QlmLicense
            _lic.DefineProduct(1, "Francobollino", 1, 0, "", "{PRODUCT-GUID-PLACEHOLDER}")

            _lic.PublicKey = "PUBLIC_KEY_PLACEHOLDER"
            _lic.CommunicationEncryptionKey = "{COMMUNICATION-KEY-PLACEHOLDER}"
            _lic.StoreKeysLocation = QlmLicenseLib.EStoreKeysTo.eStoreKeysToAuto
            _lic.StoreKeysOptions = QlmLicenseLib.EStoreKeysOptions.eStoreKeyPublicOrPrivate Or QlmLicenseLib.EStoreKeysOptions.eStoreKeySubKey
            ' ReadKeys fills the shared Ak and Ck with any stored keys; an empty Ak triggers an
            ' activation attempt with a built-in key.
            _lic.ReadKeys(Ak, Ck)
            If Ak = "" Then
                AttivaLicenza("LICENSE-KEY-PLACEHOLDER")
            End If
            ' Validation sets the status that GetStatus reads in the Select below.
            _lic.ValidateMachineLicenseEx(Ak, Ck, My.Computer.Name, msgOut)

            Select Case _lic.GetStatus()
                Case QlmLicenseLib.ELicenseStatus.eLicenseStatusTrial
                    LnkLicenza.Image = My.Resources.check2
                    ' Computes where "Inserisci" starts in the text below: with 5 days it starts
                    ' at 51, with 12 days at 52. The link start shifts by one for each extra digit
                    ' in the day count.
                    LnkLicenza.LinkArea = New LinkArea(51 + (_lic.DaysLeft().ToString.Length - 1), 80)
                    ' PluraleSingolare picks the ending "o" or "i" from the day count.
                    LnkLicenza.Text = "Rimangono " & _lic.DaysLeft().ToString & " giorn" & PluraleSingolare(CShort(_lic.DaysLeft), "o", "i") & " alla fine del periodo di prova. Inserisci una chiave"
                    Return True
                Case QlmLicenseLib.ELicenseStatus.eLicenseStatusTrialExpired
                    LnkLicenza.Image = My.Resources.chiudi
                    ' Start 34 is the position of "Inserisci" after the expired-trial sentence.
                    LnkLicenza.LinkArea = New LinkArea(34, 80)
                    LnkLicenza.Text = "Il periodo di prova è terminato!. Inserisci una chiave"
                    Return False
                Case QlmLicenseLib.ELicenseStatus.eLicenseStatusRegistered
                    LnkLicenza.Text = "Verifica licenza"
                    ' A registered license leaves nothing clickable.
                    LnkLicenza.LinkArea = New LinkArea(0, 0)
                    LnkLicenza.Image = My.Resources.check2
                    Return True
                Case Else
                    LnkLicenza.Image = My.Resources.chiudi
                    LnkLicenza.LinkArea = New LinkArea(31, 80)
                    LnkLicenza.Text = "Chiave di licenza non valida!. Inserisci una chiave"
                    Return False
            End Select
        Catch ex As Exception
            LnkLicenza.Image = My.Resources.chiudi
            ' The link starts just after "Contattare ", at the contact address.
            LnkLicenza.LinkArea = New LinkArea(42, 80)
            LnkLicenza.Text = "Errore del sistema di licenza! Contattare info@filatelia.example"
            Return False
        End Try
    End Function

    Private Function AttivaLicenza(ByVal KeyLic As String) As Boolean
        Try
            Dim res As String = ""
            Dim msgOut As String = ""
            Dim _inf As QlmLicenseLib.ILicenseInfo = New QlmLicenseLib.LicenseInfo

            ' Keeps the previous computer key so the server can be told about the change.
            Dim ckBackUp As String = Ck

            _lic.ActivateLicense("https://ws.filatelia.example/qlm/qlmservice.asmx", KeyLic, My.Computer.Name, My.Computer.Name, "5.0.00", "", res)
            _lic.ParseResults(res, _inf, msgOut)

            ' Keys are replaced only on an OK status. Any status without an exception still
            ' returns True.
            If _inf.Status = QlmLicenseLib.ReturnStatus.rsOK Then
                _lic.DeleteKeys()
                _lic.StoreKeys(KeyLic, _inf.ComputerKey)
                _lic.ReadKeys(Ak, Ck)
                ' There is nothing to report when no computer key was stored before.
                If ckBackUp <> "" Then
                    Dim esito As Boolean
                    Try
                        ' A thrown error leaves esito False, so it is treated the same as a
                        ' refusal.
                        esito = WS.P010(PwdWs, ckBackUp, Ck)
                    Catch ex As Exception
                    End Try
                    If Not esito Then
                        ' Records the unreported key change in a single CKChange row: it inserts
                        ' old and new keys, or updates only the new key if the row exists.
                        If Dbl.DtVoci.Select("Tipo = 'CKChange'").Length = 0 Then
                            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('CKChange'," & Dbl.FixSql(ckBackUp, False, False) & "," & Dbl.FixSql(Ck, False, False) & ")", False)
                        Else
                            Dbl.ExecuteCmd("Update Voci set SottoVoce = " & Dbl.FixSql(Ck, False, False) & " where Tipo = 'CKChange'", False)
                        End If

                    End If

                End If
            End If
            Return True
        Catch ex As Exception
            LnkLicenza.Image = My.Resources.chiudi
            ' Start 73 is the position of "Inserisci" in this message.
            LnkLicenza.LinkArea = New LinkArea(73, 100)
            LnkLicenza.Text = "Impossibile attivare la licenza. Verificare il collegamento a internet!. Inserisci una chiave"
            Return False
        End Try
    End Function
    Private Sub LnkLicenza_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLicenza.LinkClicked
        If FrmLicenza.ShowDialog = DialogResult.OK Then
            AttivaLicenza(FrmLicenza.TxtLicenza.Text)
            ' Reruns the whole chain from the license check with the newly stored keys.
            Step1()
        End If
    End Sub

    Private Sub LnkNome_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkNome.LinkClicked
        If FrmCondivisioneImpostazioni.ShowDialog = DialogResult.OK Then
            LnkNome.Text = "Controllo nome utente"
            LnkNome.LinkArea = New LinkArea(0, 0)
            ' After a name is saved, startup resumes at Step3; that step reads the name again from
            ' DtVoci.
            Step3()
        End If
    End Sub

    Private Sub LnkLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLink.LinkClicked
        ' Opens the label's text as an http address with the system's default handler.
        Process.Start("http://" & LnkLink.Text)
    End Sub

    Private Sub LnkDb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Shows only the first candidate path, even though all three were searched.
        MessageBox.Show("Non riesco a trovare la cartella dei dati nel percorso:" & vbCrLf & _percorsiBase(0), "Directory dati inesistente!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
End Class
