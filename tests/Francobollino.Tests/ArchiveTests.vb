Imports GarraTix
Imports GarraTix.Mod1

' The archive window FrmXRayC (FrmMain "Archivio ▸ Apri…", the series view, the X-Ray), with
' FrmXRaySettings and FrmCopiaPiuVolte, on a database of cards, photos and palettes made here.
<Collection("Program")>
Public Class ArchiveTests
    Implements IDisposable

    Public Sub New()
        Programma.Avvia()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.OfType(Of FrmXRayC).ToList
            f.Close()
        Next
    End Sub

    Private Shared Function Scheda(titolo As String, nazione As String, periodo As String, anno As Integer, valore As String, valuta As String, colore As String,
                                   Optional serie As String = "", Optional utente As String = "Mario", Optional ricerca As String = "") As Integer
        Dbl.ExecuteCmd("Insert into Intestazioni (Titolo,Nazione,Periodo,EmissioneAnno,Valore,Valuta,Colore,Serie,Utente,Ricerca,Descrizione,Cancellazione) values (" &
                       Dbl.FixSql(titolo) & "," & Dbl.FixSql(nazione) & "," & Dbl.FixSql(periodo) & "," & anno & "," & valore & "," & Dbl.FixSql(valuta) & "," &
                       Dbl.FixSql(colore) & "," & Dbl.FixSql(serie, False, True) & "," & Dbl.FixSql(utente) & "," & Dbl.FixSql(ricerca & " " & titolo) & ",'',0)")
        Return Dbl.ExecuteCmd("Select max(ID) from Intestazioni", True)
    End Function

    ''' <summary>A photo of the card as the laboratory saves it: row, 300 and 72 dpi files, palette.</summary>
    Private Shared Function Foto(idIntestazione As Integer, colore As Color, Optional utente As String = "Mario") As Integer
        Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,DpiH,DataAcquisizione,Utente,Cancellazione) values (" &
                       If(idIntestazione = 0, "null", idIntestazione.ToString) & ",-1,300,300,now()," & Dbl.FixSql(utente) & ",0)")
        Dim id As Integer = Dbl.ExecuteCmd("Select max(ID) from ArchivioBasiFoto", True)
        EventiGestione.SalvaFoto(idIntestazione, PercorsoImmagini, Immagine(colore), id.ToString, True)
        Return id
    End Function

    Private Shared Function Immagine(colore As Color) As Byte()
        Using bmp As New Bitmap(240, 300), ms As New MemoryStream
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Beige)
                g.FillEllipse(New SolidBrush(colore), 40, 60, 160, 180)
            End Using
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray
        End Using
    End Function

    Private Shared Sub Archivio()
        For Each v In {"Nazione|Italia|-", "Nazione|Repubblica di San Marino|-", "NazionePeriodo|Italia|Regno", "NazionePeriodo|Italia|Repubblica Italiana",
                       "PeriodoPeriodoDettaglio|Regno|Vittorio Emanuele III", "Colore|Rosso|-", "Colore|Verde|-", "Serie|Santi d'Italia|-", "Valuta|€|-", "Valuta|L.|-"}
            Dim p = v.Split("|"c)
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values (" & Dbl.FixSql(p(0)) & "," & Dbl.FixSql(p(1)) & "," & Dbl.FixSql(p(2)) & ")")
        Next
        Dbl.DtVoci = Dbl.GetVoci
        Dim aquila = Scheda("Aquila", "Italia", "Regno", 1901, "5", "c", "Rosso", "Floreale", ricerca:="stemma sabaudo")
        Dbl.ExecuteCmd("Update Intestazioni set PeriodoDettaglio = 'Vittorio Emanuele III' where ID = " & aquila)
        Dbl.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Cancellazione) values (" & aquila & ",'Unificato','70',0)")
        Foto(aquila, Color.Red)
        Dim santo = Scheda("Sant'Ambrogio", "Italia", "Repubblica Italiana", 1974, "50", "L.", "Verde", "Santi d'Italia", ricerca:="milano")
        Foto(santo, Color.Green)
        Scheda("Castello", "Repubblica di San Marino", "", 1960, "1", "€", "Blu", utente:="Luigi")
        Scheda("Colosseo", "Italia", "Repubblica Italiana", 2000, "0.8", "€", "Blu", utente:="Unificato")
    End Sub

    Private Shared Function ApriArchivio() As FrmXRayC
        Dim main As FrmMain = GarraTix.My.MyProject.Forms.FrmMain
        main.Show()
        main.MnuArchivioApri.PerformClick()
        Application.DoEvents()
        Return GetFrmFrancobolliArchivio(False)
    End Function

    Private Shared Function Titoli(f As FrmXRayC) As String()
        Return f.GrdDati.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(r) CStr(r.Cells("Titolo").Value)).ToArray
    End Function

    Private Shared Function Cerca(f As FrmXRayC, filtro As Action) As String()
        f.BtnFiltriReset.PerformClick()
        filtro()
        f.BtnCerca.PerformClick()
        Application.DoEvents()
        Return Titoli(f)
    End Function

    <Fact>
    Sub Cerca_OgniFiltroTrovaLeSueSchede()
        Archivio()
        Dim f = ApriArchivio()
        Assert.Equal("Archivio", f.Text)
        Assert.Equal({"Aquila", "Castello", "Colosseo", "Sant'Ambrogio"}, Cerca(f, Sub() Return))
        Assert.Equal("4 Schede", f.LblRisultati.Text)
        Assert.Equal({"Sant'Ambrogio"}, Cerca(f, Sub() f.TxtRicercaLibera.Text = "sant'ambrogio"))
        Assert.Equal("1 Scheda", f.LblRisultati.Text)
        Assert.Equal({"Aquila"}, Cerca(f, Sub() f.TxtRicercaLibera.Text = """sabaudo"""))
        Assert.Equal({"Aquila", "Colosseo", "Sant'Ambrogio"}, Cerca(f, Sub() f.CmbNazione.Text = "Italia"))
        Assert.Equal({"Aquila"}, Cerca(f, Sub()
                                               f.CmbNazione.Focus()
                                               f.CmbNazione.Text = "Italia"
                                               f.CmbPeriodo.Focus()
                                               f.CmbPeriodo.Text = "Regno"
                                               f.CmbPeriodoDettaglio.Focus()
                                               f.CmbPeriodoDettaglio.Text = "Vittorio Emanuele III"
                                           End Sub))
        Assert.Equal({"Sant'Ambrogio"}, Cerca(f, Sub() f.CmbSerie.Text = "Santi d'Italia"))
        Assert.Equal("1 Scheda", f.LblRisultati.Text)
        Assert.Equal({"Castello", "Sant'Ambrogio"}, Cerca(f, Sub()
                                                                 f.TxtAnnoDal.Text = "1950"
                                                                 f.TxtAnnoAl.Text = "1980"
                                                             End Sub))
        Assert.Equal({"Colosseo"}, Cerca(f, Sub() f.TxtValore.Text = "0,8"))
        Assert.Equal({"Castello", "Colosseo"}, Cerca(f, Sub() f.CmbColore.Text = "Blu"))
        Assert.Equal({"Aquila"}, Cerca(f, Sub()
                                              f.CmbCatalogo.Text = "Unificato"
                                              f.TxtCatalogoNumero.Text = "70"
                                          End Sub))
        Assert.Equal({"Castello"}, Cerca(f, Sub() f.CmbUtente.SelectedValue = "Luigi"))
        Assert.Equal({"Aquila", "Colosseo", "Sant'Ambrogio"}, Cerca(f, Sub() f.ChkCondivisione.Checked = False))
    End Sub

    Private Shared Sub ClicIntestazione(f As FrmXRayC, colonna As String)
        Dim r = f.GrdDati.Cells(0, colonna).GetBounds(True)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.GrdDati, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, 3, 0)})
        Application.DoEvents()
    End Sub

    <Fact>
    Sub Pagine_DimensioneEOrdinamentoRileggonoLaPaginaDallArchivio()
        For i = 1 To 30
            Dim id = Scheda("Carta " & i.ToString("00"), "Italia", "Regno", 1900 + i, i.ToString, "€", "Rosso")
            Dbl.ExecuteCmd("Insert into ArchivioBasiFoto (IdIntestazione,Principale,DpiW,Utente,Cancellazione) values (" & id & ",-1,300,'Mario',0)")
        Next
        Dim f = ApriArchivio()
        ' Before any search: the first page of the whole archive.
        f.CmbPageSize.SelectedItem = "25"
        Application.DoEvents()
        Assert.Equal("Carta 01", Titoli(f)(0))
        f.BtnCerca.PerformClick()
        Application.DoEvents()
        Assert.Equal("30 Schede", f.LblRisultati.Text)
        Assert.Equal(25, f.GrdDati.Rows.Count)
        f.BindingNavigatorMoveNextItem.PerformClick()
        Application.DoEvents()
        Assert.Equal({"Carta 26", "Carta 27", "Carta 28", "Carta 29", "Carta 30"}, Titoli(f))
        ClicIntestazione(f, "Valore")
        ClicIntestazione(f, "Valore")
        Assert.Equal({"Carta 05", "Carta 04", "Carta 03", "Carta 02", "Carta 01"}, Titoli(f))
        f.BindingNavigatorMoveFirstItem.PerformClick()
        Application.DoEvents()
        Assert.Equal("Carta 30", Titoli(f)(0))
    End Sub
End Class
