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

    <Fact>
    Public Sub DietroLaLicenzaAvviaProgrammaCorreggeIlDatabaseEApreFrmMain()
        Avvia()
        Dim Dbl As GarraTix.DbLayer = GarraTix.Mod1.Dbl
        ' A catalogue number entered twice and two main photos of one card: P21 and P22 keep one of each.
        Dbl.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Cancellazione) values (7,'Unificato','100',0)")
        Dbl.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Cancellazione) values (7,'Unificato','100',0)")
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,Cancellazione) values (7,-1,0)")
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,Cancellazione) values (7,-1,0)")

        Dim f As New GarraTix.FrmInizio
        GetType(GarraTix.FrmInizio).GetMethod("AvviaProgramma", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {Nothing, EventArgs.Empty})
        Application.DoEvents()

        Assert.Equal(1, CInt(Dbl.ExecuteCmd("Select count(*) from IntestazioniCataloghi where IdIntestazione = 7 and Cancellazione <> -1", True)))
        Assert.Equal(1, CInt(Dbl.ExecuteCmd("Select count(*) from ArchivioBasiFoto where IdIntestazione = 7 and Principale = -1", True)))
        Assert.Equal(2, CInt(Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce in ('P00021','P00022')", True)))

        Dim main As GarraTix.FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        Assert.True(main.Visible)
        Assert.Equal({"MnuArchivio", "MnuRaccoglitori", "MnuCondivisione", "MnuLaboratorio", "MnuStrumenti", "MnuAllenamento", "MnuFinestre", "MnuHelp"},
                     main.Mnu.Items.Cast(Of ToolStripItem).Where(Function(i) i.Available).Select(Function(i) i.Name).ToArray)
        ' Closing FrmMain would show FrmGame and End the process.
        main.Hide()
    End Sub
End Class
