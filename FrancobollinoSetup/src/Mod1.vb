Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.IO

Module Mod1
    ''' <summary>
    ''' Shared by ExecuteCmd, ExecuteDa and ColonneTabella, so ImpostaConn must have opened it
    ''' before any service pack is applied; FrmMain calls ImpostaConn only when it finds
    ''' DB\Francobollino.mdb under the old folder.
    ''' </summary>
    Public OleConn As OleDbConnection
    ''' <summary>
    ''' These three paths end with a separator because file names and subfolders are appended by
    ''' plain concatenation.
    ''' </summary>
    Public PercorsoBase As String
    Public PercorsoImmagini72 As String
    Public PercorsoImmagini300 As String
    Public PercorsoSetup As String
    ''' <summary>
    ''' Loaded once from Voci when connecting. ApplicaSP reads it to skip packs already recorded,
    ''' ProcessaRicezione adds Serie rows to it in memory, and VerificaTabelleEsterne writes those
    ''' added rows back through GetChanges.
    ''' </summary>
    Public DtVoci As DataTable
    Private Obj As New BRADADEX.ImageUtlity2
    Private SQLArchivioSorgentePalette As String = "Select X,Valore from ArchivioSorgentePalette"
    Private SQLVoci As String = "SELECT Tipo, Voce, SottoVoce FROM Voci"
    ''' <summary>
    ''' Accumulator for the TotalFile recursion, reset by GetTotalFile before each count.
    ''' </summary>
    Private _totalFile As Integer
    ''' <summary>
    ''' Path of the encrypted pack that P001 opens.
    ''' </summary>
    Private _sp As String
    Private _key As String = "CHANGEME"
    ''' <summary>
    ''' Reader over the pack's text, shared between ApplicaSP and P001, which can set it to a reader
    ''' over decrypted content.
    ''' </summary>
    Private Fs As StreamReader
    Private fsDecrypted As StreamWriter

    Public Sub ImpostaConn()

        ' The quotes around Data Source keep a folder path with spaces inside one value.
        ' PercorsoBase already ends with a backslash, so DB\ is appended directly.
        OleConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                        "Data Source=""" & PercorsoBase & "DB\Francobollino.mdb" & """;" & _
                                        "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        OleConn.Open()

        ' DtVoci is filled only here, so it reflects Voci as it was when the connection opened.
        DtVoci = ExecuteDa(SQLVoci)

    End Sub

    ''' <summary>
    ''' The pack's first line is an opening SP element carrying ID, Nome and COUNT. Each following
    ''' line is read and buffered, and the lines are passed to ProcessaRicezione in batches wrapped
    ''' in a single SP root.
    ''' </summary>
    Public Sub ApplicaSP(ByRef Pb1 As System.Windows.Forms.ProgressBar, ByRef LblInfo As Label, ByVal SP As String)

        ' Each batch starts with this root tag, so the buffered record lines become one XML
        ' document with a single root.
        Dim DatoAttuale As String = "<SP>"
        Dim Ciclo As Short = 50
        Dim Cntr As Short
        Dim strId As String
        Dim SpNome As String
        Dim xmlDoc As New Xml.XmlDocument
        Dim ms As MemoryStream
        Try
            ms = New MemoryStream(File.ReadAllBytes(SP))
            Fs = New StreamReader(ms)

            ' The header line opens SP without closing it; appending the closing tag makes it
            ' parse alone, without reading the rest of the file.
            xmlDoc.LoadXml(Fs.ReadLine + "</SP>")

            strId = xmlDoc.FirstChild.Attributes("ID").Value
            SpNome = xmlDoc.FirstChild.Attributes("Nome").Value
            ' COUNT must be at least the number of lines that follow, because Value rises by one
            ' per line and a ProgressBar throws when Value exceeds Maximum.
            Pb1.Maximum = CInt(xmlDoc.FirstChild.Attributes("COUNT").Value)
            Pb1.Value = 0

            ' The pack runs only when its ID is numeric and no ServicePack row in Voci already
            ' holds it. Otherwise its lines are never read, although VerificaTabelleEsterne still
            ' runs below.
            If IsNumeric(strId) AndAlso DtVoci.Select("Tipo = 'ServicePack' and Voce ='" & strId & "'").Length = 0 Then
                LblInfo.Text = "Applicazione Service Pack " & SpNome
                Do While Fs.EndOfStream = False
                    DatoAttuale = DatoAttuale & Fs.ReadLine

                    If Cntr = Ciclo Then
                        Cntr = 0
                        ' When the last line read is itself the pack's closing tag, no second
                        ' closing tag is appended.
                        If Right(DatoAttuale, 5) <> "</SP>" Then
                            DatoAttuale = DatoAttuale & "</SP>"
                        End If
                        ' No progress bar is passed, so ProcessaRicezione moves none; this method
                        ' advances Pb1 per line instead.
                        ProcessaRicezione(DatoAttuale, Nothing, True)
                        DatoAttuale = "<SP>"

                    Else
                        Cntr = Cntr + 1
                    End If

                    Pb1.Value += 1
                    Application.DoEvents()
                Loop

                Pb1.Value = Pb1.Maximum

                If Cntr > 0 Then
                    If Right(DatoAttuale, 5) <> "</SP>" Then
                        DatoAttuale = DatoAttuale & "</SP>"
                    End If
                    ProcessaRicezione(DatoAttuale, Nothing, True)
                    DatoAttuale = "<SP>"
                End If

                ' The pack is recorded only after every batch has gone through; any exception
                ' above jumps to the Catch and skips this line.
                ExecuteCmd("Insert into Voci(Tipo,Voce,Sottovoce) values ('ServicePack','" & strId & "','0')")
            End If

            LblInfo.Text = "Aggiornamento tabelle in corso..."
            ' This runs for every pack file, whether applied or skipped, and resets Pb1 to its own
            ' range.
            VerificaTabelleEsterne(Pb1)
            Fs.Close()
            Fs.Dispose()
            Fs = Nothing

            ' Only a pack decrypted by P001 has this writer.
            fsDecrypted?.Flush()
            fsDecrypted?.Close()

        Catch ex As Exception
            ' A pack stopped by an error is not recorded as applied, so the next update applies it
            ' again.
            MessageBox.Show("Errore nell'applicazione del Service Pack: " & ex.Message, "Avviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Lets the form repaint after the pack, including after an error message.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Each child of the root is one record. Tabella names the table, ID is the remote key matched
    ''' against the IdIntestazioneWeb column, and every other attribute is a column value. A record
    ''' is updated when a local row already has that key and inserted otherwise; records that cannot
    ''' be placed have their ID appended to StrNonCaricati.
    ''' </summary>
    Public Sub ProcessaRicezione(ByVal Dato As String, ByRef pb As ToolStripProgressBar, Optional ByVal ServicePack As Boolean = False) 'Processo la stringa da inviare

        Dim xmlDoc As New Xml.XmlDocument
        Dim StrId As String
        Dim IdWeb As Long
        Dim xmlItem As Xml.XmlNode
        Dim Id As Long
        Dim IdAggiornato As Long = 0
        Dim TabellaAttuale As String = ""
        Dim XmlCampoA As Xml.XmlAttribute
        Dim XmlCampoB As Xml.XmlAttribute
        Dim SqlUpdate As String = ""
        Dim SerieAttuale As String = ""
        Dim SerieDescrAttuale As String = ""
        Dim Img As Short
        Dim StrNonCaricati As String = ""
        Dim StrAggiornati As String = ""
        Dim Img300 As String = ""
        Dim Img72 As String = ""
        Dim SqlInsert As String = ""
        Dim Field As String = ""

        xmlDoc.LoadXml(Dato)

        ' FirstChild is the SP root, since ApplicaSP builds the text without an XML declaration.
        For Each xmlItem In xmlDoc.FirstChild
            ' Per-record state is reset here so nothing carries over from a skipped record through
            ' Continue For.
            Id = 0 : IdAggiornato = 0 : IdWeb = 0
            TabellaAttuale = "" : SqlUpdate = "" : Img300 = "" : Img72 = "" : Field = "" : SqlInsert = ""
            Img = 0
            TabellaAttuale = xmlItem.Attributes("Tabella").Value
            ' The ID attribute converts implicitly to Long; a non-numeric value throws and stops
            ' the whole pack in ApplicaSP's Catch.
            Id = xmlItem.Attributes("ID").Value
            ' A table unknown to the database schema yields no columns, and the record is skipped.
            Dim ColonneAttuali As List(Of String) = ColonneTabella(TabellaAttuale)
            If ColonneAttuali.Count = 0 Then
                StrNonCaricati = StrNonCaricati & Id.ToString & ","
                Continue For
            End If
            ' ExecuteScalar gives Nothing when no row matches; converted to Long this becomes 0,
            ' which selects the insert branch below.
            IdAggiornato = ExecuteCmd("Select ID from " & TabellaAttuale & " where IdIntestazioneWeb = " & Id.ToString, True)

            ' Removing ID and Tabella leaves only attributes that map to columns, which the SQL
            ' builders below loop over.
            xmlItem.Attributes.RemoveNamedItem("ID")
            xmlItem.Attributes.RemoveNamedItem("Tabella")

            ' Child records carry a remote parent key that is replaced by the parent's local ID.
            ' The parent must therefore already exist locally, from an earlier record or batch;
            ' otherwise the child is skipped.
            If TabellaAttuale <> "Intestazioni" Then
                If TabellaAttuale = "IntestazioniQuotazioni" Or _
                    TabellaAttuale = "IntestazioniCataloghi" Or _
                    TabellaAttuale = "ArchivioBasiFoto" Then
                    ' Val followed by an invariant-culture ToString produces a plain numeric
                    ' literal for the query.
                    IdWeb = ExecuteCmd("Select ID from Intestazioni where IdIntestazioneWeb = " & Val(xmlItem.Attributes("IdIntestazione").Value).ToString(Globalization.CultureInfo.InvariantCulture), True)
                    If IdWeb > 0 Then
                        xmlItem.Attributes("IdIntestazione").InnerXml = IdWeb
                    Else
                        StrNonCaricati = StrNonCaricati & Id.ToString & ","
                        Continue For
                    End If

                    ' Both images are taken out of the attributes so they are not treated as
                    ' columns; they are written to files once the local ID is known.
                    If TabellaAttuale = "ArchivioBasiFoto" Then
                        Img300 = xmlItem.Attributes("img300").Value
                        xmlItem.Attributes.RemoveNamedItem("img300")
                        Img72 = xmlItem.Attributes("img72").Value
                        xmlItem.Attributes.RemoveNamedItem("img72")
                    End If
                Else
                    ' Every table other than Intestazioni and the three listed above is treated as
                    ' a child of ArchivioBasiFoto.
                    IdWeb = ExecuteCmd("Select ID from ArchivioBasiFoto where IdIntestazioneWeb = " & Val(xmlItem.Attributes("IdArchivioBasiFoto").Value).ToString(Globalization.CultureInfo.InvariantCulture), True)
                    If IdWeb > 0 Then
                        xmlItem.Attributes("IdArchivioBasiFoto").InnerXml = IdWeb
                    Else
                        StrNonCaricati = StrNonCaricati & Id.ToString & ","
                        Continue For
                    End If
                End If
            End If

            ' Every remaining attribute except SerieDescrizione must name an existing column,
            ' compared without regard to case, before any SQL is built; otherwise the record is
            ' skipped.
            If Not CampiPresenti(xmlItem, ColonneAttuali) Then
                StrNonCaricati = StrNonCaricati & Id.ToString & ","
                Continue For
            End If

            If IdAggiornato > 0 Then
                SqlUpdate = "Update " & TabellaAttuale & " set "

                For Each XmlCampoA In xmlItem.Attributes
                    ' SerieDescrizione never becomes a column; it is used only for the Serie list
                    ' further down.
                    If XmlCampoA.Name <> "SerieDescrizione" Then
                        SqlUpdate = SqlUpdate & XmlCampoA.Name & "="
                        ' InnerXml returns the escaped text, so ReFixXml restores the characters
                        ' and FixSql then quotes them. Every value is therefore written as a
                        ' quoted string.
                        SqlUpdate = SqlUpdate & FixSql(ReFixXml(XmlCampoA.InnerXml)) & ","
                        If TabellaAttuale = "Intestazioni" Then
                            ' Field gathers the raw values, separated by spaces, into the text
                            ' stored in the Ricerca column.
                            Field = Field & XmlCampoA.InnerXml & " "
                        End If
                    End If
                Next

                If TabellaAttuale = "Intestazioni" Then
                    ' For Intestazioni, the trailing comma is followed by the Ricerca assignment;
                    ' for other tables, the trailing comma is cut off.
                    SqlUpdate = SqlUpdate & "Ricerca=" & FixSql(Field) & " where IdIntestazioneWeb=" & Id.ToString
                Else
                    SqlUpdate = Microsoft.VisualBasic.Left(SqlUpdate, SqlUpdate.Length - 1) & " where IdIntestazioneWeb=" & Id.ToString
                End If

                Img = ExecuteCmd(SqlUpdate, False)

            Else
                SqlInsert = "Insert into " & TabellaAttuale & " ("

                For Each XmlCampoB In xmlItem.Attributes
                    If XmlCampoB.Name <> "SerieDescrizione" Then
                        SqlInsert = SqlInsert & XmlCampoB.Name & ","
                        ' SqlUpdate is reused here as the list of values, built in the same
                        ' attribute order as the column list.
                        SqlUpdate = SqlUpdate & FixSql(ReFixXml(XmlCampoB.InnerXml)) & ","
                        If TabellaAttuale = "Intestazioni" Then
                            Field = Field & XmlCampoB.InnerXml & " "
                        End If
                    End If
                Next

                If TabellaAttuale = "Intestazioni" Then
                    ' For example, attributes A="x" and B="y" with ID 42 give: Insert into
                    ' Intestazioni (A,B,Ricerca,IdIntestazioneWeb) values ('x','y','x y ',42).
                    SqlInsert = SqlInsert & "Ricerca,IdIntestazioneWeb) values (" & SqlUpdate & FixSql(Field) & "," & Id.ToString & ")"
                Else
                    SqlInsert = SqlInsert & "IdIntestazioneWeb) values (" & SqlUpdate & Id.ToString & ")"
                End If

                Img = ExecuteCmd(SqlInsert, False)

                If TabellaAttuale = "ArchivioBasiFoto" Then
                    ' The insert does not return the new local ID, so it is read back; the image
                    ' file names and palette rows depend on it.
                    IdAggiornato = ExecuteCmd("Select ID from " & TabellaAttuale & " where IdIntestazioneWeb = " & Id.ToString, True)
                End If

            End If

            If TabellaAttuale = "ArchivioBasiFoto" Then
                ' Files are named after the local ID and overwrite any existing ones. Img300 and
                ' Img72 must be valid Base64, and both image folders must exist.
                File.WriteAllBytes(PercorsoImmagini300 & IdAggiornato.ToString & ".jpg", Convert.FromBase64String(Img300))
                File.WriteAllBytes(PercorsoImmagini72 & IdAggiornato.ToString & ".jpg", Convert.FromBase64String(Img72))

                'GestisciPalette
                If ExecuteCmd("Select count(*) from ArchivioBasiPalette where IdArchivioBasiFoto = " & IdAggiornato.ToString, True) = 11 Then
                    For Each DRow As DataRow In GetPaletteJpg(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & IdAggiornato.ToString & ".jpg"))))
                        ' Valore's ToString follows the current culture, so a decimal comma is
                        ' turned into a dot for the SQL literal.
                        ExecuteCmd("Update ArchivioBasiPalette Set Valore = " & Replace(DRow("Valore").ToString, ",", ".") & ", UltimaModifica = now() where IdArchivioBasiFoto = " & IdAggiornato.ToString & " and X = " _
                                   & DRow("X").ToString, False)
                    Next

                Else
                    For Each DRow As DataRow In GetPaletteJpg(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(PercorsoImmagini300 & IdAggiornato.ToString & ".jpg"))))
                        ExecuteCmd("Insert into ArchivioBasiPalette (IdArchivioBasiFoto,X,Valore) values (" & IdAggiornato.ToString & "," & DRow("X").ToString & "," & Replace(DRow("Valore").ToString, ",", ".") & ")", False)
                    Next
                End If
            End If

            If TabellaAttuale = "Intestazioni" Then
                ' Intestazioni records must carry both Serie and SerieDescrizione attributes,
                ' since their values are read here without a check.
                SerieAttuale = ReFixXml(xmlItem.Attributes("Serie").InnerXml)
                SerieDescrAttuale = ReFixXml(xmlItem.Attributes("SerieDescrizione").InnerXml)
                If SerieAttuale <> "" Then
                    ' An empty description is stored as "-", so the pair still gets a SottoVoce.
                    If SerieDescrAttuale = "" Then SerieDescrAttuale = "-"
                    If DtVoci.Select("Tipo = 'Serie' and Voce =" & FixSql(SerieAttuale) & " and SottoVoce = " & FixSql(SerieDescrAttuale)).Length = 0 Then
                        ' This row is added only to DtVoci; VerificaTabelleEsterne inserts it into
                        ' Voci later, through GetChanges.
                        DtVoci.Rows.Add("Serie", SerieAttuale, SerieDescrAttuale)
                    End If
                End If

            End If

            StrAggiornati = StrAggiornati & Id.ToString & ","

            If Not pb Is Nothing Then
                pb.Value += 1
            End If

            Application.DoEvents()
        Next


    End Sub

    ''' <summary>
    ''' With Scalar set, the result is the first column of the first row (Nothing if no row);
    ''' otherwise it is the number of affected rows, boxed as Object.
    ''' </summary>
    Private Function ExecuteCmd(ByVal Cmd As String, Optional ByVal Scalar As Boolean = False) As Object

        Dim oleCmd As New OleDbCommand(Cmd, OleConn)
        Dim retScalar As Object = Nothing

        Try

            If Scalar Then
                retScalar = oleCmd.ExecuteScalar
            Else
                retScalar = oleCmd.ExecuteNonQuery
            End If

        Catch ex As Exception
            ' A failed statement stops the service pack, whose caller reports it.
            Throw
        End Try

        oleCmd.Dispose()

        Return retScalar
    End Function

    ''' <summary>
    ''' Single quotes are doubled and the value is wrapped in quotes; for example, O'Neil becomes
    ''' 'O''Neil'. NoApice leaves out the outer quotes, and VuotoToNull turns an empty input into
    ''' the unquoted word null.
    ''' </summary>
    Private Function FixSql(ByVal Dato As String, Optional ByVal NoApice As Boolean = False, Optional ByVal VuotoToNull As Boolean = False) As String
        Dim Ris As String = ""

        If NoApice Then
            Ris = Replace(Dato, "'", "''")
        Else
            Ris = "'" & Replace(Dato, "'", "''") & "'"
        End If

        If VuotoToNull AndAlso Dato = "" Then
            Ris = "null"
        End If

        Return Ris
    End Function

    Private Function ColonneTabella(ByVal Tabella As String) As List(Of String)
        Dim Colonne As New List(Of String)
        ' The restriction array is catalog, schema, table and column, so only the named table's
        ' columns come back; an unknown table gives an empty list.
        Dim DtSchema As DataTable = OleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Tabella, Nothing})
        If DtSchema IsNot Nothing Then
            For Each DRowSchema As DataRow In DtSchema.Rows
                Colonne.Add(DRowSchema("COLUMN_NAME").ToString)
            Next
        End If
        Return Colonne
    End Function

    Private Function CampiPresenti(ByVal Nodo As Xml.XmlNode, ByVal Colonne As List(Of String)) As Boolean
        For Each Campo As Xml.XmlAttribute In Nodo.Attributes
            Dim NomeCampo As String = Campo.Name
            If NomeCampo <> "SerieDescrizione" AndAlso Not Colonne.Exists(Function(c) String.Equals(c, NomeCampo, StringComparison.OrdinalIgnoreCase)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Only &amp;amp;, &amp;lt; and &amp;gt; are turned back into characters; other entities remain
    ''' as written.
    ''' </summary>
    Private Function ReFixXml(ByVal Dato As String) As String

        ReFixXml = Dato
        ReFixXml = Replace(ReFixXml, "&amp;", "&")
        ReFixXml = Replace(ReFixXml, "&lt;", "<")
        ReFixXml = Replace(ReFixXml, "&gt;", ">")

        Return ReFixXml
    End Function

    ''' <summary>
    ''' The image is scaled to about 20000 pixels while keeping its aspect ratio. For example,
    ''' 200x100 gives Ratio 2 and newH = Round(Sqrt(10000)) = 100, so the width is 200, for 20000
    ''' pixels in all. The pixels are then counted into eleven colour buckets, and each bucket is
    ''' returned as a percentage row.
    ''' </summary>
    Private Function GetPaletteJpg(ByVal Img As Image) As DataRow()
        Dim Ratio As Double = CDbl(Img.Width) / CDbl(Img.Height)
        Dim newH As Short = Math.Round(Math.Sqrt(20000 / Ratio), 0)
        Img = Obj.ResizeimageClassico(Img, CShort(Ratio * newH), newH)
        Dim img2 As Bitmap = Obj.AdjustBContrast(Img, 1, 1 + (0.8 - Obj.CalcolaMediaBrightness(Img)), 1)
        Dim TotPix As Integer
        Dim tmpVal As Double
        Dim X As Int64
        Dim h As Short
        Dim s, v As Double

        Dim DtTemp As DataTable, DRow As DataRow

        ' The table from ArchivioSorgentePalette is used only for its X and Valore columns; its
        ' rows are cleared and nothing here is saved back.
        DtTemp = GetArchivioSorgentePalette()
        DtTemp.Rows.Clear()
        Dim objColorUtility2 As New BRADADEX.ImageUtlity2(img2)
        Dim listaPaletteColori As New List(Of Integer)
        ' Eleven counters, one per bucket; the index of each counter becomes the X of its row.
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)
        listaPaletteColori.Add(0)

        ' Pixels are read four bytes at a time as blue, green and red at X, X+1 and X+2; the
        ' fourth byte is ignored.
        For X = 0 To objColorUtility2.Colors.bits.Length - 1 Step 4
            objColorUtility2.ColorToHSV(Color.FromArgb(objColorUtility2.Colors.bits(X + 2), objColorUtility2.Colors.bits(X + 1), objColorUtility2.Colors.bits(X)), h, s, v)
            ' The first true case wins. Any pixel with v < 0.05 is counted as dark whatever its
            ' hue, and low-saturation pixels are split by brightness. The hue ranges that follow
            ' cover 0 to 360 without gaps.
            Select Case True
                Case v < 0.05
                    '"Sottonegri_Grigi"
                    listaPaletteColori.Item(0) = listaPaletteColori.Item(0) + 1
                Case s < 0.05
                    If v < 0.5 Then
                        '"Sottonegri_Grigi"
                        listaPaletteColori.Item(0) = listaPaletteColori.Item(0) + 1
                    Else
                        '"Sottobianchi_Grigi"
                        listaPaletteColori.Item(1) = listaPaletteColori.Item(1) + 1
                    End If
                Case h <= 15 Or h >= 335
                    '"Rossi"
                    listaPaletteColori.Item(2) = listaPaletteColori.Item(2) + 1
                Case h > 15 AndAlso h <= 35
                    '"Arancioni"
                    listaPaletteColori.Item(9) = listaPaletteColori.Item(9) + 1
                Case h > 35 AndAlso h <= 50
                    '"Gialli"
                    listaPaletteColori.Item(8) = listaPaletteColori.Item(8) + 1
                Case h > 50 AndAlso h <= 70
                    '"VerdiChiari"
                    listaPaletteColori.Item(3) = listaPaletteColori.Item(3) + 1
                Case h > 70 AndAlso h <= 180
                    '"VerdiScuri"
                    listaPaletteColori.Item(4) = listaPaletteColori.Item(4) + 1
                Case h > 180 AndAlso h <= 210
                    '"CianoSottoverdi"
                    listaPaletteColori.Item(5) = listaPaletteColori.Item(5) + 1
                Case h > 210 AndAlso h <= 260
                    '"Blu"
                    listaPaletteColori.Item(6) = listaPaletteColori.Item(6) + 1
                Case h > 260 AndAlso h <= 290
                    '"Violetto"
                    listaPaletteColori.Item(7) = listaPaletteColori.Item(7) + 1
                Case h > 290 AndAlso h < 335
                    '"Fucsia"
                    listaPaletteColori.Item(10) = listaPaletteColori.Item(10) + 1
            End Select
            System.Windows.Forms.Application.DoEvents()
        Next

        ' The pixel count is the byte count divided by four, matching the loop's step.
        TotPix = objColorUtility2.Colors.bits.Length / 4
        X = 0

        For Each colori As Integer In listaPaletteColori
            ' Each row gets its bucket's share of all pixels, as a percentage rounded to two
            ' decimals.
            DtTemp.Rows.Add(X, Math.Round((colori * 100) / TotPix, 2))
            X += 1
        Next
        ' The nine colour buckets (X > 1) are rescaled to total 100, which drops the two grey
        ' buckets from the base. For example, 25% red and 25% blue become 50 each. When all pixels
        ' are grey the sum is 0, and no row is positive, so nothing is divided.
        tmpVal = DtTemp.Compute("sum (Valore)", "x >1")
        For Each DRow In DtTemp.Select("x >1")
            If DRow("Valore") > 0 Then
                DRow("Valore") = (DRow("Valore") / tmpVal) * 100
            End If
        Next

        ' Red takes fuchsia, orange takes yellow and blue takes violet. Then rows 7, 8 and 10 are
        ' overwritten with group totals: red plus orange, blue plus cyan, and the two greens. Each
        ' overwritten row is read before it is replaced, so this order must be kept.
        DRow = DtTemp.Rows(2)
        DRow("Valore") += DtTemp.Rows(10)("Valore")
        DRow = DtTemp.Rows(9)
        DRow("Valore") += DtTemp.Rows(8)("Valore")
        DRow = DtTemp.Rows(6)
        DRow("Valore") += DtTemp.Rows(7)("Valore")
        DtTemp.Rows(7)("Valore") = DtTemp.Rows(2)("Valore") + DtTemp.Rows(9)("Valore")
        DtTemp.Rows(8)("Valore") = DtTemp.Rows(6)("Valore") + DtTemp.Rows(5)("Valore")
        DtTemp.Rows(10)("Valore") = DtTemp.Rows(3)("Valore") + DtTemp.Rows(4)("Valore")

        ' All eleven rows are returned in the order they were added, X from 0 to 10.
        Return (DtTemp.Select())

    End Function

    Private Function GetArchivioSorgentePalette() As DataTable
        Return ExecuteDa(SQLArchivioSorgentePalette)
    End Function

    ''' <summary>
    ''' The adapter runs on the already open OleConn; each call returns a new DataTable.
    ''' </summary>
    Private Function ExecuteDa(ByVal Cmd As String) As DataTable
        Dim oleDa As OleDbDataAdapter
        Dim Dt As DataTable

        oleDa = New OleDbDataAdapter(Cmd, OleConn)
        Dt = New DataTable
        oleDa.Fill(Dt)

        Return Dt
    End Function

    ''' <summary>
    ''' Copies the tree recursively, overwriting existing files, and advances pb1 once per file. Its
    ''' Maximum should come from GetTotalFile on the same source. Dest must be non-empty for the
    ''' separator check.
    ''' </summary>
    Public Function CopyDirectory(ByVal Src As String, ByVal Dest As String, ByRef pb1 As ProgressBar) As Boolean
        Dim folder As String

        If Dest.Substring(Dest.Length - 1, 1) <> Path.DirectorySeparatorChar Then
            Dest = Dest & Path.DirectorySeparatorChar
        End If

        If Not Directory.Exists(Dest) Then
            Directory.CreateDirectory(Dest)
        End If

        ' Files and folders come back together; Directory.Exists tells which is which.
        For Each folder In Directory.GetFileSystemEntries(Src)

            If Directory.Exists(folder) Then
                CopyDirectory(folder, Dest & Path.GetFileName(folder), pb1)
            Else
                File.Copy(folder, Dest & Path.GetFileName(folder), True)
                pb1.Value += 1
            End If

            Application.DoEvents()

        Next

        Return True
    End Function

    ''' <summary>
    ''' Failures on single files or folders are swallowed, and the bar still advances per file so it
    ''' matches GetTotalFile's count. Directory.Delete removes a folder only when it is empty, so a
    ''' folder holding a file that could not be deleted remains.
    ''' </summary>
    Public Sub DeleteDirectory(ByVal Src As String, ByRef Pb1 As ProgressBar)
        Dim folder As String

        If Directory.Exists(Src) Then
            For Each folder In Directory.GetFileSystemEntries(Src)

                If Directory.Exists(folder) Then
                    DeleteDirectory(folder, Pb1)
                Else
                    Try
                        File.Delete(folder)
                    Catch ex As Exception

                    End Try
                    Pb1.Value += 1
                End If

                Application.DoEvents()

            Next
            Try
                Directory.Delete(Src)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' The count goes through the shared _totalFile field, so two counts must not overlap.
    ''' </summary>
    Public Function GetTotalFile(ByVal Src As String) As Integer
        _totalFile = 0
        TotalFile(Src)
        GetTotalFile = _totalFile
    End Function

    ''' <summary>
    ''' Only files are counted, not folders, matching the single step per file in CopyDirectory and
    ''' DeleteDirectory.
    ''' </summary>
    Private Sub TotalFile(ByVal Src As String)
        Dim folder As String

        If Directory.Exists(Src) Then
            For Each folder In Directory.GetFileSystemEntries(Src)

                If Directory.Exists(folder) Then
                    TotalFile(folder)
                Else
                    _totalFile = _totalFile + 1
                End If

                Application.DoEvents()

            Next
        End If

    End Sub
    'Decrypta il file per avere un file in memoria per l'elaborazione
    Private Sub P001()
        Dim csDecrypted As CryptoStream

        ' DES takes 8-byte keys and IVs, so _key must encode to exactly 8 ASCII bytes; the same
        ' bytes serve as both.
        Dim DES As New DESCryptoServiceProvider
        DES.Key = System.Text.Encoding.ASCII.GetBytes(_key)
        DES.IV = System.Text.Encoding.ASCII.GetBytes(_key)

        Dim desdencrypt As ICryptoTransform

        Dim FsEncrypted As New FileStream(_sp, FileMode.Open, FileAccess.Read)

        desdencrypt = DES.CreateDecryptor()
        csDecrypted = New CryptoStream(FsEncrypted, desdencrypt, CryptoStreamMode.Read)

        Dim ms As New MemoryStream
        ' The decrypted text goes into a memory stream that replaces the shared Fs reader.
        ' ApplicaSP later flushes and closes this writer.
        fsDecrypted = New StreamWriter(ms)

        fsDecrypted.Write(New StreamReader(csDecrypted).ReadToEnd)
        fsDecrypted.Flush()
        Fs = New StreamReader(ms)
        ' The writer left the position at the end, so it is rewound for Fs to read from the start.
        ms.Position = 0
    End Sub

    ''' <summary>
    ''' Fills the Voci lookup lists with distinct values taken from Intestazioni rows changed since
    ''' the start of today, then writes back the Serie pairs added to DtVoci.
    ''' </summary>
    Private Sub VerificaTabelleEsterne(ByRef pb1 As System.Windows.Forms.ProgressBar)
        Dim ListAgg As New List(Of String)
        Dim StrCampo As String
        Dim DRow As DataRow
        ' Some names appear twice; the second pass inserts nothing, because the not-in subquery
        ' then finds the values already present.
        ListAgg.Add("Valuta")
        ListAgg.Add("Colore")
        ListAgg.Add("Nazione")
        ListAgg.Add("Periodo")
        ListAgg.Add("PeriodoDettaglio")
        ListAgg.Add("Dentellatura")
        ListAgg.Add("DentellaturaTipo")
        ListAgg.Add("Filigrana")
        ListAgg.Add("TipoStampa")
        ListAgg.Add("Dentellatura")
        ListAgg.Add("DentellaturaTipo")
        ListAgg.Add("Filigrana")
        ListAgg.Add("TipoStampa")
        ListAgg.Add("Disegnatore")
        ListAgg.Add("Categoria")
        ListAgg.Add("SottoCategoria")
        ListAgg.Add("StampatoDa")
        ListAgg.Add("Tipologia")

        ' The bar has 18 names plus 4 steps, for a Maximum of 22. The loop and the two pair
        ' queries take 20 steps, and the bar is set to Maximum at the end.
        pb1.Maximum = ListAgg.Count + 4
        pb1.Value = 0

        For Each StrCampo In ListAgg
            ' For example, for Colore the query selects the literal 'Colore' as Tipo, the Colore
            ' column as Voce and '-' as SottoVoce, keeping only non-empty values not yet listed
            ' under that Tipo.
            ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) Select distinct " & FixSql(StrCampo) & "," & StrCampo & ",'-' from Intestazioni where UltimaModifica >= #" & Format(Now, "MM/dd/yyyy") & "# and " & _
                       StrCampo & " is not null and " & StrCampo & " <> '' and " & StrCampo & " not in (Select Voce from Voci where Tipo='" & StrCampo & "')")
            pb1.Value += 1
            Application.DoEvents()
        Next

        ' Pairs are compared by joining the two values with '#', so a pair already present in Voci
        ' is not inserted again.
        ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) Select distinct 'NazionePeriodo',Nazione,Periodo from Intestazioni where UltimaModifica >= #" & Format(Now, "MM/dd/yyyy") & "# and " & _
                    "Nazione is not null and Periodo is not null and Nazione <>'' and Periodo <>'' and Nazione+'#'+Periodo not in (Select Voce+'#'+SottoVoce from Voci where Tipo='NazionePeriodo')")
        pb1.Value += 1
        Application.DoEvents()
        ExecuteCmd("Insert into Voci(Tipo,Voce,SottoVoce) Select distinct 'PeriodoPeriodoDettaglio',Periodo,PeriodoDettaglio from Intestazioni where UltimaModifica >= #" & Format(Now, "MM/dd/yyyy") & "# and " & _
                    "Periodo is not null and PeriodoDettaglio is not null and Periodo <>'' and PeriodoDettaglio <>'' and Periodo+'#'+PeriodoDettaglio not in (Select Voce+'#'+SottoVoce from Voci where Tipo='PeriodoPeriodoDettaglio')")
        pb1.Value += 1
        Application.DoEvents()

        ' GetChanges returns Nothing when no rows have changed since loading, and Select on it
        ' would then fail.
        If Not DtVoci.GetChanges Is Nothing Then
            For Each DRow In DtVoci.GetChanges().Select("Tipo = 'Serie'")
                ExecuteCmd("Insert into Voci (Tipo,Voce,SottoVoce) values ('Serie'," & FixSql(DRow("Voce")) & "," & FixSql(DRow("SottoVoce")) & ")")
            Next
        End If

        pb1.Value = pb1.Maximum

        Application.DoEvents()

    End Sub
End Module
