<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEsportaImmagini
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEsportaImmagini))
        Me.Fbd = New System.Windows.Forms.FolderBrowserDialog
        Me.GrbNome = New System.Windows.Forms.GroupBox
        Me.ChkSovrascrivi = New System.Windows.Forms.CheckBox
        Me.LblNumerazione = New System.Windows.Forms.Label
        Me.TxtNumerazione = New System.Windows.Forms.TextBox
        Me.TxtSuffisso = New System.Windows.Forms.TextBox
        Me.LblSuffisso = New System.Windows.Forms.Label
        Me.LblEsempioValore = New System.Windows.Forms.Label
        Me.LblEsempio = New System.Windows.Forms.Label
        Me.GrbFormato = New System.Windows.Forms.GroupBox
        Me.LblPercentuale = New System.Windows.Forms.Label
        Me.TxtCompressione = New System.Windows.Forms.TextBox
        Me.ChkCompressione = New System.Windows.Forms.CheckBox
        Me.RdbBmp = New System.Windows.Forms.RadioButton
        Me.RdbJPG = New System.Windows.Forms.RadioButton
        Me.RdbTif = New System.Windows.Forms.RadioButton
        Me.BtnEsporta = New System.Windows.Forms.Button
        Me.GrbDestinazione = New System.Windows.Forms.GroupBox
        Me.LblPercorso = New System.Windows.Forms.Label
        Me.PicCartellaStatus = New System.Windows.Forms.PictureBox
        Me.LnkCartella = New System.Windows.Forms.LinkLabel
        Me.PicCartella = New System.Windows.Forms.PictureBox
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.GrbNome.SuspendLayout()
        Me.GrbFormato.SuspendLayout()
        Me.GrbDestinazione.SuspendLayout()
        CType(Me.PicCartellaStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCartella, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Fbd
        '
        Me.Fbd.Description = "Seleziona la cartella in cui esportare le immagini"
        '
        'GrbNome
        '
        Me.GrbNome.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrbNome.BackColor = System.Drawing.Color.Transparent
        Me.GrbNome.Controls.Add(Me.ChkSovrascrivi)
        Me.GrbNome.Controls.Add(Me.LblNumerazione)
        Me.GrbNome.Controls.Add(Me.TxtNumerazione)
        Me.GrbNome.Controls.Add(Me.TxtSuffisso)
        Me.GrbNome.Controls.Add(Me.LblSuffisso)
        Me.GrbNome.Controls.Add(Me.LblEsempioValore)
        Me.GrbNome.Controls.Add(Me.LblEsempio)
        Me.GrbNome.Location = New System.Drawing.Point(12, 95)
        Me.GrbNome.Name = "GrbNome"
        Me.GrbNome.Size = New System.Drawing.Size(482, 142)
        Me.GrbNome.TabIndex = 3
        Me.GrbNome.TabStop = False
        Me.GrbNome.Text = "Impostazione nome di salvataggio "
        '
        'ChkSovrascrivi
        '
        Me.ChkSovrascrivi.Location = New System.Drawing.Point(97, 82)
        Me.ChkSovrascrivi.Name = "ChkSovrascrivi"
        Me.ChkSovrascrivi.Size = New System.Drawing.Size(297, 17)
        Me.ChkSovrascrivi.TabIndex = 8
        Me.ChkSovrascrivi.Text = "Sovrascrivi le immagini già esistenti."
        Me.ChkSovrascrivi.UseVisualStyleBackColor = True
        '
        'LblNumerazione
        '
        Me.LblNumerazione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblNumerazione.Location = New System.Drawing.Point(84, 51)
        Me.LblNumerazione.Name = "LblNumerazione"
        Me.LblNumerazione.Size = New System.Drawing.Size(315, 21)
        Me.LblNumerazione.TabIndex = 7
        Me.LblNumerazione.Text = "Numera progressivamente le immagini partendo da:"
        Me.LblNumerazione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNumerazione
        '
        Me.TxtNumerazione.Location = New System.Drawing.Point(400, 52)
        Me.TxtNumerazione.MaxLength = 10
        Me.TxtNumerazione.Name = "TxtNumerazione"
        Me.TxtNumerazione.Size = New System.Drawing.Size(74, 21)
        Me.TxtNumerazione.TabIndex = 5
        Me.TxtNumerazione.Text = "0001"
        '
        'TxtSuffisso
        '
        Me.TxtSuffisso.Location = New System.Drawing.Point(94, 25)
        Me.TxtSuffisso.MaxLength = 60
        Me.TxtSuffisso.Name = "TxtSuffisso"
        Me.TxtSuffisso.Size = New System.Drawing.Size(380, 21)
        Me.TxtSuffisso.TabIndex = 3
        Me.Tlt.SetToolTip(Me.TxtSuffisso, "Caratteri validi A-Z, a-z underscore e spazio.")
        '
        'LblSuffisso
        '
        Me.LblSuffisso.Location = New System.Drawing.Point(9, 24)
        Me.LblSuffisso.Name = "LblSuffisso"
        Me.LblSuffisso.Size = New System.Drawing.Size(79, 21)
        Me.LblSuffisso.TabIndex = 2
        Me.LblSuffisso.Text = "Suffisso:"
        Me.LblSuffisso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEsempioValore
        '
        Me.LblEsempioValore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblEsempioValore.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEsempioValore.Location = New System.Drawing.Point(94, 108)
        Me.LblEsempioValore.Name = "LblEsempioValore"
        Me.LblEsempioValore.Size = New System.Drawing.Size(355, 21)
        Me.LblEsempioValore.TabIndex = 1
        Me.LblEsempioValore.Text = "0001.jpg"
        Me.LblEsempioValore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEsempio
        '
        Me.LblEsempio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblEsempio.Location = New System.Drawing.Point(9, 108)
        Me.LblEsempio.Name = "LblEsempio"
        Me.LblEsempio.Size = New System.Drawing.Size(79, 21)
        Me.LblEsempio.TabIndex = 0
        Me.LblEsempio.Text = "Esempio:"
        Me.LblEsempio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrbFormato
        '
        Me.GrbFormato.BackColor = System.Drawing.Color.Transparent
        Me.GrbFormato.Controls.Add(Me.LblPercentuale)
        Me.GrbFormato.Controls.Add(Me.TxtCompressione)
        Me.GrbFormato.Controls.Add(Me.ChkCompressione)
        Me.GrbFormato.Controls.Add(Me.RdbBmp)
        Me.GrbFormato.Controls.Add(Me.RdbJPG)
        Me.GrbFormato.Controls.Add(Me.RdbTif)
        Me.GrbFormato.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbFormato.Location = New System.Drawing.Point(12, 10)
        Me.GrbFormato.Name = "GrbFormato"
        Me.GrbFormato.Size = New System.Drawing.Size(482, 79)
        Me.GrbFormato.TabIndex = 4
        Me.GrbFormato.TabStop = False
        Me.GrbFormato.Text = "Formato delle immagini "
        '
        'LblPercentuale
        '
        Me.LblPercentuale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPercentuale.Location = New System.Drawing.Point(453, 22)
        Me.LblPercentuale.Name = "LblPercentuale"
        Me.LblPercentuale.Size = New System.Drawing.Size(21, 21)
        Me.LblPercentuale.TabIndex = 8
        Me.LblPercentuale.Text = "%"
        Me.LblPercentuale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCompressione
        '
        Me.TxtCompressione.Location = New System.Drawing.Point(417, 23)
        Me.TxtCompressione.MaxLength = 3
        Me.TxtCompressione.Name = "TxtCompressione"
        Me.TxtCompressione.Size = New System.Drawing.Size(32, 21)
        Me.TxtCompressione.TabIndex = 7
        Me.TxtCompressione.Text = "80"
        '
        'ChkCompressione
        '
        Me.ChkCompressione.Location = New System.Drawing.Point(339, 27)
        Me.ChkCompressione.Name = "ChkCompressione"
        Me.ChkCompressione.Size = New System.Drawing.Size(72, 17)
        Me.ChkCompressione.TabIndex = 6
        Me.ChkCompressione.Text = "Qualità:"
        Me.Tlt.SetToolTip(Me.ChkCompressione, "Regola il fattore di compressione. Più la percentuale è bassa più l'immagine vien" & _
                "e compressa, riducendone la qualità")
        Me.ChkCompressione.UseVisualStyleBackColor = True
        '
        'RdbBmp
        '
        Me.RdbBmp.Location = New System.Drawing.Point(131, 26)
        Me.RdbBmp.Name = "RdbBmp"
        Me.RdbBmp.Size = New System.Drawing.Size(49, 17)
        Me.RdbBmp.TabIndex = 2
        Me.RdbBmp.Text = "BMP"
        Me.RdbBmp.UseVisualStyleBackColor = True
        '
        'RdbJPG
        '
        Me.RdbJPG.Checked = True
        Me.RdbJPG.Location = New System.Drawing.Point(68, 26)
        Me.RdbJPG.Name = "RdbJPG"
        Me.RdbJPG.Size = New System.Drawing.Size(46, 17)
        Me.RdbJPG.TabIndex = 1
        Me.RdbJPG.TabStop = True
        Me.RdbJPG.Text = "JPG"
        Me.RdbJPG.UseVisualStyleBackColor = True
        '
        'RdbTif
        '
        Me.RdbTif.Location = New System.Drawing.Point(9, 26)
        Me.RdbTif.Name = "RdbTif"
        Me.RdbTif.Size = New System.Drawing.Size(43, 17)
        Me.RdbTif.TabIndex = 0
        Me.RdbTif.Text = "TIF"
        Me.RdbTif.UseVisualStyleBackColor = True
        '
        'BtnEsporta
        '
        Me.BtnEsporta.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BtnEsporta.Enabled = False
        Me.BtnEsporta.Location = New System.Drawing.Point(12, 341)
        Me.BtnEsporta.Name = "BtnEsporta"
        Me.BtnEsporta.Size = New System.Drawing.Size(482, 44)
        Me.BtnEsporta.TabIndex = 6
        Me.BtnEsporta.Text = "Esporta"
        Me.BtnEsporta.UseVisualStyleBackColor = True
        '
        'GrbDestinazione
        '
        Me.GrbDestinazione.BackColor = System.Drawing.Color.Transparent
        Me.GrbDestinazione.Controls.Add(Me.LblPercorso)
        Me.GrbDestinazione.Controls.Add(Me.PicCartellaStatus)
        Me.GrbDestinazione.Controls.Add(Me.LnkCartella)
        Me.GrbDestinazione.Controls.Add(Me.PicCartella)
        Me.GrbDestinazione.Location = New System.Drawing.Point(12, 244)
        Me.GrbDestinazione.Name = "GrbDestinazione"
        Me.GrbDestinazione.Size = New System.Drawing.Size(482, 79)
        Me.GrbDestinazione.TabIndex = 7
        Me.GrbDestinazione.TabStop = False
        Me.GrbDestinazione.Text = "Destinazione "
        '
        'LblPercorso
        '
        Me.LblPercorso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPercorso.Location = New System.Drawing.Point(87, 39)
        Me.LblPercorso.Name = "LblPercorso"
        Me.LblPercorso.Size = New System.Drawing.Size(387, 30)
        Me.LblPercorso.TabIndex = 3
        Me.LblPercorso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicCartellaStatus
        '
        Me.PicCartellaStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicCartellaStatus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicCartellaStatus.Image = My.Resources.Resources.aiuto
        Me.PicCartellaStatus.Location = New System.Drawing.Point(65, 53)
        Me.PicCartellaStatus.Name = "PicCartellaStatus"
        Me.PicCartellaStatus.Size = New System.Drawing.Size(16, 16)
        Me.PicCartellaStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicCartellaStatus.TabIndex = 2
        Me.PicCartellaStatus.TabStop = False
        '
        'LnkCartella
        '
        Me.LnkCartella.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LnkCartella.AutoSize = True
        Me.LnkCartella.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkCartella.Location = New System.Drawing.Point(65, 19)
        Me.LnkCartella.Name = "LnkCartella"
        Me.LnkCartella.Size = New System.Drawing.Size(329, 16)
        Me.LnkCartella.TabIndex = 1
        Me.LnkCartella.TabStop = True
        Me.LnkCartella.Text = "Seleziona la cartella in cui esportare le immagini."
        '
        'PicCartella
        '
        Me.PicCartella.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicCartella.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicCartella.Image = My.Resources.Resources.Folder
        Me.PicCartella.Location = New System.Drawing.Point(9, 19)
        Me.PicCartella.Name = "PicCartella"
        Me.PicCartella.Size = New System.Drawing.Size(50, 50)
        Me.PicCartella.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicCartella.TabIndex = 0
        Me.PicCartella.TabStop = False
        '
        'Tlt
        '
        Me.Tlt.IsBalloon = True
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.Tlt.ToolTipTitle = "Guida"
        '
        'FrmEsportaImmagini
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(506, 395)
        Me.Controls.Add(Me.GrbDestinazione)
        Me.Controls.Add(Me.BtnEsporta)
        Me.Controls.Add(Me.GrbFormato)
        Me.Controls.Add(Me.GrbNome)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmEsportaImmagini"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esportazione immagini"
        Me.GrbNome.ResumeLayout(False)
        Me.GrbNome.PerformLayout()
        Me.GrbFormato.ResumeLayout(False)
        Me.GrbFormato.PerformLayout()
        Me.GrbDestinazione.ResumeLayout(False)
        Me.GrbDestinazione.PerformLayout()
        CType(Me.PicCartellaStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCartella, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GrbNome As System.Windows.Forms.GroupBox
    Friend WithEvents LblEsempioValore As System.Windows.Forms.Label
    Friend WithEvents LblEsempio As System.Windows.Forms.Label
    Friend WithEvents TxtNumerazione As System.Windows.Forms.TextBox
    Friend WithEvents TxtSuffisso As System.Windows.Forms.TextBox
    Friend WithEvents LblSuffisso As System.Windows.Forms.Label
    Friend WithEvents GrbFormato As System.Windows.Forms.GroupBox
    Friend WithEvents TxtCompressione As System.Windows.Forms.TextBox
    Friend WithEvents ChkCompressione As System.Windows.Forms.CheckBox
    Friend WithEvents RdbBmp As System.Windows.Forms.RadioButton
    Friend WithEvents RdbJPG As System.Windows.Forms.RadioButton
    Friend WithEvents RdbTif As System.Windows.Forms.RadioButton
    Friend WithEvents BtnEsporta As System.Windows.Forms.Button
    Friend WithEvents GrbDestinazione As System.Windows.Forms.GroupBox
    Friend WithEvents LnkCartella As System.Windows.Forms.LinkLabel
    Friend WithEvents PicCartella As System.Windows.Forms.PictureBox
    Friend WithEvents LblPercentuale As System.Windows.Forms.Label
    Friend WithEvents PicCartellaStatus As System.Windows.Forms.PictureBox
    Friend WithEvents LblPercorso As System.Windows.Forms.Label
    Friend WithEvents LblNumerazione As System.Windows.Forms.Label
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents ChkSovrascrivi As System.Windows.Forms.CheckBox

End Class
