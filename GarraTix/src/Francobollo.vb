''' <summary>
''' Holds one catalogue entry. The constructor stores the descriptive data and the image, then
''' fetches the three latest quotations for IdIntestazione from ModGame.getUltimeQuotazioniGame.
''' Read-only properties expose the data, and several turn numbers into display strings. Serie drops
''' bracketed years, and Bandiera picks an image resource from the nation and the period. The shared
''' CompareByAnno orders entries by year for sorting.
''' </summary>
Public Class Francobollo
    Private _idIntestazione As Int16

    Private _idControllo As String
    Private _anno As String
    Private _img As System.Drawing.Image
    Private _base As Integer
    Private _altezza As Integer
    Private _valoreFacciale As Double
    Private _titolo As String
    Private _descrizione As String
    Private _nazione As String
    Private _periodo As String
    Private _periodoDettaglio As String

    Private _valuta As String
    Private _serie As String
    ''' <summary>
    ''' These three values are not constructor arguments; they are filled from the quotation list at
    ''' the end of New, and zero means no quotation.
    ''' </summary>
    Private _quotazioneNuovo As Double
    Private _quotazioneNuovoLinguellato As Double
    Private _quotazioneUsato As Double
    Private _tiratura As Double


    Public Sub New(ByVal IdControllo As String, ByVal IdIntestazione As Integer, _
                   ByVal Img As System.Drawing.Image, ByVal Base As Integer, _
                   ByVal Altezza As Integer, ByVal Anno As String, _
                   ByVal Titolo As String, ByVal Descrizione As String, _
                   ByVal Nazione As String, ByVal Periodo As String, _
                   ByVal PeriodoDettaglio As String, _
                   ByVal ValoreFacciale As Double, _
                   ByVal Valuta As String, ByVal Serie As String, _
                   ByVal Tiratura As Double)

        Me._idControllo = IdControllo
        ' The Integer argument is narrowed into an Int16 field, so a value outside -32768..32767
        ' throws an OverflowException here.
        Me._idIntestazione = IdIntestazione
        Me._img = Img
        Me._base = Base
        Me._altezza = Altezza

        Me._anno = Anno
        Me._titolo = Titolo
        Me._descrizione = Descrizione

        Me._nazione = Nazione
        Me._periodo = Periodo
        Me._periodoDettaglio = PeriodoDettaglio

        Me._valoreFacciale = ValoreFacciale

        Me._valuta = Valuta
        Me._serie = Serie
        Me._tiratura = Tiratura

        ' The list is read by position and needs at least three values: index 0 goes to
        ' _quotazioneNuovo, 1 to _quotazioneNuovoLinguellato and 2 to _quotazioneUsato. A shorter
        ' list throws ArgumentOutOfRangeException, and extra entries are ignored.
        Dim quotazioni As List(Of Double)
        quotazioni = ModGame.getUltimeQuotazioniGame(Me._idIntestazione)
        Me._quotazioneNuovo = quotazioni(0)
        Me._quotazioneNuovoLinguellato = quotazioni(1)
        Me._quotazioneUsato = quotazioni(2)

    End Sub

    ''' <summary>
    ''' The signature matches Comparison(Of Francobollo), so it can be passed to List.Sort, and a
    ''' Nothing entry sorts before any non-null one. Years are compared as strings rather than
    ''' numbers, so "999" sorts after "1955", and x.Anno must not be Nothing.
    ''' </summary>
    Public Shared Function CompareByAnno(ByVal x As Francobollo, ByVal y As Francobollo) As Integer
        If x Is Nothing Then
            If y Is Nothing Then
                ' If x is null and y is null, they're
                ' equal.
                Return 0
            Else
                ' If x is null and y is not null, y
                ' is greater.
                Return -1
            End If
        Else
            ' If x is not null...
            '
            If y Is Nothing Then
                ' ...and y is null, x is greater.
                Return 1
            Else
                ' ...and y is not null, compare the 
                ' years.
                ' 

                Dim retval As Integer = x.Anno.CompareTo(y.Anno)

                If retval <> 0 Then
                    ' Anni diversi 
                    Return retval
                Else
                    Return x.Anno.CompareTo(y.Anno)
                End If
            End If
        End If
    End Function

