' Tests begin behind the licence check (the QLM stand-in always refuses): they set up the program as
' FrmInizio.Step1 and AvviaProgramma do, on a new data folder, and drive the windows it then opens.
Public Module DatabaseDiProva
    ''' <summary>
    ''' A new data folder as the setup installs it: DB\Francobollino.mdb made from the shipped
    ''' script by sqlite3, and empty Immagini\72, Immagini\300 and Raccoglitori\Grandi\Interno folders. Returns
    ''' the folder with a trailing separator, ready for PercorsoBase.
    ''' </summary>
    Public Function NuovaCartellaDati() As String
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "Francobollino" & Guid.NewGuid().ToString("N")) & "/"
        For Each d As String In {"DB", "Immagini/72", "Immagini/300", "Raccoglitori/Grandi/Interno"}
            Directory.CreateDirectory(cartella & d)
        Next
        Dim script As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Francobollino.sql")
        Using p As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("sqlite3", """" & cartella & "DB/Francobollino.mdb"" "".read '" & script & "'""") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Return cartella
    End Function
End Module

Public Module Programma

    ''' <summary>The paths, database, user name and scores as the start sets them, on a new data folder.</summary>
    Public Sub Avvia(Optional utente As String = "Mario")
        GarraTix.Mod1.PercorsoBase = NuovaCartellaDati()
        GarraTix.Mod1.PercorsoRaccoglitori = GarraTix.Mod1.PercorsoBase & "Raccoglitori"
        GarraTix.Mod1.PercorsoTmp = Path.GetTempPath & "Francobollino"
        GarraTix.Mod1.PercorsoImmagini = GarraTix.Mod1.PercorsoBase & "Immagini\"
        GarraTix.Mod1.PercorsoImmagini72 = GarraTix.Mod1.PercorsoBase & "Immagini\72\"
        GarraTix.Mod1.PercorsoImmagini300 = GarraTix.Mod1.PercorsoBase & "Immagini\300\"
        GarraTix.Mod1.Dbl = New GarraTix.DbLayer
        GarraTix.Mod1.Dbl.CondivisioneUtente = utente
        ' This version's news already seen, so FrmMain opens without its dialog.
        GarraTix.Mod1.Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('VersioneNovità','" & GarraTix.My.MyProject.Application.Info.Version.ToString & "','-')")
        GarraTix.Mod1.Punteggi.Clear()
        For i = 0 To 7 : GarraTix.Mod1.Punteggi.Add(0) : Next
    End Sub

    ''' <summary>
    ''' Hands each modal window (a dialog or a MessageBox) that opens from now on to the next
    ''' action, which answers or closes it; stops when the actions run out. Dispose it after the job.
    ''' </summary>
    Public Function Dialoghi(ParamArray azioni() As Action(Of Form)) As Timer
        Dim coda As New Queue(Of Action(Of Form))(azioni)
        ' Windows already shown (the one whose job opens these) are not among them; a hidden one may come back as a dialog.
        Dim visti As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not visti.Contains(x))
                               If f Is Nothing OrElse coda.Count = 0 Then Exit Sub
                               ' A file dialog waits until it has listed its folder (see Miniature).
                               Dim blocco = Miniature(f)
                               If blocco Is Nothing Then Exit Sub
                               visti.Add(f)
                               Dim azione = coda.Dequeue()
                               ' Later, so that a window the action opens in turn is met by the next tick.
                               f.BeginInvoke(Sub()
                                                 ' Free once the thumbnail thread is not handing one over, which these events let it do.
                                                 Do Until Threading.Monitor.TryEnter(blocco)
                                                     Application.DoEvents()
                                                 Loop
                                                 Try
                                                     azione(f)
                                                 Finally
                                                     Threading.Monitor.Exit(blocco)
                                                 End Try
                                             End Sub)
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' The lock an answer to a window holds. Mono's file dialog lists its folder on a thread, then makes the
    ''' thumbnails of the pictures listed on another, which hands each to the window (Invoke) holding a lock
    ''' that closing the dialog takes (ThumbnailCreator.Stop): closed meanwhile, the two wait for each other
    ''' for ever. For a file dialog it is that lock, once the folder is listed (Nothing till then).
    ''' </summary>
    Private Function Miniature(f As Form) As Object
        Const privato = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim vista = f.Controls.OfType(Of ListView).FirstOrDefault(Function(c) c.GetType.Name = "MWFFileView")
        If vista Is Nothing Then Return New Object
        Dim creatore = vista.GetType.GetField("thumbCreator", privato).GetValue(vista)
        Return creatore?.GetType.GetField("lockobject", privato).GetValue(creatore)
    End Function

    ''' <summary>The text of a MessageBox window (Mono's MessageBoxForm keeps it in msgbox_text).</summary>
    Public Function TestoMessaggio(f As Form) As String
        Dim campo = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(campo Is Nothing, f.Text, CStr(campo.GetValue(f)))
    End Function
End Module
