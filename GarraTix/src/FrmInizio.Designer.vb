<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInizio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmInizio))
        Me.LnkNome = New System.Windows.Forms.LinkLabel
        Me.LblSincronizzazione = New System.Windows.Forms.Label
        Me.LblPulizia = New System.Windows.Forms.Label
        Me.LnkLicenza = New System.Windows.Forms.LinkLabel
        Me.LnkLink = New System.Windows.Forms.LinkLabel
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.LnkDb = New System.Windows.Forms.LinkLabel
        Me.LblVersione = New System.Windows.Forms.Label
        Me.Fbd = New System.Windows.Forms.FolderBrowserDialog
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LnkNome
        '
        Me.LnkNome.BackColor = System.Drawing.Color.Transparent
        Me.LnkNome.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LnkNome.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LnkNome.Location = New System.Drawing.Point(12, 228)
        Me.LnkNome.Name = "LnkNome"
        Me.LnkNome.Size = New System.Drawing.Size(555, 21)
        Me.LnkNome.TabIndex = 7
        Me.LnkNome.Text = "Controllo nome utente"
        Me.LnkNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSincronizzazione
        '
        Me.LblSincronizzazione.BackColor = System.Drawing.Color.Transparent
        Me.LblSincronizzazione.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblSincronizzazione.Location = New System.Drawing.Point(12, 271)
        Me.LblSincronizzazione.Name = "LblSincronizzazione"
        Me.LblSincronizzazione.Size = New System.Drawing.Size(555, 21)
        Me.LblSincronizzazione.TabIndex = 6
        Me.LblSincronizzazione.Text = "Avvio sincronizzazione"
        Me.LblSincronizzazione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPulizia
        '
        Me.LblPulizia.BackColor = System.Drawing.Color.Transparent
        Me.LblPulizia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblPulizia.Location = New System.Drawing.Point(12, 250)
        Me.LblPulizia.Name = "LblPulizia"
        Me.LblPulizia.Size = New System.Drawing.Size(555, 21)
        Me.LblPulizia.TabIndex = 5
        Me.LblPulizia.Text = "Pulizia cartelle"
        Me.LblPulizia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LnkLicenza
        '
        Me.LnkLicenza.BackColor = System.Drawing.Color.Transparent
        Me.LnkLicenza.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LnkLicenza.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LnkLicenza.Location = New System.Drawing.Point(12, 186)
        Me.LnkLicenza.Name = "LnkLicenza"
        Me.LnkLicenza.Size = New System.Drawing.Size(555, 21)
        Me.LnkLicenza.TabIndex = 17
        Me.LnkLicenza.Text = "Verifica licenza"
        Me.LnkLicenza.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LnkLink
        '
        Me.LnkLink.AutoSize = True
        Me.LnkLink.BackColor = System.Drawing.Color.Transparent
        Me.LnkLink.Location = New System.Drawing.Point(222, 90)
        Me.LnkLink.Name = "LnkLink"
        Me.LnkLink.Size = New System.Drawing.Size(122, 13)
        Me.LnkLink.TabIndex = 20
        Me.LnkLink.TabStop = True
        Me.LnkLink.Text = "www.filatelia.example"
        '
        'PicLogo
        '
        Me.PicLogo.BackColor = System.Drawing.Color.Transparent
        Me.PicLogo.Image = Global.GarraTix.My.Resources.Resources.Scritta
        Me.PicLogo.Location = New System.Drawing.Point(11, 4)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(556, 89)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicLogo.TabIndex = 19
        Me.PicLogo.TabStop = False
        '
        'LnkDb
        '
        Me.LnkDb.BackColor = System.Drawing.Color.Transparent
        Me.LnkDb.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LnkDb.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LnkDb.Location = New System.Drawing.Point(12, 207)
        Me.LnkDb.Name = "LnkDb"
        Me.LnkDb.Size = New System.Drawing.Size(555, 21)
        Me.LnkDb.TabIndex = 21
        Me.LnkDb.Text = "Verifica database"
        Me.LnkDb.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblVersione
        '
        Me.LblVersione.BackColor = System.Drawing.Color.Transparent
        Me.LblVersione.ForeColor = System.Drawing.Color.Gray
        Me.LblVersione.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblVersione.Location = New System.Drawing.Point(416, 82)
        Me.LblVersione.Name = "LblVersione"
        Me.LblVersione.Size = New System.Drawing.Size(139, 21)
        Me.LblVersione.TabIndex = 23
        Me.LblVersione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmInizio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.GarraTix.My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(579, 303)
        Me.Controls.Add(Me.LblVersione)
        Me.Controls.Add(Me.LnkDb)
        Me.Controls.Add(Me.LnkLink)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.LnkLicenza)
        Me.Controls.Add(Me.LnkNome)
        Me.Controls.Add(Me.LblSincronizzazione)
        Me.Controls.Add(Me.LblPulizia)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmInizio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avvio programma"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LnkNome As System.Windows.Forms.LinkLabel
    Friend WithEvents LblSincronizzazione As System.Windows.Forms.Label
    Friend WithEvents LblPulizia As System.Windows.Forms.Label
    Friend WithEvents LnkLicenza As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkLink As System.Windows.Forms.LinkLabel
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents LnkDb As System.Windows.Forms.LinkLabel
    Friend WithEvents LblVersione As System.Windows.Forms.Label
    Friend WithEvents Fbd As System.Windows.Forms.FolderBrowserDialog
End Class
