''' <summary>
''' Pairs a points value with a duration in milliseconds; both are set once by the constructor and
''' exposed only through read-only properties.
''' </summary>
Public Class Punteggio
    Private _punti As Int16
    Private _millisecondi As Double

    Public Sub New(ByVal Punti As Int16, ByVal Millisecondi As Double)
        _punti = Punti
        _millisecondi = Millisecondi
    End Sub

    Public ReadOnly Property Punti() As Int16
        Get
            Return _punti
        End Get
    End Property

    Public ReadOnly Property Millisecondi() As Double
        Get
            Return _millisecondi
        End Get
    End Property
End Class
