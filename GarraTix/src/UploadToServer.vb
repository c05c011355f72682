' Uploads locally changed records marked as shared to a web service, one row per call, on a
' background thread. Avvia raises a busy flag and starts UploadAlServer, which reads four tables
' in turn and passes each result to InvioDati. The header table goes first, because the other
' three queries only pick up rows whose header already has a web id. InvioDati turns each row into
' a small XML fragment and sends it. On success it either deletes the local row or stamps it with
' the read time and the server id. The shared InizioLettura links each query to those later
' updates.
Imports GarraTix.WebReference
Imports GarraTix.Mod1

Public Class UploadToServer

    ''' <summary>
    ''' Set by Avvia and cleared at the end of UploadAlServer, so other code can poll whether an
    ''' upload is running.
    ''' </summary>
    Public Shared elaborazioneInCorso As Boolean
    ''' <summary>
    ''' The read time of the current query. It must be set before each InvioDati call, because
    ''' InvioDati writes it as UltimoInvio.
    ''' </summary>
    Private Shared InizioLettura As Date

    Public Shared Sub Avvia()
        elaborazioneInCorso = True
        Dim T As New Threading.Thread(AddressOf UploadAlServer)
        ' The upload runs at lowest priority so it competes as little as possible with the rest of
        ' the process.
        T.Priority = Threading.ThreadPriority.Lowest
        T.Start()
    End Sub


    Public Shared Sub UploadAlServer()

        Dim Dt As New DataTable("Dati")

        ' One second is taken off so that an edit in the same second as the read still leaves
        ' UltimaModifica later than UltimoInvio, and the row is sent again next run instead of
        ' being lost.
        InizioLettura = Now.AddSeconds(-1)
        ' Picks shared headers of the sharing user that changed since their last send. Rows never
        ' sent compare against a fixed early date, so any modification qualifies. Cancellazione is
        ' turned into 1 or 0 for InvioDati.
        Dt = Dbl.ExecuteDa("Select II.ID, II.IdIntestazioneWeb, II.Titolo, II.Descrizione, II.Emissione, II.EmissioneAnno, " & _
          "II.Valore, II.Valuta, II.Colore, II.Nazione, II.Serie, II.Dentellatura, II.DentellaturaTipo, " & _
          "II.Filigrana, II.TipoStampa, II.FogliDa, II.Disegnatore, II.Tiratura, II.Scadenza, II.Categoria, " & _
          "II.SottoCategoria, II.StampatoDa, II.Base, II.Altezza, II.Tipologia, " & _
          "II.Periodo, II.PeriodoDettaglio, " & _
          "(Select top 1 SottoVoce from Voci where Tipo='Serie' and Voce=II.Serie) as SerieDescrizione, " & _
          "iif(II.Cancellazione,1,0) as Cancellazione from Intestazioni as II " & _
          "WHERE  II.Condividi and Utente = " & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & " and II.UltimaModifica > iif(II.UltimoInvio is null,#01/01/2000#,II.UltimoInvio)")

        ' The number is sent as the tp attribute and tells the server which table the row comes
        ' from.
        InvioDati(Dt, "Intestazioni", 0)

        Dt.Reset()
        InizioLettura = Now.AddSeconds(-1)
        ' Only quotations whose header already has a web id are read. Each one carries that parent
        ' id as IdIntestazione.
        Dt = Dbl.ExecuteDa("Select IQ.ID, IQ.IdIntestazioneWeb, II.IdIntestazioneWeb as IdIntestazione, IQ.FonteQuotazione, IQ.Quotazione, " & _
            "IQ.Valuta, IQ.StatoUso, IQ.Data, iif(IQ.Cancellazione,1,0) as Cancellazione, IQ.Annotazioni " & _
            "from Intestazioni as II " & _
            "INNER JOIN IntestazioniQuotazioni as IQ ON II.ID = IQ.IdIntestazione " & _
            "WHERE II.Condividi AND II.IdIntestazioneWeb is not null AND IQ.Utente=" & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & " AND IQ.UltimaModifica > iif(IQ.UltimoInvio is null,#01/01/2000#,IQ.UltimoInvio)")

        InvioDati(Dt, "IntestazioniQuotazioni", 1)


        Dt.Reset()
        InizioLettura = Now.AddSeconds(-1)
        Dt = Dbl.ExecuteDa("Select IC.ID, IC.IdIntestazioneWeb, II.IdIntestazioneWeb as IdIntestazione, IC.Catalogo, " & _
                           "IC.Numero, iif(IC.Cancellazione,1,0) as Cancellazione " & _
                           "from Intestazioni as II " & _
                           "INNER JOIN IntestazioniCataloghi as IC ON II.ID = IC.IdIntestazione " & _
                           "WHERE II.Condividi AND II.IdIntestazioneWeb is not null AND IC.Utente=" & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & " AND IC.UltimaModifica > iif(IC.UltimoInvio is null,#01/01/2000#,IC.UltimoInvio)")

        InvioDati(Dt, "IntestazioniCataloghi", 2)

        Dt.Reset()

        InizioLettura = Now.AddSeconds(-1)
        Dt = Dbl.ExecuteDa("Select ABF.ID, ABF.IdIntestazioneWeb, II.IdIntestazioneWeb as IdIntestazione, iif(ABF.Principale,1,0) as Principale, " & _
            "ABF.Base, ABF.Altezza, ABF.DpiW, ABF.DpiH,  ABF.Rapporto, " & _
            "iif(ABF.Cancellazione,1,0) as Cancellazione " & _
            "from Intestazioni as II " & _
            "INNER JOIN ArchivioBasiFoto as ABF ON II.ID = ABF.IdIntestazione " & _
            "WHERE II.Condividi and II.IdIntestazioneWeb is not null AND ABF.Utente=" & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & " AND ABF.UltimaModifica > iif(ABF.UltimoInvio is null,#01/01/2000#,ABF.UltimoInvio)")
        ' Photo rows also need both image files on disk; InvioDati checks for them.
        InvioDati(Dt, "ArchivioBasiFoto", 3)

        elaborazioneInCorso = False
    End Sub


    ''' <summary>
    ''' Escapes text placed only inside element content, which is why quotes are left alone.
    ''' </summary>
    Private Shared Function FixXml(ByVal Dato As String) As String
        Dim Ret As String
        Ret = Dato

        ' The ampersand must be escaped first, or the ampersands added for &lt; and &gt; would be
        ' escaped again.
        Ret = Replace(Ret, "&", "&amp;")
        Ret = Replace(Ret, "<", "&lt;")
        Ret = Replace(Ret, ">", "&gt;")

        Return Ret
    End Function

    ''' <summary>
    ''' Applies the three replacements of FixXml in the opposite direction.
    ''' </summary>
    Public Shared Function ReFixXml(ByVal Dato As String) As String
        Dim Ret As String
        Ret = Dato

        Ret = Replace(Ret, "&amp;", "&")
        Ret = Replace(Ret, "&lt;", "<")
        Ret = Replace(Ret, "&gt;", ">")

        Return Ret
    End Function


    Private Shared Sub InvioDati(ByVal Dt As DataTable, ByVal TabellaNome As String, ByVal NumeroTabella As Int16)
        Dim NomeCol As String
        Dim ValoreCol As Object

        Try
            For Each Dr As DataRow In Dt.Rows
                Dim Tws As RispostaServerSync
                Dim Parola As String = ""

                ' Every fragment is a single RD element. Deleted rows send only their web id; all
                ' other rows send every column except ID and Cancellazione.
                Parola += "<RD tp=""" & NumeroTabella.ToString & """ Cancellazione=""" & IIf(Dr("Cancellazione") = 1, "1", "0") & """>"

                If Dr("Cancellazione") = 1 Then
                    ' A deleted row that never reached the server has no web id, so no call is
                    ' made for it.
                    If Dr("IdIntestazioneWeb").ToString = "" Then GoTo Successivo
                    Parola += "<IdIntestazioneWeb>" & Dr("IdIntestazioneWeb").ToString & "</IdIntestazioneWeb>"
                Else

                    If TabellaNome = "ArchivioBasiFoto" Then
                        ' Both JPEGs, named after the row ID, must exist. Otherwise the row is
                        ' skipped, keeps its old UltimoInvio and is tried again on the next run.
                        If Not IO.File.Exists(PercorsoImmagini300 & Dr("ID").ToString & ".jpg") OrElse Not IO.File.Exists(PercorsoImmagini72 & Dr("ID").ToString & ".jpg") Then
                            GoTo Successivo
                        End If
                        Parola += "<img300>" & Convert.ToBase64String(IO.File.ReadAllBytes(PercorsoImmagini300 & Dr("ID").ToString & ".jpg")) & "</img300>"
                        Parola += "<img72>" & Convert.ToBase64String(IO.File.ReadAllBytes(PercorsoImmagini72 & Dr("ID").ToString & ".jpg")) & "</img72>"
                    End If

                    For Each Col As DataColumn In Dt.Columns
                        NomeCol = Col.ColumnName
                        ' Null values become empty elements.
                        If Dr.IsNull(NomeCol) Then
                            ValoreCol = ""
                        Else
                            ValoreCol = Dr(NomeCol)
                        End If

                        If NomeCol = "Cancellazione" Then Continue For
                        If NomeCol = "ID" Then Continue For
                        ' Decimal commas become dots, so "12,50" is sent as 12.50.
                        If NomeCol = "Valore" Or NomeCol = "Quotazione" Or NomeCol = "Rapporto" Then
                            Parola += "<" & NomeCol & ">" & FixXml(Replace(ValoreCol.ToString, ",", ".")) & "</" & NomeCol & ">"
                        ElseIf (NomeCol = "Emissione" Or NomeCol = "Scadenza" Or NomeCol = "Data") AndAlso ValoreCol.ToString <> "" Then
                            ' The colons are quoted literals, so the separator does not depend on
                            ' the culture. An empty date falls through to the last branch and
                            ' becomes an empty element.
                            Parola += "<" & NomeCol & ">" & Format(CDate(ValoreCol), "dd/MM/yyyy HH':'mm':'ss") & "</" & NomeCol & ">"
                        Else
                            Parola += "<" & NomeCol & ">" & FixXml(ValoreCol.ToString) & "</" & NomeCol & ">"
                        End If
                    Next
                End If

                Parola += "</RD>" & vbCrLf

                Try
                    ' A failed call shows its message and leaves Tws as Nothing. No local update
                    ' follows, so the row remains pending.
                    Tws = WS.P009(PwdWs, Ck, Parola)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    Tws = Nothing
                End Try

                If Tws IsNot Nothing Then
                    ' When the server reports errors, the row is left untouched and is retried
                    ' next run.
                    If Not Tws.Errori Then
                        If Dr("Cancellazione") = 1 Then
                            Dbl.ExecuteCmd("Delete from " & TabellaNome & " where ID = " & Dr("ID").ToString, False)
                        Else
                            ' Setting UltimoInvio to the time the rows were read drops the row
                            ' from the next run until it is modified again. The server's IdSrv is stored as
                            ' IdIntestazioneWeb, which later deletions and child rows use as the
                            ' key.
                            Dbl.ExecuteCmd("Update " & TabellaNome & " set UltimoInvio = " & Format(InizioLettura, "#yyyy/MM/dd HH:mm:ss#") & _
                                            ", IdIntestazioneWeb = " & Tws.IdSrv.ToString & " where ID = " & Dr("ID").ToString, False)
                        End If
                    End If
                End If
Successivo:
                ' Lets the UI process pending messages between rows.
                Application.DoEvents()

            Next
        Catch ex As Exception
            ' An error outside the service call ends the loop for this table only. UploadAlServer
            ' still goes on to the next table.
            MessageBox.Show(ex.Message)
        End Try


    End Sub

End Class
