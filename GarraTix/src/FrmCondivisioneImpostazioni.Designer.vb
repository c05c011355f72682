<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCondivisioneImpostazioni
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblNome = New System.Windows.Forms.Label
        Me.TxtNome = New System.Windows.Forms.TextBox
        Me.LblEmail = New System.Windows.Forms.Label
        Me.TxtEmail = New System.Windows.Forms.TextBox
        Me.BtnSalva = New System.Windows.Forms.Button
        Me.LblEsito = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LblNome
        '
        Me.LblNome.BackColor = System.Drawing.Color.Transparent
        Me.LblNome.Location = New System.Drawing.Point(12, 15)
        Me.LblNome.Name = "LblNome"
        Me.LblNome.Size = New System.Drawing.Size(179, 21)
        Me.LblNome.TabIndex = 0
        Me.LblNome.Text = "Nome utente per la condivisione:"
        Me.LblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtNome
        '
        Me.TxtNome.Location = New System.Drawing.Point(197, 15)
        Me.TxtNome.MaxLength = 50
        Me.TxtNome.Name = "TxtNome"
        Me.TxtNome.Size = New System.Drawing.Size(277, 21)
        Me.TxtNome.TabIndex = 1
        '
        'LblEmail
        '
        Me.LblEmail.BackColor = System.Drawing.Color.Transparent
        Me.LblEmail.Location = New System.Drawing.Point(12, 44)
        Me.LblEmail.Name = "LblEmail"
        Me.LblEmail.Size = New System.Drawing.Size(179, 21)
        Me.LblEmail.TabIndex = 2
        Me.LblEmail.Text = "E-mail:"
        Me.LblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtEmail
        '
        Me.TxtEmail.Location = New System.Drawing.Point(197, 44)
        Me.TxtEmail.MaxLength = 100
        Me.TxtEmail.Name = "TxtEmail"
        Me.TxtEmail.Size = New System.Drawing.Size(277, 21)
        Me.TxtEmail.TabIndex = 3
        '
        'BtnSalva
        '
        Me.BtnSalva.Enabled = False
        Me.BtnSalva.Location = New System.Drawing.Point(480, 42)
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(87, 23)
        Me.BtnSalva.TabIndex = 4
        Me.BtnSalva.Text = "Salva"
        Me.BtnSalva.UseVisualStyleBackColor = True
        '
        'LblEsito
        '
        Me.LblEsito.BackColor = System.Drawing.Color.Transparent
        Me.LblEsito.ForeColor = System.Drawing.Color.DarkRed
        Me.LblEsito.Location = New System.Drawing.Point(12, 73)
        Me.LblEsito.Name = "LblEsito"
        Me.LblEsito.Size = New System.Drawing.Size(555, 21)
        Me.LblEsito.TabIndex = 5
        Me.LblEsito.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmCondivisioneImpostazioni
        '
        Me.AcceptButton = Me.BtnSalva
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(579, 103)
        Me.Controls.Add(Me.LblEsito)
        Me.Controls.Add(Me.BtnSalva)
        Me.Controls.Add(Me.TxtEmail)
        Me.Controls.Add(Me.LblEmail)
        Me.Controls.Add(Me.TxtNome)
        Me.Controls.Add(Me.LblNome)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmCondivisioneImpostazioni"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impostazioni condivisione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblNome As System.Windows.Forms.Label
    Friend WithEvents TxtNome As System.Windows.Forms.TextBox
    Friend WithEvents LblEmail As System.Windows.Forms.Label
    Friend WithEvents TxtEmail As System.Windows.Forms.TextBox
    Friend WithEvents BtnSalva As System.Windows.Forms.Button
    Friend WithEvents LblEsito As System.Windows.Forms.Label
End Class
