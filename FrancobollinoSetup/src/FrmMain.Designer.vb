<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PnlAggiornamentoEsterno = New System.Windows.Forms.Panel
        Me.PnlAggiornamento = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LblNuovaInstallazione = New System.Windows.Forms.Label
        Me.PnlNuovaInstallazioneEsterno = New System.Windows.Forms.Panel
        Me.PnlNuovaInstallazione = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlAggiornamentoEsterno.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PnlNuovaInstallazioneEsterno.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = Global.FrancobollinoSetup.My.Resources.Resources.Scritta
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(338, 58)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Location = New System.Drawing.Point(5, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Aggiornamento"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlAggiornamentoEsterno
        '
        Me.PnlAggiornamentoEsterno.BackColor = System.Drawing.Color.White
        Me.PnlAggiornamentoEsterno.Controls.Add(Me.PnlAggiornamento)
        Me.PnlAggiornamentoEsterno.Controls.Add(Me.Label1)
        Me.PnlAggiornamentoEsterno.Location = New System.Drawing.Point(12, 109)
        Me.PnlAggiornamentoEsterno.Name = "PnlAggiornamentoEsterno"
        Me.PnlAggiornamentoEsterno.Padding = New System.Windows.Forms.Padding(5)
        Me.PnlAggiornamentoEsterno.Size = New System.Drawing.Size(150, 150)
        Me.PnlAggiornamentoEsterno.TabIndex = 2
        '
        'PnlAggiornamento
        '
        Me.PnlAggiornamento.BackColor = System.Drawing.Color.LightGreen
        Me.PnlAggiornamento.BackgroundImage = Global.FrancobollinoSetup.My.Resources.Resources.update_tool
        Me.PnlAggiornamento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PnlAggiornamento.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PnlAggiornamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlAggiornamento.Location = New System.Drawing.Point(5, 5)
        Me.PnlAggiornamento.Name = "PnlAggiornamento"
        Me.PnlAggiornamento.Size = New System.Drawing.Size(140, 121)
        Me.PnlAggiornamento.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.LblNuovaInstallazione)
        Me.GroupBox1.Location = New System.Drawing.Point(176, 266)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 170)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'LblNuovaInstallazione
        '
        Me.LblNuovaInstallazione.BackColor = System.Drawing.Color.Transparent
        Me.LblNuovaInstallazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblNuovaInstallazione.Location = New System.Drawing.Point(3, 17)
        Me.LblNuovaInstallazione.Name = "LblNuovaInstallazione"
        Me.LblNuovaInstallazione.Size = New System.Drawing.Size(144, 150)
        Me.LblNuovaInstallazione.TabIndex = 8
        Me.LblNuovaInstallazione.Text = "Scegli ""Nuova installazione"" per effettuare una nuova installazione del software." & _
            vbCrLf & vbCrLf & "Eventuali dati precedenti saranno cancellati!"
        Me.LblNuovaInstallazione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlNuovaInstallazioneEsterno
        '
        Me.PnlNuovaInstallazioneEsterno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlNuovaInstallazioneEsterno.BackColor = System.Drawing.Color.White
        Me.PnlNuovaInstallazioneEsterno.Controls.Add(Me.PnlNuovaInstallazione)
        Me.PnlNuovaInstallazioneEsterno.Controls.Add(Me.Label3)
        Me.PnlNuovaInstallazioneEsterno.Location = New System.Drawing.Point(176, 109)
        Me.PnlNuovaInstallazioneEsterno.Name = "PnlNuovaInstallazioneEsterno"
        Me.PnlNuovaInstallazioneEsterno.Padding = New System.Windows.Forms.Padding(5)
        Me.PnlNuovaInstallazioneEsterno.Size = New System.Drawing.Size(150, 150)
        Me.PnlNuovaInstallazioneEsterno.TabIndex = 6
        '
        'PnlNuovaInstallazione
        '
        Me.PnlNuovaInstallazione.BackColor = System.Drawing.Color.SkyBlue
        Me.PnlNuovaInstallazione.BackgroundImage = Global.FrancobollinoSetup.My.Resources.Resources.Setup_Install
        Me.PnlNuovaInstallazione.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PnlNuovaInstallazione.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PnlNuovaInstallazione.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlNuovaInstallazione.Location = New System.Drawing.Point(5, 5)
        Me.PnlNuovaInstallazione.Name = "PnlNuovaInstallazione"
        Me.PnlNuovaInstallazione.Size = New System.Drawing.Size(140, 121)
        Me.PnlNuovaInstallazione.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(5, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Nuova installazione"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 266)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 170)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 150)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Scegli ""Aggiornamento"" per aggiornare un'installazione precedente del software. " & _
            vbCrLf & vbCrLf & "Questa opzione preserverà i tuoi dati esistenti applicando i nuovi aggiornament" & _
            "i al software e al database."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(137, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 18)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "SETUP"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.FrancobollinoSetup.My.Resources.Resources.GradienteBlu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(338, 448)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PnlNuovaInstallazioneEsterno)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PnlAggiornamentoEsterno)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scelta modalità d'installazione 2.0"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlAggiornamentoEsterno.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.PnlNuovaInstallazioneEsterno.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PnlAggiornamentoEsterno As System.Windows.Forms.Panel
    Friend WithEvents PnlAggiornamento As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PnlNuovaInstallazioneEsterno As System.Windows.Forms.Panel
    Friend WithEvents PnlNuovaInstallazione As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblNuovaInstallazione As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
