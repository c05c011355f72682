<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAvanzamento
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAvanzamento))
        Me.PnlNuovaInstallazioneEsterno = New System.Windows.Forms.Panel
        Me.PnlImg = New System.Windows.Forms.Panel
        Me.LblImg = New System.Windows.Forms.Label
        Me.LblInfo = New System.Windows.Forms.Label
        Me.Pb1 = New System.Windows.Forms.ProgressBar
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PnlNuovaInstallazioneEsterno.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlNuovaInstallazioneEsterno
        '
        Me.PnlNuovaInstallazioneEsterno.BackColor = System.Drawing.Color.White
        Me.PnlNuovaInstallazioneEsterno.Controls.Add(Me.PnlImg)
        Me.PnlNuovaInstallazioneEsterno.Controls.Add(Me.LblImg)
        Me.PnlNuovaInstallazioneEsterno.Location = New System.Drawing.Point(15, 13)
        Me.PnlNuovaInstallazioneEsterno.Name = "PnlNuovaInstallazioneEsterno"
        Me.PnlNuovaInstallazioneEsterno.Padding = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.PnlNuovaInstallazioneEsterno.Size = New System.Drawing.Size(129, 106)
        Me.PnlNuovaInstallazioneEsterno.TabIndex = 7
        '
        'PnlImg
        '
        Me.PnlImg.BackColor = System.Drawing.Color.SkyBlue
        Me.PnlImg.BackgroundImage = Global.FrancobollinoSetup.My.Resources.Resources.Setup_Install
        Me.PnlImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PnlImg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PnlImg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlImg.Location = New System.Drawing.Point(6, 5)
        Me.PnlImg.Name = "PnlImg"
        Me.PnlImg.Size = New System.Drawing.Size(117, 77)
        Me.PnlImg.TabIndex = 5
        '
        'LblImg
        '
        Me.LblImg.BackColor = System.Drawing.Color.White
        Me.LblImg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblImg.Location = New System.Drawing.Point(6, 82)
        Me.LblImg.Name = "LblImg"
        Me.LblImg.Size = New System.Drawing.Size(117, 19)
        Me.LblImg.TabIndex = 1
        Me.LblImg.Text = "Nuova installazione"
        Me.LblImg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblInfo
        '
        Me.LblInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Location = New System.Drawing.Point(156, 72)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(447, 23)
        Me.LblInfo.TabIndex = 8
        Me.LblInfo.Text = "Label1"
        '
        'Pb1
        '
        Me.Pb1.Location = New System.Drawing.Point(156, 96)
        Me.Pb1.Name = "Pb1"
        Me.Pb1.Size = New System.Drawing.Size(447, 23)
        Me.Pb1.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.FrancobollinoSetup.My.Resources.Resources.Scritta
        Me.PictureBox1.Location = New System.Drawing.Point(212, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(338, 58)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'FrmAvanzamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.FrancobollinoSetup.My.Resources.Resources.GradienteBlu
        Me.ClientSize = New System.Drawing.Size(618, 130)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Pb1)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.PnlNuovaInstallazioneEsterno)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAvanzamento"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avanzamento installazione 2.0"
        Me.PnlNuovaInstallazioneEsterno.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlNuovaInstallazioneEsterno As System.Windows.Forms.Panel
    Friend WithEvents PnlImg As System.Windows.Forms.Panel
    Friend WithEvents LblImg As System.Windows.Forms.Label
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents Pb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
