''' <summary>
''' Routes notifications about stamp photos, catalogue entries (schede), binders and the shared Voci
''' table through shared events, so that any form can subscribe once and react to changes made
''' elsewhere. Most Public Shared Subs only raise one event. Some do the database and file work
''' first and raise their event at the end: deleting a scheda, saving a photo in two sizes with its
''' palette rows, deleting or unlinking photos while keeping a principal photo and binder page links
''' valid, linking photos to a scheda, and deleting a binder with its image files.
''' DtVociAcceptChanges wraps AcceptChanges in a before/after pair of events, so listeners can
''' suspend and resume anything bound to the table.
''' </summary>
Public Class EventiGestione

    ''' <summary>
    ''' Carries the photo record id, the raw JPEG bytes and the decoded bitmap; SalvaFotoInMemoria
    ''' raises it with IdIntestazione -1.
    ''' </summary>
    Public Shared Event FrancobolloFotoSalvata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal FotoByte() As Byte, ByVal Foto As System.Drawing.Bitmap)
    ''' <summary>
    ''' The last argument is the scheda's principal photo after the removal, or 0 when the photo was
    ''' not linked to a scheda.
    ''' </summary>
    Public Shared Event FrancobolloFotoEliminata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal IdArchivioBasiFotoPrincipale As Integer)
    Public Shared Event FrancobolloFotoPrincipaleCambiata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer)
    Public Shared Event FrancobolliRaccoglitoreFotoIncollate(ByVal DtRaccoglitoriPagine As DataTable)
    Public Shared Event FrancobolliRaccoglitoreFotoScollegate(ByVal Francobolli As List(Of record))
    Public Shared Event FrancobolliSchedaFotoCollegata(ByVal Foto() As System.Data.DataRow)
    Public Shared Event FrancobolliSchedaFotoScollegata(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal IdArchivioBasiFotoPrincipale As Integer)
    Public Shared Event FrancobolliImportati(ByVal IdArchivioBasiFoto As List(Of Integer))
    Public Shared Event RaccoglitoreSalvato(ByVal IdRaccoglitore As Integer)
    Public Shared Event RaccoglitoreModelloSalvato(ByVal IdRaccoglitore As Integer)
    Public Shared Event RaccoglitoreEliminato(ByVal IdRaccoglitore As Integer)
    Public Shared Event RaccoglitoreModelloEliminato(ByVal IdRaccoglitore As Integer)
    ''' <summary>
    ''' DtVociAcceptChanges raises both of these events; DtVociRefresh raises only
    ''' DtVociAfterChange.
    ''' </summary>
    Public Shared Event DtVociBeforeChange()
    Public Shared Event DtVociAfterChange()
    ''' <summary>
    ''' Scheda ids are Long in these three events but Integer in the photo events.
    ''' </summary>
    Public Shared Event ESchedaEliminata(ByVal IdIntestazione As Long)
    Public Shared Event ESchedaSalvata(ByVal IdIntestazione As Long)
    Public Shared Event EQuotazioniSalvate(ByVal IdIntestazione As Long)
    Public Shared Event EProprietàPossedutoChanged(ByVal Francobolli As List(Of record), ByVal Posseduto As Boolean)

    Public Shared Sub QuotazioniSalvate(ByVal IdIntestazione As Long)
        RaiseEvent EQuotazioniSalvate(IdIntestazione)
    End Sub

    Public Shared Sub SchedaSalvata(ByVal IdIntestazione As Long)
        RaiseEvent ESchedaSalvata(IdIntestazione)
    End Sub

    ''' <summary>
    ''' Photos of other users are left untouched: only placeholder files and this user's shared
    ''' photos are handled before the Intestazioni row itself is deleted.
    ''' </summary>
    Public Shared Sub SchedaEliminata(ByVal IdIntestazione As Long)

        Dim Dt As DataTable
        Dt = Dbl.GetArchivioBasiFotoByIdIntestazione(IdIntestazione)

        Dim Dr As DataRow

        For Each Dr In Dt.Rows

            ' DpiW = -1 marks the placeholder photo, the same test AggiungiCollegaFoto uses to
            ' find it; only its two files are removed here, and its row is not updated in this
            ' loop.
            If Dr("DpiW") = -1 Then
                CancellaFoto(PercorsoImmagini300 & Dr("ID").ToString & ".jpg")
                CancellaFoto(PercorsoImmagini72 & Dr("ID").ToString & ".jpg")
            Else
                If Dr("Utente") = Dbl.CondivisioneUtente Then
                    'cancellazione
                    Dbl.ArchivioBasiFotoIdIntestazioneUPD(0, False, Dr("ID"))
                    ' Listeners get -1 as the principal id because the scheda is about to
                    ' disappear.
                    ScollegaFoto(IdIntestazione, Dr("ID"), -1)
                End If
            End If
        Next

        ' Utente and IdIntestazioneWeb must be read before the Delete below, because afterwards
        ' the row is gone and neither value can be looked up.
        If Dbl.ExecuteCmd("Select Utente from Intestazioni where ID = " & IdIntestazione.ToString, True) <> Dbl.CondivisioneUtente Then
            ' Writes a Voci row of Tipo 'IntestazioneCancellata' holding the scheda's web id in
            ' Voce, so the removal of a scheda owned by another user is recorded.
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('IntestazioneCancellata'," & Dbl.ExecuteCmd("Select IdIntestazioneWeb from Intestazioni where ID = " & IdIntestazione.ToString, True).ToString & ",'-')")
        End If

        ' Schede are removed outright, whereas photos elsewhere in this class are only flagged
        ' with Cancellazione = -1.
        Dbl.ExecuteCmd("Delete from Intestazioni where ID = " & IdIntestazione.ToString)

        RaiseEvent ESchedaEliminata(IdIntestazione)

    End Sub

    Public Shared Sub DtVociAcceptChanges()

        RaiseEvent DtVociBeforeChange()
        Dbl.DtVoci.AcceptChanges()
        RaiseEvent DtVociAfterChange()

    End Sub

    ''' <summary>
    ''' Nome is the file name without extension, because the private SalvaFoto appends ".jpg". For
    ''' stamp photos Nome must also be the numeric photo id, since it goes through CInt and into the
    ''' SQL text. Binder saves write files only, with no palette rows and no event.
    ''' </summary>
    Public Shared Sub SalvaFoto(ByVal IdIntestazione As Integer, ByVal Percorso As String, ByVal Foto() As Byte, ByVal Nome As String, ByVal SalvaPalette As Boolean, Optional ByVal SalvataggioCopertinaRaccoglitori As Boolean = False, Optional ByVal SalvataggioInternoRaccoglitori As Boolean = False)

        Dim img2, img3 As System.Drawing.Image
        Dim m As System.IO.MemoryStream

        ' img2 stays in use for its size, its palette and the event, so this first stream is kept
        ' referenced and not closed before m is reassigned.
        m = New System.IO.MemoryStream(Foto)
        img2 = Image.FromStream(m)
        ' The thumbnail is a fresh JPEG encoding of a 150x150 resize; the full-size file keeps the
        ' caller's original bytes unchanged.
        img3 = ResizeImage(img2, 150, 150)
        m = New System.IO.MemoryStream
        img3.Save(m, Imaging.ImageFormat.Jpeg)
        img3.Dispose()

        ' If both binder flags are True, the cover folders win.
        If SalvataggioCopertinaRaccoglitori = True Then
            SalvaFoto(Percorso & "\Grandi\Copertina\" & Nome, Foto)
            SalvaFoto(Percorso & "\Piccole\Copertina\" & Nome, m.ToArray)

        ElseIf SalvataggioInternoRaccoglitori = True Then
            SalvaFoto(Percorso & "\Grandi\Interno\" & Nome, Foto)
            SalvaFoto(Percorso & "\Piccole\Interno\" & Nome, m.ToArray)

        Else
            SalvaFoto(PercorsoImmagini300 & Nome, Foto)
            SalvaFoto(PercorsoImmagini72 & Nome, m.ToArray)

            If SalvaPalette = True Then
                ' The 300, 300 values are fixed, not read from the image. The last value uses VB's
                ' floating division: a 600x400 image stores 1.5.
                Dbl.ArchivioBasiFotoDatiFotoUPD(img2.Width, img2.Height, 300, 300, (img2.Width / img2.Height), CInt(Nome))
                Dim Dr As DataRow

                ' Exactly 11 existing palette rows means each row is updated by its X; any other
                ' count, including 0, inserts a new row for every palette entry.
                If Dbl.ExecuteCmd("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & Nome, True) = 11 Then
                    For Each Dr In GetPaletteJpg(img2)
                        ' Replacing the comma makes values formatted with a comma decimal
                        ' separator valid SQL numbers, so "0,25" is sent as 0.25.
                        Dbl.ExecuteCmd("Update ArchivioBasiPalette Set Valore = " & Replace(Dr("Valore").ToString, ",", ".") & ", UltimaModifica = now() where IdArchivioBasiFoto = " & Nome & " and X = " & Dr("X").ToString)
                    Next
                Else
                    For Each Dr In GetPaletteJpg(img2)
                        Dbl.ExecuteCmd("Insert into ArchivioBasiPalette (IdArchivioBasiFoto,X,Valore) values (" & Nome & "," & Dr("X").ToString & "," & Replace(Dr("Valore").ToString, ",", ".") & ")")
                    Next
                End If

            End If

            ' Raised only for stamp photos, after both files and the palette rows are written;
            ' img2 is handed to listeners undisposed.
            RaiseEvent FrancobolloFotoSalvata(IdIntestazione, CInt(Nome), Foto, img2)

        End If
    End Sub

    ''' <summary>
    ''' Writes nothing to disk and ignores the IdIntestazione argument, always passing -1.
    ''' </summary>
    Public Shared Sub SalvaFotoInMemoria(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal FotoByte() As Byte, ByVal Foto As System.Drawing.Bitmap)
        RaiseEvent FrancobolloFotoSalvata(-1, IdArchivioBasiFoto, FotoByte, Foto)
    End Sub

    ''' <summary>
    ''' The two lists are parallel: position Np pairs each photo id with its scheda id, and a scheda
    ''' id of 0 or less means the photo is unlinked. With Cancella True the user must confirm, then
    ''' files are deleted and rows flagged; with Cancella False photos are only unlinked, without
    ''' asking.
    ''' </summary>
    Public Shared Sub EliminaScollegaFrancobolliFoto(ByVal IdArchivioBasiFoto As List(Of Integer), ByVal IdIntestazione As List(Of Integer), ByVal Cancella As Boolean)

        Dim NumSoggettiCanc As Int16 = IdArchivioBasiFoto.Count
        Dim do1 As Boolean
        Dim Idif, Idifp As Integer
        Dim NewPrim As Long
        Dim Dt As DataTable
        Dim Np As Integer = 0
        Dim Foto As DataRow
        ' The confirmation text is built from fragments chosen by PluraleSingolare from the count.
        ' Only a Yes answer proceeds; when not deleting, do1 is simply True.
        If Cancella = True Then do1 = MessageBox.Show("L" _
                & PluraleSingolare(NumSoggettiCanc, "'i", "e i") _
                & "mmagin" _
                & PluraleSingolare(NumSoggettiCanc, "e", "i") _
                & " selezionat" _
                & PluraleSingolare(NumSoggettiCanc, "a", "e") _
                & " sar" _
                & PluraleSingolare(NumSoggettiCanc, "à", "anno") _
                & " eliminat" _
                & PluraleSingolare(NumSoggettiCanc, "a", "e") _
                & " dall'archivio." & vbCrLf & vbCrLf & _
                "ATTENZIONE: non sarà possibile annullare questa operazione. Confermate l'azione ?", _
                      "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Else do1 = True

        If do1 = True Then
            'ciclo cancellazione
            For Each Idif In IdArchivioBasiFoto

                NewPrim = 0
                ' IdIntestazione must hold at least as many items as IdArchivioBasiFoto, or
                ' Item(Np) fails.
                Idifp = IdIntestazione.Item(Np)

                'verifica se l'intestazione ha un altro francobollo
                '****se è stata eliminata una foto del DB i puntamenti alle pagine van persi quindi vanno ricostruiti
                If Idifp > 0 AndAlso Dbl.ExecuteCmd("SELECT COUNT(ID) FROM ArchivioBasiFoto where Cancellazione = 0 and IdIntestazione = " & Idifp.ToString, True) = 1 Then
                    'la foto eliminata è l'unica dell'intestazione quindi va inserita l'interrogativa
                    Foto = InserisciFotoInterrogativa(Idifp)
                    ' The count is taken before the current photo is flagged, so 1 means it is the
                    ' scheda's last live photo. A placeholder is then inserted and its ID kept as
                    ' the new target for page links.
                    NewPrim = Foto("ID")
                End If

                ' Both files are deleted and the photo and palette rows are flagged rather than
                ' removed; when only unlinking, the row is detached (scheda 0, not principal) and
                ' its files stay.
                If Cancella = True Then
                    CancellaFoto(PercorsoImmagini300 & Idif.ToString & ".jpg")
                    CancellaFoto(PercorsoImmagini72 & Idif.ToString & ".jpg")
                    'lo segniam eliminato
                    Dbl.ExecuteCmd("Update ArchivioBasiFoto set Cancellazione = -1, UltimaModifica = now() where ID = " & Idif.ToString)
                    Dbl.ExecuteCmd("Update ArchivioBasiPalette set Cancellazione = -1, UltimaModifica = now() where IdArchivioBasiFoto = " & Idif.ToString)
                Else
                    Dbl.ArchivioBasiFotoIdIntestazioneUPD(0, False, Idif)
                End If

                ' Binder page links that pointed at the removed photo move to the new placeholder
                ' when one was made; otherwise they are deleted.
                If NewPrim > 0 Then
                    Dbl.ExecuteCmd("UPDATE ArchivioBasiFotoRaccoglitori SET IdArchivioBasiFoto = " & NewPrim.ToString & " where IdArchivioBasiFoto = " & Idif.ToString, True)
                Else
                    Dbl.ExecuteCmd("Delete from ArchivioBasiFotoRaccoglitori where IdArchivioBasiFoto = " & Idif.ToString, True)
                End If

                Dim IdifpP As Integer
                ' After the removal, if no live non-placeholder principal remains, the first row
                ' returned for the scheda is promoted to principal. Otherwise the existing
                ' principal row is read. Both branches rely on Dt.Rows(0) existing.
                If Idifp > 0 Then
                    'se è principale ops ricerchiamo la nuova principale
                    If Dbl.ExecuteCmd("SELECT ID FROM ArchivioBasiFoto WHERE Cancellazione = 0 and IdIntestazione = " & Idifp.ToString & " AND Principale = - 1 AND DpiW <> - 1", True) Is Nothing Then
                        Dt = Dbl.GetArchivioBasiFotoByIdIntestazione(Idifp)
                        'bisogna individuare e impostare quella principale
                        Dbl.ArchivioBasiFotoIdIntestazioneUPD(Dt.Rows(0).Item("IdIntestazione"), True, Dt.Rows(0).Item("ID"))
                    Else
                        Dt = Dbl.GetArchivioBasiFotoByIdIntestazionePrincipale(Idifp)
                    End If
                    IdifpP = Dt.Rows(0).Item("ID")
                Else
                    IdifpP = 0
                End If

                If Cancella = True Then
                    ' The same loop serves both operations; only the event raised differs.
                    RaiseEvent FrancobolloFotoEliminata(Idifp, Idif, IdifpP)
                Else
                    RaiseEvent FrancobolliSchedaFotoScollegata(Idifp, Idif, IdifpP)
                End If
                Np += 1
            Next
        End If

    End Sub

    Public Shared Sub FrancobolloImpostaPrincipale(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer)
        RaiseEvent FrancobolloFotoPrincipaleCambiata(IdIntestazione, IdArchivioBasiFoto)
    End Sub

    Public Shared Sub RaccoglitoreFotoIncollate(ByVal DtRaccoglitoriPagine As DataTable)
        RaiseEvent FrancobolliRaccoglitoreFotoIncollate(DtRaccoglitoriPagine)
    End Sub

    Public Shared Sub RaccoglitoreFotoScollegate(ByVal Francobolli As List(Of record))
        RaiseEvent FrancobolliRaccoglitoreFotoScollegate(Francobolli)
    End Sub

    ''' <summary>
    ''' Returns without an event on an empty array. The placeholder id is looked up before linking.
    ''' When no placeholder exists the query yields Nothing, which becomes 0 in the Integer.
    ''' </summary>
    Public Shared Sub AggiungiCollegaFoto(ByRef Foto() As DataRow, ByVal IdIntestazione As Integer)

        If Foto.Length = 0 Then Exit Sub
        Dim f1 As DataRow = Foto(0) ' recupero l'ID del primo record inserito e lo salvo
        Dim IdFInterrogativa As Integer
        IdFInterrogativa = Dbl.ExecuteCmd("SELECT ID FROM ArchivioBasiFoto WHERE Cancellazione=0 and IdIntestazione = " & IdIntestazione.ToString & " AND DpiW = - 1", True)

        For Each Foto1 As DataRow In Foto
            Foto1("IdIntestazione") = IdIntestazione
            ' Re-queried for every row, so only the first photo can become principal when none
            ' exists: linking three photos to a scheda that has only a placeholder sets True,
            ' False, False.
            Foto1("Principale") = Dbl.ExecuteCmd("SELECT ID FROM ArchivioBasiFoto WHERE Cancellazione = 0 and IdIntestazione = " & IdIntestazione.ToString & " AND Principale = - 1 AND DpiW <> - 1", True) Is Nothing
            Dbl.ArchivioBasiFotoIdIntestazioneUPD(IdIntestazione, Foto1("Principale"), Foto1("ID"))
            ' Punteggi(6) grows by one for each linked photo.
            Punteggi(6) += 1 ' incremento il punteggio di inserimento
        Next

        ' When a placeholder existed, f1 takes over its page links and is forced to principal, and
        ' the placeholder's files are deleted and its row flagged.
        If IdFInterrogativa > 0 Then
            'aggiorno i collegamenti delle pagine alla foto principale
            Dbl.ExecuteCmd("UPDATE ArchivioBasiFotoRaccoglitori SET IdArchivioBasiFoto = " & f1("ID").ToString & " where IdArchivioBasiFoto = " & IdFInterrogativa.ToString, True)
            Dbl.ArchivioBasiFotoIdIntestazioneUPD(f1("IdIntestazione"), True, f1("ID"))
            'cancello la foto interrogativa
            CancellaFoto(PercorsoImmagini300 & IdFInterrogativa.ToString & ".jpg")
            CancellaFoto(PercorsoImmagini72 & IdFInterrogativa.ToString & ".jpg")
            Dbl.ExecuteCmd("Update ArchivioBasiFoto set Cancellazione = -1, UltimaModifica = now() where ID = " & IdFInterrogativa.ToString)
        End If

        ' Listeners receive the same rows, now carrying the updated IdIntestazione and Principale
        ' values.
        RaiseEvent FrancobolliSchedaFotoCollegata(Foto)
    End Sub

    Public Shared Sub ScollegaFoto(ByVal IdIntestazione As Integer, ByVal IdArchivioBasiFoto As Integer, ByVal IdArchivioBasiFotoPrincipale As Integer)
        RaiseEvent FrancobolliSchedaFotoScollegata(IdIntestazione, IdArchivioBasiFoto, IdArchivioBasiFotoPrincipale)
    End Sub

    Public Shared Sub ImportazioneFrancobolli(ByVal IdArchivioBasiFoto As List(Of Integer))
        RaiseEvent FrancobolliImportati(IdArchivioBasiFoto)
    End Sub

    Public Shared Sub RaccoglitoreSalvataggio(ByVal IdRaccoglitore As Integer, ByVal IsModello As Boolean)
        If IsModello = False Then
            RaiseEvent RaccoglitoreSalvato(IdRaccoglitore)
        Else
            RaiseEvent RaccoglitoreModelloSalvato(IdRaccoglitore)
        End If

    End Sub

    ''' <summary>
    ''' The database row is deleted first, then the four fixed cover and interior files, then the
    ''' page images matched by pattern, and only then is the event chosen by IsModello raised.
    ''' </summary>
    Public Shared Sub RaccoglitoreEliminazione(ByVal IdRaccoglitore As Integer, ByVal IsModello As Boolean)
        Dbl.ExecuteCmd("Delete from Raccoglitori where ID = " & IdRaccoglitore.ToString)

        '**eliminazione file foto
        CancellaFoto(PercorsoRaccoglitori & "\Grandi\Copertina\" & IdRaccoglitore.ToString & ".jpg")
        CancellaFoto(PercorsoRaccoglitori & "\Grandi\Interno\" & IdRaccoglitore.ToString & ".jpg")
        CancellaFoto(PercorsoRaccoglitori & "\Piccole\Copertina\" & IdRaccoglitore.ToString & ".jpg")
        CancellaFoto(PercorsoRaccoglitori & "\Piccole\Interno\" & IdRaccoglitore.ToString & ".jpg")
        Dim f As String
        Try
            ' Interior page images are found by the pattern Id_* in Grandi\Interno and
            ' Piccole\Interno. A missing folder or a locked file is ignored.
            For Each f In IO.Directory.GetFiles(PercorsoRaccoglitori & "\Grandi\Interno\", IdRaccoglitore.ToString & "_*")
                Try
                    IO.File.Delete(f)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        ' Same pattern search and silent failures as above, for the thumbnail interior pages.
        Try
            For Each f In IO.Directory.GetFiles(PercorsoRaccoglitori & "\Piccole\Interno\", IdRaccoglitore.ToString & "_*")
                Try
                    IO.File.Delete(f)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        If IsModello = True Then
            RaiseEvent RaccoglitoreModelloEliminato(IdRaccoglitore)
        Else
            RaiseEvent RaccoglitoreEliminato(IdRaccoglitore)
        End If

    End Sub

    ''' <summary>
    ''' Creates the folder when missing and adds ".jpg" to the path; File.WriteAllBytes overwrites
    ''' any existing file.
    ''' </summary>
    Private Shared Sub SalvaFoto(ByVal percorso As String, ByVal dati() As Byte)

        If System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(percorso)) = False Then System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(percorso))
        System.IO.File.WriteAllBytes(percorso & ".jpg", dati)

    End Sub

    ''' <summary>
    ''' The table object is replaced instead of accepting its changes, so only the After event is
    ''' raised and listeners must rebind to Dbl.DtVoci.
    ''' </summary>
    Public Shared Sub DtVociRefresh()
        Dbl.DtVoci = Dbl.GetVoci()
        RaiseEvent DtVociAfterChange()
    End Sub

    Public Shared Sub ProprietàPossedutoChanged(ByVal Francobolli As List(Of record), ByVal Posseduto As Boolean)
        RaiseEvent EProprietàPossedutoChanged(Francobolli, Posseduto)
    End Sub


End Class
