' Part of the System.Data.OleDb stand-in (see OleDb.vb): turns the Jet SQL the programs write into
' SQLite SQL and gives Jet's results. Dates are stored as sortable text (yyyy-MM-dd HH:mm:ss), Yes/No
' as -1/0; values written as text in the current culture are stored as numbers and dates; Jet's
' functions and LIKE run as SQLite user functions; result columns take Jet's .NET types.
Namespace Global.System.Data.OleDb

    Friend Module JetSql
        ''' <summary>
        ''' Jet keeps dates as day numbers, so arithmetic such as a date minus 1 gives the previous
        ''' day; a date kept as this text is read by SQLite arithmetic as its leading year number
        ''' instead.
        ''' </summary>
        Friend Const FormatoData As String = "yyyy-MM-dd HH:mm:ss"
        Private ReadOnly DataIso As New Text.RegularExpressions.Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")
        ''' <summary>
        ''' Only these Jet functions are rewritten; others that Jet knows, such as Mid, Left or
        ''' UCase, reach SQLite unchanged, and SQLite has no function of those names.
        ''' </summary>
        Private ReadOnly Funzioni As New HashSet(Of String)({"iif", "isnull", "cstr", "cint", "cdate", "len", "format", "dateadd", "year", "round", "now"}, StringComparer.OrdinalIgnoreCase)
        Private ReadOnly TipiAlter As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"Long", "INTEGER"}, {"String", "TEXT COLLATE NOCASE"}}
        Private ReadOnly Modelli As New Dictionary(Of String, Text.RegularExpressions.Regex)
        Private _registrate As Boolean

        Friend Sub RegistraFunzioni()
            If _registrate Then Return
            Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(FunzioneJet))
            Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(LikeJet))
            _registrate = True
        End Sub

        ' Blanks, 'strings', "strings", #dates#, [names], words, numbers and symbols.
        Private Function Tokens(ByVal sql As String) As List(Of String)
            Dim l As New List(Of String)
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If Char.IsWhiteSpace(c) Then
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    End While
                ElseIf c = "'"c OrElse c = """"c Then
                    Do
                        j = sql.IndexOf(c, j) + 1
                        If j = 0 Then j = sql.Length : Exit Do
                        If j < sql.Length AndAlso sql(j) = c Then j += 1 Else Exit Do
                    Loop
                ElseIf c = "#"c OrElse c = "["c Then
                    j = sql.IndexOf(If(c = "#"c, "#"c, "]"c), j) + 1
                    If j = 0 Then j = sql.Length
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c Then
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse (Char.IsDigit(c) AndAlso sql(j) = "."c))
                        j += 1
                    End While
                ElseIf (c = "<"c OrElse c = ">"c) AndAlso j < sql.Length AndAlso (sql(j) = "="c OrElse sql(j) = ">"c) Then
                    j += 1
                End If
                l.Add(sql.Substring(i, j - i))
                i = j
            End While
            Return l
        End Function

        ' Rewrites one Jet statement for SQLite. Binari receives the names given to "null as Name".
        Friend Function Traduci(ByVal sql As String, ByVal conn As OleDbConnection, ByVal binari As HashSet(Of String)) As String
            Dim t As List(Of String) = Tokens(sql)
            Dim s As New List(Of Integer)
            For i As Integer = 0 To t.Count - 1
                If Not Char.IsWhiteSpace(t(i)(0)) Then s.Add(i)
                If t(i).StartsWith("#") Then t(i) = "'" & DataJet(t(i).Trim("#"c)) & "'"
                If t(i).StartsWith("""") Then t(i) = "'" & t(i).Substring(1, t(i).Length - 2).Replace("""""", """").Replace("'", "''") & "'"
            Next
            Dim o As List(Of String) = t.Select(Function(x) x.ToLowerInvariant()).ToList()
            Dim k As Func(Of Integer, String) = Function(n) If(n >= 0 AndAlso n < s.Count, o(s(n)), "")
            Dim limiti As New Dictionary(Of Integer, String)
            Dim livello As Integer = 0
            For n As Integer = 0 To s.Count - 1
                Dim i As Integer = s(n)
                Select Case o(i)
                    Case "top"
                        ' Jet's TOP n also returns the rows tied with the last one on the ORDER BY
                        ' columns, and TOP n PERCENT takes a share of the rows; here TOP becomes a
                        ' plain LIMIT n, and a following PERCENT is left in the SQL.
                        If (k(n - 1) = "select" OrElse k(n - 1) = "distinct") AndAlso k(n + 1) <> "" AndAlso Char.IsDigit(k(n + 1)(0)) Then
                            limiti(livello) = t(s(n + 1))
                            t(i) = "" : t(s(n + 1)) = "" : o(s(n + 1)) = ""
                        End If
                    Case "+"
                        ' Jet's + joins two text columns as well, but here it becomes || only next
                        ' to a quoted literal, so SQLite adds such columns as numbers; Jet's &
                        ' (joining text) and \ (integer division) pass through unchanged, and
                        ' SQLite reads & as bitwise AND and has no \ operator.
                        If k(n - 1).StartsWith("'") OrElse k(n + 1).StartsWith("'") Then t(i) = "||"
                    Case "/"
                        t(i) = "*1.0/"
                    Case "("
                        livello += 1
                    Case ")"
                        If limiti.ContainsKey(livello) Then t(i) = " LIMIT " & limiti(livello) & ")" : limiti.Remove(livello)
                        livello -= 1
                    Case "@"
                        t(i) = "?" : t(i + 1) = ""
                    Case "null"
                        If k(n + 1) = "as" AndAlso binari IsNot Nothing Then binari.Add(t(s(n + 2)).Trim("["c, "]"c))
                    Case Else
                        If Funzioni.Contains(o(i)) AndAlso k(n + 1) = "(" Then
                            t(i) = "jet"
                            t(s(n + 1)) = "('" & o(i) & "'" & If(k(n + 2) = ")", "", ",")
                        End If
                End Select
            Next
            If limiti.ContainsKey(0) Then t.Add(" LIMIT " & limiti(0))
            Select Case k(0)
                Case "alter"
                    conn.Colonne.Clear()
                    If TipiAlter.ContainsKey(k(s.Count - 1)) Then t(s(s.Count - 1)) = TipiAlter(k(s.Count - 1))
                Case "insert"
                    ' insert into T (c1, ...) values (v1, ...)
                    Dim cols As New List(Of String)
                    Dim n As Integer = 4
                    While n < s.Count AndAlso k(3) = "(" AndAlso k(n) <> ")"
                        If k(n) <> "," Then cols.Add(k(n).Trim("["c, "]"c))
                        n += 1
                    End While
                    If k(n + 1) = "values" AndAlso k(n + 2) = "(" Then
                        n += 3
                        For Each c As String In cols
                            n = Avvolgi(t, s, o, n, ColonneDi(conn, k(2).Trim("["c, "]"c)), c) + 1
                        Next
                    End If
                Case "update"
                    ' update T set c1 = v1, ... where ...
                    Dim n As Integer = 3
                    While n + 1 < s.Count AndAlso k(2) = "set" AndAlso k(n + 1) = "="
                        n = Avvolgi(t, s, o, n + 2, ColonneDi(conn, k(1).Trim("["c, "]"c)), k(n).Trim("["c, "]"c))
                        If k(n) <> "," Then Exit While
                        n += 1
                    End While
            End Select
            Return String.Concat(t)
        End Function

        ' Wraps the value that starts at s(n) in jet('=TYPE', ...), which stores it as the column's
        ' type. Returns the index of the token that ends the value.
        Private Function Avvolgi(ByVal t As List(Of String), ByVal s As List(Of Integer), ByVal o As List(Of String), ByVal n As Integer, ByVal tipi As Dictionary(Of String, String), ByVal colonna As String) As Integer
            Dim fine As Integer = n
            Dim livello As Integer = 0
            While fine < s.Count
                Dim x As String = o(s(fine))
                If livello = 0 AndAlso (x = "," OrElse x = ")" OrElse x = "where") Then Exit While
                If x = "(" Then livello += 1
                If x = ")" Then livello -= 1
                fine += 1
            End While
            Dim tipo As String = Nothing
            If fine > n AndAlso tipi.TryGetValue(colonna, tipo) AndAlso tipo <> "TEXT" Then
                t(s(n)) = "jet('=" & tipo & "'," & t(s(n))
                t(s(fine - 1)) &= ")"
            End If
            Return fine
        End Function

        Friend Function ColonneDi(ByVal conn As OleDbConnection, ByVal tabella As String) As Dictionary(Of String, String)
            Dim tipi As Dictionary(Of String, String) = Nothing
            If conn.Colonne.TryGetValue(tabella, tipi) Then Return tipi
            tipi = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("pragma table_info('" & tabella.Replace("'", "''") & "')", conn.Sqlite), r = cmd.ExecuteReader()
                While r.Read()
                    tipi(r.GetString(1)) = r.GetString(2).Split(" "c, "("c)(0).ToUpperInvariant()
                End While
            End Using
            conn.Colonne(tabella) = tipi
            Return tipi
        End Function

        ' The SQLite command for a Jet command: its text rewritten, its parameters bound in order.
        Friend Function Comando(ByVal jet As OleDbCommand, ByVal binari As HashSet(Of String)) As Mono.Data.Sqlite.SqliteCommand
            Dim cmd As New Mono.Data.Sqlite.SqliteCommand(Traduci(jet.CommandText, jet.Conn, binari), jet.Conn.Sqlite)
            For Each p As OleDbParameter In jet.Parameters
                cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = If(TypeOf p.Value Is DateTime, CDate(p.Value).ToString(FormatoData, Globalization.CultureInfo.InvariantCulture), If(TypeOf p.Value Is Boolean, If(CBool(p.Value), -1, 0), p.Value))})
            Next
            Return cmd
        End Function

        ' Runs a query and loads its rows into dt, typing each column as Jet would: from the column's
        ' declared type, else from the values (sortable date text is a date, "null as X" is binary).
        Friend Function Riempi(ByVal jet As OleDbCommand, ByVal dt As DataTable) As Integer
            Dim binari As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim righe As New List(Of Object())
            Dim dichiarati As New List(Of String)
            Using cmd As Mono.Data.Sqlite.SqliteCommand = Comando(jet, binari), r = cmd.ExecuteReader()
                Dim espressione As Integer = 1000
                For i As Integer = 0 To r.FieldCount - 1
                    Dim nome As String = r.GetName(i)
                    If Text.RegularExpressions.Regex.IsMatch(nome, "^[\w\[\]]+\.\w+$") Then nome = nome.Substring(nome.LastIndexOf("."c) + 1)
                    If Not Text.RegularExpressions.Regex.IsMatch(nome, "^\w+$") Then nome = "Expr" & espressione : espressione += 1
                    Dim tipo As String = r.GetDataTypeName(i).Split(" "c, "("c)(0).ToUpperInvariant()
                    Dim base As String = nome
                    Dim conta As Integer = 1
                    While dt.Columns.Contains(nome)
                        nome = base & conta : conta += 1
                    End While
                    dt.Columns.Add(nome)
                    dichiarati.Add(If(tipo = "" AndAlso binari.Contains(nome), "BINARY", tipo))
                Next
                While r.Read()
                    Dim v(r.FieldCount - 1) As Object
                    r.GetValues(v)
                    righe.Add(v)
                End While
            End Using
            For i As Integer = 0 To dt.Columns.Count - 1
                Dim c As Integer = i
                dt.Columns(i).DataType = TipoColonna(dichiarati(i), righe.Select(Function(v) v(c)))
            Next
            dt.BeginLoadData()
            For Each v As Object() In righe
                For i As Integer = 0 To v.Length - 1
                    v(i) = Converti(v(i), dt.Columns(i).DataType)
                Next
                dt.LoadDataRow(v, True)
            Next
            dt.EndLoadData()
            Return righe.Count
        End Function

        Private Function TipoColonna(ByVal dichiarato As String, ByVal valori As IEnumerable(Of Object)) As Type
            Select Case dichiarato
                Case "INTEGER", "LONG" : Return GetType(Integer)
                Case "YESNO" : Return GetType(Boolean)
                Case "CURRENCY" : Return GetType(Decimal)
                Case "DOUBLE" : Return GetType(Double)
                Case "DATETIME" : Return GetType(DateTime)
                Case "TEXT" : Return GetType(String)
                Case "BINARY" : Return GetType(Byte())
            End Select
            Dim tipi As New HashSet(Of Type)
            For Each x As Object In valori
                If Not Nullo(x) Then tipi.Add(If(TypeOf x Is String AndAlso DataIso.IsMatch(CStr(x)), GetType(DateTime), x.GetType()))
            Next
            If tipi.Count = 1 AndAlso tipi.Contains(GetType(Long)) AndAlso valori.All(Function(x) Nullo(x) OrElse Math.Abs(CLng(x)) <= Integer.MaxValue) Then Return GetType(Integer)
            If tipi.Count = 1 Then Return tipi.First()
            If tipi.Count = 2 AndAlso tipi.Contains(GetType(Long)) AndAlso tipi.Contains(GetType(Double)) Then Return GetType(Double)
            Return GetType(String)
        End Function

        Private Function Converti(ByVal x As Object, ByVal tipo As Type) As Object
            If Nullo(x) Then Return DBNull.Value
            If tipo Is GetType(String) Then Return Testo(x)
            If tipo Is GetType(DateTime) Then Return Data(x)
            If tipo Is GetType(Byte()) Then Return x
            Return Convert.ChangeType(x, tipo)
        End Function

        Private Function Nullo(ByVal x As Object) As Boolean
            Return x Is Nothing OrElse TypeOf x Is DBNull
        End Function

        ' Jet's text for a value: numbers and dates in the current culture.
        Private Function Testo(ByVal x As Object) As String
            If TypeOf x Is String AndAlso DataIso.IsMatch(CStr(x)) Then Return CStr(Data(x))
            Return CStr(x)
        End Function

        Private Function Numero(ByVal x As Object) As Double
            If TypeOf x Is String Then Return Double.Parse(CStr(x), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture)
            Return Convert.ToDouble(x)
        End Function

        Private Function Data(ByVal x As Object) As DateTime
            If TypeOf x Is DateTime Then Return CDate(x)
            If TypeOf x Is String AndAlso DataIso.IsMatch(CStr(x)) Then Return DateTime.ParseExact(CStr(x), FormatoData, Globalization.CultureInfo.InvariantCulture)
            If TypeOf x Is String Then Return DateTime.Parse(CStr(x), Globalization.CultureInfo.CurrentCulture)
            Return DateTime.FromOADate(Convert.ToDouble(x))
        End Function

        Private Function Vero(ByVal x As Object) As Boolean
            Dim b As Boolean
            If Nullo(x) Then Return False
            If TypeOf x Is String AndAlso Boolean.TryParse(CStr(x), b) Then Return b
            Return Numero(x) <> 0
        End Function

        ' A #date# literal as Jet reads it: y/m/d when it starts with the year, else m/d/y, or d/m/y
        ' when m/d/y is no date.
        Private Function DataJet(ByVal testo As String) As String
            Dim p() As String = testo.Trim().Split(New Char() {" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
            Dim d() As Integer = p(0).Split("/"c, "-"c, "."c).Select(Function(x) CInt(x)).ToArray()
            Dim ris As DateTime
            If d(0) > 31 Then
                ris = New DateTime(d(0), d(1), d(2))
            ElseIf d(0) > 12 OrElse d(1) > DateTime.DaysInMonth(d(2), d(0)) Then
                ris = New DateTime(d(2), d(1), d(0))
            Else
                ris = New DateTime(d(2), d(0), d(1))
            End If
            If p.Length > 1 Then ris = ris.Add(TimeSpan.Parse(p(1)))
            Return ris.ToString(FormatoData, Globalization.CultureInfo.InvariantCulture)
        End Function

        ' Jet's functions, and "=TYPE" that turns a value written to a column into that column's type.
        Friend Function Funzione(ByVal nome As String, ByVal a() As Object) As Object
            Select Case nome
                Case "now" : Return Now.ToString(FormatoData, Globalization.CultureInfo.InvariantCulture)
                Case "isnull" : Return If(Nullo(a(0)), -1L, 0L)
                Case "=YESNO" : Return If(Vero(a(0)), -1L, 0L)
                Case "iif"
                    Dim v As Object = If(Vero(a(0)), a(1), a(2))
                    Dim altro As Object = If(Vero(a(0)), a(2), a(1))
                    ' Jet gives text when one branch is text and the other is not.
                    If Not Nullo(v) AndAlso Not Nullo(altro) AndAlso Specie(v) <> Specie(altro) AndAlso (Specie(v) = "t" OrElse Specie(altro) = "t") Then Return Testo(v)
                    Return v
            End Select
            If Nullo(a(0)) OrElse (nome.StartsWith("=") AndAlso a(0).Equals("")) Then Return DBNull.Value
            Select Case nome
                Case "cstr" : Return Testo(a(0))
                ' Jet's CInt gives a 16-bit Integer and fails outside -32768 to 32767; here there
                ' is no range check and the result is a 64-bit value.
                Case "cint", "=INTEGER" : Return CLng(Math.Round(Numero(a(0)), MidpointRounding.ToEven))
                Case "=DOUBLE", "=CURRENCY" : Return Numero(a(0))
                Case "cdate", "=DATETIME" : Return Data(a(0)).ToString(FormatoData, Globalization.CultureInfo.InvariantCulture)
                Case "len" : Return CLng(Testo(a(0)).Length)
                Case "year" : Return CLng(Data(a(0)).Year)
                Case "round" : Return Math.Round(Numero(a(0)), If(a.Length > 1, CInt(a(1)), 0), MidpointRounding.ToEven)
                Case "format" : Return Strings.Format(If(Specie(a(0)) = "d", CObj(Data(a(0))), a(0)), CStr(a(1)))
                Case "dateadd"
                    If Nullo(a(2)) Then Return DBNull.Value
                    Return DateAndTime.DateAdd(CStr(a(0)), Numero(a(1)), Data(a(2))).ToString(FormatoData, Globalization.CultureInfo.InvariantCulture)
            End Select
            Return a(0)
        End Function

        ' "t" text, "d" date, "n" number.
        Private Function Specie(ByVal x As Object) As String
            If TypeOf x Is String Then Return If(DataIso.IsMatch(CStr(x)), "d", "t")
            Return "n"
        End Function

        ' Jet's LIKE: % and _ wildcards, [abc] and [!abc] classes, case ignored.
        Friend Function Somiglia(ByVal modello As Object, ByVal valore As Object) As Object
            If Nullo(modello) OrElse Nullo(valore) Then Return DBNull.Value
            Dim m As String = CStr(modello)
            Dim re As Text.RegularExpressions.Regex = Nothing
            SyncLock Modelli
                If Not Modelli.TryGetValue(m, re) Then
                    Dim sb As New Text.StringBuilder("^")
                    Dim i As Integer = 0
                    While i < m.Length
                        Dim fine As Integer = If(m(i) = "["c, m.IndexOf("]"c, i + 1), -1)
                        If m(i) = "%"c Then
                            sb.Append(".*")
                        ElseIf m(i) = "_"c Then
                            sb.Append(".")
                        ElseIf fine > i Then
                            Dim classe As String = m.Substring(i + 1, fine - i - 1).Replace("\", "\\").Replace("[", "\[").Replace("^", "\^")
                            sb.Append("[").Append(If(classe.StartsWith("!"), "^" & classe.Substring(1), classe)).Append("]")
                            i = fine
                        Else
                            sb.Append(Text.RegularExpressions.Regex.Escape(m(i)))
                        End If
                        i += 1
                    End While
                    re = New Text.RegularExpressions.Regex(sb.Append("$").ToString(), Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
                    Modelli(m) = re
                End If
            End SyncLock
            Return If(re.IsMatch(Testo(valore)), 1L, 0L)
        End Function
    End Module

    ' jet('name', args...): the rewritten Jet function calls.
    <Mono.Data.Sqlite.SqliteFunction(Name:="jet", Arguments:=-1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class FunzioneJet
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetSql.Funzione(CStr(args(0)), args.Skip(1).ToArray())
        End Function
    End Class

    ' Replaces SQLite's LIKE (x LIKE y calls like(y, x)).
    <Mono.Data.Sqlite.SqliteFunction(Name:="like", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
    Friend Class LikeJet
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return JetSql.Somiglia(args(0), args(1))
        End Function
    End Class

End Namespace
