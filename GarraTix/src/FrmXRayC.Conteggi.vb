' Counts the Intestazioni rows that match a Filtro by building one SQL COUNT query as text and
' running it through Dbl.ExecuteCmd. ContaRecord wraps a DISTINCT select over Intestazioni and
' their non-deleted ArchivioBasiFoto rows in a derived table T1. It adds optional joins for
' free-text scoring, catalogue number and raccoglitori, then appends one AND-chained condition per
' filled Filtro field. The opening parentheses counted into ExecQuery must match the closing ones
' that the joins append. ElencoId normalises the id list used by the raccoglitori IN clause.
Imports System.Globalization
Imports GarraTix.Mod1

Partial Public Class FrmXRayC
    Inherits Form

    ''' <summary>
    ''' Rebuilds a comma-separated id list by parsing each trimmed part as a Long and writing it
    ''' back in invariant form, so " 3, -12" becomes "3,-12". An empty or non-numeric part makes
    ''' Long.Parse throw.
    ''' </summary>
    Private Shared Function ElencoId(ByVal Valori As String) As String
        Dim Parti() As String = Valori.Split(","c)
        For i As Integer = 0 To Parti.Length - 1
            Parti(i) = Long.Parse(Parti(i).Trim(), NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
        Next
        Return String.Join(",", Parti)
    End Function

    ''' <summary>
    ''' The WHERE section is built as a run of conditions that each end in "and", which is stripped
    ''' once at the end. Every append below therefore has to keep that trailing-"and" shape.
    ''' </summary>
    Private Function ContaRecord(ByVal Obj As Filtro) As Long

        Dim ExecQuery As String
        ' Ricerca stringa fra virgolette
        Dim Virgolette As Boolean


        Dim Sql As String = ""

        ' Quoted mode means the search text starts and ends with a double quote and is at least
        ' two characters long. It switches from word-by-word scoring to a single phrase match.
        Virgolette = (Not Obj.RicercaLibera Is Nothing AndAlso _
            Obj.RicercaLibera.Length >= 2 AndAlso _
            CStr(Obj.RicercaLibera.ToCharArray()(0)) = """" AndAlso _
            CStr(Obj.RicercaLibera.ToCharArray()(Obj.RicercaLibera.Length - 1)) = """")

        '---------------- Intestazioni -----------------
        Sql = Sql & "Select		count(T1.IdIntestazione)" & vbCrLf
        Sql = Sql & "from		(" & vbCrLf
        Sql = Sql & "				Select      distinct Intestazioni.ID as IdIntestazione," & vbCrLf
        Sql = Sql & "	                        Intestazioni.Titolo," & vbCrLf
        Sql = Sql & "		                    Intestazioni.Emissione," & vbCrLf
        Sql = Sql & "							Intestazioni.EmissioneAnno," & vbCrLf
        Sql = Sql & "		                    Intestazioni.Valore," & vbCrLf
        Sql = Sql & "							Intestazioni.Valuta," & vbCrLf
        ' Posseduti counts the owned raccoglitori links across every photo of the same
        ' intestazione as the joined ABF row.
        Sql = Sql & "				            (Select COUNT(ArchivioBasiFotoRaccoglitori.Id) " & _
                                                "from ArchivioBasiFoto " & _
                                                "inner join ArchivioBasiFotoRaccoglitori " & _
                                                "on ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto = ArchivioBasiFoto.ID " & _
                                                "where ArchivioBasiFotoRaccoglitori.Posseduto=1 and ArchivioBasiFoto.IdIntestazione = ABF.IdIntestazione) as Posseduti," & vbCrLf
        Sql = Sql & "							ABF2.ID," & vbCrLf

        ' Without scored free search, Voto is a constant 0, so the select list keeps the same
        ' shape in every mode.
        If Obj.RicercaLibera = "" OrElse Virgolette Then
            Sql = Sql & "0 as Voto" & vbCrLf
        Else
            Sql = Sql & "                        TRicercaLibera.Voto" & vbCrLf
        End If

        ' The nested join form needs one opening parenthesis per join. The two base parentheses
        ' are closed by the ABF and ABF2 joins, and each optional join below closes its own.
        ExecQuery = "("

        ExecQuery += "("
        If Not Obj.RicercaLibera = "" AndAlso Not Virgolette Then
            ExecQuery += "("
        End If
        If Not Obj.CatalogoNumero = "" Then
            ExecQuery += "("
        End If

        If Obj.RaccoglitoriOn Then
            ExecQuery += "("
        End If

        Sql = Sql & "                from        " & ExecQuery & "Intestazioni" & vbCrLf
        Sql = Sql & "				left join	(Select * from ArchivioBasiFoto where Cancellazione =0) as ABF" & vbCrLf
        Sql = Sql & "				on			ABF.IdIntestazione = Intestazioni.ID)" & vbCrLf
        ' ABF2 is a second join on the same intestazione, so the Principale test can keep the main
        ' photo while ABF still counts each photo row.
        Sql = Sql & "				left join	(Select * from ArchivioBasiFoto where Cancellazione =0) as ABF2" & vbCrLf
        Sql = Sql & "				on			ABF2.IdIntestazione = ABF.IdIntestazione)" & vbCrLf

        ' Ricerca libera
        If Not Obj.RicercaLibera = "" AndAlso Not Virgolette Then
            Sql = Sql & "            inner join (" & vbCrLf
            Sql = Sql & "                            Select      sum (T0.Voto) as Voto," & vbCrLf
            Sql = Sql & "                                        T0.ID" & vbCrLf
            Sql = Sql & "                            from        (" & vbCrLf

            ' Each space-separated word adds two scored branches. A match in Ricerca scores the
            ' word length. A match in Titolo scores length/len(Titolo)*length, so "penny" in a
            ' ten-character title adds 5/10*5. The scores are summed per ID, and the inner join
            ' drops intestazioni matching no word.
            For Each p As String In Obj.RicercaLibera.Split(" "c)
                ' Cerca in tutti gli intestazioni
                Sql = Sql & "                                                                                            Select " & p.Length.ToString & " as Voto," & vbCrLf
                Sql = Sql & "                                                                                                        ID" & vbCrLf
                Sql = Sql & "                                                                                            from        Intestazioni" & vbCrLf
                Sql = Sql & "                                                                                            where       (Ricerca like '%" & p & "%')" & vbCrLf
                Sql = Sql & "                                                                                            union all" & vbCrLf
                Sql = Sql & "                                                                                            Select " & p.Length.ToString & "/len(Titolo) *" & p.Length.ToString & " as Voto," & vbCrLf
                Sql = Sql & "                                                                                                        ID" & vbCrLf
                Sql = Sql & "                                                                                            from        Intestazioni" & vbCrLf
                Sql = Sql & "                                                                                            where       (Titolo like '%" & p & "%')" & vbCrLf
                Sql = Sql & "                                                                                            union all" & vbCrLf
            Next

            ' Removes the last "union all" plus CrLf, 11 characters, left by the final loop pass.
            Sql = Strings.Left(Sql, Sql.Length - ("union all" & vbCrLf).Length)

            Sql = Sql & "                                        ) as T0" & vbCrLf
            Sql = Sql & "                            group by    T0.ID" & vbCrLf
            Sql = Sql & "        ) as TRicercaLibera" & vbCrLf
            Sql = Sql & "on      TRicercaLibera.ID = Intestazioni.ID)" & vbCrLf
        End If

        ' Filtro per catalogo
        If Not Obj.CatalogoNumero = "" Then
            ' Although this is a left join, the later WHERE tests on IntestazioniCataloghi columns
            ' discard rows with no matching catalogue entry.
            Sql = Sql & "left join	IntestazioniCataloghi "
            Sql = Sql & "on			IntestazioniCataloghi.IdIntestazione = Intestazioni.ID)" & vbCrLf
        End If

        If Obj.RaccoglitoriOn Then
            Sql = Sql & "left join	ArchivioBasiFotoRaccoglitori as ABFR" & vbCrLf
            Sql = Sql & "on			ABFR.IdArchivioBasiFoto = ABF.ID)" & vbCrLf
        End If

        ' Keeps the main photo row, or rows where Principale is null, which includes intestazioni
        ' without any non-deleted photo.
        Sql = Sql & "where       (ABF2.Principale=-1 or isnull(ABF2.Principale) = -1)	" & vbCrLf
        ' This always-present trailing "and " guarantees that the final trim has something to
        ' remove, even when no filter is set.
        Sql = Sql & "and Intestazioni.Cancellazione = 0 and " & vbCrLf

        ' Filtro per ricerca libera "virgolette"
        If Virgolette Then Sql += "                                                       (' ' + Ricerca like '% " & Mid(Obj.RicercaLibera, 2, Obj.RicercaLibera.Length - 2) & "[ ?!,;.:()#""]%') and " & vbCrLf

        If Not Obj.Valuta = "" Then Sql += "                                                       (Valuta like '%" & Obj.Valuta & "%') and " & vbCrLf
        ' The value is parsed in invariant culture, so "12.5" is accepted while "12,5" throws.
        If Not Obj.Valore = "" Then Sql += "                                                           (Valore = " & Decimal.Parse(Obj.Valore.Trim(), NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) & ") and " & vbCrLf
        If Not Obj.Colore = "" Then Sql += "                                                           (Colore like '%" & Obj.Colore & "%') and " & vbCrLf
        If Not Obj.Serie = "" Then Sql += "                                                            (Serie like '%" & Obj.Serie & "%') and " & vbCrLf
        If Not Obj.Nazione = "" Then Sql += "                                                          (Nazione like '%" & Obj.Nazione & "%') and " & vbCrLf
        If Not Obj.Periodo = "" Then Sql += "                                                          (Periodo like '%" & Obj.Periodo & "%') and" & vbCrLf
        If Not Obj.PeriodoDettaglio = "" Then Sql += "                                                 (PeriodoDettaglio like '%" & Obj.PeriodoDettaglio & "%') and" & vbCrLf
        If Not Obj.Dentellatura = "" Then Sql += "                                                     (Dentellatura like '%" & Obj.Dentellatura & "%') and" & vbCrLf
        If Not Obj.Filigrana = "" Then Sql += "                                                        (Filigrana like '%" & Obj.Filigrana & "%') and" & vbCrLf
        ' Size filters allow ±3, so a BaseMm of 40 matches Base between 37 and 43. CInt throws on
        ' non-numeric text.
        If Not Obj.BaseMm = "" Then Sql += "                                                           (Intestazioni.Base between " & (CInt(Obj.BaseMm) - 3).ToString & " and " & (CInt(Obj.BaseMm) + 3).ToString & ") and " & vbCrLf
        If Not Obj.AltezzaMm = "" Then Sql += "                                                        (Intestazioni.Altezza between " & (CInt(Obj.AltezzaMm) - 3).ToString & " and " & (CInt(Obj.AltezzaMm) + 3).ToString & ") and " & vbCrLf
        ' With sharing unchecked, only 'Unificato' rows and those of Dbl.CondivisioneUtente
        ' remain.
        If Obj.ChkCondivisione = False Then Sql += "                                                    (Intestazioni.Utente='Unificato' or Intestazioni.Utente=" & Dbl.FixSql(Dbl.CondivisioneUtente, False, False) & ") and " & vbCrLf
        If Not Obj.Utente = "" Then Sql += "                                                           (Intestazioni.Utente = " & Dbl.FixSql(Obj.Utente, False, False) & ") and" & vbCrLf
        If Not Obj.CatalogoNumero = "" Then
            Sql += "										                                    (IntestazioniCataloghi.Catalogo = '" & Obj.CatalogoNome & "') and " & vbCrLf
            Sql += "							                                    			(IntestazioniCataloghi.Numero = " & Dbl.FixSql(Obj.CatalogoNumero, False, False) & ") and " & vbCrLf
        End If
        If Obj.RaccoglitoriOn Then
            ' iif maps a null Tag to '', so an empty MioTag ('%%') still matches untagged links.
            If Obj.IdRaccoglitori <> "" Then
                Sql += "						                                        			(ABFR.IdRaccoglitore in (" & ElencoId(Obj.IdRaccoglitori) & "))" & vbCrLf
                Sql += "                                                                and         (iif(isnull(ABFR.Tag),'',ABFR.Tag) like '%" & Obj.MioTag & "%')" & vbCrLf
            Else
                Sql += "                                                                             (iif(isnull(ABFR.Tag),'',ABFR.Tag) like '%" & Obj.MioTag & "%')" & vbCrLf
            End If
            Sql += "                                                                and " & vbCrLf
        End If
        ' A missing bound defaults to 1000 or 2500, so AnnoDal "1900" alone gives 1900 to 2500.
        If Not (Obj.AnnoDal = "") Or Not (Obj.AnnoAl = "") Then
            Sql += "(EmissioneAnno between " + If(Obj.AnnoDal = "", "1000", Integer.Parse(Obj.AnnoDal.Trim(), NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)) + " and " + If(Obj.AnnoAl = "", "2500", Integer.Parse(Obj.AnnoAl.Trim(), NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)) + ")" + vbCrLf
            Sql += "and " & vbCrLf
        End If

        ' Ricerca con raccoglitori off
        If Obj.RaccoglitoriOn AndAlso Obj.IdRaccoglitori = "" Then
            Sql += "ABF.ID not in (Select IdArchivioBasiFoto from ArchivioBasiFotoRaccoglitori)" & vbCrLf
            Sql += "and " & vbCrLf
        End If

        ' Drops the last six characters, "and " plus CrLf. For conditions written as "and" plus
        ' CrLf, it also takes the preceding space. ") T1" closes the derived table opened at the
        ' start.
        Sql = Strings.Left(Sql, Sql.Length - 6) & ") T1"

        ' The scalar returned by ExecuteCmd is converted with CLng, which throws if the value
        ' cannot be converted.
        ContaRecord = CLng(Dbl.ExecuteCmd(Sql, True))

    End Function

End Class
