<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSincronizzazione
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSincronizzazione))
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnSincronizza = New System.Windows.Forms.ToolStripButton()
        Me.BtnControllaAggiornamenti = New System.Windows.Forms.ToolStripButton()
        Me.Pb1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.LblNessunAggiornamento = New System.Windows.Forms.Label()
        Me.StateImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Pnl = New System.Windows.Forms.Panel()
        Me.LblControlloAggiornamenti = New System.Windows.Forms.Label()
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.PnlModalità = New System.Windows.Forms.Panel()
        Me.PicUtenti = New System.Windows.Forms.PictureBox()
        Me.PicFrancobollino = New System.Windows.Forms.PictureBox()
        Me.RdbUtenti = New System.Windows.Forms.RadioButton()
        Me.RdbFrancobollino = New System.Windows.Forms.RadioButton()
        Me.TlsMenù.SuspendLayout()
        Me.Pnl.SuspendLayout()
        Me.PnlModalità.SuspendLayout()
        CType(Me.PicUtenti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFrancobollino, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSincronizza, Me.BtnControllaAggiornamenti, Me.Pb1})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 484)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Size = New System.Drawing.Size(567, 25)
        Me.TlsMenù.TabIndex = 3
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnSincronizza
        '
        Me.BtnSincronizza.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSincronizza.AutoToolTip = False
        Me.BtnSincronizza.Enabled = False
        Me.BtnSincronizza.Image = My.Resources.Resources.avanti
        Me.BtnSincronizza.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSincronizza.Name = "BtnSincronizza"
        Me.BtnSincronizza.Size = New System.Drawing.Size(145, 22)
        Me.BtnSincronizza.Text = "Avvia sincronizzazione"
        '
        'BtnControllaAggiornamenti
        '
        Me.BtnControllaAggiornamenti.AutoToolTip = False
        Me.BtnControllaAggiornamenti.Image = My.Resources.Resources.NetworkConnection
        Me.BtnControllaAggiornamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnControllaAggiornamenti.Name = "BtnControllaAggiornamenti"
        Me.BtnControllaAggiornamenti.Size = New System.Drawing.Size(157, 22)
        Me.BtnControllaAggiornamenti.Text = "Controlla aggiornamenti"
        '
        'Pb1
        '
        Me.Pb1.Name = "Pb1"
        Me.Pb1.Size = New System.Drawing.Size(200, 22)
        Me.Pb1.Visible = False
        '
        'LblNessunAggiornamento
        '
        Me.LblNessunAggiornamento.BackColor = System.Drawing.Color.White
        Me.LblNessunAggiornamento.ForeColor = System.Drawing.Color.Gray
        Me.LblNessunAggiornamento.Image = My.Resources.Resources.InfoYes
        Me.LblNessunAggiornamento.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblNessunAggiornamento.Location = New System.Drawing.Point(187, 160)
        Me.LblNessunAggiornamento.Name = "LblNessunAggiornamento"
        Me.LblNessunAggiornamento.Size = New System.Drawing.Size(235, 20)
        Me.LblNessunAggiornamento.TabIndex = 6
        Me.LblNessunAggiornamento.Text = "Nessuno aggiornamento disponibile."
        Me.LblNessunAggiornamento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblNessunAggiornamento.Visible = False
        '
        'StateImageList
        '
        Me.StateImageList.ImageStream = CType(resources.GetObject("StateImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StateImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StateImageList.Images.SetKeyName(0, "")
        Me.StateImageList.Images.SetKeyName(1, "Check2.gif")
        Me.StateImageList.Images.SetKeyName(2, "Check1.gif")
        Me.StateImageList.Images.SetKeyName(3, "Check3.png")
        '
        'Pnl
        '
        Me.Pnl.Controls.Add(Me.LblControlloAggiornamenti)
        Me.Pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pnl.Location = New System.Drawing.Point(12, 53)
        Me.Pnl.Name = "Pnl"
        Me.Pnl.Size = New System.Drawing.Size(567, 393)
        Me.Pnl.TabIndex = 7
        '
        'LblControlloAggiornamenti
        '
        Me.LblControlloAggiornamenti.BackColor = System.Drawing.Color.White
        Me.LblControlloAggiornamenti.ForeColor = System.Drawing.Color.Gray
        Me.LblControlloAggiornamenti.Image = My.Resources.Resources.progressbar
        Me.LblControlloAggiornamenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblControlloAggiornamenti.Location = New System.Drawing.Point(138, 194)
        Me.LblControlloAggiornamenti.Name = "LblControlloAggiornamenti"
        Me.LblControlloAggiornamenti.Size = New System.Drawing.Size(306, 20)
        Me.LblControlloAggiornamenti.TabIndex = 7
        Me.LblControlloAggiornamenti.Text = "Controllo aggiornamenti in corso..."
        Me.LblControlloAggiornamenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblControlloAggiornamenti.Visible = False
        '
        'LblInfo
        '
        Me.LblInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblInfo.ForeColor = System.Drawing.Color.Gray
        Me.LblInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo.Location = New System.Drawing.Point(12, 446)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(567, 38)
        Me.LblInfo.TabIndex = 8
        Me.LblInfo.Text = "Il numero tra parentesi indica il totale degli elementi (Schede, immagini, quotazi" & _
            "oni, numerazioni di catalogo) che costituiscono l'area e che possono essere sinc" & _
            "ronizzati."
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlModalità
        '
        Me.PnlModalità.BackgroundImage = My.Resources.Resources.Gray
        Me.PnlModalità.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PnlModalità.Controls.Add(Me.PicUtenti)
        Me.PnlModalità.Controls.Add(Me.PicFrancobollino)
        Me.PnlModalità.Controls.Add(Me.RdbUtenti)
        Me.PnlModalità.Controls.Add(Me.RdbFrancobollino)
        Me.PnlModalità.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlModalità.Location = New System.Drawing.Point(12, 10)
        Me.PnlModalità.Name = "PnlModalità"
        Me.PnlModalità.Size = New System.Drawing.Size(567, 43)
        Me.PnlModalità.TabIndex = 9
        '
        'PicUtenti
        '
        Me.PicUtenti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicUtenti.BackColor = System.Drawing.Color.Transparent
        Me.PicUtenti.Image = My.Resources.Resources.ico_share
        Me.PicUtenti.Location = New System.Drawing.Point(283, 6)
        Me.PicUtenti.Name = "PicUtenti"
        Me.PicUtenti.Size = New System.Drawing.Size(37, 27)
        Me.PicUtenti.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicUtenti.TabIndex = 3
        Me.PicUtenti.TabStop = False
        '
        'PicFrancobollino
        '
        Me.PicFrancobollino.BackColor = System.Drawing.Color.Transparent
        Me.PicFrancobollino.Image = My.Resources.Resources.LogoBlu
        Me.PicFrancobollino.Location = New System.Drawing.Point(3, 5)
        Me.PicFrancobollino.Name = "PicFrancobollino"
        Me.PicFrancobollino.Size = New System.Drawing.Size(37, 27)
        Me.PicFrancobollino.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicFrancobollino.TabIndex = 2
        Me.PicFrancobollino.TabStop = False
        '
        'RdbUtenti
        '
        Me.RdbUtenti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RdbUtenti.AutoSize = True
        Me.RdbUtenti.BackColor = System.Drawing.Color.Transparent
        Me.RdbUtenti.Location = New System.Drawing.Point(325, 11)
        Me.RdbUtenti.Name = "RdbUtenti"
        Me.RdbUtenti.Size = New System.Drawing.Size(228, 17)
        Me.RdbUtenti.TabIndex = 1
        Me.RdbUtenti.Text = "Aggiornamenti condivisi dagli utenti"
        Me.RdbUtenti.UseVisualStyleBackColor = False
        '
        'RdbFrancobollino
        '
        Me.RdbFrancobollino.AutoSize = True
        Me.RdbFrancobollino.BackColor = System.Drawing.Color.Transparent
        Me.RdbFrancobollino.Checked = True
        Me.RdbFrancobollino.Location = New System.Drawing.Point(45, 11)
        Me.RdbFrancobollino.Name = "RdbFrancobollino"
        Me.RdbFrancobollino.Size = New System.Drawing.Size(187, 17)
        Me.RdbFrancobollino.TabIndex = 0
        Me.RdbFrancobollino.TabStop = True
        Me.RdbFrancobollino.Text = "Aggiornamenti Francobollino"
        Me.RdbFrancobollino.UseVisualStyleBackColor = False
        '
        'FrmSincronizzazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(591, 519)
        Me.Controls.Add(Me.LblNessunAggiornamento)
        Me.Controls.Add(Me.Pnl)
        Me.Controls.Add(Me.PnlModalità)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSincronizzazione"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sincronizzazione"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.Pnl.ResumeLayout(False)
        Me.PnlModalità.ResumeLayout(False)
        Me.PnlModalità.PerformLayout()
        CType(Me.PicUtenti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFrancobollino, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSincronizza As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnControllaAggiornamenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblNessunAggiornamento As System.Windows.Forms.Label
    Friend WithEvents StateImageList As System.Windows.Forms.ImageList
    Friend WithEvents Pnl As System.Windows.Forms.Panel
    Friend WithEvents LblControlloAggiornamenti As System.Windows.Forms.Label
    Friend WithEvents Pb1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents PnlModalità As System.Windows.Forms.Panel
    Friend WithEvents PicUtenti As System.Windows.Forms.PictureBox
    Friend WithEvents PicFrancobollino As System.Windows.Forms.PictureBox
    Friend WithEvents RdbUtenti As System.Windows.Forms.RadioButton
    Friend WithEvents RdbFrancobollino As System.Windows.Forms.RadioButton
End Class
