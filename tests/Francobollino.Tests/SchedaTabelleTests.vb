Imports GarraTix

' FrmDati and FrmTabellaAggiungiRecord, opened from the lookup menus of FrmMain: the values of a
' list, added, renamed with their uses, deleted when unused, saved or discarded on closing.
<Collection("Program")>
Public Class SchedaTabelleTests

    ''' <summary>
    ''' xUnit builds a fresh instance for every test, so Programma.Avvia runs before each one. The
    ''' shared "Program" collection keeps these tests from running alongside the other classes that
    ''' use the same program state and database.
    ''' </summary>
    Public Sub New()
        Programma.Avvia()
    End Sub

    ''' <summary>Opens a lookup menu of the main window and hands its FrmDati to the job.</summary>
    Private Shared Sub Tabella(menu As Func(Of FrmMain, ToolStripMenuItem), lavoro As Action(Of FrmDati))
        ' The main window is only constructed, never shown. The menu item's click opens FrmDati,
        ' and every job in this class ends by closing it.
        Using main As New FrmMain
            ' The form reaching this Dialoghi scope is cast to FrmDati and handed to the job, so
            ' the job runs while the list window is open.
            Using Dialoghi(Sub(f) lavoro(CType(f, FrmDati)))
                menu(main).PerformClick()
            End Using
        End Using
    End Sub

    ''' <summary>Adds a value through FrmTabellaAggiungiRecord; the job fills its fields.</summary>
    Private Shared Sub Aggiungi(d As FrmDati, campi As Action(Of FrmTabellaAggiungiRecord))
        ' This inner scope takes the add dialog that BtnNuovo opens. The job fills or checks its
        ' fields, then BtnSalva saves what they hold at the end. A job may already have saved
        ' once, as the duplicate case does with a refused value.
        Using Dialoghi(Sub(f)
                           campi(CType(f, FrmTabellaAggiungiRecord))
                           CType(f, FrmTabellaAggiungiRecord).BtnSalva.PerformClick()
                       End Sub)
            d.BtnNuovo.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Reads every cell of the keyed column as text, in the grid's row order. The grid shows values
    ''' sorted, so Blu comes before Rosso even though Rosso is inserted first.
    ''' </summary>
    Private Shared Function Colonna(d As FrmDati, chiave As String) As String()
        Return d.GrdDati.Cols(chiave).Cells.Select(Function(c) CStr(c.Value)).ToArray()
    End Function

    <Fact>
    Sub Dati_ElencaEAggiunge_LaChiusuraSalvaOScarta()
        Voci("Colore|Rosso|-", "Colore|Blu|-")
        Dim testi As New List(Of String)
        ' The No pass must come first. It leaves the database with just Blu and Rosso, so the Yes
        ' pass starts from the same list, adds Verde again and keeps it. In the reverse order
        ' Verde would already be stored and its add would be refused.
        For Each scelta In {DialogResult.No, DialogResult.Yes}
            Tabella(Function(m) m.MnuColori,
                    Sub(d)
                        ' A plain list: the title names it, the value column is headed with its
                        ' type, and the second column stays hidden.
                        Assert.Equal({"Tabella (Colori)", "Colore", "False"}, {d.Text, CStr(d.GrdDati.Cols("Voce").Text), d.GrdDati.Cols("SottoVoce").Visible.ToString})
                        Assert.Equal({"Blu", "Rosso"}, Colonna(d, "Voce"))
                        ' A value already there is refused; the dialog stays open for another.
                        Aggiungi(d, Sub(a)
                                        Assert.False(a.TxtCampo2.Visible OrElse a.CmbCampo1.Visible)
                                        a.TxtCampo1.Text = "Rosso"
                                        ' Saving the existing "Rosso" raises the duplicate
                                        ' message, answered OK and recorded. The add dialog stays
                                        ' open, so the value can be changed to Verde for the final
                                        ' save.
                                        Using Dialoghi(Risposta(DialogResult.OK, testi))
                                            a.BtnSalva.PerformClick()
                                        End Using
                                        a.TxtCampo1.Text = "Verde"
                                    End Sub)
                        ' Verde is already in the grid, in sorted place, before anything is
                        ' written to the database.
                        Assert.Equal({"Blu", "Rosso", "Verde"}, Colonna(d, "Voce"))
                        ' Closing with unsaved changes asks whether to save. This pass's answer
                        ' decides whether Verde reaches the Voci table.
                        Using Dialoghi(Risposta(scelta, testi))
                            d.Close()
                        End Using
                    End Sub)
            Assert.Equal(If(scelta = DialogResult.Yes, {"Blu", "Rosso", "Verde"}, {"Blu", "Rosso"}),
                         Righe("Select Voce from Voci where Tipo = 'Colore' order by Voce"))
        Next
        ' Both passes record the same two messages, duplicate first. Distinct keeps one of each,
        ' in order of first appearance.
        Assert.Equal({"Non è stato possibile salvare i dati, record già esistente!", "Si desidera salvare le modifiche ?"}, testi.Distinct())
    End Sub

    <Fact>
    Sub Dati_RinominaLaVoceEIlValoreNelleSchede()
        Voci("Colore|Rosso|-", "Colore|Blu|-")
        ' This card's Colore makes Rosso used once, while Blu stays unused.
        Dim usata = Scheda(campi:="Colore='Rosso'")
        Dim testi As New List(Of String)
        Tabella(Function(m) m.MnuColori,
                Sub(d)
                    ' Used once: the change is asked; No keeps the old value.
                    Using Dialoghi(Risposta(DialogResult.No, testi))
                        ' Rows sort Blu then Rosso, so row 1 is Rosso. Editing a used value asks
                        ' before changing it.
                        Scrivi(d.GrdDati, 1, "Voce", "Rosso scuro")
                    End Using
                    Assert.Equal({"Blu", "Rosso"}, Colonna(d, "Voce"))
                    Using Dialoghi(Risposta(DialogResult.Yes, testi))
                        Scrivi(d.GrdDati, 1, "Voce", "Rosso scuro")
                    End Using
                    ' An unused value renamed to one already there is refused.
                    Using Dialoghi(Risposta(DialogResult.OK, testi))
                        ' Row 0 is Blu. Renaming it to the value Rosso now carries is refused with
                        ' an OK-only message, and Blu stays.
                        Scrivi(d.GrdDati, 0, "Voce", "Rosso scuro")
                    End Using
                    Assert.Equal({"Blu", "Rosso scuro"}, Colonna(d, "Voce"))
                    d.BtnSalva.PerformClick()
                    d.Close()
                End Sub)
        ' Two questions for the used value, then the refusal, in the order the edits happened.
        Assert.Equal({"Questa voce è usata una volta, confermi l'aggiornamento ?", "Questa voce è usata una volta, confermi l'aggiornamento ?", "E' già presente un record con gli stessi valori!, la modifica è stata annullata."}, testi)
        Assert.Equal({"Blu", "Rosso scuro"}, Righe("Select Voce from Voci where Tipo = 'Colore' order by Voce"))
        ' Saving also refreshes the in-memory DtVoci table, which ends with exactly one row for
        ' the new name.
        Assert.Single(Db.DtVoci.Select("Tipo = 'Colore' and Voce = 'Rosso scuro'"))
        ' The rename reaches the card that used the old value: its Colore column is rewritten.
        Assert.Equal("Rosso scuro", Db.ExecuteCmd("Select Colore from Intestazioni where ID = " & usata, True))
    End Sub

    <Fact>
    Sub Dati_EliminaSoloLeVociNonUsate()
        Voci("Colore|Rosso|-", "Colore|Blu|-")
        Scheda(campi:="Colore='Rosso'")
        Dim testi As New List(Of String)
        Tabella(Function(m) m.MnuColori,
                Sub(d)
                    Using Dialoghi(Risposta(DialogResult.Yes, testi))
                        ' Row 1 is Rosso, which is used, so its delete is refused. The Yes answer
                        ' only closes that message.
                        Mouse(d.GrdDati, 1, "Cancella")
                    End Using
                    Using Dialoghi(Risposta(DialogResult.Yes, testi))
                        ' Row 0, Blu, is unused, so deletion asks for confirmation, and Yes
                        ' removes it from the grid.
                        Mouse(d.GrdDati, 0, "Cancella")
                    End Using
                    Assert.Equal({"Rosso"}, Colonna(d, "Voce"))
                    ' Saved twice: the second save has nothing left to remove.
                    d.BtnSalva.PerformClick()
                    d.BtnSalva.PerformClick()
                    d.Close()
                End Sub)
        Assert.Equal({"Non è possibile eliminare questa riga in quanto è usata una volta", "Confermi la cancellazione ?"}, testi)
        Assert.Equal({"Rosso"}, Righe("Select Voce from Voci where Tipo = 'Colore'"))
        ' The in-memory table drops Blu as well, not only the database.
        Assert.Empty(Db.DtVoci.Select("Tipo = 'Colore' and Voce = 'Blu'"))
    End Sub

    <Fact>
    Sub Dati_CataloghiUnoSoloPredefinito_UsatiNonSiEliminanoERinominatiNeiNumeri()
        ' For catalogues, SottoVoce holds the default flag. The seeded one starts as not default.
        Voci("Catalogo|Sassone|False")
        Dim id = Scheda()
        ' A number stored for the seeded catalogue on a card makes that catalogue used once.
        Db.ExecuteCmd("Insert into IntestazioniCataloghi (IdIntestazione,Catalogo,Numero,Utente,Cancellazione) values (" & id & ",'Sassone','12','Mario',0)")
        Dim testi As New List(Of String)
        Dim predefiniti As Object() = Nothing
        Tabella(Function(m) m.MnuCataloghi,
                Sub(d)
                    Assert.Equal({"Visualizza come predefinito", "True"}, {CStr(d.GrdDati.Cols("SottoVoce").Text), d.GrdDati.Cols("SottoVoce").Visible.ToString})
                    ' Row 0 is the seeded catalogue, off. Row 1 is the catalogue already present
                    ' before seeding, on.
                    Assert.Equal({False, "True"}, d.GrdDati.Cols("SottoVoce").Cells.Select(Function(c) c.Value))
                    Using Dialoghi(Risposta(DialogResult.Yes, testi))
                        ' Ticking the default of a used catalogue asks first. After Yes the column
                        ' reads {True, False}: setting one default clears the other.
                        Mouse(d.GrdDati, 0, "SottoVoce")
                    End Using
                    predefiniti = d.GrdDati.Cols("SottoVoce").Cells.Select(Function(c) c.Value).ToArray()
                    Using Dialoghi(Risposta(DialogResult.Yes, testi))
                        Mouse(d.GrdDati, 0, "Cancella")
                    End Using
                    Using Dialoghi(Risposta(DialogResult.Yes, testi))
                        ' Renaming the used catalogue is confirmed, and the card's catalogue
                        ' number follows the new name in IntestazioniCataloghi.
                        Scrivi(d.GrdDati, 0, "Voce", "Sassone 2020")
                    End Using
                    Aggiungi(d, Sub(a)
                                    Assert.False(a.TxtCampo2.Visible)
                                    a.TxtCampo1.Text = "Yvert"
                                End Sub)
                    d.BtnSalva.PerformClick()
                    d.Close()
                End Sub)
        Assert.Equal({True, False}, predefiniti)
        Assert.Equal({"Questa voce è usata una volta, confermi l'aggiornamento ?", "Non è possibile eliminare questa riga in quanto è usata una volta", "Questa voce è usata una volta, confermi l'aggiornamento ?"}, testi)
        ' Sorted by name, the renamed catalogue keeps the default set by the click, and the added
        ' one is stored as not default.
        Assert.Equal({"Sassone 2020|True", "Unificato|False", "Yvert|False"}, Righe("Select Voce, SottoVoce from Voci where Tipo = 'Catalogo' order by Voce"))
        Assert.Equal({"Sassone 2020|12"}, Righe("Select Catalogo, Numero from IntestazioniCataloghi"))
    End Sub

    <Fact>
    Sub Dati_UnaCoppiaSiAggiungeDaiDueElenchi()
        Voci("Nazione|Italia|-", "Nazione|Francia|-", "Periodo|Regno|-", "Periodo|Repubblica|-")
        Dim elenchi As String() = Nothing
        Tabella(Function(m) m.MnuNazioniPeriodi,
                Sub(d)
                    Aggiungi(d, Sub(a)
                                    ' Records both combo lists as sorted, comma-joined values, and
                                    ' whether the text box shows. These are checked after the
                                    ' dialog has closed.
                                    elenchi = {String.Join(",", a.CmbCampo1.Items.Cast(Of DataRowView).Select(Function(r) r("Voce"))), String.Join(",", a.CmbCampo2.Items.Cast(Of DataRowView).Select(Function(r) r("Voce"))), a.TxtCampo1.Visible.ToString}
                                    a.CmbCampo1.SelectedValue = "Italia"
                                    a.CmbCampo2.SelectedValue = "Repubblica"
                                End Sub)
                    ' The new pair becomes one grid row, with the nation in Voce and the period in
                    ' SottoVoce.
                    Assert.Equal({"Italia|Repubblica"}, d.GrdDati.Rows.Cast(Of TenTec.Windows.iGridLib.iGRow).Select(Function(r) r.Cells("Voce").Value & "|" & r.Cells("SottoVoce").Value))
                    d.BtnSalva.PerformClick()
                    d.Close()
                End Sub)
        Assert.Equal({"Francia,Italia", "Regno,Repubblica", "False"}, elenchi)
        ' Pairs are stored under Tipo NazionePeriodo, one Voci row each.
        Assert.Equal({"Italia|Repubblica"}, Righe("Select Voce, SottoVoce from Voci where Tipo = 'NazionePeriodo'"))
    End Sub
End Class
