<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmXRaySettings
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
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmXRaySettings))
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton()
        Me.BtnPredefiniti = New System.Windows.Forms.ToolStripButton()
        Me.LblTolleranzaColori = New System.Windows.Forms.Label()
        Me.TkTolleranzaPalette = New System.Windows.Forms.TrackBar()
        Me.LblTolleranzaConfrontoColoriPercentuale = New System.Windows.Forms.Label()
        Me.LblRitaglioValore = New System.Windows.Forms.Label()
        Me.TkRitaglio = New System.Windows.Forms.TrackBar()
        Me.LblRitaglio = New System.Windows.Forms.Label()
        Me.TlsMenù.SuspendLayout()
        CType(Me.TkTolleranzaPalette, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TkRitaglio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva, Me.BtnPredefiniti})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 151)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(6, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(574, 25)
        Me.TlsMenù.TabIndex = 166
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.Image = My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(99, 22)
        Me.BtnSalva.Text = "&Salva e chiudi"
        '
        'BtnPredefiniti
        '
        Me.BtnPredefiniti.Image = My.Resources.Resources.noatunloopsong
        Me.BtnPredefiniti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPredefiniti.Name = "BtnPredefiniti"
        Me.BtnPredefiniti.Size = New System.Drawing.Size(149, 22)
        Me.BtnPredefiniti.Text = "Carica valori predefiniti"
        '
        'LblTolleranzaColori
        '
        Me.LblTolleranzaColori.Location = New System.Drawing.Point(15, 10)
        Me.LblTolleranzaColori.Name = "LblTolleranzaColori"
        Me.LblTolleranzaColori.Size = New System.Drawing.Size(114, 43)
        Me.LblTolleranzaColori.TabIndex = 167
        Me.LblTolleranzaColori.Text = "Tolleranza confronto colori:"
        Me.LblTolleranzaColori.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TkTolleranzaPalette
        '
        Me.TkTolleranzaPalette.Location = New System.Drawing.Point(135, 10)
        Me.TkTolleranzaPalette.Maximum = 100
        Me.TkTolleranzaPalette.Name = "TkTolleranzaPalette"
        Me.TkTolleranzaPalette.Size = New System.Drawing.Size(387, 45)
        Me.TkTolleranzaPalette.TabIndex = 168
        '
        'LblTolleranzaConfrontoColoriPercentuale
        '
        Me.LblTolleranzaConfrontoColoriPercentuale.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTolleranzaConfrontoColoriPercentuale.Location = New System.Drawing.Point(519, 10)
        Me.LblTolleranzaConfrontoColoriPercentuale.Name = "LblTolleranzaConfrontoColoriPercentuale"
        Me.LblTolleranzaConfrontoColoriPercentuale.Size = New System.Drawing.Size(67, 43)
        Me.LblTolleranzaConfrontoColoriPercentuale.TabIndex = 169
        Me.LblTolleranzaConfrontoColoriPercentuale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRitaglioValore
        '
        Me.LblRitaglioValore.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRitaglioValore.Location = New System.Drawing.Point(519, 56)
        Me.LblRitaglioValore.Name = "LblRitaglioValore"
        Me.LblRitaglioValore.Size = New System.Drawing.Size(67, 43)
        Me.LblRitaglioValore.TabIndex = 172
        Me.LblRitaglioValore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TkRitaglio
        '
        Me.TkRitaglio.Location = New System.Drawing.Point(135, 56)
        Me.TkRitaglio.Name = "TkRitaglio"
        Me.TkRitaglio.Size = New System.Drawing.Size(387, 45)
        Me.TkRitaglio.TabIndex = 171
        '
        'LblRitaglio
        '
        Me.LblRitaglio.Location = New System.Drawing.Point(15, 56)
        Me.LblRitaglio.Name = "LblRitaglio"
        Me.LblRitaglio.Size = New System.Drawing.Size(114, 43)
        Me.LblRitaglio.TabIndex = 170
        Me.LblRitaglio.Text = "Margine ritaglio automatico:"
        Me.LblRitaglio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmXRaySettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 186)
        Me.Controls.Add(Me.LblRitaglioValore)
        Me.Controls.Add(Me.TkRitaglio)
        Me.Controls.Add(Me.LblRitaglio)
        Me.Controls.Add(Me.LblTolleranzaConfrontoColoriPercentuale)
        Me.Controls.Add(Me.TkTolleranzaPalette)
        Me.Controls.Add(Me.LblTolleranzaColori)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmXRaySettings"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impostazioni del programma"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.TkTolleranzaPalette, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TkRitaglio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblTolleranzaColori As System.Windows.Forms.Label
    Friend WithEvents TkTolleranzaPalette As System.Windows.Forms.TrackBar
    Friend WithEvents BtnPredefiniti As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblTolleranzaConfrontoColoriPercentuale As System.Windows.Forms.Label
    Friend WithEvents LblRitaglioValore As System.Windows.Forms.Label
    Friend WithEvents TkRitaglio As System.Windows.Forms.TrackBar
    Friend WithEvents LblRitaglio As System.Windows.Forms.Label
End Class
