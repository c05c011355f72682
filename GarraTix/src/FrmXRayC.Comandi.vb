' Handles the toolbar and grid context-menu commands of FrmXRayC and keeps the grid in step with
' notifications about photos, cards and binders. Grid rows are read through the columns "ID",
' "IdIntestazione", "Posseduti" and "Foto". Copy commands fill the shared buffer
' Dbl.DtFrancobolliTagliati and set IsCopiaPiùVolte. Notification handlers find the matching rows,
' requery values from the database, clear the cached "Foto" AuxValue so the thumbnail is rebuilt,
' and invalidate the cell; those that change counts end in AggiornaTotali. The xRayON flag decides
' whether the source binding BsSorgenti or the grid rows are updated.
Imports irrKlang
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports TenTec.Windows.iGridLib

Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero counts are shown in light pink and any other value in sky blue, so cards with no owned
    ''' copies stand out.
    ''' </summary>
    Private Sub ColoraCellaPosseduti()
        For Each cl As iGCell In GrdDati.Cols("Posseduti").Cells
            If cl.Value = 0 Then
                cl.ForeColor = Color.LightPink
            Else
                cl.ForeColor = Color.SkyBlue
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sums every "Posseduti" cell into the column header, e.g. cells 2, 0 and 3 give "Posseduti
    ''' (5)", while a zero total leaves just "Posseduti " with no number. It then recolours the
    ''' cells, so header and colours refresh together after any count change.
    ''' </summary>
    Private Sub AggiornaTotali()
        Dim n As Integer
        For Each cl As iGCell In GrdDati.Cols("Posseduti").Cells
            n += cl.Value
        Next
        GrdDati.Cols("Posseduti").Text = "Posseduti " & IIf(n = 0, "", "(" & n.ToString & ")")
        ColoraCellaPosseduti()
    End Sub

    'AGGIUNGI NUOVO INSERIMENTO
    Private Sub BtnArchivia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNuovo.Click
        ' Chooses the data for the new card's viewer: an empty viewer without a source or with
        ' XRay off; the whole source table in duplicates mode; an empty viewer when the current
        ' source photo already belongs to a card; otherwise a one-row table holding just that
        ' photo.
        Dim frm As FrmScheda
        If (BsSorgenti.DataSource Is Nothing) Or (xRayON = False) Then
            frm = New FrmScheda(True, New Visualizzatore, -1)
        ElseIf _doppioniOn = True Then
            frm = New FrmScheda(True, New Visualizzatore(BsSorgenti.DataSource), -1)
        Else
            If BsSorgenti.Current.item("IdIntestazione") IsNot DBNull.Value Then
                frm = New FrmScheda(True, New Visualizzatore, -1)
            Else
                Dim Dt As DataTable
                Dim Dr As DataRow
                ' The table returned for ID 0 is used only as a container with the
                ' ArchivioBasiFoto layout; the current source row is appended to it.
                Dt = Dbl.GetArchivioBasiFotoByID(0)
                Dr = BsSorgenti.DataSource.select("ID = " & BsSorgenti.Current.item("ID").ToString)(0)
                ' Values are positional and must follow that table's column order; the ratio is
                ' computed here as Base / Altezza, e.g. 300 and 200 give 1.5.
                Dt.Rows.Add({Dr("ID"), 0, Dr("Principale"), Dr("Base"), Dr("Altezza"), Dr("DpiW"), Dr("DpiH"), Dr("DataAcquisizione"), Dr("Base") / Dr("Altezza"), Dr("Utente"), Dr("UltimaModifica"), Dr("Foto")})
                frm = New FrmScheda(True, New Visualizzatore(Dt), -1)
            End If
        End If
        frm.ShowDialog()
    End Sub

    Private Sub MnuSelezionaTuttoGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGrigliaSelezionaTutto.Click
        GrdDati.PerformAction(iGActions.SelectAllCells)
    End Sub

    'DESELEZIONA TUTTO
    Private Sub MnuSelezioneCancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGrigliaDeselezionaTutto.Click
        GrdDati.PerformAction(iGActions.ClearSelection)
    End Sub

    'VISUALIZZA FOTO
    Private Sub MnuVisualizzaFoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuVisualizzaFoto.Click
        ' Uses the current row rather than the selection; the context menu enables this only with
        ' one selected row holding a photo.
        VisualizzaFoto(GrdDati.CurRow.Cells("ID").Value, True)
    End Sub

    'APRI SCHEDA
    Private Sub MnuApriScheda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuApriScheda.Click
        AperturaScheda()
    End Sub

    'LOCALIZZA FOTO
    Private Sub MnuLocalizzazione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuLocalizzazione.Click
        ' The card is taken from the current row's "IdIntestazione", with 0 as the second
        ' argument.
        Dim Frm As New FrmFotoLocalizzazione(GrdDati.Cells(GrdDati.CurRow.Index, "IdIntestazione").Value, 0)
        Frm.ShowDialog()
    End Sub
    Private Sub AperturaScheda()
        Dim Id As Long
        ' The card is opened by its "IdIntestazione", not by the photo "ID" of the row.
        Id = GrdDati.CurRow.Cells("IdIntestazione").Value
        ApriScheda(Id, True)
    End Sub

    'APRI SCHEDA
    Private Sub BtnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApriScheda.Click
        AperturaScheda()
    End Sub

    Private Sub BtnRaccoglitori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRaccoglitori.Click
        ' The Tag flips between 0 and 1 and the button text describes the action the next click
        ' will perform.
        BtnRaccoglitori.Tag = IIf(BtnRaccoglitori.Tag = 0, 1, 0)
        BtnRaccoglitori.Text = IIf(BtnRaccoglitori.Tag = 1, "Disattiva visualizzazione raccoglitori", "Attiva visualizzazione raccoglitori")
        ' The binder viewer is created on the first click only, added to PnlTrova and reused
        ' afterwards.
        If URV Is Nothing Then
            URV = New UcRaccoglitoreVisualizzatore
            With URV
                .IsModello = False
                .AllowDrop = True
                .BackColor = System.Drawing.Color.White
                .Dock = System.Windows.Forms.DockStyle.Fill
                .Location = New System.Drawing.Point(265, 0)
                .Name = "UcRaccoglitoreVisualizzatore"
                .Size = New System.Drawing.Size(712, 226)
                .TabIndex = 12
                ' Created hidden so that the toggle below makes it visible on the first click.
                .Visible = False
                .Pp.Pic.ImpostaFormParent(Me)
            End With
            PnlTrova.Controls.Add(URV)
        End If
        ' The viewer and the filter panel are never shown together; the source panel appears only
        ' with XRay on and the viewer hidden.
        URV.Visible = Not URV.Visible
        PnlFiltro.Visible = Not URV.Visible
        PnlSorgente.Visible = If(xRayON, True, False) And Not URV.Visible
        ' With the filter shown the splitter is fixed at 226, the height the viewer was sized to;
        ' otherwise it is freed and centred.
        If PnlFiltro.Visible Then
            Sc.SplitterDistance = 226
            Sc.IsSplitterFixed = True
        Else
            Sc.IsSplitterFixed = False
            Sc.SplitterDistance = Sc.Height / 2
        End If
    End Sub

    'RIPORTA FOTO SULLE PAGINE RACCOGLITORI
    Private Sub MnuCopia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCopia.Click
        Dim Dt As DataTable, Dr As DataRow
        ' The buffer is cleared and then receives one row per selected grid row, the handoff for
        ' placing photos on binder pages.
        Dbl.DtFrancobolliTagliati.Rows.Clear()
        For Each R As iGRow In GrdDati.SelectedRows
            Dt = Dbl.GetArchivioBasiFotoByID(R.Cells("ID").Value)
            Dr = Dt.Rows(0)
            ' Photo bytes come from the grid's "Foto" cell here, while the repeated copy takes
            ' them from the database row.
            Dbl.DtFrancobolliTagliati.Rows.Add({Dr("ID"), Nothing, Dr("IdIntestazione"), 0, "", Dr("Base"), Dr("Altezza"), "Non specificato", Dr("DpiH"), Dr("DpiW"), False, -1, True, Dr("DataAcquisizione"), Nothing, Dr("Rapporto"), R.Cells("Foto").Value, Dr("Utente"), Dr("UltimaModifica")})
        Next
        ' Marks the buffer as a single copy of each selected photo.
        IsCopiaPiùVolte = False
    End Sub

    'RIPORTA FOTO SULLE PAGINE RACCOGLITORI PIù VOLTE
    Private Sub MnuCopiaPiùVolte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCopiaPiùVolte.Click
        Dim Dt As DataTable, Dr As DataRow, Cnt As Integer, Nvolte As Short
        Dr = Nothing
        Dbl.DtFrancobolliTagliati.Rows.Clear()
        ' The input box is emptied so the dialog never opens with an old value; the count is read
        ' only when the user confirms with OK.
        FrmCopiaPiuVolte.TxtValore.Text = ""
        If FrmCopiaPiuVolte.ShowDialog = Windows.Forms.DialogResult.OK Then
            Nvolte = FrmCopiaPiuVolte.nvolte
            ' Only the first selected row is used; the context menu enables this command only when
            ' exactly one row is selected.
            With GrdDati.SelectedRows(0)
                Dt = Dbl.GetArchivioBasiFotoByID(.Cells("ID").Value)
                ' The same record is added Nvolte times, e.g. 3 gives three identical buffer rows;
                ' a count of 0 adds none.
                For Cnt = 1 To Nvolte
                    Dr = Dt.Rows(0)
                    Dbl.DtFrancobolliTagliati.Rows.Add({Dr("ID"), Nothing, Dr("IdIntestazione"), 0, "", Dr("Base"), Dr("Altezza"), "Non specificato", Dr("DpiH"), Dr("DpiW"), False, -1, True, Dr("DataAcquisizione"), Nothing, Dr("Rapporto"), Dr("Foto"), Dr("Utente"), Dr("UltimaModifica")})
                Next
            End With
        End If
        IsCopiaPiùVolte = True
    End Sub

    'CONTEXT MENU GRIGLIA
    Private Sub CmsGriglia_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CmsGriglia.Opening
        MnuCopia.Enabled = GrdDati.SelectedRows.Count > 0
        MnuCopiaPiùVolte.Enabled = GrdDati.SelectedRows.Count = 1
        MnuApriScheda.Enabled = GrdDati.SelectedRows.Count = 1
        MnuElimina.Enabled = BtnElimina.Enabled
        ' Photo viewing needs exactly one selected row, a non-null ID, and a stored DpiW greater
        ' than zero for that ID, checked with a database query each time the menu opens.
        MnuVisualizzaFoto.Enabled = If((GrdDati.SelectedRows.Count = 1) AndAlso (GrdDati.Cells(GrdDati.CurRow.Index, "ID").Value IsNot DBNull.Value), If(Dbl.ExecuteCmd("SELECT DpiW FROM ArchivioBasiFoto WHERE (ID = " & CLng(GrdDati.Cells(GrdDati.CurRow.Index, "ID").Value).ToString & ")", True) > 0, True, False), False)
        ' Localisation is offered only when the current row owns at least one copy.
        MnuLocalizzazione.Enabled = If(GrdDati.CurRow IsNot Nothing, If(GrdDati.Cells(GrdDati.CurRow.Index, "Posseduti").Value > 0, True, False), False)
    End Sub

    'Inattivazione Disattivazione XRay
    Private Sub BtnXRay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnXray.Click
        ' Tag 0 means XRay active: a click turns it to 1 with the red LED, and DisattivaXRay
        ' follows the Tag.
        If BtnXray.Tag = 0 Then
            BtnXray.Image = My.Resources.ledred
            BtnXray.Tag = 1
            BtnXray.ToolTipText = "XRAY disattivo, fai click per attivarlo."
        Else
            BtnXray.Image = My.Resources.ledgreen
            BtnXray.Tag = 0
            BtnXray.ToolTipText = "XRAY attivo, fai click per disattivarlo."
        End If
        BtnAssociaDissocia.Enabled = False
        DisattivaXRay = BtnXray.Tag = 1
        ' The grid and record total are reset before Init rebuilds the layout for the new mode.
        GrdDati.Rows.Clear()
        RecordTotali = 0
        Init()
    End Sub

    'Init
    Private Sub Init()
        ' With XRay on, the filter panel floats to the right of the source picture; otherwise it
        ' fills its container at the left edge.
        PnlSorgente.Visible = xRayON
        PnlFiltro.Dock = IIf(xRayON = True, DockStyle.None, DockStyle.Fill)
        PnlFiltro.Left = IIf(xRayON = True, PicSorgente.Left + PicSorgente.Width + 6, 8)
        PnlFiltro.Top = 4
        PnlFiltro.Width = IIf(xRayON = True, Me.Width - PicSorgente.Width - 8, BtnXray.Width)
        Bn.Visible = Not xRayON Or DisattivaXRay
        VisualizzazioneCompatta = xRayON
        ' Calling the CurrentChanged handler directly reloads the grid for the current source,
        ' since no binding event fires here.
        If xRayON = True AndAlso DisattivaXRay = False Then BsSorgenti_CurrentChanged(BsSorgenti, New System.EventArgs)
    End Sub


    Private Sub BtnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnElimina.Click, MnuElimina.Click
        Dim Msg As String
        ' Wording is plural only when more than one row is selected.
        If GrdDati.SelectedRows.Count > 1 Then
            Msg = " delle schede selezionate ?"
        Else
            Msg = " della scheda selezionata ?"
        End If
        If MessageBox.Show("Confermate la cancellazione" & Msg, "Conferma cancellazione schede", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The loop ends only if each SchedaEliminata call makes the first selected row leave
            ' the selection; it always deletes the first remaining selected row.
            Do Until GrdDati.SelectedRows.Count = 0
                EventiGestione.SchedaEliminata(GrdDati.SelectedRows(0).Cells("IdIntestazione").Value)
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Only the first row with this photo ID has its cached thumbnail cleared and repainted; the
    ''' source row and picture are also refreshed when they show the same photo.
    ''' </summary>
    Private Sub FrancobolloFotoSalvata(IdIntestazione As Integer, IdArchivioBasiFoto As Integer, FotoByte As Byte(), Foto As Bitmap)
        For Each cl As iGCell In GrdDati.Cols("ID").Cells
            If cl.Value IsNot DBNull.Value AndAlso cl.Value = IdArchivioBasiFoto Then
                cl.Row.Cells("Foto").AuxValue = Nothing
                GrdDati.Invalidate(cl.GetBounds(True))
                Exit For
            End If
        Next

        If BsSorgenti.Current IsNot Nothing Then
            If BsSorgenti.Current.item("ID") = IdArchivioBasiFoto Then
                BsSorgenti.Current.item("Foto") = FotoByte
                PicSorgente.Image = Foto
            End If
        End If
    End Sub

    Private Sub FrancobolloFotoPrincipaleCambiata(IdIntestazione As Integer, IdArchivioBasiFoto As Integer)
        For Each cl As iGCell In GrdDati.Cols("IdIntestazione").Cells
            If cl.Value = IdIntestazione Then
                ' Every row of the card, not just the first, gets the card's main photo ID
                ' (Principale = -1, DpiW not -1) and a cleared thumbnail.
                cl.Row.Cells("ID").Value = Dbl.ExecuteCmd("SELECT ID FROM ArchivioBasiFoto WHERE Cancellazione = 0 and IdIntestazione = " & IdIntestazione.ToString & " AND Principale = - 1 AND DpiW <> - 1", True)
                cl.Row.Cells("Foto").AuxValue = Nothing
                GrdDati.Invalidate(cl.Row.Cells("ID").GetBounds(True))
            End If
        Next
    End Sub

    Private Sub FrancobolliRaccoglitoreFotoIncollate(DtRaccoglitoriPagine As DataTable)
        Dim idaiprec As Long
        ' Sorting by photo ID puts repeated IDs next to each other, so comparing with the previous
        ' ID queries each photo once; the first comparison is against 0.
        Dim righe As DataRow() = DtRaccoglitoriPagine.Select("", "IdArchivioBasiFoto asc")
        For Each dtr As DataRow In righe
            If idaiprec <> dtr.Item("IdArchivioBasiFoto") Then
                For Each cl As iGCell In GrdDati.Cols("ID").Cells
                    If cl.Value IsNot DBNull.Value Then
                        If cl.Value = dtr.Item("IdArchivioBasiFoto") Then
                            ' The count is the number of binder links for this photo marked
                            ' Posseduto = -1.
                            cl.Row.Cells("Posseduti").Value = Dbl.ExecuteCmd("Select count(*) from ArchivioBasiFotoRaccoglitori where IdArchivioBasiFoto = " & CLng(dtr.Item("IdArchivioBasiFoto")).ToString & " and Posseduto = -1", True)
                            Exit For
                        End If
                    End If
                Next
            End If
            idaiprec = dtr.Item("IdArchivioBasiFoto")
        Next
        AggiornaTotali()
    End Sub

    ''' <summary>
    ''' Each unlinked photo updates only the first grid row with its ID, then totals and colours are
    ''' refreshed once at the end.
    ''' </summary>
    Private Sub FrancobolliRaccoglitoreFotoScollegate(Francobolli As List(Of record))
        For Each f As record In Francobolli
            For Each cl As iGCell In GrdDati.Cols("ID").Cells
                If cl.Value IsNot DBNull.Value AndAlso cl.Value = f.IdArchivioBasiFoto Then
                    cl.Row.Cells("Posseduti").Value = Dbl.ExecuteCmd("Select count(*) from ArchivioBasiFotoRaccoglitori where IdArchivioBasiFoto = " & f.IdArchivioBasiFoto.ToString & " and Posseduto = -1", True)
                    Exit For
                End If
            Next
        Next
        AggiornaTotali()
    End Sub


    Private Sub FrancobolliSchedaFotoCollegata(Foto As Data.DataRow())
        ' In XRay mode only the current source row is linked to its new card and the grid is left
        ' alone; otherwise grid rows of the first photo's card get its main photo.
        If xRayON Then
            For Each Dr As DataRow In Foto
                If BsSorgenti.Current.item("ID") = Dr("ID") Then
                    BsSorgenti.Current.item("IdIntestazione") = Dr("IdIntestazione")
                    Exit For
                End If
            Next
            ControllaStatoPulsanteAssocia()
        Else
            For Each Cl As iGCell In GrdDati.Cols("IdIntestazione").Cells
                If Cl.Value = Foto(0).Item("IdIntestazione") Then
                    Cl.Row.Cells("ID").Value = Dbl.ExecuteCmd("SELECT ID FROM ArchivioBasiFoto WHERE Cancellazione = 0 and IdIntestazione = " & CLng(Foto(0).Item("IdIntestazione")).ToString & " AND Principale = - 1 AND DpiW <> - 1", True)
                    Cl.Row.Cells("Foto").AuxValue = Nothing
                    GrdDati.Invalidate(Cl.GetBounds(True))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' In XRay mode the source row for the removed photo loses its card link; in both modes the
    ''' card's grid rows then take the given main photo ID.
    ''' </summary>
    Private Sub FrancobolloFotoEliminataScollegata(IdIntestazione As Integer, IdArchivioBasiFoto As Integer, IdArchivioBasiFotoPrincipale As Integer)
        If xRayON Then
            Dim Dr As DataRow = Nothing
            'Svuoto la riga se è presente
            If BsSorgenti.DataSource.select("ID = " & IdArchivioBasiFoto.ToString).length = 1 Then
                Dr = BsSorgenti.DataSource.select("ID = " & IdArchivioBasiFoto.ToString)(0)
            End If
            If Dr IsNot Nothing Then
                Dr.Item("IdIntestazione") = DBNull.Value
                ControllaStatoPulsanteAssocia()
            End If
        End If

        For Each Cl As iGCell In GrdDati.Cols("IdIntestazione").Cells
            If Cl.Value = IdIntestazione Then
                Cl.Row.Cells("ID").Value = IdArchivioBasiFotoPrincipale
                Cl.Row.Cells("Foto").AuxValue = Nothing
                GrdDati.Invalidate(Cl.GetBounds(True))
            End If
        Next
    End Sub


End Class
