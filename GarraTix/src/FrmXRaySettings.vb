''' <summary>
''' Lets the user set two values with trackbars, a palette tolerance and a crop margin. On load the
''' trackbars take the current in-memory values. Saving writes each value to the Voci table under
''' its Tipo key, then copies it back into memory and closes.
''' </summary>
Public Class FrmXRaySettings
    Private Sub BtnSalva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSalva.Click
        ' A count of zero means no row yet, so it inserts one with SottoVoce '-'; otherwise it
        ' updates the existing row.
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'XRTolleranzaColore'", True) = 0 Then
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('XRTolleranzaColore','" & TkTolleranzaPalette.Value.ToString & "','-')", False)
        Else
            Dbl.ExecuteCmd("Update Voci set Voce = '" & TkTolleranzaPalette.Value.ToString & "' where Tipo = 'XRTolleranzaColore'", False)
        End If
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'LBRitaglioMargine'", True) = 0 Then
            Dbl.ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) values ('LBRitaglioMargine','" & TkRitaglio.Value.ToString & "','-')", False)
        Else
            Dbl.ExecuteCmd("Update Voci set Voce = '" & TkRitaglio.Value.ToString & "' where Tipo = 'LBRitaglioMargine'", False)
        End If
        TolleranzaPalette = TkTolleranzaPalette.Value
        ' CByte throws if the trackbar value falls outside 0 to 255.
        Obj.MargineCornice2 = CByte(TkRitaglio.Value)
        Close()
    End Sub

    Private Sub FrmXRaySettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        TkTolleranzaPalette.Value = CInt(TolleranzaPalette)
        TkRitaglio.Value = Obj.MargineCornice2
    End Sub

    ''' <summary>
    ''' Only the controls change; nothing is stored until save.
    ''' </summary>
    Private Sub BtnPredefiniti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPredefiniti.Click
        TkTolleranzaPalette.Value = 20
        TkRitaglio.Value = 2
    End Sub

    Private Sub TkTolleranzaPalette_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TkTolleranzaPalette.ValueChanged
        LblTolleranzaConfrontoColoriPercentuale.Text = TkTolleranzaPalette.Value.ToString & " %"
    End Sub

    Private Sub TkRitaglio_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TkRitaglio.ValueChanged
        ' The label shows ten times the value, so 2 reads "20 %".
        LblRitaglioValore.Text = (TkRitaglio.Value * 10).ToString & " %"
    End Sub
End Class
