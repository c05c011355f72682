' The installer's jobs, run from its start as its exe runs them (FrmMain, its forms and Mod1), on the
' data folder $HOME/Francobollino/ (deleted: if it holds data, HOME must be a temporary folder). A
' timer (Dialoghi) answers the dialogs it opens, in turn, as a user would.
<Collection("Program")>
Public Class InstallerTests
    Implements IDisposable

    Private ReadOnly _dati As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Francobollino")
    Private ReadOnly _setup As String = Path.Combine(Path.GetTempPath(), "setup" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _visti As New List(Of String)

    Sub New()
        Assert.True(Not Directory.Exists(_dati) OrElse _dati.StartsWith(Path.GetTempPath()), "HOME must be a temporary folder: the tests delete " & _dati)
        If Directory.Exists(_dati) Then Directory.Delete(_dati, True)
        ' A copy of the installer's payload, as its build makes it, with the bootstrapper stand-in but
        ' not the program (so it starts nothing).
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Dim build = Path.GetFullPath(Path.Combine(bin, "..", "..", "..", "..", "..", "FrancobollinoSetup", "src", "bin", New DirectoryInfo(bin).Parent.Name, "net48", "Data"))
        FileIO.FileSystem.CopyDirectory(Path.Combine(build, "Francobollino"), Path.Combine(_setup, "Data", "Francobollino"))
        FileIO.FileSystem.CopyFile(Path.Combine(build, "Programma", "Setup.exe"), Path.Combine(_setup, "Data", "Programma", "Setup.exe"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If FrancobollinoSetup.Mod1.OleConn IsNot Nothing Then FrancobollinoSetup.Mod1.OleConn.Close()
        Directory.Delete(_setup, True)
        If Directory.Exists(_dati) Then Directory.Delete(_dati, True)
    End Sub

    ' Starts the installer as its exe does (FrmMain: with no earlier data, the new installation starts
    ' at Load and the window never shows), clicks one of its panels, and answers in turn the dialogs
    ' that open. _visti names the windows shown.
    Private Sub Avvia(pannello As String, ParamArray risposte As DialogResult())
        Using Dialoghi(risposte.Select(Function(r) Risposta(r)).ToArray())
            Dim f As New FrancobollinoSetup.FrmMain
            f.Show()
            If f.Visible Then _visti.Add(f.Name)
            If pannello IsNot Nothing Then
                Payload()
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Controls.Find(pannello, True)(0), {EventArgs.Empty})
            End If
            If Not f.IsDisposed Then f.Close()
        End Using
    End Sub

    ' The installer reads its payload beside its exe (PercorsoSetup, set at Load): here, the copy.
    Private Sub Payload()
        FrancobollinoSetup.Mod1.PercorsoSetup = _setup & Path.DirectorySeparatorChar
    End Sub

    ' A message box gets the answer; the licence is accepted with OK and refused otherwise; the
    ' progress window, which closes itself, takes none.
    Private Function Risposta(r As DialogResult) As Action(Of Form)
        Return Sub(f)
                   Payload()
                   If TypeOf f Is FrancobollinoSetup.FrmAvanzamento Then Exit Sub
                   Dim licenza = TryCast(f, FrancobollinoSetup.FrmLicenza)
                   _visti.Add(If(licenza Is Nothing, TestoMessaggio(f), licenza.Name))
                   If licenza Is Nothing Then
                       f.DialogResult = r
                   Else
                       If r = DialogResult.OK Then licenza.BtnAccetta.PerformClick() Else licenza.BtnNonAccetto.PerformClick()
                   End If
               End Sub
    End Function

    Private Function Conta(sql As String) As Long
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(_dati, "DB", "Francobollino.mdb")), cmd = c.CreateCommand()
            c.Open()
            cmd.CommandText = sql
            Return CLng(cmd.ExecuteScalar())
        End Using
    End Function

    Private Const Avviso = "Attenzione: procedendo con una nuova installazione verranno cancellati eventuali dati esistenti!" & vbCrLf & vbCrLf & "Confermi l'operazione ?"

    <Fact>
    Sub NuovaInstallazione_SenzaDatiVecchi_VaAllaLicenzaECopiaIlDatabase()
        ' Refused, the window then offers only a new installation: there is nothing to update.
        Using Dialoghi(Risposta(DialogResult.No), Risposta(DialogResult.OK))
            Using f As New FrancobollinoSetup.FrmMain
                f.Show()
                Assert.False(f.Controls.Find("PnlAggiornamentoEsterno", True)(0).Visible)
            End Using
        End Using
        _visti.Clear()
        Avvia(Nothing, DialogResult.OK)

        Assert.Equal({"FrmLicenza"}, _visti)
        Assert.True(Directory.Exists(Path.Combine(_dati, "Immagini", "300")))
        ' The program opens the database as its start does (FrmInizio.Step1, Step2) and reads its rows.
        GarraTix.Mod1.PercorsoBase = FrancobollinoSetup.Mod1.PercorsoBase
        Dim dbl As New GarraTix.DbLayer
        Assert.Equal("Demo", dbl.DtVoci.Select("Tipo = 'CondivisioneUtente'")(0)("Voce"))
        dbl.OleConn.Close()
    End Sub

    <Fact>
    Sub NuovaInstallazione_ConDatiVecchi_ChiedeConfermaECancellaIVecchiDati()
        FileIO.FileSystem.CopyDirectory(Path.Combine(_setup, "Data", "Francobollino"), _dati)
        File.WriteAllText(Path.Combine(_dati, "Raccoglitori", "vecchio.txt"), "")

        Avvia("PnlNuovaInstallazione", DialogResult.Yes, DialogResult.OK)

        Assert.Equal({"FrmMain", Avviso, "FrmLicenza"}, _visti)
        Assert.False(File.Exists(Path.Combine(_dati, "Raccoglitori", "vecchio.txt")))
        Assert.True(File.Exists(Path.Combine(_dati, "DB", "Francobollino.mdb")))
    End Sub

    <Fact>
    Sub NuovaInstallazione_ConfermaOLicenzaRifiutate_AnnullaELasciaIDati()
        FileIO.FileSystem.CopyDirectory(Path.Combine(_setup, "Data", "Francobollino"), _dati)
        File.WriteAllText(Path.Combine(_dati, "Raccoglitori", "vecchio.txt"), "")

        Avvia("PnlNuovaInstallazione", DialogResult.No, DialogResult.OK)
        Avvia("PnlNuovaInstallazione", DialogResult.Yes, DialogResult.No, DialogResult.OK)

        Assert.Equal({"FrmMain", Avviso, "Installazione annullata", "FrmMain", Avviso, "FrmLicenza", "Installazione annullata"}, _visti)
        Assert.True(File.Exists(Path.Combine(_dati, "Raccoglitori", "vecchio.txt")))
    End Sub

    ' A service pack as the update reads it: a card, its quote, catalogue number and photo.
    Private Sub ScriviServicePack()
        Dim jpg = Function(w As Integer, h As Integer)
                      Using b As New Bitmap(w, h), g = Graphics.FromImage(b), ms As New MemoryStream
                          g.Clear(Color.Red)
                          b.Save(ms, Imaging.ImageFormat.Jpeg)
                          Return Convert.ToBase64String(ms.ToArray())
                      End Using
                  End Function
        Directory.CreateDirectory(Path.Combine(_setup, "Data", "SP"))
        File.WriteAllLines(Path.Combine(_setup, "Data", "SP", "SP7.spf"), {
            "<SP ID=""7"" Nome=""SP 7"" COUNT=""4"">",
            "<R Tabella=""Intestazioni"" ID=""1001"" Titolo=""Italia turrita"" Nazione=""Italia"" Periodo=""Repubblica"" Serie=""Turrita"" SerieDescrizione=""Serie ordinaria"" EmissioneAnno=""1950"" Valore=""20"" Utente=""Unificato""/>",
            "<R Tabella=""IntestazioniQuotazioni"" ID=""2001"" IdIntestazione=""1001"" Quotazione=""12,5"" StatoUso=""Usato""/>",
            "<R Tabella=""IntestazioniCataloghi"" ID=""3001"" IdIntestazione=""1001"" Catalogo=""Unificato"" Numero=""640""/>",
            "<R Tabella=""ArchivioBasiFoto"" ID=""4001"" IdIntestazione=""1001"" Principale=""True"" Base=""40"" Altezza=""30"" Utente=""Unificato"" img300=""" & jpg(40, 30) & """ img72=""" & jpg(10, 8) & """/>"})
    End Sub

    <Fact>
    Sub Aggiornamento_ApplicaIlServicePackUnaVoltaEAggiornaLeVoci()
        FileIO.FileSystem.CopyDirectory(Path.Combine(_setup, "Data", "Francobollino"), _dati)
        ScriviServicePack()
        Dim lancio = "Aggiornamento completato. Vuoi lanciare Francobollino adesso ?"

        ' The progress window may come first, or not before the question.
        Avvia("PnlAggiornamento", DialogResult.No, DialogResult.No)

        Assert.Equal({"FrmMain", lancio}, _visti)
        Assert.Equal(_dati & "/", FrancobollinoSetup.Mod1.PercorsoBase.Replace("\", "/"))
        ' Each row refers to the card's local ID, not its web ID.
        Assert.Equal(1L, Conta("select count(*) from Intestazioni where IdIntestazioneWeb = 1001 and Titolo = 'Italia turrita'"))
        Dim id = Conta("select ID from Intestazioni where IdIntestazioneWeb = 1001")
        Assert.Equal(1L, Conta("select count(*) from IntestazioniQuotazioni where IdIntestazioneWeb = 2001 and Quotazione = 12.5 and IdIntestazione = " & id))
        Assert.Equal(1L, Conta("select count(*) from IntestazioniCataloghi where IdIntestazioneWeb = 3001 and Numero = '640' and IdIntestazione = " & id))
        Dim foto = Conta("select ID from ArchivioBasiFoto where IdIntestazioneWeb = 4001 and IdIntestazione = " & id)
        Assert.True(File.Exists(Path.Combine(_dati, "Immagini", "300", foto & ".jpg")))
        Assert.True(File.Exists(Path.Combine(_dati, "Immagini", "72", foto & ".jpg")))
        ' The photo's palette, from its image.
        Assert.Equal(11L, Conta("select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & foto))
        ' The pack is recorded, the lookup lists hold the card's values.
        Assert.Equal(1L, Conta("select count(*) from Voci where Tipo = 'ServicePack' and Voce = '7'"))
        Assert.Equal(1L, Conta("select count(*) from Voci where Tipo = 'Nazione' and Voce = 'Italia'"))

        ' A second update adds nothing.
        Dim conteggi = Function() {"Intestazioni", "IntestazioniQuotazioni", "IntestazioniCataloghi", "ArchivioBasiFoto", "ArchivioBasiPalette", "Voci"}.Select(Function(t) Conta("select count(*) from " & t)).ToList()
        Dim prima = conteggi()
        Avvia("PnlAggiornamento", DialogResult.No, DialogResult.No)
        Assert.Equal(prima, conteggi())
    End Sub

    <Fact>
    Sub Aggiornamento_IServicePackInOrdineDiNome()
        FileIO.FileSystem.CopyDirectory(Path.Combine(_setup, "Data", "Francobollino"), _dati)
        Directory.CreateDirectory(Path.Combine(_setup, "Data", "SP"))
        ' Each pack updates the same card: the last one by name must win.
        For n = 101 To 109
            File.WriteAllLines(Path.Combine(_setup, "Data", "SP", "SP" & n & ".spf"), {
                "<SP ID=""" & n & """ Nome=""SP " & n & """ COUNT=""1"">",
                "<R Tabella=""Intestazioni"" ID=""1001"" Titolo=""SP " & n & """ Serie="""" SerieDescrizione="""" Utente=""Unificato""/>"})
        Next
        Avvia("PnlAggiornamento", DialogResult.No, DialogResult.No)
        Assert.Equal(1L, Conta("select count(*) from Intestazioni where IdIntestazioneWeb = 1001 and Titolo = 'SP 109'"))
        ' A pack with a record the database refuses is reported and not recorded as applied.
        File.WriteAllLines(Path.Combine(_setup, "Data", "SP", "SP110.spf"), {
            "<SP ID=""110"" Nome=""SP 110"" COUNT=""1"">",
            "<R Tabella=""Intestazioni"" ID=""1001"" Serie="""" SerieDescrizione="""" EmissioneAnno=""mille""/>"})
        Avvia("PnlAggiornamento", DialogResult.No, DialogResult.No, DialogResult.No)
        Assert.Contains(_visti, Function(v) v.StartsWith("Errore nell'applicazione del Service Pack: "))
        Assert.Equal(0L, Conta("select count(*) from Voci where Tipo = 'ServicePack' and Voce = '110'"))
    End Sub
End Class
