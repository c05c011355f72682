<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDisponi
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblTitolo = New System.Windows.Forms.Label()
        Me.TxtNumero = New System.Windows.Forms.TextBox()
        Me.ChkOrdina = New System.Windows.Forms.CheckBox()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblTitolo
        '
        Me.LblTitolo.AutoSize = True
        Me.LblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo.Location = New System.Drawing.Point(13, 16)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(313, 13)
        Me.LblTitolo.TabIndex = 0
        Me.LblTitolo.Text = "Quanti francobolli vuoi disporre per riga (da 1 a 20) ?"
        '
        'TxtNumero
        '
        Me.TxtNumero.Location = New System.Drawing.Point(332, 13)
        Me.TxtNumero.MaxLength = 2
        Me.TxtNumero.Name = "TxtNumero"
        Me.TxtNumero.Size = New System.Drawing.Size(40, 21)
        Me.TxtNumero.TabIndex = 1
        Me.TxtNumero.Text = "5"
        '
        'ChkOrdina
        '
        Me.ChkOrdina.AutoSize = True
        Me.ChkOrdina.BackColor = System.Drawing.Color.Transparent
        Me.ChkOrdina.Location = New System.Drawing.Point(16, 51)
        Me.ChkOrdina.Name = "ChkOrdina"
        Me.ChkOrdina.Size = New System.Drawing.Size(232, 17)
        Me.ChkOrdina.TabIndex = 2
        Me.ChkOrdina.Text = "Ordina in base all'anno di emissione"
        Me.ChkOrdina.UseVisualStyleBackColor = False
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(155, 102)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(75, 23)
        Me.BtnOk.TabIndex = 3
        Me.BtnOk.Text = "Ok"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'FrmDisponi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(388, 138)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.ChkOrdina)
        Me.Controls.Add(Me.TxtNumero)
        Me.Controls.Add(Me.LblTitolo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmDisponi"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Disponi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents TxtNumero As System.Windows.Forms.TextBox
    Friend WithEvents ChkOrdina As System.Windows.Forms.CheckBox
    Friend WithEvents BtnOk As System.Windows.Forms.Button
End Class
