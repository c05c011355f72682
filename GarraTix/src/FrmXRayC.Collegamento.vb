Imports System.Data.OleDb
Imports TenTec.Windows.iGridLib
Imports System.Drawing.Imaging

Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the Access SQL text in two stages: first a filter query returning the IDs of
    ''' non-deleted Intestazioni that have a non-deleted photo and pass every non-empty filter, then
    ''' an outer query that compares the palettes of their photos with the palette of photo
    ''' IdArchivioBasiFotoSorgente and returns one row per matching photo. Filter values are pasted
    ''' into the text, so numeric ones such as Valore, BaseMm, AnnoDal and IdRaccoglitori must
    ''' already be valid SQL literals.
    ''' </summary>
    Private Function GetSQLXRAY(ByVal Rapporto As Double, ByVal TolleranzaRapporto As Double, ByVal PercentualePalette As Byte, ByVal TolleranzaPalette As Byte, ByVal RicercaLibera As String, ByVal Valore As String, ByVal Colore As String, ByVal Nazione As String, ByVal Periodo As String, ByVal PeriodoDettaglio As String, ByVal Dentellatura As String, ByVal Filigrana As String, ByVal AnnoDal As String, ByVal AnnoAl As String, ByVal CatalogoNumero As String, ByVal BaseMm As String, ByVal AltezzaMm As String, ByVal IdRaccoglitori As String, ByVal NoFiltri As Boolean, ByVal BasePx As Int16, ByVal BiancoNeroOn As String, ByVal SogliaPalette As Int16, ByVal TolleranzaDimensioni As Int16, ByVal CatalogoNome As String, ByVal RaccoglitoriOn As Boolean, ByVal ValutaNome As String, ByVal Tag As String, ByVal MaxDoppioni As Int16, ByVal Utente As String, ByVal IdArchivioBasiFotoSorgente As Long) As String
        Dim Base As Int16
        Dim Altezza As Int16
        Dim FiltroIntestazioni As String
        Dim Token As String = ""
        Dim Sql As String = ""
        Dim Sqlx As String = ""

        ' "Attivo" becomes the lower bound 0 for the palette entry X in the comparison below. Any
        ' other value gives 2, which leaves entries 0 and 1 out.
        If BiancoNeroOn = "Attivo" Then
            BiancoNeroOn = "0"
        Else
            BiancoNeroOn = "2"
        End If
        ' Allowed ratio window for ABF.Rapporto: Rapporto 1.5 with tolerance 0.1 gives 1.4 to 1.6.
        Dim RapportoMinore As Double = (Rapporto - TolleranzaRapporto)
        Dim RapportoMaggiore As Double = (Rapporto + TolleranzaRapporto)
        Base = CInt(BasePx * (100 - TolleranzaDimensioni) / 100)
        Altezza = CInt(BasePx * (100 + TolleranzaDimensioni) / 100)
        ' Access needs each extra join nested in parentheses, so one "(" is opened here per join
        ' that will be appended. The base join always gets one, and free search, catalogue number
        ' and binders each add one. Each join below closes its own ")", so the two counts must
        ' stay equal.
        Sql = "("
        If RicercaLibera <> "" Then
            Sql = Sql & "("
        End If

        If CatalogoNumero <> "" Then
            Sql = Sql & "("
        End If
        If RaccoglitoriOn Then
            Sql = Sql & "("
        End If

        Sqlx = Sqlx & "Select      Intestazioni.ID" & vbCrLf
        Sqlx = Sqlx & "from        " & Sql & "Intestazioni" & vbCrLf
        ' Only non-deleted photos count, and the inner join drops Intestazioni that have none.
        Sqlx = Sqlx & "inner join  (Select * from ArchivioBasiFoto where Cancellazione = 0) ABF" & vbCrLf
        Sqlx = Sqlx & "on          ABF.IdIntestazione = Intestazioni.ID)" & vbCrLf

        If RicercaLibera <> "" Then
            Sqlx = Sqlx & "inner join (" & vbCrLf
            Sqlx = Sqlx & "                Select      sum (T0.Voto) as Voto," & vbCrLf
            Sqlx = Sqlx & "                            T0.ID" & vbCrLf
            Sqlx = Sqlx & "                from        (" & vbCrLf
            'separo chiave ricerca
            For Each Token In RicercaLibera.Split(" ")
                Sqlx = Sqlx & "                            Select " & Token.Length.ToString & " as Voto," & vbCrLf
                Sqlx = Sqlx & "                                        ID" & vbCrLf
                Sqlx = Sqlx & "                            from        Intestazioni" & vbCrLf
                Sqlx = Sqlx & "                            where       (Ricerca like '%" & Token & "%')" & vbCrLf
                Sqlx = Sqlx & "                            union" & vbCrLf

            Next
            ' Cuts the "union" and line break left after the last token. The spaces before it stay
            ' and do no harm.
            Sqlx = Strings.Left(Sqlx, Sqlx.Length - ("union" & vbCrLf).Length)

            Sqlx = Sqlx & "                            ) as T0" & vbCrLf
            Sqlx = Sqlx & "                group by    T0.ID" & vbCrLf
            Sqlx = Sqlx & "            ) as TRicercaLibera" & vbCrLf
            Sqlx = Sqlx & "on      TRicercaLibera.ID = Intestazioni.ID)" & vbCrLf
        End If


        If CatalogoNumero <> "" Then
            ' The catalogue table is joined only when a number is searched. Its conditions are
            ' added further down.
            Sqlx = Sqlx & "left join" & vbTab & "IntestazioniCataloghi "
            Sqlx = Sqlx & "on" & vbTab & vbTab & vbTab & "IntestazioniCataloghi.IdIntestazione = Intestazioni.ID)" & vbCrLf
        End If

        If RaccoglitoriOn Then
            ' Binder links are joined per photo. Which links qualify is settled by the binder
            ' conditions added further down.
            Sqlx = Sqlx & vbTab & "                                                        left join" & vbTab & "ArchivioBasiFotoRaccoglitori as ABFR" & vbCrLf
            Sqlx = Sqlx & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                                    on" & vbTab & vbTab & vbTab & "ABFR.IdArchivioBasiFoto = ABF.ID)" & vbCrLf
        End If
        ' This condition is always present, so the WHERE clause is never empty. Every fragment
        ' after it ends in "and", a space or nothing, and a line break, which is what the final
        ' trim relies on.
        Sqlx = Sqlx & "                                                                    where       (Intestazioni.Cancellazione = 0) and " & vbCrLf

        If ValutaNome <> "" Then
            Sqlx = Sqlx & "                                                       (Valuta like '%" & ValutaNome & "%') and " & vbCrLf
        End If

        If Valore <> "" Then
            Sqlx = Sqlx & "                                                           (Valore = " & Valore & ") and " & vbCrLf
        End If

        If Colore <> "" Then
            Sqlx = Sqlx & "                                                           (Colore like '%" & Colore & "%') and " & vbCrLf
        End If

        If Nazione <> "" Then
            Sqlx = Sqlx & "                                                          (Nazione like '%" & Nazione & "%') and " & vbCrLf
        End If

        If Periodo <> "" Then
            Sqlx = Sqlx & "                                                          (Periodo like '%" & Periodo & "%') and" & vbCrLf
        End If

        If PeriodoDettaglio <> "" Then
            Sqlx = Sqlx & "                                                 (PeriodoDettaglio like '%" & PeriodoDettaglio & "%') and" & vbCrLf
        End If

        If Dentellatura <> "" Then
            Sqlx = Sqlx & "                                                     (Dentellatura like '%" & Dentellatura & "%') and" & vbCrLf
        End If

        If Filigrana <> "" Then
            Sqlx = Sqlx & "                                                        (Filigrana like '%" & Filigrana & "%') and" & vbCrLf
        End If


        If BaseMm <> "" Then
            Sqlx = Sqlx & "                                                           (Intestazioni.Base = " & BaseMm & ") and " & vbCrLf
        End If

        If AltezzaMm <> "" Then
            Sqlx = Sqlx & "                                                        (Intestazioni.Altezza = " & AltezzaMm & ") and " & vbCrLf
        End If

        ' Unless the sharing check box is ticked, only cards of 'Unificato' or of the user's own
        ' sharing name are searched.
        If ChkCondivisione.Checked = False Then
            Sqlx = Sqlx & "                                            (Intestazioni.Utente='Unificato' or Intestazioni.Utente=" & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & ") and " & vbCrLf
        End If
        If Utente <> "" Then
            Sqlx = Sqlx & "                                                           (Intestazioni.Utente = " & Dbl.FixSql(Utente, False, False) & ") and" & vbCrLf
        End If

        If CatalogoNumero <> "" Then
            ' CatalogoNome is pasted as it is, while the number has its quotes doubled.
            Sqlx = Sqlx & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                                    (IntestazioniCataloghi.Catalogo = '" & CatalogoNome & "') and " & vbCrLf
            Sqlx = Sqlx & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                                    " & vbTab & vbTab & vbTab & "(IntestazioniCataloghi.Numero = '" & Replace(CatalogoNumero, "'", "''") & "') and " & vbCrLf

        End If
        If RaccoglitoriOn Then
            ' With binders chosen, a photo qualifies through a link to one of them whose Tag
            ' contains Tag. Without binders, only the Tag test is written here, and the condition
            ' on photos missing from ArchivioBasiFotoRaccoglitori is added further down.
            If IdRaccoglitori <> "" Then
                Sqlx = Sqlx & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                                        " & vbTab & vbTab & vbTab & "(ABFR.IdRaccoglitore in (" & IdRaccoglitori & "))" & vbCrLf
                Sqlx = Sqlx & "                                                                and         (ABFR.Tag like '%" & Tag & "%')" & vbCrLf
            Else
                Sqlx = Sqlx & "                                                                             (ABFR.Tag like '%" & Tag & "%')" & vbCrLf
            End If

            Sqlx = Sqlx & "                                                                and " & vbCrLf

        End If
        ' A missing end of the range defaults to 1000 or 2500, so AnnoDal "1950" alone gives
        ' between 1950 and 2500.
        If (AnnoDal <> "") Or (AnnoAl <> "") Then
            If AnnoDal = "" Then AnnoDal = "1000"
            If AnnoAl = "" Then AnnoAl = "2500"
            Sqlx = Sqlx & "                                                                            (EmissioneAnno between " & AnnoDal & " and " & AnnoAl & ")" & vbCrLf
            Sqlx = Sqlx & "                                                                and " & vbCrLf

        End If
        If RaccoglitoriOn AndAlso IdRaccoglitori = "" Then
            Sqlx = Sqlx & "                                                                        ABF.ID not in (Select IdArchivioBasiFoto from ArchivioBasiFotoRaccoglitori)" & vbCrLf
            Sqlx = Sqlx & "                                                            and " & vbCrLf
        End If
        ' Removes the last six characters, which are "and" plus a space and a line break (or a
        ' space, "and" and a line break), so the query ends on a complete condition.
        Sqlx = Strings.Left(Sqlx, Sqlx.Length - 6)

        FiltroIntestazioni = Sqlx

        ' Sqlx is reused for the outer query, now that the filter text is saved in
        ' FiltroIntestazioni. The aggregates are max() only because of the group by: each T9 photo
        ' has one Intestazione, so they just carry its values. Posseduti counts the photo's binder
        ' links.
        Sqlx = "SELECT T9.ID,max(T9.Voto) as Voto,max(T9.IdIntestazione) as IdIntestazione, "
        ' Emissione falls back from the date to the year, then to an empty string.
        Sqlx = Sqlx & "max(Intestazioni.Titolo) as Titolo, max(cstr(iif(isnull(Intestazioni.Emissione),iif(isnull(Intestazioni.EmissioneAnno),'',Intestazioni.EmissioneAnno),Intestazioni.Emissione))) as Emissione,max( Intestazioni.Valore) as Valore ,"
        Sqlx = Sqlx & "max( Intestazioni.Valuta) as Valuta, count(ArchivioBasiFotoRaccoglitori.ID) AS Posseduti,max(Intestazioni.Utente) as Utente, null as foto, "
        Sqlx = Sqlx & "max(Intestazioni.Nazione) as Nazione, max(Intestazioni.Periodo) as Periodo, max(Intestazioni.PeriodoDettaglio) as PeriodoDettaglio, "
        Sqlx = Sqlx & "max(Intestazioni.Descrizione) as Descrizione,max(Intestazioni.UltimaModifica) as UltimaModifica "
        Sqlx = Sqlx & " FROM ArchivioBasiFotoRaccoglitori RIGHT JOIN (("

        Sqlx = Sqlx & "Select" & vbTab & vbTab & "T1.ID," & vbCrLf
        Sqlx = Sqlx & "            T1.Voto," & vbCrLf
        Sqlx = Sqlx & "            Principale," & vbCrLf
        Sqlx = Sqlx & "            IdIntestazione" & vbCrLf
        Sqlx = Sqlx & "from        (ArchivioBasiFoto" & vbCrLf
        Sqlx = Sqlx & "inner join  (" & vbCrLf
        Sqlx = Sqlx & "                Select" & vbTab & vbTab & "ABF.ID," & vbCrLf
        ' T1 pairs each candidate photo's palette entries with the source photo's entries on the
        ' same X. It keeps pairs differing by at most TolleranzaPalette and needs at least
        ' PercentualePalette of them. Voto is the average difference of the kept pairs, so lower
        ' means closer. With source values 100, 50, 30, candidate values 104, 70, 28 and tolerance
        ' 10, the differences 4 and 2 stay, the count is 2 and Voto is 3.
        Sqlx = Sqlx & "                            avg(abs(ArchivioBasiPalette.Valore - ArchivioSorgentePalette.Valore)) as Voto" & vbCrLf
        Sqlx = Sqlx & "                from" & vbTab & vbTab & "(((ArchivioBasiFoto ABF" & vbCrLf
        Sqlx = Sqlx & "                inner join  (" & vbCrLf & FiltroIntestazioni & ") RT" & vbCrLf
        Sqlx = Sqlx & "                on" & vbTab & vbTab & vbTab & "RT.ID = ABF.IdIntestazione)" & vbCrLf
        Sqlx = Sqlx & "                inner join" & vbTab & "ArchivioBasiPalette" & vbCrLf
        Sqlx = Sqlx & "                on" & vbTab & vbTab & vbTab & "ArchivioBasiPalette.IdArchivioBasiFoto = ABF.ID)" & vbCrLf
        Sqlx = Sqlx & "                inner join" & vbTab & "(Select X,Valore from ArchivioBasiPalette where IdArchivioBasiFoto = @IdArchivioBasiFoto) as ArchivioSorgentePalette " & vbCrLf
        Sqlx = Sqlx & "                on" & vbTab & vbTab & vbTab & "ArchivioBasiPalette.X = ArchivioSorgentePalette.X)" & vbCrLf
        Sqlx = Sqlx & "                where" & vbTab & vbTab & "(ArchivioBasiPalette.X >= " & BiancoNeroOn & ")" & vbCrLf
        ' Replace turns a comma decimal separator, as the current culture may write it, into the
        ' point SQL expects, so 1,4 becomes 1.4.
        Sqlx = Sqlx & "                and         ABF.Rapporto between " & Replace(RapportoMinore, ",", ".") & " and " & Replace(RapportoMaggiore, ",", ".") & vbCrLf
        Sqlx = Sqlx & "                and         (abs(ArchivioBasiPalette.Valore - ArchivioSorgentePalette.Valore) <= " & TolleranzaPalette.ToString & ")" & vbCrLf
        Sqlx = Sqlx & "                group by" & vbTab & "ABF.ID" & vbCrLf
        Sqlx = Sqlx & "                having" & vbTab & vbTab & "(count(ABF.ID) >= " & PercentualePalette.ToString & ")" & vbCrLf
        Sqlx = Sqlx & "            ) as T1" & vbCrLf
        Sqlx = Sqlx & "on" & vbTab & vbTab & vbTab & "T1.ID = ArchivioBasiFoto.ID)" & vbCrLf
        ' A photo survives only with an average at or below SogliaPalette: the Voto of 3 above
        ' needs a threshold of at least 3.
        Sqlx = Sqlx & "where" & vbTab & vbTab & "(T1.Voto <= " & SogliaPalette.ToString & ")" & vbCrLf
        Sqlx = Sqlx & ") as T9 LEFT JOIN Intestazioni ON T9.IdIntestazione = Intestazioni.ID) ON ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto = T9.ID"
        ' Photos with no binder link are kept. Of linked photos, only links with Posseduto = -1
        ' (True in Access) pass.
        Sqlx = Sqlx & " WHERE (((ArchivioBasiFotoRaccoglitori.Posseduto)=-1 or isnull(ArchivioBasiFotoRaccoglitori.ID)))"
        Sqlx = Sqlx & "group by T9.ID"
        ' The source photo ID is put into the text by string replacement, not bound as a
        ' parameter.
        Sqlx = Replace(Sqlx, "@IdArchivioBasiFoto", IdArchivioBasiFotoSorgente)
        Return Sqlx

    End Function

    ''' <summary>
    ''' Only raises the interrompi flag. Stopping is left to the code that reads it.
    ''' </summary>
    Private Sub BtnAvanzamentoInterrompi_Click() Handles BtnAvanzamentoInterrompi.Click
        interrompi = True
    End Sub

    ''' <summary>
    ''' With one grid row selected, linking or unlinking is allowed only when the current source
    ''' photo's Utente is the user's sharing name. Tag 0 means link and 1 means unlink, and unlink
    ''' is chosen when the photo is already linked to the selected card. With no rows or several
    ''' rows selected, the button is disabled and only its text is reset, while Tag and image keep
    ''' their last values. BsSorgenti must have a current item, because it is read unconditionally
    ''' at the end.
    ''' </summary>
    Private Sub ControllaStatoPulsanteAssocia()
        If GrdDati.SelectedRows.Count = 1 Then
            If BsSorgenti.Current.item("IdIntestazione") IsNot DBNull.Value AndAlso BsSorgenti.Current.item("IdIntestazione") = GrdDati.SelectedRows(0).Cells("IdIntestazione").Value AndAlso BsSorgenti.Current.item("Utente") <> Dbl.CondivisioneUtente Then
                BtnAssociaDissocia.Enabled = False

            Else
                BtnAssociaDissocia.Enabled = (BsSorgenti.Current.item("Utente") = Dbl.CondivisioneUtente)

            End If
            If BsSorgenti.Current.item("IdIntestazione") Is DBNull.Value Then
                BtnAssociaDissocia.Text = "&Collega"
                BtnAssociaDissocia.Tag = 0
                BtnAssociaDissocia.Image = My.Resources.link
            ElseIf BsSorgenti.Current.item("IdIntestazione") = GrdDati.SelectedRows(0).Cells("IdIntestazione").Value Then
                BtnAssociaDissocia.Text = "&Scollega"
                BtnAssociaDissocia.Tag = 1
                BtnAssociaDissocia.Image = My.Resources.unlink
            Else
                BtnAssociaDissocia.Text = "&Collega"
                BtnAssociaDissocia.Tag = 0
                BtnAssociaDissocia.Image = My.Resources.link
            End If
        Else
            BtnAssociaDissocia.Enabled = False
            BtnAssociaDissocia.Text = "&Collega"
        End If

        ' The info label depends only on whether the source photo has a card, whatever is selected
        ' in the grid.
        If BsSorgenti.Current.item("IdIntestazione") Is DBNull.Value Then
            LblInfo.Text = Space(6) & "Francobollo sconosciuto"
            LblInfo.BackColor = Color.Orange
            LblInfo.Image = My.Resources.err
        Else
            LblInfo.Text = Space(6) & "Francobollo conosciuto"
            LblInfo.BackColor = Me.BtnFirst.BackColor
            LblInfo.Image = My.Resources.InfoYes
        End If

    End Sub

    Private Sub BtnAssociaDissocia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAssociaDissocia.Click
        ' Tag holds the mode set by ControllaStatoPulsanteAssocia: 0 links and any other value
        ' unlinks. Both need a Yes confirmation.
        If BtnAssociaDissocia.Tag = 0 Then
            Dim Msg As String = ""
            ' In duplicates mode the action covers every source photo, hence the plural message.
            If _doppioniOn Then
                Msg = "Il francobolli sananno collegati alla scheda corrente, confermate l'operazione ?"
            Else
                Msg = "Il francobollo sarà collegato alla scheda corrente, confermate l'operazione ?"
            End If
            If MessageBox.Show(Msg, "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then Collega()
        Else
            If MessageBox.Show("Il francobollo sarà scollegato dalla scheda corrente, confermate l'operazione ?", "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Scollega()
            End If
        End If
    End Sub

    Private Sub Collega()
        If _doppioniOn Then
            ' Select() with no filter returns all rows of the source table, so in duplicates mode
            ' every photo is linked to the grid's current card. Otherwise only the current photo
            ' is selected, by its ID.
            AggiungiCollegaFoto(BsSorgenti.DataSource.Select(), GrdDati.CurRow.Cells.Item("IdIntestazione").Value)
        Else
            AggiungiCollegaFoto(BsSorgenti.DataSource.Select("ID = " & BsSorgenti.Current.item("ID").ToString), GrdDati.CurRow.Cells.Item("IdIntestazione").Value)
        End If
        ' After a single link, moves to the next source photo and focuses TxtValore so that photo
        ' can be handled straight away.
        If _doppioniOn = False Then
            BsSorgenti.MoveNext()
            TxtValore.Select()
        End If
    End Sub

    Private Sub Scollega()
        ' The two lists stay parallel: index i holds a photo and the card it is unlinked from. In
        ' duplicates mode every source row is included, and CInt throws on a row whose
        ' IdIntestazione is null.
        Dim IdArchivioBasiFoto As New List(Of Integer)
        Dim IdIntestazione As New List(Of Integer)
        If _doppioniOn Then
            For Each r As DataRow In BsSorgenti.DataSource.Rows
                IdArchivioBasiFoto.Add(CInt(r.Item("ID")))
                IdIntestazione.Add(CInt(r.Item("IdIntestazione")))
            Next

        Else
            IdArchivioBasiFoto.Add(BsSorgenti.Current.item("ID"))
            IdIntestazione.Add(BsSorgenti.Current.item("IdIntestazione"))
        End If
        EliminaScollegaFrancobolliFoto(IdArchivioBasiFoto, IdIntestazione, False)
    End Sub

    Private Sub UcTrova1_Cerca(ByVal obj As Filtro, ByVal CalcolaPaginazione As Boolean) Handles Me.Cerca
        If xRayON Then
            BtnAssociaDissocia.Enabled = False
        End If
        ' The X-ray search runs on Bw1, and only on calls without a page count; a count request
        ' does nothing in this mode. DisattivaXRay sends the search down the ordinary paged path.
        If xRayON AndAlso Not DisattivaXRay Then
            If CalcolaPaginazione = False Then

                ' The filter panel stays disabled while Bw1 works, so no second search can start
                ' from it. RunWorkerAsync throws if Bw1 is still busy.
                PnlFiltro.Enabled = False
                ObjFiltro = obj

                PicAvanzamento.Image = My.Resources.progressbar
                PicAvanzamento.SizeMode = PictureBoxSizeMode.Zoom
                LblAvanzamento.Text = "Ricerca in archivio"

                ' Centres the progress panel: a form width of 1000 and a panel width of 300 give
                ' Left 350.
                PnlAvanzamento.Left = CInt((Me.Width - PnlAvanzamento.Width) / 2)
                PnlAvanzamento.Top = CInt((Me.Height - PnlAvanzamento.Height) / 2)
                PnlAvanzamento.Visible = True

                GrdDati.SortObject.Clear()

                ' These columns get the custom sort type, and the order is set to Voto descending,
                ' then Titolo ascending.
                GrdDati.Cols("Valore").SortType = iGSortType.Custom
                GrdDati.Cols("Titolo").SortType = iGSortType.Custom
                GrdDati.Cols("Emissione").SortType = iGSortType.Custom
                GrdDati.Cols("UltimaModifica").SortType = iGSortType.Custom
                GrdDati.Cols("Voto").SortType = iGSortType.Custom

                GrdDati.SortObject.Add("Voto", iGSortOrder.Descending)
                GrdDati.SortObject.Add("Titolo", iGSortOrder.Ascending)


                GrdDati.Rows.Clear()
                ' Punteggi(2) counts X-ray searches, as Punteggi(0) counts ordinary ones below.
                Punteggi(2) += 1

                Cpt1.Image = Nothing
                Cpt2.Image = Nothing
                Cpt3.Image = Nothing

                ' The three picture boxes are emptied, shrunk to 1×1 and their Tag reset to 0
                ' before the worker starts.
                Cpt1.Size = New Size(1, 1)
                Cpt2.Size = New Size(1, 1)
                Cpt3.Size = New Size(1, 1)

                Cpt1.Tag = 0
                Cpt2.Tag = 0
                Cpt3.Tag = 0
                Bw1.RunWorkerAsync()

            End If
            Exit Sub
        Else
            ' A call with CalcolaPaginazione only counts records into RecordTotali, and any other
            ' call fetches a page. The page starts at PaginaIndex × _PageSize, so page 2 with 50
            ' rows per page starts at record 100.
            If CalcolaPaginazione = True Then
                Me.RecordTotali = ContaRecord(obj)
            Else
                _startPosizione = PaginaIndex * _PageSize
                ObjFiltro = obj

                GrdDati.Cols("Valore").SortType = iGSortType.Default
                GrdDati.Cols("Titolo").SortType = iGSortType.Default
                GrdDati.Cols("Emissione").SortType = iGSortType.Default
                GrdDati.Cols("UltimaModifica").SortType = iGSortType.Default
                GrdDati.Cols("Voto").SortType = iGSortType.Default

                Punteggi(0) += 1
                Trova()
            End If
        End If
    End Sub

    Private Sub Trova()

        Dim OrdinamentoSql As String = ""

        ' Unless the user chose a custom order, a free search sorts by its token score first. The
        ' grid's sort columns follow, each written as its key plus ASC or DESC, and the last comma
        ' is cut. A free search with Titolo ascending gives "Voto DESC,Titolo ASC".
        If _ordinamentoCustom = False Then

            If ObjFiltro.RicercaLibera <> "" Then
                OrdinamentoSql = "Voto DESC,"
            End If
        End If
        For i As Int16 = 0 To CShort(GrdDati.SortObject.Count - 1)
            OrdinamentoSql = OrdinamentoSql &
            GrdDati.Cols(GrdDati.SortObject(CInt(i)).ColIndex).Key & " " & IIf(GrdDati.SortObject(CInt(i)).SortOrder = iGSortOrder.Ascending, "ASC", "DESC") & ","
        Next
        If OrdinamentoSql.Length > 0 Then
            OrdinamentoSql = Strings.Left(OrdinamentoSql, OrdinamentoSql.Length - 1)

        End If
        ' The catalogue number column is shown only when exactly one Voci row marks a Catalogo
        ' with Sottovoce 'True'. That catalogue's name goes into the column's Tag and its header
        ' "N. (…)". Auto-resize is turned off while the column is shown.
        If Dbl.DtVoci.Select("Tipo = 'Catalogo' and Sottovoce = 'True'").Length = 1 Then
            GrdDati.AutoResizeCols = False
            GrdDati.Cols("CatalogoNumero").Tag = Dbl.DtVoci.Select("Tipo = 'Catalogo' and Sottovoce = 'True'")(0).Item("Voce")
            GrdDati.Cols("CatalogoNumero").Text = "N. (" & GrdDati.Cols("CatalogoNumero").Tag & ")"
            GrdDati.Cols("CatalogoNumero").Visible = True
        Else
            GrdDati.Cols("CatalogoNumero").Visible = False
            GrdDati.AutoResizeCols = True
        End If

        ' The label's text is parked in its Tag while "Ricerca in corso" shows, and it is restored
        ' afterwards. DoEvents lets the label repaint before the blocking CostruisciDt call.
        LblRisultati.Tag = LblRisultati.Text
        LblRisultati.Text = "Ricerca in corso"
        Application.DoEvents()
        CostruisciDt(DtRicercheRisultati, OrdinamentoSql, ObjFiltro, _startPosizione, _PageSize, -1, PaginaIndex, PagineTotali, RecordTotali)
        GrdDati.FillWithData(DtRicercheRisultati, True)
        ' Each grid row is visited through its Valuta cell. Euro values are formatted with two
        ' decimals, and a null one becomes empty. Emissione values that parse as dates are
        ' rewritten as dd/MM/yyyy, while years and empty strings stay as they are.
        For Each c As iGCell In GrdDati.Cols("Valuta").Cells
            If c.Value.ToString = "€" Then
                If c.Row.Cells("Valore").Value Is DBNull.Value Then
                    c.Row.Cells("Valore").Value = ""
                Else
                    c.Row.Cells("Valore").Value = Format(c.Row.Cells("Valore").Value, "n2")
                End If
            End If

            If c.Row.Cells("Emissione") IsNot DBNull.Value AndAlso IsDate(c.Row.Cells("Emissione").Value) Then
                c.Row.Cells("Emissione").Value = Format(CDate(c.Row.Cells("Emissione").Value), "dd/MM/yyyy")
            End If
        Next

        BtnApriScheda.Enabled = False
        LblRisultati.Text = LblRisultati.Tag

        AggiornaTotali()

    End Sub

End Class
