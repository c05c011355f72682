Public Class FrmTrasferimento
    Private _totali As Integer
    Private _valore As Integer

#Region "Costruttore"

    ''' <summary>
    ''' Costruttore della classe
    ''' </summary>
    Public Sub New()
        ' chiamata necessaria per la progettazione del Windows Form
        InitializeComponent()
        ' aggiunge le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        Init()
    End Sub

    ''' <summary>
    ''' Costruttore della classe
    ''' </summary>
    Public Sub New(ByVal Tot As Integer)
        ' chiamata necessaria per la progettazione del Windows Form
        InitializeComponent()
        ' aggiunge le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        _totali = Tot
        ' _totali is set before Init so the count shows the total.
        Init()
    End Sub

#End Region

#Region "Init"

    ''' <summary>
    ''' Effettua l'inizializzazione della maschera
    ''' </summary>
    Private Sub Init()
        LblPercentuale.Text = "0 %"
        LblInfo.Text = " 0 / " & _totali.ToString
        ' DoEvents lets the labels repaint and the Cancel click run while the caller is busy.
        Application.DoEvents()
    End Sub

#End Region

#Region "BtnAnnullaTrasferimento_Click"

    Private Sub BtnAnnullaTrasferimento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnullaTrasferimento.Click

        ' Cancelling only closes this form; nothing here stops the transfer itself.
        Me.Close()

    End Sub

#End Region

#Region "Properties"

    Public Property Valore() As Integer
        Get
            Return _valore
        End Get
        Set(ByVal value As Integer)
            _valore = value
            ' Expects _totali above zero; for example, 37 of 150 gives 3700 / 150 = 24.67, shown
            ' as "25 %".
            LblPercentuale.Text = Format((_valore * 100) / _totali, "n0") & " %"
            LblInfo.Text = _valore.ToString & " / " & _totali.ToString
            Application.DoEvents()
        End Set
    End Property

#End Region

End Class
