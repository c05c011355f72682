Module ModGame

    ''' <summary>
    ''' The latest quotes of a stamp in the order new, new hinged, used, as Francobollo reads
    ''' them. A condition with no quote gives 0, which Francobollo shows as "-".
    ''' </summary>
    Public Function getUltimeQuotazioniGame(ByVal IdIntestazione As Long) As List(Of Double)
        Dim quotazioni As New List(Of Double)
        Dim dt As DataTable = Dbl.ExecuteDa(Replace(Dbl.SQLUltimeQuotazioni, "@IdIntestazione", IdIntestazione))
        For Each q As String In New String() {"Q1", "Q2", "Q3"}
            If dt.Rows.Count = 1 AndAlso dt.Rows(0).Item(q).ToString <> "-" Then
                quotazioni.Add(CDbl(dt.Rows(0).Item(q)))
            Else
                quotazioni.Add(0)
            End If
        Next
        Return quotazioni
    End Function

End Module
