' The grid (the iGrid stand-in, stubs/iGridLib) as the program's windows use it: filled from the
' database, clicked, edited and sorted through their own handlers. Windows run under Xvfb.
<Collection("Program")>
Public Class GridTests

    Public Sub New()
        Programma.Avvia()
    End Sub

    Private Shared ReadOnly Property Dbl As GarraTix.DbLayer
        Get
            Return GarraTix.Mod1.Dbl
        End Get
    End Property

    ' A left click as the mouse gives it: down, click, up.
    Private Shared Sub Clic(g As TenTec.Windows.iGridLib.iGrid, p As Point)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
        For Each nome In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
            GetType(Control).GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {e})
        Next
    End Sub

    Private Shared Sub ClicCella(g As TenTec.Windows.iGridLib.iGrid, riga As Integer, colonna As String)
        Dim r = g.Cells(riga, colonna).GetBounds(True)
        Clic(g, New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
    End Sub

    Private Shared Sub ClicIntestazione(g As TenTec.Windows.iGridLib.iGrid, colonna As String)
        Clic(g, New Point(g.Cells(0, colonna).GetBounds(False).X + 5, 5))
    End Sub

    Private Shared Function Colonna(g As TenTec.Windows.iGridLib.iGrid, chiave As String) As Object()
        Return g.Cols(chiave).Cells.Select(Function(c) c.Value).ToArray()
    End Function

    ' Answers the next MessageBox with a button and gives back its text.
    Private Shared Function Risposta(bottone As DialogResult, testo As Action(Of String)) As Action(Of Form)
        Return Sub(m)
                   testo(TestoMessaggio(m))
                   m.DialogResult = bottone
               End Sub
    End Function

    <Fact>
    Sub FrmDati_MostraOrdinaEModificaLeCoppie()
        For Each v In {({"Nazione", "Italia", "-"}), ({"Nazione", "Francia", "-"}), ({"Periodo", "Regno", "-"}), ({"Periodo", "Repubblica", "-"}),
                       ({"NazionePeriodo", "Italia", "Repubblica"}), ({"NazionePeriodo", "Italia", "Regno"}), ({"NazionePeriodo", "Francia", "Repubblica"})}
            Dbl.DtVoci.Rows.Add(v)
        Next
        Dbl.DtVoci.AcceptChanges()
        Dim messaggio As String = ""
        Using f As New GarraTix.FrmDati("NazionePeriodo", "Nazione,Periodo", "Nazione,Periodo", "Nazioni/Periodi")
            f.Show()
            Dim g = f.GrdDati
            Assert.Equal({"Francia", "Italia", "Italia"}, Colonna(g, "Voce"))
            Assert.Equal({"Repubblica", "Regno", "Repubblica"}, Colonna(g, "SottoVoce"))

            ' A period picked from the list that makes a pair already there is refused: the cell
            ' keeps its value and nothing is queued.
            ClicCella(g, 1, "SottoVoce")
            Dim lista = g.Controls.OfType(Of ListBox).Single()
            Assert.Equal({"Regno", "Repubblica"}, lista.Items.Cast(Of Object))
            lista.SelectedItem = "Repubblica"
            Using Dialoghi(Risposta(DialogResult.OK, Sub(t) messaggio = t))
                GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            End Using
            Assert.StartsWith("E' già presente un record", messaggio)
            Assert.Equal("Regno", g.Cells(1, "SottoVoce").Value)
            Assert.Empty(f.Comandi)

            ' A nation typed in is kept and its update queued.
            ClicCella(g, 1, "Voce")
            g.TextBox.Text = "Francia"
            Assert.True(g.CommitEditCurCell())
            Assert.Equal("Francia", g.Cells(1, "Voce").Value)
            Assert.Equal({"Update Voci set Voce='Francia', SottoVoce = 'Regno' where Tipo ='NazionePeriodo' and Voce = 'Italia' and SottoVoce ='Regno'"}, f.Comandi)

            ' The header sorts by the column, then the other way round.
            ClicIntestazione(g, "Voce")
            ClicIntestazione(g, "Voce")
            Assert.Equal({"Italia", "Francia", "Francia"}, Colonna(g, "Voce"))
        End Using
    End Sub

    ' Three quotations of card 1: two of this user, one of another.
    Private Shared Sub Quotazioni()
        Dim dt = Dbl.GetQuotazioniByIdIntestazione(1)
        For Each q In {({#1/1/2020#, 10, "Mario"}), ({#6/1/2021#, 5, "Mario"}), ({#1/1/2022#, 20, "Luigi"})}
            Dim r = dt.NewRow()
            r("IdIntestazione") = 1 : r("Data") = q(0) : r("Quotazione") = q(1) : r("Utente") = q(2)
            r("FonteQuotazione") = "Bolaffi" : r("StatoUso") = "Usato" : r("Valuta") = "€" : r("Annotazioni") = "nota"
            dt.Rows.Add(r)
            Dbl.RowInsUpd(r, "IntestazioniQuotazioni", Nothing)
        Next
    End Sub

    <Fact>
    Sub FrmFrancobolloQuotazioni_MostraECancellaLeQuotazioniDellUtente()
        Quotazioni()
        Dim messaggio As String = ""
        Using f As New GarraTix.FrmFrancobolloQuotazioni(1)
            f.Show()
            Dim g = f.GrdDati
            ' Newest first; another user's quotation can be neither edited nor deleted.
            Assert.Equal({"Luigi", "Mario", "Mario"}, Colonna(g, "Utente"))
            Assert.Equal(-1, g.Cells(0, "Cancella").ImageIndex)
            ClicCella(g, 0, "Annotazioni")
            Assert.False(g.TextBox.Visible)
            ClicCella(g, 0, "Cancella")

            ' A click on the delete icon, confirmed, removes that row and flags it in the database.
            Using Dialoghi(Risposta(DialogResult.Yes, Sub(t) messaggio = t))
                ClicCella(g, 1, "Cancella")
            End Using
            Assert.Equal("Confermi la cancellazione della quotazione ?", messaggio)
            Assert.Equal({20D, 10D}, Colonna(g, "Quotazione").Select(Function(v) CDec(v)))
            Assert.Equal(2, Dbl.GetQuotazioniByIdIntestazione(1).Rows.Count)

            ' The header sorts by amount.
            ClicIntestazione(g, "Quotazione")
            Assert.Equal({10D, 20D}, Colonna(g, "Quotazione").Select(Function(v) CDec(v)))
        End Using
    End Sub

    <Fact>
    Sub FrmFrancobolloQuotazioni_SalvaLeModificheEntroILimiti()
        Quotazioni()
        Dim messaggio As String = ""
        Using f As New GarraTix.FrmFrancobolloQuotazioni(1)
            f.Show()
            Dim g = f.GrdDati
            ' Past 255 characters a typed one is dropped, and a longer note is refused.
            ClicCella(g, 1, "Annotazioni")
            g.TextBox.Text = New String("x"c, 256)
            Dim tasto As New KeyPressEventArgs("y"c)
            GetType(TextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.TextBox, {tasto})
            Assert.True(tasto.Handled)
            Using Dialoghi(Risposta(DialogResult.OK, Sub(t) messaggio = t))
                Assert.False(g.CommitEditCurCell())
            End Using
            Assert.StartsWith("La lunghezza del campo è superiore", messaggio)
            Assert.Equal("nota", g.Cells(1, "Annotazioni").Value)

            ' An amount typed in the user's culture is saved.
            ClicCella(g, 1, "Quotazione")
            g.TextBox.Text = "12,5"
            Assert.True(g.CommitEditCurCell())
            f.BtnSalva.PerformClick()
        End Using
        Dim salvate = Dbl.GetQuotazioniByIdIntestazione(1).Select("Utente = 'Mario'", "Data desc")
        Assert.Equal(12.5D, CDec(salvate(0)("Quotazione")))
        Assert.Equal(10D, CDec(salvate(1)("Quotazione")))
    End Sub

End Class
