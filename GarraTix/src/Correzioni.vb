''' <summary>
''' Applies one-time corrections to the database. Each routine checks Voci for a marker row with
''' Tipo 'Correzioni' and its own code, makes its schema or data change, and then inserts that
''' marker so later calls skip the work. P21 and P22 do not check for the marker and run their
''' clean-up on every call. P12 adds the OffX and OffY columns that P13 fills, so P12 must run
''' before P13. Dbl.ExecuteCmd called with True gives a count that is compared to zero, and
''' Dbl.ExecuteDa returns a DataTable.
''' </summary>
Public Class Correzioni
    Public Shared Sub P11()
        'Solo nella precdente versione di Francobolli
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce = 'P00011'", True) = 0 Then
            Dbl.ExecuteCmd("Update Voci set SottoVoce = 'False' where Tipo = 'Catalogo' and SottoVoce = '-'", False)
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00011','-')", False)
            Dim RowVoce As DataRow
            ' The cached DtVoci copy gets the same change, so it matches the database without a
            ' reload.
            For Each RowVoce In Dbl.DtVoci.Select("Tipo = 'Catalogo' and SottoVoce = '-'")
                RowVoce("SottoVoce") = "False"
            Next
            ' The database already holds these values, so the edited rows are marked unchanged
            ' rather than left pending.
            Dbl.DtVoci.AcceptChanges()
        End If
    End Sub

    Public Shared Sub P12()
        'Solo nella precedente versione di Francobolli
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce = 'P00012'", True) = 0 Then
            Dbl.ExecuteCmd("ALTER TABLE ArchivioBasiFotoRaccoglitori Add COLUMN OffX Long", False)
            Dbl.ExecuteCmd("ALTER TABLE ArchivioBasiFotoRaccoglitori Add COLUMN OffY Long", False)
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00012','-')", False)
            ' DtFrancobolliTagliati is reassigned only after both new columns exist.
            Dbl.DtFrancobolliTagliati = Dbl.GetRaccoglitorePagine(0, 0, 0)
        End If
    End Sub

    Public Shared Sub P13()
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce = 'P00013'", True) = 0 Then
            ' Picks only placements that still lack an offset. When the linked Intestazioni row
            ' has no size, the height defaults to one eighth of the binder height and the width to
            ' that height times ABF.Rapporto. The ordering matters because the loop carries
            ' position state from one row to the next.
            Dim dtValori As DataTable = Dbl.ExecuteDa("SELECT ABFR.ID, ABFR.IdRaccoglitore, ABFR.Pagina, ABFR.Riga, ABFR.Posizione, iif(II.Base is null, cint(Rac.Altezza/8*ABF.Rapporto), II.Base) as Base, iif(II.Altezza is null,cint(Rac.Altezza/8),II.Altezza) as Altezza FROM (Intestazioni AS II RIGHT JOIN (ArchivioBasiFoto AS ABF RIGHT JOIN ArchivioBasiFotoRaccoglitori AS ABFR ON ABF.ID = ABFR.IdArchivioBasiFoto) ON II.ID = ABF.IdIntestazione) LEFT JOIN Raccoglitori as Rac ON ABFR.IdRaccoglitore = Rac.ID where ABFR.OffX is null or ABFR.OffY is null order by ABFR.IdRaccoglitore, ABFR.Pagina, ABFR.Riga, ABFR.Posizione")
            Dim Altezza As Short
            Dim Spazio As Short
            Dim Altezza1 As Short
            Dim Larghezza1 As Short
            Dim OldId As Short
            Dim OldPagina As Short

            Dim SpazioX As Short
            Dim Larghezza As Short
            Dim ValOff As New Point(0, 0)
            Dim RowRaccoglitore As DataRow = Nothing
            Dim OldLarghezza As Short
            Dim OldRiga As Short
            Dim OldSpazioX As Short
            Dim dpm As Integer

            For Each Row As DataRow In dtValori.Rows
                If OldId <> Row("IdRaccoglitore") Then
                    RowRaccoglitore = Dbl.ExecuteDa("Select * from Raccoglitori where ID = " & Row("IdRaccoglitore").ToString).Rows(0)
                    ' Usable page height is the height minus the top and bottom margins minus one
                    ' gap per pair of rows. With height 300, margins 20 and 20, gap 10 and 4 rows,
                    ' that is 300-40-30=230, so Altezza1 is 57.5 stored in a Short, which becomes
                    ' 58.
                    Altezza = RowRaccoglitore("Altezza") - RowRaccoglitore("margineTop") - RowRaccoglitore("margineBottom") - RowRaccoglitore("margineRiga") * (RowRaccoglitore("PaginaRighe") - 1)
                    SpazioX = RowRaccoglitore("Base") - RowRaccoglitore("margineLeft") - RowRaccoglitore("margineRight")
                    Altezza1 = Altezza / RowRaccoglitore("PaginaRighe")

                    ' Fits a two-page spread (Base*2 wide) into a 1680x1050 box, keeping its
                    ' proportions. With Base 200 and height 300 the spread ratio is 1.33, which is
                    ' below 1.6, so Larghezza1 becomes 1050/300*400=1400. Altezza is reused here;
                    ' its usable-height value is already in Altezza1.
                    Larghezza1 = 1680
                    Altezza = 1050
                    If Larghezza1 / Altezza < (RowRaccoglitore("Base") * 2) / RowRaccoglitore("Altezza") Then
                        Altezza = Larghezza1 / (RowRaccoglitore("Base") * 2) * RowRaccoglitore("Altezza") 'Proporzione MB:Alt
                    Else
                        Larghezza1 = Altezza / RowRaccoglitore("Altezza") * (RowRaccoglitore("Base") * 2) 'Proporzione MB:Alt
                    End If
                End If
                ' A new page or binder starts the horizontal cursor again.
                If OldPagina <> Row("Pagina") OrElse OldId <> Row("IdRaccoglitore") Then
                    OldLarghezza = 0
                    OldSpazioX = 0
                    OldRiga = 0
                End If
                If OldRiga > 0 Then
                    ' A new row on the same page also starts again from the left.
                    If OldRiga <> Row("Riga") Then
                        OldSpazioX = 0
                        OldLarghezza = 0
                    End If
                End If
                ' Spazio is the total width of the row without its last item, and Larghezza is
                ' that last item's width. Spazio of 0 means the last item is the row's only width,
                ' so it is centred.
                Spazio = dtValori.Compute("sum (base)", "IdRaccoglitore = " & Row("IdRaccoglitore").ToString & " and Pagina = " & Row("Pagina").ToString & " and riga = " & Row("Riga").ToString)
                Dim ValPos As Short = dtValori.Compute("max(Posizione)", "IdRaccoglitore = " & Row("IdRaccoglitore").ToString & " and Pagina = " & Row("Pagina").ToString & " and riga = " & Row("Riga").ToString)
                Larghezza = dtValori.Select("IdRaccoglitore = " & Row("IdRaccoglitore").ToString & " and Pagina = " & Row("Pagina").ToString & " and Riga = " & Row("Riga").ToString & " and Posizione = " & ValPos.ToString)(0)("Base")
                Spazio -= Larghezza
                ' dpm is Pagina mod 2. Odd pages are shifted right by one page width into the
                ' right half of the spread.
                Math.DivRem(Row("Pagina"), 2, dpm)
                If Spazio = 0 Then
                    ValOff.X = SpazioX / 2 - Larghezza / 2 + IIf(dpm > 0, RowRaccoglitore("Base"), 0) 'Pagina dispari sposto von RowRaccoglitore("Base")
                Else
                    ' Spreads the free width SpazioX-Larghezza over the earlier items in
                    ' proportion to their widths, so the last item ends at the right edge. With
                    ' three widths of 40 and SpazioX 160, the factor is 120/80=1.5, which gives X
                    ' of 0, 60 and 120 before the left margin.
                    ValOff.X = OldSpazioX + (SpazioX - Larghezza) / Spazio * OldLarghezza + IIf(dpm > 0, RowRaccoglitore("Base"), 0) 'Pagina dispari sposto von RowRaccoglitore("Base")
                End If
                ' Riga is treated as one-based. This is the bottom of the row: with Altezza1 58,
                ' Riga 2, gap 10 and top margin 20 it is 116+10+20=146. Subtracting the item's
                ' height puts the item on that line.
                ValOff.Y = Altezza1 * (Row("Riga")) + RowRaccoglitore("margineRiga") * (Row("Riga") - 1) + RowRaccoglitore("margineTop")
                ValOff.Y -= Row("Altezza")

                ' Only the row's first item gets margineLeft. Later items inherit it through
                ' OldSpazioX.
                ValOff.X += IIf(Row("Posizione") = dtValori.Compute("min(Posizione)", "IdRaccoglitore = " & Row("IdRaccoglitore").ToString & " and Pagina = " & Row("Pagina").ToString & " and Riga = " & Row("Riga").ToString), RowRaccoglitore("margineLeft"), 0)

                ' The odd-page shift is removed, so the next item's calculation does not add Base
                ' twice.
                OldSpazioX = ValOff.X - IIf(dpm > 0, RowRaccoglitore("Base"), 0) 'Pagina dispari sposto von RowRaccoglitore("Base")

                OldLarghezza = Row("Base")
                OldRiga = Row("Riga")

                ' Scales both coordinates by the same factor, Larghezza1/(Base*2), into the fitted
                ' box. With factor 3.5, an X of 260 becomes 910.
                Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set OffX = " & CInt(Larghezza1 * ValOff.X / (RowRaccoglitore("Base") * 2)).ToString & ", OffY = " & CInt(Larghezza1 * ValOff.Y / (RowRaccoglitore("Base") * 2)).ToString & " where ID =" & Row("ID").ToString, False)

                OldId = Row("IdRaccoglitore")
                OldPagina = Row("Pagina")
            Next
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00013','-')", False)
        End If

    End Sub
    Public Shared Sub P20()
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce = 'P00020'", True) = 0 Then
            ' Adds the text column Titolo to the placements table.
            Dbl.ExecuteCmd("ALTER TABLE ArchivioBasiFotoRaccoglitori Add COLUMN Titolo String", False)
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00020','-')", False)
        End If
    End Sub
    Public Shared Sub P21()
        ' Finds non-deleted IdIntestazione/Catalogo pairs that occur more than once.
        Dim dtCP As DataTable = Dbl.ExecuteDa("Select IdIntestazione,Catalogo from IntestazioniCataloghi where Cancellazione <> -1 group by IdIntestazione,Catalogo having count(IdIntestazione) > 1 ")
        Dim dtC As DataTable
        For Each row As DataRow In dtCP.Rows
            dtC = Dbl.ExecuteDa("Select ID from IntestazioniCataloghi where IdIntestazione = " & row("IdIntestazione").ToString & " and Catalogo = " & Dbl.FixSql(row("Catalogo"), False, False) & " and Cancellazione <> -1 ")
            If dtC.Rows.Count > 1 Then
                ' The first ID returned is kept. Every other one is soft-deleted by setting
                ' Cancellazione to -1.
                For i As Integer = 1 To dtC.Rows.Count - 1
                    Dbl.ExecuteCmd("Update IntestazioniCataloghi set Cancellazione = -1 where ID = " & dtC.Rows(i)("ID").ToString, False)
                Next
            End If
        Next
        Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00021','-')", False)
    End Sub
    Public Shared Sub P22()
        ' Finds Intestazioni that have more than one non-deleted photo flagged Principale.
        Dim dtCP As DataTable = Dbl.ExecuteDa("Select IdIntestazione from ArchivioBasiFoto where Cancellazione <> -1 and Principale = -1 group by IdIntestazione having count(IdIntestazione) > 1 ")
        Dim dtC As DataTable
        For Each row As DataRow In dtCP.Rows
            dtC = Dbl.ExecuteDa("Select ID from ArchivioBasiFoto where IdIntestazione = " & row("IdIntestazione").ToString & " and Principale = -1 and Cancellazione <> -1 ")
            If dtC.Rows.Count > 1 Then
                ' Leaves the flag on the first returned photo and clears it on the rest.
                For i As Integer = 1 To dtC.Rows.Count - 1
                    Dbl.ExecuteCmd("Update ArchivioBasiFoto set Principale = 0 where ID = " & dtC.Rows(i)("ID").ToString, False)
                Next
            End If
        Next
        Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00022','-')", False)
    End Sub

    Public Shared Sub P23()
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce = 'P00023'", True) = 0 Then
            ' Each name here is used both as a Voci Tipo and as a column of Intestazioni, so it
            ' must exist in both.
            Dim Tipo As New List(Of String)
            Tipo.Add("Colore")
            Tipo.Add("Serie")
            Tipo.Add("StampatoDa")
            Tipo.Add("TipoStampa")
            Tipo.Add("Disegnatore")
            Tipo.Add("Dentellatura")
            Tipo.Add("DentellaturaTipo")
            Tipo.Add("Filigrana")
            Tipo.Add("Tipologia")
            For Each sTipo As String In Tipo
                ' The left join with a null filter keeps the Voci values that no non-deleted
                ' Intestazioni row uses in the column of the same name. Those unused entries are
                ' then deleted.
                For Each Row As DataRow In Dbl.ExecuteDa("Select T1.Voce from (Select Voce from Voci where Tipo = '" & sTipo & "') as T1 left join (Select distinct " & sTipo & " as Voce from Intestazioni where Cancellazione <> -1) as T2 on T2.Voce = T1.Voce where(T2.Voce Is null)").Rows
                    Dbl.ExecuteCmd("Delete from Voci where Tipo = '" & sTipo & "' and Voce = " & Dbl.FixSql(Row("Voce"), False, False), False)
                Next
            Next
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00023','-')", False)
        End If
    End Sub
    Public Shared Sub P24()
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'Correzioni' and Voce = 'P00024'", True) = 0 Then
            ' Raises every earlier UltimaModifica to one fixed floor value, applied the same way
            ' to four tables.
            Dbl.ExecuteCmd("Update Intestazioni set UltimaModifica = #14/09/2011# where UltimaModifica < #14/09/2011#", False)
            Dbl.ExecuteCmd("Update IntestazioniCataloghi set UltimaModifica = #14/09/2011# where UltimaModifica < #14/09/2011#", False)
            Dbl.ExecuteCmd("Update IntestazioniQuotazioni set UltimaModifica = #14/09/2011# where UltimaModifica < #14/09/2011#", False)
            Dbl.ExecuteCmd("Update ArchivioBasiFoto set UltimaModifica = #14/09/2011# where UltimaModifica < #14/09/2011#", False)
            Dbl.ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Correzioni','P00024','-')", False)
        End If
    End Sub
End Class
