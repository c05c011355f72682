''' <summary>
''' Produces three reports for the items of one collection, chosen by IdRaccoglitore, from the
''' database reached through Dbl: a paged table image, a semicolon-separated text export and a
''' one-page statistics image. GetImgReport and EsportaElencoCSV build similar SQL and share the
''' same title, year, quote and global-ownership rules and the same default page/position order.
''' GetImgReportGraph instead counts items by condition, ownership and quote range. Both image
''' methods draw with GDI+ onto a bitmap, then copy it centered onto a larger bitmap to add a
''' margin. Each call rereads the selected catalog from Dbl.DtVoci, so no state is kept between
''' calls.
''' </summary>
Public Class RptGDIElencoFrancobolli

    ''' <summary>
    ''' Describes one table column: Width is a percentage of the bitmap width, not pixels. FieldName
    ''' is the reader column that fills the cell or picks its icon. Allineamento sets the horizontal
    ''' alignment of the cell text.
    ''' </summary>
    Private Class Colonna
        Public Sub New(ByVal Width As Int16, ByVal Caption As String, ByVal FieldName As String, ByVal Allineamento As StringAlignment)
            _width = Width
            _caption = Caption
            _fieldName = FieldName
            _allineamento = Allineamento
        End Sub

        Private _width As Int16
        Public Property Width As Int16
            Get
                Return _width
            End Get
            Set(ByVal value As Int16)
                _width = value
            End Set
        End Property


        Private _caption As String
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
            End Set
        End Property


        Private _fieldName As String

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(ByVal value As String)
                _fieldName = value
            End Set
        End Property


        Private _allineamento As StringAlignment
        Public Property Allineamento As StringAlignment
            Get
                Return _allineamento
            End Get
            Set(ByVal value As StringAlignment)
                _allineamento = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pagina is zero-based and must agree with PagineTot, because the last-page test and the SQL
    ''' paging both count pages from 0. Draws the header and one page of rows at full W×H, then
    ''' returns a padded copy.
    ''' </summary>
    Public Shared Function GetImgReport(ByVal IdRaccoglitore As Integer, ByVal Pagina As Integer, ByVal PagineTot As Integer, ByVal Ordinamento As String, ByVal W As Integer, ByVal H As Integer) As Image

        Dim bmp As New Bitmap(W, H)
        Dim G As Graphics = Graphics.FromImage(bmp)
        Dim pOff As New Point(0, 0)
        Dim B1 As New SolidBrush(Color.Black)

        Dim PenBordo As New Pen(Brushes.Black, 1)

        ' The widths added below total 100 (6+8+10+36+4+4+4+10+8+10), so the last column ends at
        ' the right edge. Enlarging one column means shrinking another to keep the grid inside the
        ' bitmap.
        Dim Colonne As New List(Of Colonna)

        Dim RowHeight As Int16

        ' Takes the first settings row marked as the selected catalog, so at least one such row
        ' must exist or the indexing throws. Its name becomes the last column's caption and
        ' filters the catalog-number subquery.
        Dim Catalogo As String = CStr(Dbl.DtVoci.Select("Tipo = 'Catalogo' and Sottovoce = 'True'")(0).Item("Voce"))

        Dim RecordCnt As Int16


        ' This single StringFormat is shared: header captions use it centered, and the row loop
        ' overwrites its Alignment for each column.
        Dim stringFormat As New StringFormat(StringFormatFlags.NoWrap)
        stringFormat.LineAlignment = StringAlignment.Center
        stringFormat.Alignment = StringAlignment.Center

        Dim font As New Font("Verdana", 8)

        ' Every row, header included, is 24 pixels high. The icon offsets below (4 down, 16 tall)
        ' center icons in this height, so both must change together.
        RowHeight = 24

        'Imposto intestazione
        Colonne.Add(New Colonna(6, "Pag.", "Posizione", StringAlignment.Center))
        Colonne.Add(New Colonna(8, "Valore", "Valore", StringAlignment.Far))
        Colonne.Add(New Colonna(10, "Valuta", "Valuta", StringAlignment.Center))
        Colonne.Add(New Colonna(36, "Titolo", "Titolo", StringAlignment.Near))
        Colonne.Add(New Colonna(4, "S", "StatoUso", StringAlignment.Near))
        Colonne.Add(New Colonna(4, "PG", "Posseduto", StringAlignment.Near))
        Colonne.Add(New Colonna(4, "PL", "PossedutoL", StringAlignment.Near))
        Colonne.Add(New Colonna(10, "Quot. (€)", "Quotazione", StringAlignment.Far))
        Colonne.Add(New Colonna(8, "Anno", "Anno", StringAlignment.Center))
        ' Only the caption varies with the catalog; the query alias stays Catalogo, so FieldName
        ' is fixed.
        Colonne.Add(New Colonna(10, Catalogo, "Catalogo", StringAlignment.Far))

        Dim OffX As Integer
        Dim Newx As Int16
        Dim Col As Colonna

        G.Clear(Color.White)

        G.FillRectangle(Brushes.LightGray, New Rectangle(0, 0, W, RowHeight))
        G.DrawLine(PenBordo, pOff, New Point(W, 0))
        OffX = 0
        For Each Col In Colonne
            ' Converts the cumulative percentage into a pixel x. For example, W=1000 and OffX=14
            ' (after Pag. and Valore) gives 140. The Double result is rounded when stored in the
            ' Int16.
            Newx = (W * OffX / 100)
            G.DrawLine(PenBordo, New Point(Newx, 0), New Point(Newx, RowHeight))
            G.DrawString(Col.Caption, font, B1, New Rectangle(Newx, 0, W * Col.Width / 100, RowHeight), stringFormat)
            OffX += Col.Width
        Next
        ' The last pixel column is W-1, so a border at x=W would not be visible. The header's
        ' right border is drawn just inside it.
        G.DrawLine(PenBordo, New Point(W - 2, 0), New Point(W - 2, RowHeight))
        G.DrawLine(PenBordo, 0, RowHeight, W, RowHeight)

        Dim Newy As Int16 = RowHeight
        ' The paging query nests three selects. The innermost takes the first (Pagina+1)*RxCnt
        ' rows in the requested order. The middle one keeps the last RecordCnt of those by reading
        ' them in reversed order. The outermost restores the requested order. For example, Pagina
        ' 2 with RxCnt 40 takes the top 120, then keeps rows 81 to 120.
        Dim Con As New OleDb.OleDbCommand("", Dbl.OleConn)

        'Imposto contenuto ed eseguo il ciclo
        Dim RxCnt As Int32

        ' Rows per page are the height left after a 30-pixel reserve, divided by RowHeight and
        ' floored. For example, H=1000 gives Floor(970/24)=40.
        RxCnt = Math.Floor(((H - 30) / RowHeight))

        ' Only the last page uses the remainder of the total count. For example, 95 items at 40
        ' per page with Pagina 2 gives 95-80=15 rows. Every other page is taken as full.
        If Pagina + 1 = PagineTot Then
            'Ultima pagina
            RecordCnt = Dbl.ExecuteCmd("SELECT count(ID) from ArchivioBasiFotoRaccoglitori where IdRaccoglitore = " & IdRaccoglitore.ToString, True) - (Pagina * RxCnt)
        Else
            RecordCnt = RxCnt
        End If

        ' An empty order falls back to album page, then vertical, then horizontal position, the
        ' same default the export uses.
        If Ordinamento = "" Then
            Ordinamento = "Pagina asc,OffY asc,OffX asc"
        End If

        ' Reverses each explicit direction by going through a placeholder, so that ASC and DESC do
        ' not overwrite each other. For example, 'Pagina asc,OffY asc,OffX asc' becomes 'PAGINA
        ' DESC,OFFY DESC,OFFX DESC'. Only the middle select of the paging query uses it.
        Dim SorSubOrder As String
        'Creo ordinamento per subOrder (differente per la presenza di asc/desc)
        SorSubOrder = Replace(Replace(Replace(UCase(Ordinamento), "ASC", "*#*"), "DESC", "ASC"), "*#*", "DESC")

        'Carico dataReader
        Con.CommandText = "Select  IdIntestazione, Titolo, Valore, Valuta, Anno, cstr(Pagina) as Posizione, StatoUso, Quotazione, subOrder.Posseduto as PossedutoL, Catalogo, " & _
                        "(iif(subOrder.IdIntestazione2 is null, iif((Select count(ID) from ArchivioBasiFotoRaccoglitori as ABFR2 WHERE ABFR2.IdArchivioBasiFoto = subOrder.IdArchivioBasiFoto and ABFR2.Posseduto=-1 and ABFR2.StatoUso = subOrder.StatoUso)>0,-1,0), iif((Select count(ABFR.ID) from ArchivioBasiFotoRaccoglitori as ABFR " & _
                        "inner join ArchivioBasiFoto as ABF on ABF.ID = ABFR.IdArchivioBasiFoto where ABF.IdIntestazione = subOrder.IdIntestazione2 and ABFR.Posseduto =-1 and ABFR.StatoUso = subOrder.StatoUso)>0,-1,0))) as Posseduto " & _
                        "from    (" & _
                        "Select " & vbTab & vbTab & "top " & RecordCnt.ToString & " *  from (" & _
                        "SELECT        top " & ((Pagina * RxCnt) + (RxCnt)).ToString & " * from ( Select distinct iif(isnull(Intestazioni.ID), ArchivioBasiFoto.ID, Intestazioni.ID) as IdIntestazione," & _
                        "iif(iif(isnull(ArchivioBasiFotoRaccoglitori.Titolo),'',ArchivioBasiFotoRaccoglitori.Titolo)='', iif(isnull(Intestazioni.Titolo),'Sconosciuto',Intestazioni.Titolo)," & _
                        "iif(isnull(ArchivioBasiFotoRaccoglitori.Titolo),'',ArchivioBasiFotoRaccoglitori.Titolo)) as Titolo," & _
                        "Intestazioni.Valore, Intestazioni.Valuta, IIf(IsNull(Intestazioni.Emissione), " & _
                        "Intestazioni.EmissioneAnno, YEAR(Intestazioni.Emissione)) AS Anno,(Select Numero from IntestazioniCataloghi where IntestazioniCataloghi.IdIntestazione = Intestazioni.ID and Catalogo =" & Dbl.FixSql(Catalogo, False, False) & " and Cancellazione <> -1) as Catalogo,  ArchivioBasiFotoRaccoglitori.Pagina, ArchivioBasiFotoRaccoglitori.OffX, ArchivioBasiFotoRaccoglitori.OffY, " & _
                        " ArchivioBasiFotoRaccoglitori.StatoUso, ArchivioBasiFotoRaccoglitori.Posseduto,ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto,ArchivioBasiFoto.IdIntestazione as IdIntestazione2," & _
                        "(Select top 1 format(Quotazione,'fixed') from IntestazioniQuotazioni where IdIntestazione = Intestazioni.ID and StatoUso = ArchivioBasiFotoRaccoglitori.StatoUso order by Data desc, ID) as Quotazione" & _
                        " FROM            (Intestazioni RIGHT OUTER JOIN (ArchivioBasiFoto RIGHT OUTER JOIN" & _
                        " ArchivioBasiFotoRaccoglitori ON ArchivioBasiFoto.ID = ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto) ON Intestazioni.ID = ArchivioBasiFoto.IdIntestazione)" & _
                        " WHERE        (ArchivioBasiFotoRaccoglitori.IdRaccoglitore = " & IdRaccoglitore.ToString & "))" & _
                        " order by " & Ordinamento & _
                        ") sub order by " & SorSubOrder & _
                        ") subOrder order by " & Ordinamento

        'Carico data reader
        Dim DR As OleDb.OleDbDataReader
        ' Titolo falls back from the item's own title to the catalogued title, then to
        ' 'Sconosciuto'. Anno is the emission date's year, else EmissioneAnno. Quotazione is the
        ' latest quote for the same condition. Posseduto is -1 when any row in any collection is
        ' owned in the same condition; rows match by picture when the item has no catalog link,
        ' otherwise by catalog entry. PossedutoL is the row's own flag.
        DR = Con.ExecuteReader()
        Dim Offy As Int32
        Dim DeltaY As Int32
        Dim DeltaX As Int32

        Dim CellRect As Rectangle
        Dim img As Image
        ' Draws exactly RecordCnt rows and relies on the top clause of the query to supply that
        ' many.
        For Offy = 0 To RecordCnt - 1
            OffX = 0
            DR.Read()
            For Each Col In Colonne
                ' Uses the same x formula as the header, so row borders line up with the header
                ' columns.
                Newx = (W * OffX / 100)
                G.DrawLine(PenBordo, New Point(Newx, Newy), New Point(Newx, Newy + RowHeight))
                ' Both alignments are set for every cell because the shared StringFormat keeps
                ' whatever the previous column left.
                stringFormat.LineAlignment = StringAlignment.Center
                stringFormat.Alignment = Col.Allineamento
                Select Case Col.FieldName
                    Case "StatoUso"
                        ' 'Non specificato' and any unlisted condition text get the same help
                        ' icon.
                        Select Case DR.Item(Col.FieldName)
                            Case "Nuovo con gomma integra"
                                img = My.Resources.ledgreen
                            Case "Nuovo linguellato"
                                img = My.Resources.ledlightgreen
                            Case "Usato"
                                img = My.Resources.ledlightblue
                            Case "Non specificato"
                                img = My.Resources.aiuto
                            Case Else
                                img = My.Resources.aiuto
                        End Select
                        ' The icon sits 7 px right of the column border and 4 px down, centered in
                        ' the 24-px row.
                        G.DrawImage(img, New Rectangle(Newx + 7, Newy + 4, 16, 16))
                    Case "Posseduto"
                        ' The query yields -1 or 0, so any non-zero value draws the check mark and
                        ' an unowned item leaves the cell empty.
                        If DR.Item(Col.FieldName) Then
                            G.DrawImage(My.Resources.check2, New Rectangle(Newx + 7, Newy + 4, 16, 16))
                        End If

                    Case "PossedutoL"
                        If DR.Item(Col.FieldName) Then
                            G.DrawImage(My.Resources.check2, New Rectangle(Newx + 7, Newy + 4, 16, 16))
                        End If
                    Case Else
                        ' The text area starts 2 px after the border and is 6 px narrower than the
                        ' column, keeping text off both borders. NoWrap keeps long titles on one
                        ' line, clipped by the rectangle.
                        CellRect = New Rectangle(Newx + 2, Newy, W * Col.Width / 100 - 6, RowHeight)
                        ' DBNull.ToString returns an empty string, so null fields show as blank
                        ' cells.
                        G.DrawString(DR.Item(Col.FieldName).ToString, font, B1, CellRect, stringFormat)

                End Select
                OffX += Col.Width
            Next
            G.DrawLine(PenBordo, New Point(W - 1, Newy), New Point(W - 1, CShort(Newy + RowHeight)))
            ' Closes each row with a bottom border; advancing Newy by the same RowHeight puts the
            ' next row directly under it.
            G.DrawLine(PenBordo, 0, CShort(Newy + RowHeight), W, CShort(Newy + RowHeight))
            Newy = CShort(Newy + RowHeight)
        Next
        ' The reader is closed before its command is disposed.
        DR.Close()
        Con.Dispose()


        ' The margin is one fourteenth of each dimension. For example, W=1050 gives DeltaX=75.
        DeltaX = bmp.Width / 14
        DeltaY = bmp.Height / 14

        Dim bmp2 As Bitmap = New Bitmap(bmp.Width + DeltaX, bmp.Height + DeltaY)
        G = Graphics.FromImage(bmp2)
        ' Copies the page centered, with half the margin on each side. CInt rounds halves to even,
        ' so 75/2 becomes 38. The margin pixels are never painted and keep the new bitmap's
        ' initial content.
        G.DrawImage(bmp, CInt(DeltaX / 2), CInt(DeltaY / 2))

        Return CType(bmp2, Image)


    End Function
    ''' <summary>
    ''' Exports every item of the collection, not a single page, as a semicolon-separated header
    ''' plus one CRLF-terminated line per row. NomeRaccoglitore is repeated as a constant column.
    ''' </summary>
    Public Shared Function EsportaElencoCSV(ByVal NomeRaccoglitore As String, ByVal IdRaccoglitore As Integer, ByVal W As Int16, ByVal H As Int16, ByVal Ordinamento As String) As String
        Dim SqlTxt As String = ""
        Dim dt As DataTable
        Dim Res As String = ""
        Dim Catalogo As String

        ' Uses the same selected-catalog lookup as GetImgReport and the same precondition: a
        ' matching settings row must exist.
        Catalogo = CStr(Dbl.DtVoci.Select("Tipo = 'Catalogo' and Sottovoce = 'True'")(0).Item("Voce"))

        ' Uses the same default order as the image report, so both list items in the same
        ' sequence.
        If Ordinamento = "" Then
            Ordinamento = "Pagina asc,OffY asc,OffX asc"
        End If

        ' The inner select carries Pagina, OffX and OffY so the outer order by can use them, while
        ' the outer list fixes the exported columns and their order. PG repeats the report's
        ' global-ownership test, keyed on the catalog entry itself, and renders it as 'Sì' or
        ' 'No'. Unlike the report's quote, quotes with Cancellazione = -1 are skipped here.
        SqlTxt &= "Select Pagina,Raccoglitore,Posizione,Valore,Valuta,Titolo,StatoUso, PG, PL, Quotazione, Anno,Catalogo from (" & _
                    "Select Pagina,OffX,OffY," & _
                            Dbl.FixSql(NomeRaccoglitore, False, False) & " as Raccoglitore,cstr(ABFR1.Pagina) as Posizione,Intestazioni.Valore,Intestazioni.Valuta, " & _
                            "iif(iif(isnull(ABFR1.Titolo),'',ABFR1.Titolo)='', iif(isnull(Intestazioni.Titolo),'Sconosciuto',Intestazioni.Titolo)," & _
                            "iif(isnull(ABFR1.Titolo),'',ABFR1.Titolo)) as Titolo," & _
                            "ABFR1.StatoUso, " & _
                            "iif((iif(Intestazioni.ID is null, iif((Select count(ID) from ArchivioBasiFotoRaccoglitori as ABFR2 WHERE ABFR2.IdArchivioBasiFoto = ABFR1.IdArchivioBasiFoto and ABFR2.Posseduto=-1 and ABFR2.StatoUso = ABFR1.StatoUso)>0,-1,0), iif((Select count(ABFR.ID) from ArchivioBasiFotoRaccoglitori as ABFR inner join ArchivioBasiFoto as ABF on ABF.ID = ABFR.IdArchivioBasiFoto where ABF.IdIntestazione = Intestazioni.ID and ABFR.Posseduto =-1 and ABFR.StatoUso = ABFR1.StatoUso)>0,-1,0)))=-1,'Sì','No') as PG, " & _
                            " iif(ABFR1.Posseduto,'Sì','No') as PL, " & _
                            "(Select top 1 format(Quotazione,'fixed') from IntestazioniQuotazioni where Cancellazione <> -1 and IdIntestazione = Intestazioni.ID and StatoUso = ABFR1.StatoUso order by Data desc, ID) as Quotazione," & _
                            "IIf(IsNull(Intestazioni.Emissione),Intestazioni.EmissioneAnno, YEAR(Intestazioni.Emissione)) AS Anno, (Select Numero from IntestazioniCataloghi where Cancellazione <> -1 and IntestazioniCataloghi.IdIntestazione = Intestazioni.ID and Catalogo =" & Dbl.FixSql(Catalogo, False, False) & " ) as Catalogo " & _
                            "FROM Intestazioni RIGHT JOIN (ArchivioBasiFoto as ABF1 RIGHT JOIN ArchivioBasiFotoRaccoglitori as ABFR1 ON ABF1.ID = ABFR1.IdArchivioBasiFoto)" & _
                            "ON Intestazioni.ID = ABF1.IdIntestazione " & _
                            "WHERE (((ABFR1.IdRaccoglitore)=" & IdRaccoglitore.ToString & "))" & _
                            ") order by " & Ordinamento
        'Carico data reader
        dt = Dbl.ExecuteDa(SqlTxt)

        Dim Valore As Object


        'Assegno header
        Dim dc As DataColumn
        ' Columns are renamed on the DataTable before their names are joined, so the header shows
        ' readable labels while the SQL keeps short aliases. The catalog column's label includes
        ' the selected catalog's name.
        For Each dc In dt.Columns
            If dc.ColumnName = "Quotazione" Then
                dc.ColumnName = "Quotazione (Euro)"
            End If

            If dc.ColumnName = "Catalogo" Then
                dc.ColumnName = "Numero (" & Catalogo & ")"
            End If

            If dc.ColumnName = "PG" Then
                dc.ColumnName = "Posseduto Globale"
            End If


            If dc.ColumnName = "PL" Then
                dc.ColumnName = "Posseduto Locale"
            End If

            Res &= dc.ColumnName & ";"
        Next
        ' Drops the trailing ';' left by the loop, then ends the header line.
        Res = Left(Res, Res.Length - 1)
        Res &= vbCrLf

        Dim dr As DataRow
        For Each dr In dt.Rows
            For Each Valore In dr.ItemArray
                ' Semicolons inside a value are removed so they cannot split the field. DBNull
                ' values become empty text.
                Res &= Replace(Valore.ToString, ";", "") & ";"
            Next
            ' Trims this row's trailing separator the same way the header's was trimmed.
            If Res.Length > 0 Then
                Res = Left(Res, Res.Length - 1)
            End If
            Res &= vbCrLf
        Next
        Return Res

    End Function
    ''' <summary>
    ''' Draws a fixed 1050×760 statistics page: an ownership pie, condition bars, quote-range bars
    ''' and a pie detailing the non-quoted items. It then pads the page like GetImgReport. With no
    ''' declared return type, callers receive the bitmap typed as Object.
    ''' </summary>
    Public Shared Function GetImgReportGraph(ByVal IdRaccoglitore As Integer)
        ' B1 is recolored several times below (gray, orange, light pink, red), so each fill uses
        ' the color most recently assigned to it.
        Dim B1 As New SolidBrush(Color.SkyBlue)
        Dim B2 As New SolidBrush(Color.LightBlue)
        Dim B3 As New SolidBrush(Color.LightGreen)
        Dim B4 As New SolidBrush(Color.LightYellow)
        Dim B5 As New SolidBrush(Color.SkyBlue)
        Dim B6 As New SolidBrush(Color.Blue)
        Dim BBack As New SolidBrush(Color.LightGray)
        Dim PenBordo As New Pen(Brushes.Gray, 2)
        Dim Font As New Font("Verdana", 18, FontStyle.Bold)
        Dim Font1 As New Font("Verdana", 14)
        Dim Font2 As New Font("Verdana", 12)
        ' The shared format switches between centered titles and Far/Near for right-aligned
        ' figures, and it is reset before each section.
        Dim stringFormat As New StringFormat(StringFormatFlags.NoWrap)
        Dim P As Point = Nothing
        Dim s As Size = Nothing
        stringFormat.LineAlignment = StringAlignment.Center
        stringFormat.Alignment = StringAlignment.Center
        Dim sqlTxt As String
        Dim dt2 As DataTable, dt As DataTable
        Dim Posseduto As Object
        Dim percPosseduto As Double
        Dim Totale As Integer

        'GESTIONE POSSEDUTO/NON POSSEDUTO

        sqlTxt = ""
        ' Returns one row per item in the collection, with Posseduto set to 1 or 0 by the report's
        ' global-ownership test. It yields 1 rather than -1 so that Sum counts the owned items.
        sqlTxt &= "Select" & vbTab & vbTab & "(iif(IdIntestazione2 is null, iif((Select count(ID) from ArchivioBasiFotoRaccoglitori as ABFR2 WHERE ABFR2.IdArchivioBasiFoto = sub.IdArchivioBasiFoto and ABFR2.Posseduto=-1 and ABFR2.StatoUso = sub.StatoUso)>0,1,0), iif((Select count(ABFR.ID) from ArchivioBasiFotoRaccoglitori as ABFR inner join ArchivioBasiFoto as ABF on ABF.ID = ABFR.IdArchivioBasiFoto where ABF.IdIntestazione = sub.IdIntestazione2 and ABFR.Posseduto =-1 and ABFR.StatoUso = sub.StatoUso)>0,1,0))) as Posseduto from    " & _
                    vbTab & "(" & _
                    vbTab & vbTab & vbTab & vbTab & "Select" & vbTab & vbTab & "iif(isnull(Intestazioni.ID), ArchivioBasiFoto.ID, Intestazioni.ID) as IdIntestazione, " & _
                    vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ArchivioBasiFotoRaccoglitori.StatoUso, " & _
                    vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto," & _
                    vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "ArchivioBasiFoto.IdIntestazione as IdIntestazione2" & _
                    vbTab & vbTab & vbTab & vbTab & "FROM       (Intestazioni RIGHT OUTER JOIN (ArchivioBasiFoto RIGHT OUTER JOIN ArchivioBasiFotoRaccoglitori ON ArchivioBasiFoto.ID = ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto) ON Intestazioni.ID = ArchivioBasiFoto.IdIntestazione) " & _
                    vbTab & vbTab & vbTab & vbTab & "WHERE      (ArchivioBasiFotoRaccoglitori.IdRaccoglitore = " & IdRaccoglitore.ToString & ") " & _
                    vbTab & vbTab & vbTab & ") as sub"

        'carico datatable
        dt = Dbl.ExecuteDa(sqlTxt)

        'Creo bitmap x stampa
        Dim W As Integer = 1050
        ' The canvas is fixed, and every coordinate below is an absolute pixel position for this
        ' size.
        Dim H As Integer = 760

        Dim posseduti As Integer
        Dim nonpos As Integer
        Dim percposs As Double
        Dim percnpos As Double

        Dim bmp As New Bitmap(W, H)
        Dim G As Graphics = Graphics.FromImage(bmp)
        'Preparo pagina
        'STATO USO
        'CONTEGGIO
        Totale = dt.Rows.Count

        ' Sum over an empty table comes back as DBNull, which cannot be stored in an Integer, so
        ' the empty case is set to 0 directly.
        If dt.Rows.Count > 0 Then
            posseduti = dt.Compute("Sum (Posseduto)", "")
        Else
            posseduti = 0
        End If


        nonpos = Totale - posseduti

        ' Counts each named condition straight from the table. NonDef is the remainder, covering
        ' null or any other condition text.
        Dim gomma As Integer = CInt(Dbl.ExecuteCmd("SELECT count(ID) from ArchivioBasiFotoRaccoglitori where StatoUso = 'Nuovo con gomma integra' and IdRaccoglitore = " & IdRaccoglitore.ToString, True))
        Dim ling As Integer = CInt(Dbl.ExecuteCmd("SELECT count(ID) from ArchivioBasiFotoRaccoglitori where StatoUso = 'Nuovo linguellato' and IdRaccoglitore = " & IdRaccoglitore.ToString, True))
        Dim usato As Integer = CInt(Dbl.ExecuteCmd("SELECT count(ID) from ArchivioBasiFotoRaccoglitori where StatoUso = 'Usato' and IdRaccoglitore = " & IdRaccoglitore.ToString, True))
        Dim NonDef As Integer = Totale - gomma - ling - usato


        'PERCENTUALI

        percposs = IIf(Totale = 0, 0, posseduti * 100 / Totale)
        ' IIf evaluates both branches, so the division still runs when Totale is 0. Because '/'
        ' yields a Double (NaN or Infinity) rather than throwing, IIf can then return 0. For
        ' example, 30 of 120 owned gives 25 and 75.
        percnpos = IIf(Totale = 0, 0, 100 - percposs)
        Dim percGomma As Double = IIf(Totale = 0, 0, gomma * 100 / Totale)
        Dim percling As Double = IIf(Totale = 0, 0, ling * 100 / Totale)
        Dim percUsato As Double = IIf(Totale = 0, 0, usato * 100 / Totale)
        ' Taken as the remainder, so the four condition percentages add up to 100.
        Dim percNonDef As Double = IIf(Totale = 0, 0, 100 - percGomma - percling - percUsato)

        'BACKGROUND
        G.Clear(Color.White)
        Dim RectDraw As New Rectangle(0, 0, W, 30)
        G.FillRectangle(BBack, RectDraw)

        'TITOLO 
        G.DrawString("Proprietà e stati d'uso", Font, Brushes.Black, RectDraw, stringFormat)
        ' The resource image is stretched over y 30 to 310 as the background of the first section.
        G.DrawImage(My.Resources.Gray, 0, 30, W, 280)

        'Grafico a torta proprieta
        'TITOLO
        RectDraw.Y = 35
        RectDraw.Width = 300
        G.DrawString("Proprietà", Font2, Brushes.Black, RectDraw, stringFormat)
        Dim Delta As Integer
        ' W/2 = 525, so the 'Stati d'uso' title starts in the right half while 'Proprietà' stays
        ' in the first 300 px.
        Delta = W / 2
        RectDraw.X = Delta
        G.DrawString("Stati d'uso", Font2, Brushes.Black, RectDraw, stringFormat)



        RectDraw.X = 62
        RectDraw.Y = 70
        RectDraw.Width = 175
        RectDraw.Height = 175
        G.DrawArc(PenBordo, RectDraw, 0, 360)

        ' GDI+ measures angles clockwise from 3 o'clock. The owned slice sweeps percposs*3.6
        ' degrees, for example 25% gives 90. The second slice starts where the first ends and
        ' takes the rest. With no items both sweeps are 0 and only the outline shows.
        G.FillPie(B1, RectDraw, 0, CInt(percposs * 360 / 100))
        G.FillPie(B2, RectDraw, CInt(percposs * 360 / 100), IIf(Totale = 0, 0, 360 - CInt(percposs * 360 / 100)))

        'Colore
        RectDraw.X = 25
        RectDraw.Y = 250
        RectDraw.Width = 20
        RectDraw.Height = 20
        G.FillRectangle(B1, RectDraw)

        RectDraw.X = 62
        RectDraw.Width = 200
        ' The 'n0' format rounds the percentage to a whole number for the legend.
        G.DrawString(Format(percposs, "n0") & " % Posseduti", Font1, Brushes.Black, RectDraw)

        RectDraw.X = 25
        RectDraw.Y = 280
        RectDraw.Width = 20
        RectDraw.Height = 20
        G.FillRectangle(B2, RectDraw)

        RectDraw.X = 62
        RectDraw.Width = 230
        G.DrawString(Format(percnpos, "n0") & " % Non posseduti", Font1, Brushes.Black, RectDraw)

        'grafico a barre stati d'uso
        P.X = 260
        P.Y = 70
        ' Bars are scaled so that 100% is 231 px, starting at x=260. For example, 40% gives
        ' CInt(92.4)=92.
        s.Width = CInt(231 * percGomma / 100)
        s.Height = 26
        ' With Far alignment and a point, text ends at the given x. Counts therefore right-align
        ' at 902 and percentages at 1000.
        stringFormat.Alignment = StringAlignment.Far
        stringFormat.LineAlignment = StringAlignment.Near
        B1.Color = Color.Gray
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Nuovo con gomma integra", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(gomma, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(percGomma, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        ' Rows are 26 px bars spaced 16 px apart, a 42 px step.
        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * percling / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Nuovo linguellato", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(ling, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(percling, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * percUsato / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Usato", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(usato, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(percUsato, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * percNonDef / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Non specificato", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(NonDef, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(percNonDef, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)
        Dim PenLinea As New Pen(Brushes.Black, 2)
        P.Y = P.Y + s.Height + 16
        ' After four rows P.Y is 70+4*42=238, and the totals row sits under this line.
        G.DrawLine(PenLinea, 847, P.Y, 980, P.Y)
        G.DrawString(Format(Totale, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        ' Shows 100 % whenever the collection has any item, because the four rows split Totale.
        G.DrawString(IIf(Totale = 0, "0 %", "100 %"), Font1, Brushes.Black, 1000, P.Y, stringFormat)


        'GRAFICO QUOTAZIONI
        Dim rng1x As String = "5"
        ' The limits are strings concatenated into DataTable filter expressions. They split quotes
        ' into up to 5, over 5 to 50, over 50 to 500 and over 500.
        Dim rng1 As String = "50"
        Dim rng2 As String = "500"
        Dim x As Object, y As Object
        Dim quot1a As Object, quot2a As Object, quot3a As Object, quot4a As Object
        Dim quot1b As Object, quot2b As Object, quot3b As Object, quot4b As Object


        dt2 = Dbl.GetQuotazioniByIdRaccoglitore(IdRaccoglitore)
        ' count returns the number of quoted rows in the range and sum returns their total value.
        quot1a = dt2.Compute("count(Quotazione)", "Quotazione <=" & rng1x)
        quot1b = dt2.Compute("sum(Quotazione)", "Quotazione <=" & rng1x)

        ' An aggregate with no matching rows can return DBNull, which is reset to 0 so the later
        ' arithmetic and formatting work.
        If quot1a Is DBNull.Value Then quot1a = 0
        If quot1b Is DBNull.Value Then quot1b = 0

        ' Shares are taken of all items (Totale), not of the quoted rows, so that the range bars
        ' and the non-quoted bar share one scale.
        Dim p1 As Double = IIf(Totale = 0, 0, quot1a * 100 / Totale)

        quot2a = dt2.Compute("count(Quotazione)", "Quotazione > " & rng1x & " and Quotazione <= " & rng1)
        quot2b = dt2.Compute("sum(Quotazione)", "Quotazione > " & rng1x & " and Quotazione <= " & rng1)

        If quot2a Is DBNull.Value Then quot2a = 0
        If quot2b Is DBNull.Value Then quot2b = 0

        Dim p2 As Double = IIf(Totale = 0, 0, quot2a * 100 / Totale)

        quot3a = dt2.Compute("count(Quotazione)", "Quotazione > " & rng1 & " and Quotazione <= " & rng2)
        quot3b = dt2.Compute("sum(Quotazione)", "Quotazione > " & rng1 & " and Quotazione <= " & rng2)

        If quot3a Is DBNull.Value Then quot3a = 0
        If quot3b Is DBNull.Value Then quot3b = 0

        Dim p3 As Double = IIf(Totale = 0, 0, quot3a * 100 / Totale)

        quot4a = dt2.Compute("count(Quotazione)", "Quotazione > " & rng2)
        quot4b = dt2.Compute("sum(Quotazione)", "Quotazione > " & rng2)

        If quot4a Is DBNull.Value Then quot4a = 0
        If quot4b Is DBNull.Value Then quot4b = 0

        Dim p4 As Double = IIf(Totale = 0, 0, quot4a * 100 / Totale)


        ' x is the number of quote rows returned, and y (the rest of Totale) is drawn as 'Non
        ' quotati'.
        x = dt2.Rows.Count
        Dim percQuot As Double = IIf(Totale = 0, 0, x * 100 / Totale)

        y = Totale - x


        'Nessuna quotazione
        sqlTxt = ""
        ' Counts items whose picture has no catalog entry. The inner join means items without a
        ' picture row are not counted.
        sqlTxt &= "SELECT        COUNT(ArchivioBasiFotoRaccoglitori.ID) AS Sconosciuti "
        sqlTxt &= "FROM         (ArchivioBasiFotoRaccoglitori INNER JOIN"
        sqlTxt &= "             ArchivioBasiFoto ON ArchivioBasiFotoRaccoglitori.IdArchivioBasiFoto = ArchivioBasiFoto.ID) "
        sqlTxt &= "WHERE        (ArchivioBasiFotoRaccoglitori.IdRaccoglitore = " & IdRaccoglitore.ToString & ") AND (ArchivioBasiFoto.IdIntestazione IS NULL)"

        Dim Sconosciuti As Object = Dbl.ExecuteCmd(sqlTxt, True)
        ' Despite its name, this holds y's share of Totale and sizes the 'Non quotati' bar.
        Dim PercSconosciuti As Double = IIf(Totale = 0, 0, y * 100 / Totale)


        ' Splits the non-quoted y into unknown items, unspecified-condition items less the
        ' unknowns, and the rest. For example, y=30, Sconosciuti=5 and NonDef 12 give NonDef 7,
        ' 23.3% of y, and Sconosciuti 16.7%.
        NonDef = IIf(NonDef = 0, 0, NonDef - Sconosciuti)
        Dim PercNonDefQuot As Double = IIf(y = 0, 0, NonDef * 100 / y)

        Dim PercSconosciutiQuot As Double = IIf(Sconosciuti = 0, 0, IIf(Totale = 0, 0, Sconosciuti * 100 / y))

        ' When unknowns and unspecified together exceed y, the remaining group is shown as 0
        ' instead of a negative count.
        If y < Sconosciuti + NonDef Then
            Posseduto = 0
            percPosseduto = 0
        Else
            Posseduto = y - NonDef - Sconosciuti
            ' Continuing the example, 30-7-5=18 gives 60% of y, labelled 'Senza quotazione'.
            percPosseduto = IIf(Posseduto = 0, 0, IIf(Totale = 0, 0, Posseduto * 100 / y))
        End If
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center
        RectDraw.X = 0
        RectDraw.Y = 350
        RectDraw.Height = 30
        RectDraw.Width = W
        G.FillRectangle(BBack, RectDraw)
        G.DrawString("Quotazioni", Font, Brushes.Black, RectDraw, stringFormat)
        RectDraw.Y = 380
        ' The 'Quotazioni' band covers y 350 to 380, and the background image fills y 380 to 760.
        RectDraw.Height = 380
        G.DrawImage(My.Resources.Gray, RectDraw)
        RectDraw.X = 0
        ' The rectangle is still 380 px high from the background, so this title is centered at
        ' 215+190=405, just above the pie at 420.
        RectDraw.Y = 215


        RectDraw.Width = 300
        G.DrawString("Dettaglio non quotati", Font2, Brushes.Black, RectDraw, stringFormat)

        RectDraw.X = 62
        RectDraw.Y = 420
        RectDraw.Width = 175
        RectDraw.Height = 175
        G.DrawArc(PenBordo, RectDraw, 0, 360)

        Dim o1 As Integer
        ' Converts to whole degrees. In the example, 60% gives 216.
        o1 = percPosseduto * 360 / 100
        B1.Color = Color.Orange
        G.FillPie(B1, RectDraw, 0, o1)

        Dim o2 As Integer
        o2 = percNonDefQuot * 360 / 100


        RectDraw.X = 25
        RectDraw.Y = 670
        RectDraw.Width = 20
        RectDraw.Height = 20
        G.FillRectangle(B1, RectDraw)
        RectDraw.X = 60
        RectDraw.Y = 670


        RectDraw.Width = 250
        G.DrawString(Format(percPosseduto, "n0") & " % Senza quotazione", Font1, Brushes.Black, RectDraw)

        B1.Color = Color.LightPink

        RectDraw.X = 62
        RectDraw.Y = 420
        RectDraw.Width = 175
        RectDraw.Height = 175
        ' The pink slice starts where the orange one ends. In the example it sweeps 84 degrees
        ' (23.33*3.6).
        G.FillPie(B1, RectDraw, o1, o2)

        RectDraw.X = 25
        RectDraw.Y = 695
        RectDraw.Width = 20
        RectDraw.Height = 20
        G.FillRectangle(B1, RectDraw)
        RectDraw.X = 60
        RectDraw.Y = 695

        RectDraw.Width = 400
        G.DrawString(Format(percNonDefQuot, "n0") & " % Stato d'uso non specificato", Font1, Brushes.Black, RectDraw)

        ' The red slice starts after both earlier slices: 216+84=300. It sweeps 60 degrees
        ' (16.67*3.6), so the example closes at 360.
        o2 = o1 + o2
        o1 = percSconosciutiQuot * 360 / 100

        B1.Color = Color.Red
        RectDraw.X = 62
        RectDraw.Y = 420
        RectDraw.Width = 175
        RectDraw.Height = 175
        G.FillPie(B1, RectDraw, o2, o1)


        RectDraw.X = 25
        RectDraw.Y = 720
        RectDraw.Width = 20
        RectDraw.Height = 20
        G.FillRectangle(B1, RectDraw)
        RectDraw.X = 60
        RectDraw.Y = 720

        RectDraw.Width = 300
        G.DrawString(Format(percSconosciutiQuot, "n0") & " % Francobollo sconosciuto", Font1, Brushes.Black, RectDraw)
        stringFormat.Alignment = StringAlignment.Far
        stringFormat.LineAlignment = StringAlignment.Near
        B1.Color = Color.Gray

        P.X = 260
        P.Y = 420
        ' Uses the same bar layout as the condition chart, starting at y=420. Value sums use the
        ' current culture's currency format, right-aligned at 836.
        s.Width = CInt(231 * p1 / 100)
        s.Height = 26
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Fino a 5,00 €", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(quot1b, "c2"), Font1, Brushes.Black, 836, P.Y, stringFormat)
        G.DrawString(Format(quot1a, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(p1, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * p2 / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Da 5,01 € a 50,00 €", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(quot2b, "c2"), Font1, Brushes.Black, 836, P.Y, stringFormat)
        G.DrawString(Format(quot2a, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(p2, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * p3 / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Da 50,01 € a 500,00 €", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(quot3b, "c2"), Font1, Brushes.Black, 836, P.Y, stringFormat)
        G.DrawString(Format(quot3a, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(p3, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * p4 / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Oltre i 500,00 €", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(quot4b, "c2"), Font1, Brushes.Black, 836, P.Y, stringFormat)
        G.DrawString(Format(quot4a, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(p4, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        ' The fifth row shows y with its share of Totale, completing the split of all items.
        P.Y = P.Y + s.Height + 16
        s.Width = CInt(231 * PercSconosciuti / 100)
        G.FillRectangle(B1, New Rectangle(P, s))
        G.DrawString("Non quotati", Font1, Brushes.Black, 500, P.Y)
        G.DrawString(Format(y, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(Format(PercSconosciuti, "n0") & " %", Font1, Brushes.Black, 1000, P.Y, stringFormat)

        P.Y = P.Y + s.Height + 16
        ' After five rows P.Y is 420+5*42=630. The totals row adds the four range sums, which are
        ' Object values added late-bound.
        G.DrawLine(PenLinea, 748, P.Y, 980, P.Y)
        G.DrawString(Format(quot1b + quot2b + quot3b + quot4b, "c2"), Font1, Brushes.Black, 836, P.Y, stringFormat)
        G.DrawString(Format(Totale, "n0"), Font1, Brushes.Black, 902, P.Y, stringFormat)
        G.DrawString(IIf(Totale = 0, "0 %", "100 %"), Font1, Brushes.Black, 1000, P.Y, stringFormat)


        Dim DeltaY As Int32
        Dim DeltaX As Int32


        ' 1050/14 gives 75 and 760/14 rounds to 54, so the result is 1125×814 with the page drawn
        ' at (38, 27).
        DeltaX = bmp.Width / 14
        DeltaY = bmp.Height / 14

        Dim bmp2 As Bitmap = New Bitmap(bmp.Width + DeltaX, bmp.Height + DeltaY)
        G = Graphics.FromImage(bmp2)
        G.DrawImage(bmp, CInt(DeltaX / 2), CInt(DeltaY / 2))

        Return CType(bmp2, Image)


    End Function

End Class
