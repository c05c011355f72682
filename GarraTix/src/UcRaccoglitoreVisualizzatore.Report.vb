Imports TenTec.Windows.iGridLib

Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    Private Sub CalcolaPagineReport()
        Dim Pagine As New List(Of Short)
        If CType(RowRaccoglitore("ReportElencoVisibile"), Boolean) = True Then
            ' As the list page lays them out, e.g. image height 600 gives floor(570/24) = 23 rows
            ' per page, so 50 stamps need 3 pages.
            _numeroPagineReportElenco = CType(Math.Ceiling(CDbl(Dbl.ExecuteCmd("SELECT count(ID) from ArchivioBasiFotoRaccoglitori where IdRaccoglitore = " & _idRaccoglitore.ToString, True)) / Math.Floor((Img.Height - 30) / 24)), Integer)
        Else
            _numeroPagineReportElenco = 0
        End If


        ' Inclusive bounds give Pagine + 3 + report pages entries, e.g. 10 + 3 + 3 = 16.
        For I As Short = 0 To RowRaccoglitore("Pagine") + 2 + _numeroPagineReportElenco
            Pagine.Add(0)
        Next
        ' NoMove is True only during rebinding; the position is refreshed once afterwards.
        NoMove = True
        Bs.DataSource = Pagine
        NoMove = False
        AggiornaPosizione()
    End Sub

End Class
