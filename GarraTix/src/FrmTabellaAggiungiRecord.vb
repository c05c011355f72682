''' <summary>
''' A dialog that fills the Voce and SottoVoce columns of a DataRow supplied by the caller, using
''' text boxes or combo boxes, and then queues an insert into the Voci table on the caller's
''' FrmDati. The constructor stores the row, the field captions, the data views and the form. Load
''' picks which controls to show and may preset SottoVoce. The change handlers copy input straight
''' into the row. The save button checks the row, looks in Voci for an identical record, then adds
''' the insert to Comandi, sets Salvato and closes, so Salvato is True only when a command was
''' queued.
''' </summary>
Public Class FrmTabellaAggiungiRecord

    Private _row As DataRow 'Riga da aggiornare alla copia con l'anagrafe
    Private _campo1 As String 'Campo delle voce
    Private _campo2 As String 'Campo delle sottovoci
    Private _dvCombo1 As DataView 'Contiene la lista delle voci
    Private _dvCombo2 As DataView 'Contiene la lista delle sott
    Dim _objFrm As FrmDati 'Oggetto che serve per recuperare le stringhe da inserire per poter salvare i dati su database
    Public Salvato As Boolean

    ''' <summary>
    ''' The row is edited in place and is the only source of values at save time, while ObjFrm
    ''' receives the insert command instead of it being run here.
    ''' </summary>
    Public Sub New(ByRef Row As DataRow, ByVal Campo1 As String, ByVal Campo2 As String, ByVal DvCombo1 As DataView, ByVal DvCombo2 As DataView, ByRef ObjFrm As FrmDati)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _row = Row
        _campo1 = Campo1
        _campo2 = Campo2
        _dvCombo1 = DvCombo1
        _dvCombo2 = DvCombo2
        _objFrm = ObjFrm
    End Sub

    Private Sub FrmTabellaAggiungiRecord_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Setto il nome del campo
        LblCampo1.Text = _campo1 & ":"
        LblCampo2.Text = _campo2 & ":"
        ' An empty caption hides the label, and a hidden label also hides the matching text box.
        LblCampo1.Visible = _campo1 <> ""
        LblCampo2.Visible = _campo2 <> "" 'Ho inserito questa condizione per le tabelle di interlocuzione
        'perchè il campo SottoVoce non lo faccio vedere e devo settarlo in automatico senza vederlo a video
        TxtCampo1.Visible = (LblCampo1.Visible) AndAlso (_dvCombo1 Is Nothing)
        TxtCampo2.Visible = (LblCampo2.Visible) AndAlso (_dvCombo2 Is Nothing)
        CmbCampo1.Visible = Not (_dvCombo1 Is Nothing)
        CmbCampo2.Visible = Not (_dvCombo2 Is Nothing)

        ' With no visible input for SottoVoce, this preset lets the empty check in BtnSalva_Click
        ' pass.
        If (Not TxtCampo2.Visible) AndAlso (Not CmbCampo2.Visible) Then _row("SottoVoce") = "-"

        If (CmbCampo1.Visible) AndAlso (CmbCampo2.Visible) Then
            ' Binding a data source can raise SelectedValueChanged, which already writes the first
            ' value into the row.
            CmbCampo1.DataSource = _dvCombo1
            CmbCampo2.DataSource = _dvCombo2
            Me.Height = 150
            LblCampo2.Top = 47
        Else
            If _campo2 <> "" Then
                Me.Height = 203
            Else
                Me.Height = 150
            End If
        End If

        ' This caption swaps the free-text SottoVoce for a fixed "False" and also drops SottoVoce
        ' from the duplicate query.
        If _campo2 = "Visualizza come predefinito" Then
            TxtCampo2.Visible = False
            LblCampo2.Visible = False
            _row("SottoVoce") = "False"
        End If

    End Sub

    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles BtnSalva.Click

        'Controllo sia inserito il valore
        Dim err As Boolean = False

        ' Both fields are always checked, so every error icon updates in one click, and an empty
        ' message clears an icon left from an earlier try.
        If _row("Voce") = "" Then
            err = True
            If TxtCampo1.Visible Then
                Me.Err1.SetError(TxtCampo1, "E' necessario specificare un valore!")
            Else
                Me.Err1.SetError(CmbCampo1, "E' necessario specificare un valore!")
            End If
        Else
            If TxtCampo1.Visible Then
                Me.Err1.SetError(TxtCampo1, "")
            Else
                Me.Err1.SetError(CmbCampo1, "")
            End If
        End If

        If _row("SottoVoce") = "" Then
            err = True
            If TxtCampo2.Visible Then
                Me.Err1.SetError(TxtCampo2, "E' necessario specificare un valore!")
            Else
                Me.Err1.SetError(CmbCampo2, "E' necessario specificare un valore!")
            End If

        Else
            If TxtCampo2.Visible Then
                Me.Err1.SetError(TxtCampo2, "")
            Else
                Me.Err1.SetError(CmbCampo2, "")
            End If
        End If

        If err Then
            MessageBox.Show("Non è stato possibile salvare i dati in quanto sono presenti degli errori. Correggere e riprovare.", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' A count of one or more blocks the save. In the "Visualizza come predefinito" case,
            ' any row with the same Tipo and Voce counts as a duplicate.
            If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo =" & Dbl.FixSql(CStr(_row("Tipo")), False, False) & " and Voce = " & Dbl.FixSql(CStr(_row("Voce")), False, False) + IIf(_campo2 = "Visualizza come predefinito", "", " and SottoVoce =" & Dbl.FixSql(CStr(_row("SottoVoce")), False, False)), True) >= 1 Then

                MessageBox.Show("Non è stato possibile salvare i dati, record già esistente!", "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Else
                ' The statement is only appended here, and FrmDati decides when Comandi runs.
                _objFrm.Comandi.Add("Insert into Voci(Tipo,Voce,SottoVoce) values (" & Dbl.FixSql(CStr(_row("Tipo")), False, False) & "," & Dbl.FixSql(CStr(_row("Voce")), False, False) & "," & Dbl.FixSql(CStr(_row("SottoVoce")), False, False) & ")")
                Salvato = True
                Me.Close()
            End If
        End If

    End Sub

    Private Sub TxtCampo1_TextChanged(sender As Object, e As EventArgs) Handles TxtCampo1.TextChanged
        ' The Visible check stops a hidden box from overwriting a preset SottoVoce or a
        ' combo-driven value.
        If TxtCampo1.Visible Then
            _row("Voce") = TxtCampo1.Text
        End If
    End Sub

    Private Sub TxtCampo2_TextChanged(sender As Object, e As EventArgs) Handles TxtCampo2.TextChanged
        If TxtCampo2.Visible Then
            _row("SottoVoce") = TxtCampo2.Text
        End If
    End Sub

    Private Sub CmbCampo1_SelectedValueChanged(sender As Object, e As EventArgs) Handles CmbCampo1.SelectedValueChanged
        If Not _row Is Nothing Then
            If CmbCampo1.Visible Then
                ' A missing selection becomes "", so the save check flags it instead of writing
                ' Nothing.
                If CmbCampo1.SelectedValue Is Nothing Then
                    _row("Voce") = ""
                Else
                    _row("Voce") = CmbCampo1.SelectedValue
                End If
            End If
        End If
    End Sub

    Private Sub CmbCampo2_SelectedValueChanged(sender As Object, e As EventArgs) Handles CmbCampo2.SelectedValueChanged
        If Not _row Is Nothing Then
            If CmbCampo2.Visible Then
                If CmbCampo2.SelectedValue Is Nothing Then
                    _row("SottoVoce") = ""
                Else
                    _row("SottoVoce") = CmbCampo2.SelectedValue
                End If
            End If
        End If
    End Sub

End Class
