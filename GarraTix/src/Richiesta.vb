''' <summary>
''' Holds one request's nation, period, period detail, title, tree node and count, all set at
''' construction. Only the count can be changed later, through its property, and the title and node
''' have no accessor.
''' </summary>
Public Class Richiesta
    Dim _nazione As String
    Dim _periodo As String
    Dim _periodoDettaglio As String
    Dim _titolo As String
    Dim _nodo As TreeNode
    Dim _nVolte As Long

    ''' <summary>
    ''' ByRef parameters are only read here: the count is copied into its field, so later changes to
    ''' the caller's variable are not seen.
    ''' </summary>
    Sub New(ByVal Nazione As String, ByVal Periodo As String, ByVal PeriodoDettaglio As String, ByRef Nodo As TreeNode, ByRef NVolte As Long, ByVal Titolo As String)
        _nazione = Nazione
        _periodo = Periodo
        _periodoDettaglio = PeriodoDettaglio
        _nodo = Nodo
        _nVolte = NVolte
        _titolo = Titolo
    End Sub

    ReadOnly Property Nazione() As String
        Get
            Return _nazione
        End Get
    End Property

    ReadOnly Property Periodo() As String
        Get
            Return _periodo
        End Get
    End Property

    ReadOnly Property PeriodoDettaglio() As String
        Get
            Return _periodoDettaglio
        End Get
    End Property

    Property NVolte() As Long
        Get
            Return _nVolte
        End Get
        Set(ByVal value As Long)
            _nVolte = value
        End Set
    End Property
End Class