#Region "Proprietà"
    ''' <summary>
    ''' Conditions are checked top to bottom with exact string matches, and the first hit wins.
    ''' "Italia" maps to a flag only with the period "Repubblica Italiana" or "Regno", so "Italia"
    ''' with any other period gets the Question image, as does any unknown nation.
    ''' </summary>
    Public ReadOnly Property Bandiera() As System.Drawing.Image
        Get
            If Me._nazione = "Città del Vaticano" Then
                Return My.Resources.vaticano
            ElseIf Me._nazione = "Italia" AndAlso Me._periodo = "Repubblica Italiana" Then
                Return My.Resources.italia
            ElseIf Me._nazione = "Sovrano Militare Ordine di Malta" Then
                Return My.Resources.smom
            ElseIf Me._nazione = "Repubblica di San Marino" Then
                Return My.Resources.sanMarino
            ElseIf Me._nazione = "Possedimenti Italiani" Then
                Return My.Resources.Colonie
            ElseIf Nazione = "Italia" AndAlso Periodo = "Regno" Then
                Return My.Resources.Regno
            Else
                Return My.Resources.Question
            End If
        End Get
    End Property

    Public ReadOnly Property Titolo() As String
        Get
            Return Me._titolo
        End Get
    End Property
    Public ReadOnly Property Descrizione() As String
        Get
            Return Me._descrizione
        End Get
    End Property

    Public ReadOnly Property IdControllo() As String
        Get
            Return Me._idControllo
        End Get
    End Property

    Public ReadOnly Property Anno() As String
        Get
            Return Me._anno
        End Get
    End Property

    Public ReadOnly Property IdIntestazione() As Int16
        Get
            Return Me._idIntestazione
        End Get
    End Property

    Public ReadOnly Property Img() As System.Drawing.Image
        Get
            Return Me._img
        End Get
    End Property

    Public ReadOnly Property Base() As Integer
        Get
            Return Me._base
        End Get
    End Property

    Public ReadOnly Property Altezza() As Integer
        Get
            Return Me._altezza
        End Get
    End Property


    ''' <summary>
    ''' With currency "€" the value is formatted "n2", so 0.6 shows as 0.60 in the current culture's
    ''' notation. Any other currency uses CStr, so 1000 stays "1000", with no grouping and no fixed
    ''' decimals.
    ''' </summary>
    Public ReadOnly Property ValoreFacciale() As String
        Get
            If Me._valuta = "€" Then
                Return Format(Me._valoreFacciale, "n2")
            Else
                Return CStr(Me._valoreFacciale)
            End If
        End Get
    End Property
    Public ReadOnly Property Valuta() As String
        Get
            Return Me._valuta
        End Get
    End Property

    Public ReadOnly Property Serie() As String
        Get
            Dim serieTmp As String = ""

            ' A piece after a "(" that opens with four digits and ")" loses those five characters, which drops
            ' a bracketed year; every other piece gets its "(" back. "Flora (1955)" gives "Flora
            ' ".
            If InStr(Me._serie, "(") > 0 Then
                Dim parti() As String = Me._serie.Split("("c)
                serieTmp = parti(0)
                For i As Integer = 1 To parti.Length - 1
                    Dim tmp As String = parti(i)
                    ' InStr is 1-based, so 5 means ")" comes right after four characters. With
                    ' "Flora (1955) bis", the piece "1955) bis" keeps only " bis", which gives
                    ' "Flora  bis" with two spaces. "Fiori (serie A)" keeps its "(serie A)".
                    If InStr(tmp, ")") = 5 AndAlso IsNumeric(Left(tmp, 4)) Then
                        serieTmp &= Right(tmp, tmp.Length - 5)
                    Else
                        serieTmp &= "(" & tmp
                    End If
                Next
                Return serieTmp
            Else
                Return Me._serie
            End If
        End Get
    End Property
    ''' <summary>
    ''' The two quotation properties below follow the same pattern: zero shows as "-", and any other
    ''' value becomes currency text with two decimals in the current culture.
    ''' </summary>
    Public ReadOnly Property QuotazioneNuovo() As String
        Get
            If Me._quotazioneNuovo = 0 Then
                Return "-"
            Else
                Return Format(Me._quotazioneNuovo, "c2")
            End If
        End Get
    End Property
    Public ReadOnly Property QuotazioneNuovoLinguellato() As String
        Get
            If Me._quotazioneNuovoLinguellato = 0 Then
                Return "-"
            Else
                Return Format(Me._quotazioneNuovoLinguellato, "c2")
            End If
        End Get
    End Property
    Public ReadOnly Property QuotazioneUsato() As String
        Get
            If Me._quotazioneUsato = 0 Then
                Return "-"
            Else
                Return Format(Me._quotazioneUsato, "c2")
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike the quotations, zero gives an empty string here. "n0" rounds to a whole number with
    ''' group separators, so 1500000 shows as 1,500,000 or 1.500.000 depending on culture.
    ''' </summary>
    Public ReadOnly Property Tiratura() As String
        Get
            If Me._tiratura = 0 Then
                Return ""
            Else
                Return Format(Me._tiratura, "n0")
            End If
        End Get
    End Property

    Public ReadOnly Property Nazione() As String
        Get
            Return Me._nazione
        End Get
    End Property
    Public ReadOnly Property Periodo() As String
        Get
            Return Me._periodo
        End Get
    End Property
    Public ReadOnly Property PeriodoDettaglio() As String
        Get
            Return Me._periodoDettaglio
        End Get
    End Property
#End Region

End Class
