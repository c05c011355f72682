<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLaboratorio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLaboratorio))
        Me.Ofd = New System.Windows.Forms.OpenFileDialog
        Me.Cm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuModifica = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuParcheggia = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuElimina = New System.Windows.Forms.ToolStripMenuItem
        Me.sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuEsportaImmagini = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep8 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuSelezionaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCancellaSelezione = New System.Windows.Forms.ToolStripMenuItem
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlTop = New System.Windows.Forms.Panel
        Me.Sc = New System.Windows.Forms.SplitContainer
        Me.PicAnteprima = New GarraTix.PicPlus
        Me.Cm2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuMiniPaint = New System.Windows.Forms.ToolStripMenuItem
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.BtnScansiona = New System.Windows.Forms.ToolStripButton
        Me.BtnApri = New System.Windows.Forms.ToolStripButton
        Me.Sep7 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnSepara = New System.Windows.Forms.ToolStripButton
        Me.BtnMinipaint = New System.Windows.Forms.ToolStripButton
        Me.UcRv = New GarraTix.UcRaccoglitoreVisualizzatore
        Me.Bw1 = New System.ComponentModel.BackgroundWorker
        Me.Sc2 = New System.Windows.Forms.SplitContainer
        Me.LstImporta = New GarraTix.ListViewPlus
        Me.TlsAnalisi = New System.Windows.Forms.ToolStrip
        Me.BtnModifica = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnParcheggia = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnElimina = New System.Windows.Forms.ToolStripMenuItem
        Me.TlsInfo = New System.Windows.Forms.ToolStrip
        Me.LblInfo = New System.Windows.Forms.ToolStripStatusLabel
        Me.LblSelezionatiValore = New System.Windows.Forms.ToolStripLabel
        Me.LblSelezionati = New System.Windows.Forms.ToolStripLabel
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.LblNumeroValore = New System.Windows.Forms.ToolStripLabel
        Me.LblNumero = New System.Windows.Forms.ToolStripLabel
        Me.LblBlu = New System.Windows.Forms.Label
        Me.LblRed = New System.Windows.Forms.Label
        Me.PicProgress = New System.Windows.Forms.PictureBox
        Me.LstLaboratorio = New GarraTix.ListViewPlus
        Me.ColTitolo = New System.Windows.Forms.ColumnHeader
        Me.ColDataAcquisizione = New System.Windows.Forms.ColumnHeader
        Me.Cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuModificaL = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCopia = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuEliminaL = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuXray = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuXrayStandard = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuXrayDoppioni = New System.Windows.Forms.ToolStripMenuItem
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuEsportaImmaginiDaParcheggio = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuSeleziona = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSelezionaTuttoL = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSelezionaSconosciuti = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSelezionaFuoriRaccoglitore = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDeselezionaTuttoL = New System.Windows.Forms.ToolStripMenuItem
        Me.ImgGrandi = New System.Windows.Forms.ImageList(Me.components)
        Me.Bn = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BtnModificaL = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnCopia = New System.Windows.Forms.ToolStripButton
        Me.BtnEliminaL = New System.Windows.Forms.ToolStripButton
        Me.Sep5 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnApriScheda = New System.Windows.Forms.ToolStripButton
        Me.BtnLocalizzazione = New System.Windows.Forms.ToolStripButton
        Me.LblTotale = New System.Windows.Forms.ToolStripLabel
        Me.sep6 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnXRay = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnXrayMisto = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnXrayDoppioni = New System.Windows.Forms.ToolStripMenuItem
        Me.LblNumeroL = New System.Windows.Forms.ToolStripLabel
        Me.BtnAggiungiScheda = New System.Windows.Forms.ToolStripButton
        Me.LblBlu2 = New System.Windows.Forms.Label
        Me.LblRed2 = New System.Windows.Forms.Label
        Me.LblSfondo = New System.Windows.Forms.Label
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Sc3 = New System.Windows.Forms.Splitter
        Me.PnlFreccia = New BRADADEX.cpt
        Me.Cm.SuspendLayout()
        Me.PnlTop.SuspendLayout()
        Me.Sc.Panel1.SuspendLayout()
        Me.Sc.Panel2.SuspendLayout()
        Me.Sc.SuspendLayout()
        Me.Cm2.SuspendLayout()
        Me.TlsMenù.SuspendLayout()
        Me.Sc2.Panel1.SuspendLayout()
        Me.Sc2.Panel2.SuspendLayout()
        Me.Sc2.SuspendLayout()
        Me.TlsAnalisi.SuspendLayout()
        Me.TlsInfo.SuspendLayout()
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Cms.SuspendLayout()
        CType(Me.Bn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Bn.SuspendLayout()
        Me.SuspendLayout()
        '
        'Ofd
        '
        Me.Ofd.Filter = "Immagine JPG |*.jpg;*.jpeg;"
        '
        'Cm
        '
        Me.Cm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuModifica, Me.MnuParcheggia, Me.MnuElimina, Me.sep4, Me.MnuEsportaImmagini, Me.Sep8, Me.MnuSelezionaTutto, Me.MnuCancellaSelezione})
        Me.Cm.Name = "Cm"
        Me.Cm.Size = New System.Drawing.Size(177, 170)
        '
        'MnuModifica
        '
        Me.MnuModifica.Image = My.Resources.Resources.color_line
        Me.MnuModifica.Name = "MnuModifica"
        Me.MnuModifica.Size = New System.Drawing.Size(176, 22)
        Me.MnuModifica.Text = "Modifica..."
        '
        'MnuParcheggia
        '
        Me.MnuParcheggia.Image = My.Resources.Resources.parcheggio
        Me.MnuParcheggia.Name = "MnuParcheggia"
        Me.MnuParcheggia.Size = New System.Drawing.Size(176, 22)
        Me.MnuParcheggia.Text = "Parcheggia"
        '
        'MnuElimina
        '
        Me.MnuElimina.Image = My.Resources.Resources.Delete
        Me.MnuElimina.Name = "MnuElimina"
        Me.MnuElimina.Size = New System.Drawing.Size(176, 22)
        Me.MnuElimina.Text = "Elimina"
        '
        'sep4
        '
        Me.sep4.Name = "sep4"
        Me.sep4.Size = New System.Drawing.Size(173, 6)
        '
        'MnuEsportaImmagini
        '
        Me.MnuEsportaImmagini.Image = My.Resources.Resources.imgEsporta
        Me.MnuEsportaImmagini.Name = "MnuEsportaImmagini"
        Me.MnuEsportaImmagini.Size = New System.Drawing.Size(176, 22)
        Me.MnuEsportaImmagini.Text = "Esporta immagini..."
        '
        'Sep8
        '
        Me.Sep8.Name = "Sep8"
        Me.Sep8.Size = New System.Drawing.Size(173, 6)
        '
        'MnuSelezionaTutto
        '
        Me.MnuSelezionaTutto.Name = "MnuSelezionaTutto"
        Me.MnuSelezionaTutto.Size = New System.Drawing.Size(176, 22)
        Me.MnuSelezionaTutto.Text = "Seleziona tutto"
        '
        'MnuCancellaSelezione
        '
        Me.MnuCancellaSelezione.Name = "MnuCancellaSelezione"
        Me.MnuCancellaSelezione.Size = New System.Drawing.Size(176, 22)
        Me.MnuCancellaSelezione.Text = "Deseleziona tutto"
        '
        'ImgLst
        '
        Me.ImgLst.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgLst.ImageSize = New System.Drawing.Size(120, 120)
        Me.ImgLst.TransparentColor = System.Drawing.Color.Transparent
        '
        'PnlTop
        '
        Me.PnlTop.BackColor = System.Drawing.Color.LightGray
        Me.PnlTop.Controls.Add(Me.Sc)
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTop.Location = New System.Drawing.Point(0, 0)
        Me.PnlTop.Name = "PnlTop"
        Me.PnlTop.Padding = New System.Windows.Forms.Padding(3)
        Me.PnlTop.Size = New System.Drawing.Size(984, 398)
        Me.PnlTop.TabIndex = 25
        '
        'Sc
        '
        Me.Sc.BackColor = System.Drawing.Color.Blue
        Me.Sc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sc.Location = New System.Drawing.Point(3, 3)
        Me.Sc.Name = "Sc"
        '
        'Sc.Panel1
        '
        Me.Sc.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Sc.Panel1.Controls.Add(Me.PicAnteprima)
        Me.Sc.Panel1.Controls.Add(Me.TlsMenù)
        Me.Sc.Panel1MinSize = 560
        '
        'Sc.Panel2
        '
        Me.Sc.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Sc.Panel2.Controls.Add(Me.UcRv)
        Me.Sc.Size = New System.Drawing.Size(978, 392)
        Me.Sc.SplitterDistance = 560
        Me.Sc.SplitterWidth = 6
        Me.Sc.TabIndex = 2
        '
        'PicAnteprima
        '
        Me.PicAnteprima.ContextMenuStrip = Me.Cm2
        Me.PicAnteprima.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicAnteprima.Location = New System.Drawing.Point(0, 0)
        Me.PicAnteprima.Name = "PicAnteprima"
        Me.PicAnteprima.Size = New System.Drawing.Size(560, 367)
        Me.PicAnteprima.TabIndex = 0
        '
        'Cm2
        '
        Me.Cm2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuMiniPaint})
        Me.Cm2.Name = "Cm2"
        Me.Cm2.Size = New System.Drawing.Size(249, 26)
        '
        'MnuMiniPaint
        '
        Me.MnuMiniPaint.Image = My.Resources.Resources.bacchetta
        Me.MnuMiniPaint.Name = "MnuMiniPaint"
        Me.MnuMiniPaint.Size = New System.Drawing.Size(248, 22)
        Me.MnuMiniPaint.Text = "Modifica selezione in MiniPaint..."
        '
        'TlsMenù
        '
        Me.TlsMenù.AutoSize = False
        Me.TlsMenù.BackgroundImage = My.Resources.Resources.Gray
        Me.TlsMenù.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnScansiona, Me.BtnApri, Me.Sep7, Me.BtnSepara, Me.BtnMinipaint})
        Me.TlsMenù.Location = New System.Drawing.Point(0, 367)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Size = New System.Drawing.Size(560, 25)
        Me.TlsMenù.TabIndex = 14
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnScansiona
        '
        Me.BtnScansiona.AutoToolTip = False
        Me.BtnScansiona.Image = My.Resources.Resources.scan_ok
        Me.BtnScansiona.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnScansiona.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnScansiona.Name = "BtnScansiona"
        Me.BtnScansiona.Size = New System.Drawing.Size(89, 22)
        Me.BtnScansiona.Text = "Scansiona..."
        Me.BtnScansiona.ToolTipText = "Effettua una nuova scansione"
        '
        'BtnApri
        '
        Me.BtnApri.AutoToolTip = False
        Me.BtnApri.Image = My.Resources.Resources.Gest41
        Me.BtnApri.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnApri.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnApri.Name = "BtnApri"
        Me.BtnApri.Size = New System.Drawing.Size(115, 22)
        Me.BtnApri.Text = "Apri immagine..."
        Me.BtnApri.ToolTipText = "Apre un immagine presente sul computer"
        '
        'Sep7
        '
        Me.Sep7.Name = "Sep7"
        Me.Sep7.Size = New System.Drawing.Size(6, 25)
        '
        'BtnSepara
        '
        Me.BtnSepara.AutoToolTip = False
        Me.BtnSepara.Enabled = False
        Me.BtnSepara.Image = My.Resources.Resources.divide
        Me.BtnSepara.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnSepara.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSepara.Name = "BtnSepara"
        Me.BtnSepara.Size = New System.Drawing.Size(62, 22)
        Me.BtnSepara.Text = "Separa"
        Me.BtnSepara.ToolTipText = "Separa e raddrizza in immagini singole i francobolli presenti nell'immagine."
        '
        'BtnMinipaint
        '
        Me.BtnMinipaint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnMinipaint.AutoToolTip = False
        Me.BtnMinipaint.Enabled = False
        Me.BtnMinipaint.Image = My.Resources.Resources.bacchetta
        Me.BtnMinipaint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnMinipaint.Name = "BtnMinipaint"
        Me.BtnMinipaint.Size = New System.Drawing.Size(192, 22)
        Me.BtnMinipaint.Text = "Modifica selezione in MiniPaint"
        '
        'UcRv
        '
        Me.UcRv.AllowDrop = True
        Me.UcRv.BackColor = System.Drawing.Color.White
        Me.UcRv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcRv.IsModello = False
        Me.UcRv.Location = New System.Drawing.Point(0, 0)
        Me.UcRv.Name = "UcRv"
        Me.UcRv.Size = New System.Drawing.Size(412, 392)
        Me.UcRv.TabIndex = 1
        '
        'Bw1
        '
        Me.Bw1.WorkerReportsProgress = True
        '
        'Sc2
        '
        Me.Sc2.BackColor = System.Drawing.Color.Blue
        Me.Sc2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sc2.Location = New System.Drawing.Point(0, 398)
        Me.Sc2.Name = "Sc2"
        '
        'Sc2.Panel1
        '
        Me.Sc2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Sc2.Panel1.Controls.Add(Me.LstImporta)
        Me.Sc2.Panel1.Controls.Add(Me.TlsAnalisi)
        Me.Sc2.Panel1.Controls.Add(Me.TlsInfo)
        Me.Sc2.Panel1MinSize = 563
        '
        'Sc2.Panel2
        '
        Me.Sc2.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Sc2.Panel2.Controls.Add(Me.LblBlu)
        Me.Sc2.Panel2.Controls.Add(Me.LblRed)
        Me.Sc2.Panel2.Controls.Add(Me.PicProgress)
        Me.Sc2.Panel2.Controls.Add(Me.LstLaboratorio)
        Me.Sc2.Panel2.Controls.Add(Me.Bn)
        Me.Sc2.Panel2.Controls.Add(Me.LblBlu2)
        Me.Sc2.Panel2.Controls.Add(Me.LblRed2)
        Me.Sc2.Panel2.Controls.Add(Me.LblSfondo)
        Me.Sc2.Size = New System.Drawing.Size(984, 285)
        Me.Sc2.SplitterDistance = 563
        Me.Sc2.SplitterWidth = 6
        Me.Sc2.TabIndex = 28
        '
        'LstImporta
        '
        Me.LstImporta.ContextMenuStrip = Me.Cm
        Me.LstImporta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstImporta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstImporta.HideSelection = False
        Me.LstImporta.LargeImageList = Me.ImgLst
        Me.LstImporta.Location = New System.Drawing.Point(0, 25)
        Me.LstImporta.Name = "LstImporta"
        Me.LstImporta.OwnerDraw = True
        Me.LstImporta.Size = New System.Drawing.Size(563, 235)
        Me.LstImporta.TabIndex = 21
        Me.LstImporta.UseCompatibleStateImageBehavior = False
        '
        'TlsAnalisi
        '
        Me.TlsAnalisi.AutoSize = False
        Me.TlsAnalisi.BackgroundImage = My.Resources.Resources.Gray
        Me.TlsAnalisi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TlsAnalisi.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsAnalisi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnModifica, Me.BtnParcheggia, Me.BtnElimina})
        Me.TlsAnalisi.Location = New System.Drawing.Point(0, 0)
        Me.TlsAnalisi.Name = "TlsAnalisi"
        Me.TlsAnalisi.Size = New System.Drawing.Size(563, 25)
        Me.TlsAnalisi.TabIndex = 28
        Me.TlsAnalisi.Text = "ToolStrip1"
        '
        'BtnModifica
        '
        Me.BtnModifica.Enabled = False
        Me.BtnModifica.Image = My.Resources.Resources.color_line
        Me.BtnModifica.Name = "BtnModifica"
        Me.BtnModifica.Size = New System.Drawing.Size(91, 25)
        Me.BtnModifica.Text = "Modifica..."
        '
        'BtnParcheggia
        '
        Me.BtnParcheggia.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnParcheggia.Enabled = False
        Me.BtnParcheggia.Image = CType(resources.GetObject("BtnParcheggia.Image"), System.Drawing.Image)
        Me.BtnParcheggia.Name = "BtnParcheggia"
        Me.BtnParcheggia.Size = New System.Drawing.Size(94, 25)
        Me.BtnParcheggia.Text = "Parcheggia"
        '
        'BtnElimina
        '
        Me.BtnElimina.Enabled = False
        Me.BtnElimina.Image = My.Resources.Resources.Delete
        Me.BtnElimina.Name = "BtnElimina"
        Me.BtnElimina.Size = New System.Drawing.Size(74, 25)
        Me.BtnElimina.Text = "Elimina"
        '
        'TlsInfo
        '
        Me.TlsInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsInfo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblInfo, Me.LblSelezionatiValore, Me.LblSelezionati, Me.Sep1, Me.LblNumeroValore, Me.LblNumero})
        Me.TlsInfo.Location = New System.Drawing.Point(0, 260)
        Me.TlsInfo.Name = "TlsInfo"
        Me.TlsInfo.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsInfo.Size = New System.Drawing.Size(563, 25)
        Me.TlsInfo.TabIndex = 27
        '
        'LblInfo
        '
        Me.LblInfo.Image = My.Resources.Resources.InfoYes
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(62, 20)
        Me.LblInfo.Text = "Pronto."
        '
        'LblSelezionatiValore
        '
        Me.LblSelezionatiValore.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblSelezionatiValore.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSelezionatiValore.Name = "LblSelezionatiValore"
        Me.LblSelezionatiValore.Size = New System.Drawing.Size(14, 22)
        Me.LblSelezionatiValore.Text = "0"
        '
        'LblSelezionati
        '
        Me.LblSelezionati.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblSelezionati.Name = "LblSelezionati"
        Me.LblSelezionati.Size = New System.Drawing.Size(127, 22)
        Me.LblSelezionati.Text = "Francobolli selezionati:"
        '
        'Sep1
        '
        Me.Sep1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(6, 25)
        '
        'LblNumeroValore
        '
        Me.LblNumeroValore.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblNumeroValore.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNumeroValore.Name = "LblNumeroValore"
        Me.LblNumeroValore.Size = New System.Drawing.Size(14, 22)
        Me.LblNumeroValore.Text = "0"
        '
        'LblNumero
        '
        Me.LblNumero.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblNumero.Name = "LblNumero"
        Me.LblNumero.Size = New System.Drawing.Size(107, 22)
        Me.LblNumero.Text = "Francobolli rilevati:"
        '
        'LblBlu
        '
        Me.LblBlu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblBlu.BackColor = System.Drawing.Color.Blue
        Me.LblBlu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBlu.Location = New System.Drawing.Point(147, 264)
        Me.LblBlu.Name = "LblBlu"
        Me.LblBlu.Size = New System.Drawing.Size(16, 16)
        Me.LblBlu.TabIndex = 37
        Me.LblBlu.Visible = False
        '
        'LblRed
        '
        Me.LblRed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblRed.BackColor = System.Drawing.Color.Red
        Me.LblRed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRed.Location = New System.Drawing.Point(4, 264)
        Me.LblRed.Name = "LblRed"
        Me.LblRed.Size = New System.Drawing.Size(16, 16)
        Me.LblRed.TabIndex = 36
        Me.LblRed.Visible = False
        '
        'PicProgress
        '
        Me.PicProgress.Image = My.Resources.Resources.progressbar
        Me.PicProgress.Location = New System.Drawing.Point(182, 136)
        Me.PicProgress.Name = "PicProgress"
        Me.PicProgress.Size = New System.Drawing.Size(90, 13)
        Me.PicProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicProgress.TabIndex = 34
        Me.PicProgress.TabStop = False
        Me.PicProgress.Visible = False
        '
        'LstLaboratorio
        '
        Me.LstLaboratorio.BackgroundImageTiled = True
        Me.LstLaboratorio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstLaboratorio.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColTitolo, Me.ColDataAcquisizione})
        Me.LstLaboratorio.ContextMenuStrip = Me.Cms
        Me.LstLaboratorio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstLaboratorio.FullRowSelect = True
        Me.LstLaboratorio.HideSelection = False
        Me.LstLaboratorio.LargeImageList = Me.ImgGrandi
        Me.LstLaboratorio.Location = New System.Drawing.Point(0, 25)
        Me.LstLaboratorio.Name = "LstLaboratorio"
        Me.LstLaboratorio.OwnerDraw = True
        Me.LstLaboratorio.Size = New System.Drawing.Size(415, 236)
        Me.LstLaboratorio.TabIndex = 32
        Me.LstLaboratorio.UseCompatibleStateImageBehavior = False
        '
        'ColTitolo
        '
        Me.ColTitolo.Text = "Titolo"
        Me.ColTitolo.Width = 200
        '
        'ColDataAcquisizione
        '
        Me.ColDataAcquisizione.Text = "Data acquisizione"
        Me.ColDataAcquisizione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColDataAcquisizione.Width = 150
        '
        'Cms
        '
        Me.Cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuModificaL, Me.MnuCopia, Me.MnuEliminaL, Me.Sep2, Me.MnuXray, Me.sep3, Me.MnuEsportaImmaginiDaParcheggio, Me.Sep9, Me.MnuSeleziona, Me.MnuDeselezionaTuttoL})
        Me.Cms.Name = "Cms"
        Me.Cms.Size = New System.Drawing.Size(177, 176)
        '
        'MnuModificaL
        '
        Me.MnuModificaL.Image = My.Resources.Resources.color_line
        Me.MnuModificaL.Name = "MnuModificaL"
        Me.MnuModificaL.Size = New System.Drawing.Size(176, 22)
        Me.MnuModificaL.Text = "Modifica..."
        '
        'MnuCopia
        '
        Me.MnuCopia.Image = My.Resources.Resources.editcopy
        Me.MnuCopia.Name = "MnuCopia"
        Me.MnuCopia.Size = New System.Drawing.Size(176, 22)
        Me.MnuCopia.Text = "Copia"
        '
        'MnuEliminaL
        '
        Me.MnuEliminaL.Image = My.Resources.Resources.Delete
        Me.MnuEliminaL.Name = "MnuEliminaL"
        Me.MnuEliminaL.Size = New System.Drawing.Size(176, 22)
        Me.MnuEliminaL.Text = "Elimina"
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(173, 6)
        '
        'MnuXray
        '
        Me.MnuXray.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuXrayStandard, Me.MnuXrayDoppioni})
        Me.MnuXray.Image = My.Resources.Resources.messagebox_critical
        Me.MnuXray.Name = "MnuXray"
        Me.MnuXray.Size = New System.Drawing.Size(176, 22)
        Me.MnuXray.Text = "X-Ray"
        '
        'MnuXrayStandard
        '
        Me.MnuXrayStandard.Name = "MnuXrayStandard"
        Me.MnuXrayStandard.Size = New System.Drawing.Size(132, 22)
        Me.MnuXrayStandard.Text = "Standard..."
        '
        'MnuXrayDoppioni
        '
        Me.MnuXrayDoppioni.Name = "MnuXrayDoppioni"
        Me.MnuXrayDoppioni.Size = New System.Drawing.Size(132, 22)
        Me.MnuXrayDoppioni.Text = "Doppioni..."
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(173, 6)
        '
        'MnuEsportaImmaginiDaParcheggio
        '
        Me.MnuEsportaImmaginiDaParcheggio.Image = My.Resources.Resources.imgEsporta
        Me.MnuEsportaImmaginiDaParcheggio.Name = "MnuEsportaImmaginiDaParcheggio"
        Me.MnuEsportaImmaginiDaParcheggio.Size = New System.Drawing.Size(176, 22)
        Me.MnuEsportaImmaginiDaParcheggio.Text = "Esporta immagini..."
        '
        'Sep9
        '
        Me.Sep9.Name = "Sep9"
        Me.Sep9.Size = New System.Drawing.Size(173, 6)
        '
        'MnuSeleziona
        '
        Me.MnuSeleziona.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSelezionaTuttoL, Me.MnuSelezionaSconosciuti, Me.MnuSelezionaFuoriRaccoglitore})
        Me.MnuSeleziona.Name = "MnuSeleziona"
        Me.MnuSeleziona.Size = New System.Drawing.Size(176, 22)
        Me.MnuSeleziona.Text = "Seleziona"
        '
        'MnuSelezionaTuttoL
        '
        Me.MnuSelezionaTuttoL.Name = "MnuSelezionaTuttoL"
        Me.MnuSelezionaTuttoL.Size = New System.Drawing.Size(167, 22)
        Me.MnuSelezionaTuttoL.Text = "Tutto"
        '
        'MnuSelezionaSconosciuti
        '
        Me.MnuSelezionaSconosciuti.Image = My.Resources.Resources.aiuto
        Me.MnuSelezionaSconosciuti.Name = "MnuSelezionaSconosciuti"
        Me.MnuSelezionaSconosciuti.Size = New System.Drawing.Size(167, 22)
        Me.MnuSelezionaSconosciuti.Text = "Sconosciuti"
        '
        'MnuSelezionaFuoriRaccoglitore
        '
        Me.MnuSelezionaFuoriRaccoglitore.Name = "MnuSelezionaFuoriRaccoglitore"
        Me.MnuSelezionaFuoriRaccoglitore.Size = New System.Drawing.Size(167, 22)
        Me.MnuSelezionaFuoriRaccoglitore.Text = "Fuori raccoglitore"
        '
        'MnuDeselezionaTuttoL
        '
        Me.MnuDeselezionaTuttoL.Name = "MnuDeselezionaTuttoL"
        Me.MnuDeselezionaTuttoL.Size = New System.Drawing.Size(176, 22)
        Me.MnuDeselezionaTuttoL.Text = "Deseleziona tutto"
        '
        'ImgGrandi
        '
        Me.ImgGrandi.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImgGrandi.ImageSize = New System.Drawing.Size(80, 80)
        Me.ImgGrandi.TransparentColor = System.Drawing.Color.Transparent
        '
        'Bn
        '
        Me.Bn.AddNewItem = Nothing
        Me.Bn.CountItem = Nothing
        Me.Bn.DeleteItem = Nothing
        Me.Bn.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Bn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnModificaL, Me.BtnCopia, Me.BtnEliminaL, Me.Sep5, Me.BtnApriScheda, Me.BtnLocalizzazione, Me.LblTotale, Me.sep6, Me.BtnXRay, Me.LblNumeroL, Me.BtnAggiungiScheda})
        Me.Bn.Location = New System.Drawing.Point(0, 0)
        Me.Bn.MoveFirstItem = Nothing
        Me.Bn.MoveLastItem = Nothing
        Me.Bn.MoveNextItem = Nothing
        Me.Bn.MovePreviousItem = Nothing
        Me.Bn.Name = "Bn"
        Me.Bn.PositionItem = Nothing
        Me.Bn.Size = New System.Drawing.Size(415, 25)
        Me.Bn.TabIndex = 31
        '
        'BtnModificaL
        '
        Me.BtnModificaL.Enabled = False
        Me.BtnModificaL.Image = My.Resources.Resources.color_line
        Me.BtnModificaL.Name = "BtnModificaL"
        Me.BtnModificaL.Size = New System.Drawing.Size(91, 25)
        Me.BtnModificaL.Text = "Modifica..."
        '
        'BtnCopia
        '
        Me.BtnCopia.AutoToolTip = False
        Me.BtnCopia.Enabled = False
        Me.BtnCopia.Image = My.Resources.Resources.editcopy
        Me.BtnCopia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopia.Name = "BtnCopia"
        Me.BtnCopia.Size = New System.Drawing.Size(58, 22)
        Me.BtnCopia.Text = "Copia"
        '
        'BtnEliminaL
        '
        Me.BtnEliminaL.AutoToolTip = False
        Me.BtnEliminaL.Enabled = False
        Me.BtnEliminaL.Image = My.Resources.Resources.Delete
        Me.BtnEliminaL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnEliminaL.Name = "BtnEliminaL"
        Me.BtnEliminaL.Size = New System.Drawing.Size(72, 22)
        Me.BtnEliminaL.Text = "Cancella"
        '
        'Sep5
        '
        Me.Sep5.Name = "Sep5"
        Me.Sep5.Size = New System.Drawing.Size(6, 25)
        '
        'BtnApriScheda
        '
        Me.BtnApriScheda.AutoToolTip = False
        Me.BtnApriScheda.Enabled = False
        Me.BtnApriScheda.Image = My.Resources.Resources.Gest41
        Me.BtnApriScheda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnApriScheda.Name = "BtnApriScheda"
        Me.BtnApriScheda.Size = New System.Drawing.Size(98, 22)
        Me.BtnApriScheda.Text = "Apri scheda..."
        '
        'BtnLocalizzazione
        '
        Me.BtnLocalizzazione.AutoToolTip = False
        Me.BtnLocalizzazione.Enabled = False
        Me.BtnLocalizzazione.Image = My.Resources.Resources.Location
        Me.BtnLocalizzazione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnLocalizzazione.Name = "BtnLocalizzazione"
        Me.BtnLocalizzazione.Size = New System.Drawing.Size(102, 20)
        Me.BtnLocalizzazione.Text = "Localizzazione"
        '
        'LblTotale
        '
        Me.LblTotale.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblTotale.Name = "LblTotale"
        Me.LblTotale.Size = New System.Drawing.Size(0, 0)
        '
        'sep6
        '
        Me.sep6.Name = "sep6"
        Me.sep6.Size = New System.Drawing.Size(6, 25)
        '
        'BtnXRay
        '
        Me.BtnXRay.AutoToolTip = False
        Me.BtnXRay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnXrayMisto, Me.BtnXrayDoppioni})
        Me.BtnXRay.Enabled = False
        Me.BtnXRay.Image = My.Resources.Resources.messagebox_critical
        Me.BtnXRay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnXRay.Name = "BtnXRay"
        Me.BtnXRay.Size = New System.Drawing.Size(65, 20)
        Me.BtnXRay.Text = "X Ray"
        '
        'BtnXrayMisto
        '
        Me.BtnXrayMisto.Name = "BtnXrayMisto"
        Me.BtnXrayMisto.Size = New System.Drawing.Size(123, 22)
        Me.BtnXrayMisto.Text = "Standard"
        '
        'BtnXrayDoppioni
        '
        Me.BtnXrayDoppioni.Name = "BtnXrayDoppioni"
        Me.BtnXrayDoppioni.Size = New System.Drawing.Size(123, 22)
        Me.BtnXrayDoppioni.Text = "Doppioni"
        '
        'LblNumeroL
        '
        Me.LblNumeroL.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblNumeroL.Name = "LblNumeroL"
        Me.LblNumeroL.Size = New System.Drawing.Size(0, 0)
        '
        'BtnAggiungiScheda
        '
        Me.BtnAggiungiScheda.AutoToolTip = False
        Me.BtnAggiungiScheda.Enabled = False
        Me.BtnAggiungiScheda.Image = My.Resources.Resources.edit_add
        Me.BtnAggiungiScheda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAggiungiScheda.Name = "BtnAggiungiScheda"
        Me.BtnAggiungiScheda.Size = New System.Drawing.Size(137, 20)
        Me.BtnAggiungiScheda.Text = "Aggiungi alla scheda"
        Me.BtnAggiungiScheda.Visible = False
        '
        'LblBlu2
        '
        Me.LblBlu2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblBlu2.AutoSize = True
        Me.LblBlu2.BackColor = System.Drawing.Color.White
        Me.LblBlu2.Location = New System.Drawing.Point(162, 265)
        Me.LblBlu2.Name = "LblBlu2"
        Me.LblBlu2.Size = New System.Drawing.Size(158, 13)
        Me.LblBlu2.TabIndex = 35
        Me.LblBlu2.Text = "Non è contenuto nei raccoglitori"
        Me.LblBlu2.Visible = False
        '
        'LblRed2
        '
        Me.LblRed2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblRed2.AutoSize = True
        Me.LblRed2.BackColor = System.Drawing.Color.White
        Me.LblRed2.Location = New System.Drawing.Point(21, 265)
        Me.LblRed2.Name = "LblRed2"
        Me.LblRed2.Size = New System.Drawing.Size(122, 13)
        Me.LblRed2.TabIndex = 34
        Me.LblRed2.Text = "Francobollo sconosciuto"
        Me.LblRed2.Visible = False
        '
        'LblSfondo
        '
        Me.LblSfondo.BackColor = System.Drawing.Color.White
        Me.LblSfondo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSfondo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSfondo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblSfondo.Location = New System.Drawing.Point(0, 261)
        Me.LblSfondo.Name = "LblSfondo"
        Me.LblSfondo.Size = New System.Drawing.Size(415, 24)
        Me.LblSfondo.TabIndex = 32
        Me.LblSfondo.Text = "Passa il mouse sopra i francobolli per avere delle info."
        Me.LblSfondo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tlt
        '
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.Tlt.ToolTipTitle = "Guida"
        '
        'Sc3
        '
        Me.Sc3.BackColor = System.Drawing.Color.SkyBlue
        Me.Sc3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Sc3.Location = New System.Drawing.Point(0, 393)
        Me.Sc3.Name = "Sc3"
        Me.Sc3.Size = New System.Drawing.Size(984, 5)
        Me.Sc3.TabIndex = 29
        Me.Sc3.TabStop = False
        '
        'PnlFreccia
        '
        Me.PnlFreccia.BackgroundImage = My.Resources.Resources.freccia
        Me.PnlFreccia.Location = New System.Drawing.Point(510, 430)
        Me.PnlFreccia.Name = "PnlFreccia"
        Me.PnlFreccia.Size = New System.Drawing.Size(104, 104)
        Me.PnlFreccia.TabIndex = 29
        Me.PnlFreccia.Visible = False
        '
        'FrmLaboratorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 683)
        Me.Controls.Add(Me.PnlFreccia)
        Me.Controls.Add(Me.Sc3)
        Me.Controls.Add(Me.PnlTop)
        Me.Controls.Add(Me.Sc2)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmLaboratorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Laboratorio"
        Me.Cm.ResumeLayout(False)
        Me.PnlTop.ResumeLayout(False)
        Me.Sc.Panel1.ResumeLayout(False)
        Me.Sc.Panel2.ResumeLayout(False)
        Me.Sc.ResumeLayout(False)
        Me.Cm2.ResumeLayout(False)
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.Sc2.Panel1.ResumeLayout(False)
        Me.Sc2.Panel1.PerformLayout()
        Me.Sc2.Panel2.ResumeLayout(False)
        Me.Sc2.Panel2.PerformLayout()
        Me.Sc2.ResumeLayout(False)
        Me.TlsAnalisi.ResumeLayout(False)
        Me.TlsAnalisi.PerformLayout()
        Me.TlsInfo.ResumeLayout(False)
        Me.TlsInfo.PerformLayout()
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Cms.ResumeLayout(False)
        CType(Me.Bn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Bn.ResumeLayout(False)
        Me.Bn.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PnlTop As System.Windows.Forms.Panel
    Friend WithEvents ImgLst As System.Windows.Forms.ImageList
    Friend WithEvents PicAnteprima As GarraTix.PicPlus
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Cm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuSelezionaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCancellaSelezione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Cm2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuMiniPaint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sc As System.Windows.Forms.SplitContainer
    Friend WithEvents Sc2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TlsInfo As System.Windows.Forms.ToolStrip
    Friend WithEvents LblInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblSelezionatiValore As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LblSelezionati As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LblNumeroValore As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LblNumero As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PicProgress As System.Windows.Forms.PictureBox
    Friend WithEvents LstLaboratorio As GarraTix.ListViewPlus
    Friend WithEvents ColTitolo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColDataAcquisizione As System.Windows.Forms.ColumnHeader
    Friend WithEvents Cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuSeleziona As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSelezionaTuttoL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSelezionaSconosciuti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSelezionaFuoriRaccoglitore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDeselezionaTuttoL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCopia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImgGrandi As System.Windows.Forms.ImageList
    Friend WithEvents Bn As System.Windows.Forms.BindingNavigator
    Friend WithEvents Sep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnApriScheda As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLocalizzazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnEliminaL As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblTotale As System.Windows.Forms.ToolStripLabel
    Friend WithEvents sep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnXRay As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnXrayMisto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnXrayDoppioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblNumeroL As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnAggiungiScheda As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblBlu2 As System.Windows.Forms.Label
    Friend WithEvents LblRed2 As System.Windows.Forms.Label
    Friend WithEvents LblSfondo As System.Windows.Forms.Label
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents LblBlu As System.Windows.Forms.Label
    Friend WithEvents LblRed As System.Windows.Forms.Label
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnScansiona As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnApri As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSepara As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sc3 As System.Windows.Forms.Splitter
    Friend WithEvents MnuEliminaL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuXray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuXrayStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuXrayDoppioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuParcheggia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuElimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnCopia As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuModifica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuModificaL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnModificaL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UcRv As UcRaccoglitoreVisualizzatore
    Friend WithEvents BtnMinipaint As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LstImporta As GarraTix.ListViewPlus
    Friend WithEvents TlsAnalisi As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnModifica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnParcheggia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnElimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PnlFreccia As BRADADEX.cpt
    Friend WithEvents MnuEsportaImmagini As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuEsportaImmaginiDaParcheggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep9 As System.Windows.Forms.ToolStripSeparator
End Class
