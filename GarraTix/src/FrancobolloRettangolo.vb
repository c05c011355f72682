''' <summary>
''' Where a stamp found by the separation lies on the scanned sheet, in pixels of the sheet, keyed
''' by the (negative) ID of its photo row.
''' </summary>
Public Class FrancobolloRettangolo
    Private _idFoto As Long
    Private _x As Integer
    Private _y As Integer
    Private _w As Integer
    Private _h As Integer

    Public Sub New(ByVal IdFoto As Long, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer)
        _idFoto = IdFoto
        _x = X
        _y = Y
        _w = W
        _h = H
    End Sub

    Public ReadOnly Property IdFoto() As Long
        Get
            Return _idFoto
        End Get
    End Property

    Public ReadOnly Property X() As Integer
        Get
            Return _x
        End Get
    End Property

    Public ReadOnly Property Y() As Integer
        Get
            Return _y
        End Get
    End Property

    Public ReadOnly Property W() As Integer
        Get
            Return _w
        End Get
    End Property

    Public ReadOnly Property H() As Integer
        Get
            Return _h
        End Get
    End Property
End Class
