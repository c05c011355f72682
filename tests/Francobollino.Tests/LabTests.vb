Imports GarraTix
Imports GarraTix.Mod1

' The laboratory FrmLaboratorio (FrmMain "Laboratorio"), on a drawn sheet: a JPEG, 900 x 600, pale
' grey, with three coloured stamps on it.
<Collection("Program")>
Public Class LabTests
    Implements IDisposable

    Private Const Privato = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    Private ReadOnly _tmp As String = Path.Combine(Path.GetTempPath, "Francobollino-lab-" & Guid.NewGuid.ToString("N")) & "/"
    Private ReadOnly _foglio As String = _tmp & "foglio.jpg"
    Private ReadOnly _francobolli As Rectangle() = {New Rectangle(80, 90, 160, 200), New Rectangle(360, 120, 200, 160), New Rectangle(650, 300, 150, 190)}
    Private ReadOnly _colori As Color() = {Color.Red, Color.Blue, Color.DarkGreen}
    Private F As FrmLaboratorio

    Public Sub New()
        Programma.Avvia()
        Directory.CreateDirectory(_tmp)
        Using bmp As New Bitmap(900, 600)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.FromArgb(235, 235, 235))
                For i = 0 To 2
                    g.FillRectangle(New SolidBrush(_colori(i)), _francobolli(i))
                Next
            End Using
            bmp.Save(_foglio, Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If F IsNot Nothing AndAlso Not F.IsDisposed Then F.Close()
        Directory.Delete(_tmp, True)
    End Sub

    Private Function Apri() As FrmLaboratorio
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        main.MnuLaboratorio.PerformClick()
        Application.DoEvents()
        F = GarraTix.My.MyProject.Forms.FrmLaboratorio
        Return F
    End Function

    ''' <summary>Answers Mono's open-file dialog with a file, as typing its name and pressing Open does.</summary>
    Private Shared Function ScegliFile(d As FileDialog, file As String) As Action(Of Form)
        Return Sub(f)
                   CType(GetType(FileDialog).GetField("fileNameComboBox", Privato).GetValue(d), ComboBox).Text = file
                   GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Privato).Invoke(d, {Nothing, EventArgs.Empty})
               End Sub
    End Function

    ' Opens the lab and the drawn sheet in it.
    Private Function ApriFoglio() As FrmLaboratorio
        Dim f = Apri()
        ApriFile(f, _foglio)
        Return f
    End Function

    ' "Apri" with the file chosen in the dialog (which starts in the file's folder: Mono's would
    ' start in the last folder it saw, or the desktop, and refuse a missing one).
    Private Shared Sub ApriFile(f As FrmLaboratorio, file As String, ParamArray poi() As Action(Of Form))
        f.Ofd.InitialDirectory = Path.GetDirectoryName(file)
        Using Dialoghi({ScegliFile(f.Ofd, file)}.Concat(poi).ToArray)
            f.BtnApri.PerformClick()
        End Using
    End Sub

    ' Separates the sheet and waits for the worker to end.
    Private Sub Separa(f As FrmLaboratorio)
        f.BtnSepara.PerformClick()
        Dim fine = Now.AddSeconds(60)
        Do While f.LblInfo.Text <> "Pronto." AndAlso Now < fine
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Attendi()
    End Sub

    ' Closes a MessageBox and keeps its text (while the laboratory is disabled, Mono closes it only so).
    Private Shared Function Chiudi(testi As List(Of String)) As Action(Of Form)
        Return Sub(m)
                   testi.Add(TestoMessaggio(m))
                   m.Close()
               End Sub
    End Function

    Private Shared Function Privato_(Of T)(o As Object, campo As String) As T
        Return CType(o.GetType.GetField(campo, Privato).GetValue(o), T)
    End Function

    Private Shared Function Simile(a As Color, b As Color) As Boolean
        Return Math.Abs(CInt(a.R) - b.R) < 50 AndAlso Math.Abs(CInt(a.G) - b.G) < 50 AndAlso Math.Abs(CInt(a.B) - b.B) < 50
    End Function

    ' The colour in the middle of a list item's picture.
    Private Shared Function Colore(i As ListViewItem) As Color
        Dim img As New Bitmap(CType(i.Tag, Image))
        Return img.GetPixel(img.Width \ 2, img.Height \ 2)
    End Function

    <Fact>
    Sub Separa_UnFrancobolloPerSagoma()
        Dim f = ApriFoglio()
        Dim testi As New List(Of String)
        AddHandler f.LblInfo.TextChanged, Sub() testi.Add(f.LblInfo.Text)
        Separa(f)
        ' Progress while the worker runs, then ready.
        Assert.Contains(testi, Function(t) t.StartsWith("Attendere prego analisi immagine in corso... ") AndAlso t.EndsWith("%"))
        Assert.Equal("Pronto.", f.LblInfo.Text)
        Assert.Equal("3", f.LblNumeroValore.Text)
        ' One item per stamp, all selected, each a picture of its stamp.
        Assert.Equal(3, f.LstImporta.Items.Count)
        Assert.Equal("3", f.LblSelezionatiValore.Text)
        For i = 0 To 2
            Dim c = _colori(i)
            Assert.Single(f.LstImporta.Items.Cast(Of ListViewItem), Function(x) Simile(c, Colore(x)))
        Next
        ' The selection shows on the sheet: one rectangle round each stamp.
        Dim riquadri = Privato_(Of List(Of Rectangle))(f.PicAnteprima.Pic, "_rettangoli")
        Assert.Equal(3, riquadri.Count)
        For Each atteso In _francobolli
            Assert.Single(riquadri, Function(r) r.Contains(atteso) AndAlso r.Width - atteso.Width < 40 AndAlso r.Height - atteso.Height < 40)
        Next
        Assert.True(f.BtnParcheggia.Enabled)
        Assert.False(f.BtnModifica.Enabled)
    End Sub

    <Fact>
    Sub Separa_SfondoNonOmogeneo_Avvisa()
        ' Long grey stripes across the sheet.
        Using bmp As New Bitmap(900, 600)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.FromArgb(235, 235, 235))
                For y = 0 To 580 Step 40
                    g.FillRectangle(Brushes.Gray, 40, y, 860, 20)
                Next
            End Using
            bmp.Save(_foglio, Imaging.ImageFormat.Jpeg)
        End Using
        Dim f = ApriFoglio()
        Dim avviso As String = Nothing
        Using Dialoghi(Sub(m)
                           avviso = TestoMessaggio(m)
                           m.Close()
                       End Sub)
            Separa(f)
        End Using
        Assert.Equal("Sfondo non omogeneo, prova a selezionare un area più piccola", avviso)
        Assert.Equal(0, f.LstImporta.Items.Count)
        Assert.Equal("Pronto.", f.LblInfo.Text)
    End Sub

    ' The import list after separating the sheet.
    Private Function Separato() As FrmLaboratorio
        Dim f = ApriFoglio()
        Separa(f)
        Return f
    End Function

    Private Shared Sub Seleziona(l As ListView, ParamArray indici() As Integer)
        For Each i As ListViewItem In l.Items
            i.Selected = indici.Contains(i.Index)
        Next
        Attendi()
    End Sub

    <Fact>
    Sub Scansiona_FoglioDalloScanner()
        ' The scanner's folder (the setting CartellaScanner) is not there: nothing scanned.
        Dim scanner = Path.GetFullPath(Configuration.ConfigurationManager.AppSettings("CartellaScanner"))
        Dim f = Apri()
        Dim testi As New List(Of String)
        Using Dialoghi(Chiudi(testi))
            f.BtnScansiona.PerformClick()
        End Using
        Assert.Equal({"Non è stato possibile effettuare la scansione!"}, testi)
        Assert.False(f.BtnSepara.Enabled)
        ' The scanner gives the sheet.
        Directory.CreateDirectory(scanner)
        Try
            File.Copy(_foglio, Path.Combine(scanner, "foglio.jpg"))
            f.BtnScansiona.PerformClick()
        Finally
            Directory.Delete(scanner, True)
        End Try
        Assert.Equal("Importa", f.Text)
        Assert.Equal(New Size(900, 600), f.PicAnteprima.Pic.ImgCorrente.Size)
        Assert.True(f.BtnSepara.Enabled AndAlso f.Enabled)
    End Sub

    <Fact>
    Sub Apri_SoloJpeg()
        ' A PNG named .jpg is refused.
        Using bmp As New Bitmap(50, 50)
            bmp.Save(_tmp & "falso.jpg", Imaging.ImageFormat.Png)
        End Using
        Dim f = Apri()
        Dim testi As New List(Of String)
        ApriFile(f, _tmp & "falso.jpg", Chiudi(testi))
        Assert.Equal({"Il formato dell'immagine non è valido!"}, testi)
        Assert.False(f.BtnSepara.Enabled)
        ApriFile(f, _foglio)
        Assert.Equal("Importa (" & _foglio & ")", f.Text)
        Assert.Equal(New Size(900, 600), f.PicAnteprima.Pic.ImgCorrente.Size)
        Assert.True(f.BtnSepara.Enabled)
    End Sub

    <Fact>
    Sub MiniPaint_AggiungeIlRitaglio()
        Dim f = ApriFoglio()
        Dim crop = f.PicAnteprima.Pic.TheCrop.Rec
        Using Dialoghi(Sub(foto) CType(foto, FrmFoto).BtnSalva.PerformClick())
            f.BtnMinipaint.PerformClick()
        End Using
        Assert.Equal(1, f.LstImporta.Items.Count)
        Assert.Equal("1", f.LblNumeroValore.Text)
        Assert.Equal(crop.Size, CType(f.LstImporta.Items(0).Tag, Image).Size)
    End Sub

    <Fact>
    Sub Modifica_CambiaIlFrancobollo()
        Dim f = Separato()
        Dim rosso = f.LstImporta.Items.Cast(Of ListViewItem).First(Function(i) Simile(Color.Red, Colore(i))).Index
        Seleziona(f.LstImporta, rosso)
        Assert.True(f.BtnModifica.Enabled)
        Dim prima = CType(f.LstImporta.Items(rosso).Tag, Image).Size
        Using Dialoghi(Sub(foto)
                           CType(foto, FrmFoto).PicAnteprima.BtnRuotaDx.PerformClick()
                           CType(foto, FrmFoto).BtnSalva.PerformClick()
                       End Sub)
            f.BtnModifica.PerformClick()
        End Using
        ' Turned a quarter: the item's picture is the edited one.
        Assert.Equal(New Size(prima.Height, prima.Width), CType(f.LstImporta.Items(rosso).Tag, Image).Size)
        Assert.Equal(3, f.LstImporta.Items.Count)
    End Sub

    <Fact>
    Sub EliminaESeleziona()
        Dim f = Separato()
        f.MnuCancellaSelezione.PerformClick()
        Attendi()
        Assert.Equal("0", f.LblSelezionatiValore.Text)
        Assert.False(f.BtnElimina.Enabled)
        Seleziona(f.LstImporta, 1)
        f.BtnElimina.PerformClick()
        Attendi()
        Assert.Equal(2, f.LstImporta.Items.Count)
        Assert.Equal("2", f.LblNumeroValore.Text)
        f.MnuSelezionaTutto.PerformClick()
        Attendi()
        Assert.Equal("2", f.LblSelezionatiValore.Text)
        Assert.Equal(2, Privato_(Of List(Of Rectangle))(f.PicAnteprima.Pic, "_rettangoli").Count)
    End Sub

    <Fact>
    Sub Parcheggia_SalvaOgniFrancobolloComeFoto()
        Dim f = Separato()
        Seleziona(f.LstImporta, 0, 2)
        f.BtnParcheggia.PerformClick()
        Attendi()
        Assert.True(f.Enabled)
        ' The two left the import list for the parking list.
        Assert.Equal(1, f.LstImporta.Items.Count)
        Assert.Equal("1", f.LblNumeroValore.Text)
        Dim ids = Righe("Select ID from ArchivioBasiFoto where Utente = 'Mario' and IdIntestazione is null and DpiW = 300 and DpiH = 300 order by ID")
        Assert.Equal(2, ids.Length)
        Assert.Equal(ids, f.LstLaboratorio.Items.Cast(Of ListViewItem).Select(Function(i) i.Name).ToArray)
        Assert.All(f.LstLaboratorio.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal("0,0", i.Text))
        For Each id In ids
            ' The photo at 300 dpi as separated, its 150 px copy, its palette.
            Using g As Image = Image.FromFile(Immagine(300, id)), p As Image = Image.FromFile(Immagine(72, id))
                Assert.Equal(g.Size.ToString, Righe("Select Base, Altezza from ArchivioBasiFoto where ID = " & id)(0).Replace("|", ",").Insert(0, "{Width=").Replace(",", ", Height=") & "}")
                Assert.Equal(150, Math.Max(p.Width, p.Height))
            End Using
            Assert.Equal("11", Righe("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & id)(0))
        Next
    End Sub

End Class
