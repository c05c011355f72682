' The start: FrmInizio's checks, and behind the licence what AvviaProgramma starts.
<Collection("Program")>
Public Class StartTests

    <Fact>
    Public Sub SenzaLicenzaValidaFrmInizioSiFermaAllaChiave()
        GarraTix.Mod1.Dbl = Nothing
        Dim f As New GarraTix.FrmInizio
        f.Show()
        Application.DoEvents()

        Assert.StartsWith("Chiave di licenza non valida!", f.LnkLicenza.Text)
        ' Step2 never ran: no database was opened and the main window is not there.
        Assert.Null(GarraTix.Mod1.Dbl)
        Assert.True(f.Visible)
        ' Closing before the start would End the process.
        f.Hide()
    End Sub
End Class
