''' <summary>
''' Dialog that asks how many times to copy and exposes that count through nvolte. The copy button
''' or Enter in the text box validates the input, storing it in _nvolte (0 when not numeric), then
''' sets DialogResult to OK, which closes a modal dialog.
''' </summary>
Public Class FrmCopiaPiuVolte
    Private _nvolte As Short
    Private Sub BtnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChiudi.Click
        Me.Close()
    End Sub

    Private Sub BtnCopia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCopia.Click
        copiaPiuVolte()
    End Sub
    Private Sub TxtValore_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtValore.KeyUp
        If e.KeyCode = Keys.Enter Then
            copiaPiuVolte()
        End If
    End Sub
    Private Sub TxtValore_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtValore.Validated
        If IsNumeric(TxtValore.Text) Then
            _nvolte = CShort(TxtValore.Text)
        Else
            _nvolte = 0
        End If
    End Sub
    Private Sub copiaPiuVolte()
        ' Validation runs first so TxtValore_Validated stores the typed text even while the box
        ' still has focus, before the caller reads nvolte.
        Me.ValidateChildren()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Public ReadOnly Property nvolte() As Short
        Get
            Return _nvolte
        End Get
    End Property

    Private Sub FrmCopiaPiuVolte_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TxtValore.ContextMenu = Mod1.Cm
    End Sub
End Class
