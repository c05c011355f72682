<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Visualizzatore
    Inherits System.Windows.Forms.UserControl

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
        Me.TlsMenùFoto = New System.Windows.Forms.ToolStrip()
        Me.BtnFotoPrincipale = New System.Windows.Forms.ToolStripButton()
        Me.BtnLocalizzazione = New System.Windows.Forms.ToolStripButton()
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnScollega = New System.Windows.Forms.ToolStripButton()
        Me.BtnElimina = New System.Windows.Forms.ToolStripButton()
        Me.BtnAggiungi = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MnuApriImmagine = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAggiungiDaLaboratorio = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblNumero = New System.Windows.Forms.ToolStripLabel()
        Me.Sep = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnXRay = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnXRayMisto = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnXRayDoppioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.Ofd = New System.Windows.Forms.OpenFileDialog()
        Me.LblInfoSalvataggio = New System.Windows.Forms.Label()
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Lst = New GarraTix.ListViewPlus()
        Me.TlsMenùFoto.SuspendLayout()
        Me.SuspendLayout()
        '
        'TlsMenùFoto
        '
        Me.TlsMenùFoto.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenùFoto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnFotoPrincipale, Me.BtnLocalizzazione, Me.Sep1, Me.BtnScollega, Me.BtnElimina, Me.BtnAggiungi, Me.LblNumero, Me.Sep, Me.BtnXRay})
        Me.TlsMenùFoto.Location = New System.Drawing.Point(0, 0)
        Me.TlsMenùFoto.Name = "TlsMenùFoto"
        Me.TlsMenùFoto.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenùFoto.Size = New System.Drawing.Size(862, 25)
        Me.TlsMenùFoto.TabIndex = 0
        Me.TlsMenùFoto.Text = "ToolStrip1"
        '
        'BtnFotoPrincipale
        '
        Me.BtnFotoPrincipale.Enabled = False
        Me.BtnFotoPrincipale.Image = My.Resources.Resources.coccarda
        Me.BtnFotoPrincipale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFotoPrincipale.Name = "BtnFotoPrincipale"
        Me.BtnFotoPrincipale.Size = New System.Drawing.Size(183, 22)
        Me.BtnFotoPrincipale.Text = "Imposta come foto principale"
        '
        'BtnLocalizzazione
        '
        Me.BtnLocalizzazione.Enabled = False
        Me.BtnLocalizzazione.Image = My.Resources.Resources.Location
        Me.BtnLocalizzazione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnLocalizzazione.Name = "BtnLocalizzazione"
        Me.BtnLocalizzazione.Size = New System.Drawing.Size(102, 22)
        Me.BtnLocalizzazione.Text = "Localizzazione"
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnScollega
        '
        Me.BtnScollega.Enabled = False
        Me.BtnScollega.Image = My.Resources.Resources.unlink
        Me.BtnScollega.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnScollega.Name = "BtnScollega"
        Me.BtnScollega.Size = New System.Drawing.Size(139, 22)
        Me.BtnScollega.Text = "Scollega dalla scheda"
        '
        'BtnElimina
        '
        Me.BtnElimina.Enabled = False
        Me.BtnElimina.Image = My.Resources.Resources.Delete
        Me.BtnElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnElimina.Name = "BtnElimina"
        Me.BtnElimina.Size = New System.Drawing.Size(66, 22)
        Me.BtnElimina.Text = "Elimina"
        '
        'BtnAggiungi
        '
        Me.BtnAggiungi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAggiungi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuApriImmagine, Me.MnuAggiungiDaLaboratorio})
        Me.BtnAggiungi.Enabled = False
        Me.BtnAggiungi.Image = My.Resources.Resources.edit_add
        Me.BtnAggiungi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAggiungi.Name = "BtnAggiungi"
        Me.BtnAggiungi.Size = New System.Drawing.Size(85, 22)
        Me.BtnAggiungi.Text = "Aggiungi"
        '
        'MnuApriImmagine
        '
        Me.MnuApriImmagine.Image = My.Resources.Resources.Gest41
        Me.MnuApriImmagine.Name = "MnuApriImmagine"
        Me.MnuApriImmagine.Size = New System.Drawing.Size(161, 22)
        Me.MnuApriImmagine.Text = "Da file..."
        '
        'MnuAggiungiDaLaboratorio
        '
        Me.MnuAggiungiDaLaboratorio.Name = "MnuAggiungiDaLaboratorio"
        Me.MnuAggiungiDaLaboratorio.Size = New System.Drawing.Size(161, 22)
        Me.MnuAggiungiDaLaboratorio.Text = "Dal laboratorio..."
        '
        'LblNumero
        '
        Me.LblNumero.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblNumero.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNumero.Name = "LblNumero"
        Me.LblNumero.Size = New System.Drawing.Size(79, 22)
        Me.LblNumero.Text = "0 francobolli."
        '
        'Sep
        '
        Me.Sep.Name = "Sep"
        Me.Sep.Size = New System.Drawing.Size(6, 25)
        '
        'BtnXRay
        '
        Me.BtnXRay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnXRayMisto, Me.BtnXRayDoppioni})
        Me.BtnXRay.Enabled = False
        Me.BtnXRay.Image = My.Resources.Resources.messagebox_critical
        Me.BtnXRay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnXRay.Name = "BtnXRay"
        Me.BtnXRay.Size = New System.Drawing.Size(65, 22)
        Me.BtnXRay.Text = "X Ray"
        '
        'BtnXRayMisto
        '
        Me.BtnXRayMisto.Name = "BtnXRayMisto"
        Me.BtnXRayMisto.Size = New System.Drawing.Size(132, 22)
        Me.BtnXRayMisto.Text = "Misto..."
        '
        'BtnXRayDoppioni
        '
        Me.BtnXRayDoppioni.Name = "BtnXRayDoppioni"
        Me.BtnXRayDoppioni.Size = New System.Drawing.Size(132, 22)
        Me.BtnXRayDoppioni.Text = "Doppioni..."
        '
        'ImgLst
        '
        Me.ImgLst.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImgLst.ImageSize = New System.Drawing.Size(80, 80)
        Me.ImgLst.TransparentColor = System.Drawing.Color.Transparent
        '
        'Ofd
        '
        Me.Ofd.Filter = "Immagine JPG |*.jpg;*.jpeg;"
        '
        'LblInfoSalvataggio
        '
        Me.LblInfoSalvataggio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfoSalvataggio.BackColor = System.Drawing.Color.White
        Me.LblInfoSalvataggio.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfoSalvataggio.ForeColor = System.Drawing.Color.Blue
        Me.LblInfoSalvataggio.Location = New System.Drawing.Point(25, 57)
        Me.LblInfoSalvataggio.Name = "LblInfoSalvataggio"
        Me.LblInfoSalvataggio.Size = New System.Drawing.Size(821, 23)
        Me.LblInfoSalvataggio.TabIndex = 26
        Me.LblInfoSalvataggio.Text = "La scheda non è stata ancora salvata. L'aggiunta di immagini sarà bloccata fino al" & _
            " prossimo salvataggio."
        Me.LblInfoSalvataggio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Tlt
        '
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Lst
        '
        Me.Lst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lst.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lst.LargeImageList = Me.ImgLst
        Me.Lst.Location = New System.Drawing.Point(0, 25)
        Me.Lst.Name = "Lst"
        Me.Lst.OwnerDraw = True
        Me.Lst.Size = New System.Drawing.Size(862, 435)
        Me.Lst.TabIndex = 25
        Me.Lst.TileSize = New System.Drawing.Size(80, 80)
        Me.Lst.UseCompatibleStateImageBehavior = False
        '
        'Visualizzatore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LblInfoSalvataggio)
        Me.Controls.Add(Me.Lst)
        Me.Controls.Add(Me.TlsMenùFoto)
        Me.Name = "Visualizzatore"
        Me.Size = New System.Drawing.Size(862, 460)
        Me.TlsMenùFoto.ResumeLayout(False)
        Me.TlsMenùFoto.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenùFoto As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnScollega As System.Windows.Forms.ToolStripButton
    Friend WithEvents Lst As GarraTix.ListViewPlus
    Friend WithEvents ImgLst As System.Windows.Forms.ImageList
    Friend WithEvents LblNumero As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Sep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnFotoPrincipale As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLocalizzazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnXRay As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnXRayMisto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnXRayDoppioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnAggiungi As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MnuAggiungiDaLaboratorio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuApriImmagine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LblInfoSalvataggio As System.Windows.Forms.Label
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
End Class
