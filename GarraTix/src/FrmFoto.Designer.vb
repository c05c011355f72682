<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmFoto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFoto))
        Me.PnlBottom = New System.Windows.Forms.Panel
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.PnlTop = New System.Windows.Forms.Panel
        Me.PicAnteprima = New GarraTix.PicPlus
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton
        Me.BtnAnnulla = New System.Windows.Forms.ToolStripButton
        Me.BtnCopiaSuAppunti = New System.Windows.Forms.ToolStripButton
        Me.PnlBottom.SuspendLayout()
        Me.TlsMenù.SuspendLayout()
        Me.PnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlBottom
        '
        Me.PnlBottom.Controls.Add(Me.TlsMenù)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(0, 535)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Size = New System.Drawing.Size(907, 27)
        Me.PnlBottom.TabIndex = 0
        '
        'TlsMenù
        '
        Me.TlsMenù.AutoSize = False
        Me.TlsMenù.BackColor = System.Drawing.Color.White
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva, Me.BtnAnnulla, Me.BtnCopiaSuAppunti})
        Me.TlsMenù.Location = New System.Drawing.Point(0, 0)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.ShowItemToolTips = False
        Me.TlsMenù.Size = New System.Drawing.Size(907, 27)
        Me.TlsMenù.TabIndex = 0
        '
        'PnlTop
        '
        Me.PnlTop.BackColor = System.Drawing.Color.Gray
        Me.PnlTop.Controls.Add(Me.PicAnteprima)
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTop.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop.Name = "PnlTop"
        Me.PnlTop.Padding = New System.Windows.Forms.Padding(3)
        Me.PnlTop.Size = New System.Drawing.Size(907, 535)
        Me.PnlTop.TabIndex = 3
        '
        'PicAnteprima
        '
        Me.PicAnteprima.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicAnteprima.Location = New System.Drawing.Point(3, 3)
        Me.PicAnteprima.Name = "PicAnteprima"
        Me.PicAnteprima.Size = New System.Drawing.Size(901, 529)
        Me.PicAnteprima.TabIndex = 0
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.AutoToolTip = False
        Me.BtnSalva.Image = My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(99, 24)
        Me.BtnSalva.Text = "Salva e chiudi"
        '
        'BtnAnnulla
        '
        Me.BtnAnnulla.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAnnulla.AutoToolTip = False
        Me.BtnAnnulla.Image = My.Resources.Resources.Delete
        Me.BtnAnnulla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAnnulla.Name = "BtnAnnulla"
        Me.BtnAnnulla.Size = New System.Drawing.Size(68, 24)
        Me.BtnAnnulla.Text = "Annulla"
        Me.BtnAnnulla.Visible = False
        '
        'BtnCopiaSuAppunti
        '
        Me.BtnCopiaSuAppunti.AutoToolTip = False
        Me.BtnCopiaSuAppunti.Image = My.Resources.Resources.copiaImg
        Me.BtnCopiaSuAppunti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopiaSuAppunti.Name = "BtnCopiaSuAppunti"
        Me.BtnCopiaSuAppunti.Size = New System.Drawing.Size(131, 24)
        Me.BtnCopiaSuAppunti.Text = "Copia negli appunti"
        '
        'FrmFoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(907, 562)
        Me.Controls.Add(Me.PnlTop)
        Me.Controls.Add(Me.PnlBottom)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmFoto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizzatore"
        Me.PnlBottom.ResumeLayout(False)
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.PnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlBottom As System.Windows.Forms.Panel
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents PnlTop As System.Windows.Forms.Panel
    Friend WithEvents PicAnteprima As GarraTix.PicPlus
    Friend WithEvents BtnAnnulla As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCopiaSuAppunti As System.Windows.Forms.ToolStripButton
End Class
