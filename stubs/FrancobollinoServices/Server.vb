' Stand-in for the maker's FrancobollinoServices web service (SOAP 1.1, document/literal wrapped,
' namespace http://stampservice.example/): an HttpListener on 127.0.0.1 that answers the operations
' the program calls and keeps what clients send in Archivio.
' Start: mono FrancobollinoServices.exe [porta] [password] [archivio] (defaults in App.config).
Module Server
    ''' <summary>
    ''' Main takes the port, password and archive path from the arguments or else from the app
    ''' settings, opens the archive, then handles one request at a time, forever. Rispondi reads the
    ''' operation's child elements by name, rejects a wrong Pwd, and passes the rest to Esegui. Any
    ''' exception becomes a SOAP fault with status 500, but P009 reports its failures inside a
    ''' normal reply.
    ''' </summary>
    Const Ns As String = "http://stampservice.example/"
    Private Password As String

    Sub Main(ByVal args As String())
        Dim porta As String = If(args.Length > 0, args(0), ConfigurationManager.AppSettings("Porta"))
        Password = If(args.Length > 1, args(1), ConfigurationManager.AppSettings("Password"))
        Archivio.Apri(If(args.Length > 2, args(2), ConfigurationManager.AppSettings("Archivio")))
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:" & porta & "/")
        l.Start()
        Console.WriteLine("FrancobollinoServices su http://127.0.0.1:" & porta & "/")
        Do
            Rispondi(l.GetContext())
        Loop
    End Sub

    Private Sub Rispondi(ByVal c As HttpListenerContext)
        Dim corpo As String
        Try
            Dim doc As New XmlDocument
            doc.Load(c.Request.InputStream)
            Dim op As XmlNode = doc.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).FirstChild
            ' Element names are the parameter names, case-sensitive (P009 sends CK).
            Dim p As New Dictionary(Of String, String)
            For Each e As XmlNode In op.ChildNodes
                p(e.LocalName) = e.InnerText
            Next
            If p("Pwd") <> Password Then Throw New UnauthorizedAccessException("Password non valida")
            corpo = "<" & op.LocalName & "Response xmlns=""" & Ns & """><" & op.LocalName & "Result>" & _
                Esegui(op.LocalName, p) & "</" & op.LocalName & "Result></" & op.LocalName & "Response>"
            c.Response.StatusCode = 200
        Catch ex As Exception
            corpo = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Esc(ex.Message) & "</faultstring></soap:Fault>"
            c.Response.StatusCode = 500
        End Try
        Dim b As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & corpo & "</soap:Body></soap:Envelope>")
        c.Response.ContentType = "text/xml; charset=utf-8"
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    ' Returns the content of the operation's Result element.
    Private Function Esegui(ByVal op As String, ByVal p As Dictionary(Of String, String)) As String
        Select Case op
            Case "P004"
                Return Esc(Archivio.Condivisori())
            Case "P006"
                Return Archivio.RegistraUtente(p("Ck"), p("Lk"), p("Nick"), p("Email")).ToString
            Case "P009"
                Try
                    Return "<IdSrv>" & Archivio.Memorizza(p("CK"), p("Dati")) & "</IdSrv><Errori>false</Errori>"
                Catch ex As Exception
                    Return "<IdSrv>0</IdSrv><Errori>true</Errori><ErroriDettaglio>" & Esc(ex.Message) & "</ErroriDettaglio>"
                End Try
            Case "P010"
                Return Bool(Archivio.CambiaCk(p("CkOld"), p("CkNew")))
            Case "P011"
                Return Bool(Archivio.Punteggio(p("Ck"), CInt(p("A")), CInt(p("B")), CLng(p("C"))))
            Case "P012"
                Return Esc(Archivio.Classifica(CInt(p("A"))))
            Case "P013"
                Return Esc(Archivio.Situazione(p("Ck"), Convert.FromBase64String(p("A")), p("B") <> "0"))
            Case "P014"
                Dim dati As String = Archivio.Consegna(p("Ck"), p("A"), p("B"), p("C"), p("Tp") = "true")
                If dati = "" Then Return "<Dati></Dati><Compressi>false</Compressi>"
                Dim m As New IO.MemoryStream
                Using z As New IO.Compression.GZipStream(m, IO.Compression.CompressionMode.Compress)
                    Dim b As Byte() = Text.Encoding.UTF8.GetBytes(dati)
                    z.Write(b, 0, b.Length)
                End Using
                Return "<Dati>" & Convert.ToBase64String(m.ToArray) & "</Dati><Compressi>true</Compressi>"
            Case "P015", "P016"
                Return Bool(Archivio.Esito(p("Ck"), p("A")))
        End Select
        Throw New NotSupportedException("Operazione sconosciuta: " & op)
    End Function

    Private Function Esc(ByVal s As String) As String
        Return Security.SecurityElement.Escape(s)
    End Function

    Private Function Bool(ByVal b As Boolean) As String
        Return If(b, "true", "false")
    End Function
End Module
