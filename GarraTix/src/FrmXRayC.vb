' Sets up a form that pairs a results table with a picture of a source record. The second
' constructor binds the given source table, stores the duplicates flag, turns xRayON on and shows
' the current row's photo, all while _noMove is True.
Imports System.IO
Imports TenTec.Windows.iGridLib

Partial Public Class FrmXRayC
    Inherits System.Windows.Forms.Form

    Public WithEvents Bn As System.Windows.Forms.BindingNavigator

    Public DtRicercheRisultati As New DataTable
    Private _rf As New StringFormat
    Private _sfTitolo As New StringFormat
    Private _fontQuotazioni As New Font("Verdana", 8)
    Private _fontDescrizione As New Font("Verdana", 9, FontStyle.Italic)
    Friend Paginazione As New List(Of Byte)
    ''' <summary>
    ''' Results start on the first page with 100 rows per page. _PageIndex counts from 0, as BsPaginazione.Position.
    ''' </summary>
    Private _PageSize As Integer = 100
    Private _PageIndex As Integer = 0
    Public IdRaccoglitori As String = ""


    Private _noLoad As Boolean = False
    Private _visualizzazioneCompatta As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal DtSorgenti As DataTable, ByVal doppioniOn As Boolean)
        InitializeComponent()
        Me.Name = "FrmXRay"
        ' _noMove stays True from here to the end of this constructor, covering both the binding
        ' and the image load.
        _noMove = True
        BsSorgenti.DataSource = DtSorgenti
        _doppioniOn = doppioniOn
        xRayON = True
        ' Current is Nothing when the source table has no rows, so no image is loaded in that
        ' case.
        If BsSorgenti.Current IsNot Nothing Then
            ' The cast fails unless the Foto column holds a Byte array; a DBNull value would throw
            ' here.
            PicSorgente.Image = Image.FromStream(New MemoryStream(CType(BsSorgenti.Current.Item("Foto"), Byte())))
        End If
        _noMove = False
    End Sub

End Class
