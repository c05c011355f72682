<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLicenza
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
        Me.LblLicenza = New System.Windows.Forms.Label
        Me.TxtLicenza = New System.Windows.Forms.TextBox
        Me.BtnAttiva = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblLicenza
        '
        Me.LblLicenza.BackColor = System.Drawing.Color.Transparent
        Me.LblLicenza.Location = New System.Drawing.Point(12, 19)
        Me.LblLicenza.Name = "LblLicenza"
        Me.LblLicenza.Size = New System.Drawing.Size(179, 21)
        Me.LblLicenza.TabIndex = 0
        Me.LblLicenza.Text = "Inserisci la chiave di licenza:"
        Me.LblLicenza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtLicenza
        '
        Me.TxtLicenza.Location = New System.Drawing.Point(185, 18)
        Me.TxtLicenza.MaxLength = 100
        Me.TxtLicenza.Name = "TxtLicenza"
        Me.TxtLicenza.Size = New System.Drawing.Size(291, 21)
        Me.TxtLicenza.TabIndex = 1
        '
        'BtnAttiva
        '
        Me.BtnAttiva.Enabled = False
        Me.BtnAttiva.Location = New System.Drawing.Point(480, 16)
        Me.BtnAttiva.Name = "BtnAttiva"
        Me.BtnAttiva.Size = New System.Drawing.Size(87, 23)
        Me.BtnAttiva.TabIndex = 2
        Me.BtnAttiva.Text = "Attiva"
        Me.BtnAttiva.UseVisualStyleBackColor = True
        '
        'FrmLicenza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(579, 51)
        Me.Controls.Add(Me.BtnAttiva)
        Me.Controls.Add(Me.TxtLicenza)
        Me.Controls.Add(Me.LblLicenza)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmLicenza"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Attivazione licenza"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblLicenza As System.Windows.Forms.Label
    Friend WithEvents TxtLicenza As System.Windows.Forms.TextBox
    Friend WithEvents BtnAttiva As System.Windows.Forms.Button
End Class
