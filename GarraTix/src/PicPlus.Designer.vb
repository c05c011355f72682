<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PicPlus
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PicPlus))
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.BtnUndo = New System.Windows.Forms.ToolStripButton
        Me.BtnRedo = New System.Windows.Forms.ToolStripButton
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnAlign = New System.Windows.Forms.ToolStripButton
        Me.BtnFreeRotate = New System.Windows.Forms.ToolStripButton
        Me.BtnRuotaSx = New System.Windows.Forms.ToolStripButton
        Me.BtnRuotaDx = New System.Windows.Forms.ToolStripButton
        Me.TxtRotazioneLibera = New System.Windows.Forms.ToolStripTextBox
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnZoom = New System.Windows.Forms.ToolStripButton
        Me.BtnZoomReset = New System.Windows.Forms.ToolStripButton
        Me.BtnZoomMeno = New System.Windows.Forms.ToolStripButton
        Me.TxtZoom = New System.Windows.Forms.ToolStripTextBox
        Me.BtnZoomPiù = New System.Windows.Forms.ToolStripButton
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnPuntatore = New System.Windows.Forms.ToolStripButton
        Me.BtnMuovi = New System.Windows.Forms.ToolStripButton
        Me.Sep5 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnGomma = New System.Windows.Forms.ToolStripButton
        Me.MnuBrushSize = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnBrushSizeSmall = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnBrushSizeMedium = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnBrushSizeLarge = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnSfondoColore = New System.Windows.Forms.ToolStripButton
        Me.LblDimensioni = New System.Windows.Forms.ToolStripLabel
        Me.MnuAllinea7 = New System.Windows.Forms.ToolStripButton
        Me.Sep7 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuAllinea1 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea2 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea3 = New System.Windows.Forms.ToolStripButton
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuAllinea4 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea5 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea6 = New System.Windows.Forms.ToolStripButton
        Me.Sep6 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuAllinea11 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea12 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea13 = New System.Windows.Forms.ToolStripButton
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuAllinea8 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea9 = New System.Windows.Forms.ToolStripButton
        Me.MnuAllinea10 = New System.Windows.Forms.ToolStripButton
        Me.Sep11 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnTitoliOnOff = New System.Windows.Forms.ToolStripButton
        Me.BtnCorniciOnOff = New System.Windows.Forms.ToolStripButton
        Me.Pic = New GarraTix.PictureBoxPlus
        Me.TlsMenù.SuspendLayout()
        Me.SuspendLayout()
        '
        'TlsMenù
        '
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnUndo, Me.BtnRedo, Me.Sep2, Me.BtnAlign, Me.BtnFreeRotate, Me.BtnRuotaSx, Me.BtnRuotaDx, Me.TxtRotazioneLibera, Me.Sep1, Me.BtnZoom, Me.BtnZoomReset, Me.BtnZoomMeno, Me.TxtZoom, Me.BtnZoomPiù, Me.Sep3, Me.BtnPuntatore, Me.BtnMuovi, Me.Sep5, Me.BtnGomma, Me.MnuBrushSize, Me.BtnSfondoColore, Me.LblDimensioni, Me.MnuAllinea7, Me.Sep7, Me.MnuAllinea1, Me.MnuAllinea2, Me.MnuAllinea3, Me.Sep4, Me.MnuAllinea4, Me.MnuAllinea5, Me.MnuAllinea6, Me.Sep6, Me.MnuAllinea11, Me.MnuAllinea12, Me.MnuAllinea13, Me.Sep9, Me.MnuAllinea8, Me.MnuAllinea9, Me.MnuAllinea10, Me.Sep11, Me.BtnTitoliOnOff, Me.BtnCorniciOnOff})
        Me.TlsMenù.Location = New System.Drawing.Point(0, 0)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(884, 27)
        Me.TlsMenù.TabIndex = 1
        '
        'BtnUndo
        '
        Me.BtnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnUndo.Enabled = False
        Me.BtnUndo.Image = My.Resources.Resources.undo
        Me.BtnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnUndo.Name = "BtnUndo"
        Me.BtnUndo.Size = New System.Drawing.Size(23, 24)
        Me.BtnUndo.Text = "Annulla"
        '
        'BtnRedo
        '
        Me.BtnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnRedo.Enabled = False
        Me.BtnRedo.Image = My.Resources.Resources.Redo
        Me.BtnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRedo.Name = "BtnRedo"
        Me.BtnRedo.Size = New System.Drawing.Size(23, 24)
        Me.BtnRedo.Text = "Ripeti"
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(6, 27)
        '
        'BtnAlign
        '
        Me.BtnAlign.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnAlign.Image = My.Resources.Resources.Align
        Me.BtnAlign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAlign.Name = "BtnAlign"
        Me.BtnAlign.Size = New System.Drawing.Size(23, 24)
        Me.BtnAlign.ToolTipText = "Ruota l'immagine rispetto alla linea disegnata"
        '
        'BtnFreeRotate
        '
        Me.BtnFreeRotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnFreeRotate.Image = My.Resources.Resources.Gest9
        Me.BtnFreeRotate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFreeRotate.Name = "BtnFreeRotate"
        Me.BtnFreeRotate.Size = New System.Drawing.Size(23, 24)
        Me.BtnFreeRotate.ToolTipText = "Rotazione libera dell'immagine"
        '
        'BtnRuotaSx
        '
        Me.BtnRuotaSx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnRuotaSx.Image = My.Resources.Resources.rotate
        Me.BtnRuotaSx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRuotaSx.Name = "BtnRuotaSx"
        Me.BtnRuotaSx.Size = New System.Drawing.Size(23, 24)
        Me.BtnRuotaSx.Text = "ToolStripButton1"
        Me.BtnRuotaSx.ToolTipText = "Ruota l'immagine di 90° in senso antiorario"
        '
        'BtnRuotaDx
        '
        Me.BtnRuotaDx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnRuotaDx.Image = My.Resources.Resources.rotate_cw
        Me.BtnRuotaDx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRuotaDx.Name = "BtnRuotaDx"
        Me.BtnRuotaDx.Size = New System.Drawing.Size(23, 24)
        Me.BtnRuotaDx.Text = "ToolStripButton2"
        Me.BtnRuotaDx.ToolTipText = "Ruota l'immagine di 90° in senso orario"
        '
        'TxtRotazioneLibera
        '
        Me.TxtRotazioneLibera.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtRotazioneLibera.MaxLength = 3
        Me.TxtRotazioneLibera.Name = "TxtRotazioneLibera"
        Me.TxtRotazioneLibera.Size = New System.Drawing.Size(30, 23)
        Me.TxtRotazioneLibera.Text = "0"
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(6, 27)
        '
        'BtnZoom
        '
        Me.BtnZoom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnZoom.Image = My.Resources.Resources.ZoomIn
        Me.BtnZoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnZoom.Name = "BtnZoom"
        Me.BtnZoom.Size = New System.Drawing.Size(23, 24)
        Me.BtnZoom.Text = "Ingrandisce l'immagine. Tenere premuto CTRL per ridurre l'immagine."
        '
        'BtnZoomReset
        '
        Me.BtnZoomReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnZoomReset.Image = My.Resources.Resources.noatunloopsong
        Me.BtnZoomReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnZoomReset.Name = "BtnZoomReset"
        Me.BtnZoomReset.Size = New System.Drawing.Size(23, 24)
        Me.BtnZoomReset.Text = "ToolStripButton3"
        Me.BtnZoomReset.ToolTipText = "Reimposta lo zoom"
        '
        'BtnZoomMeno
        '
        Me.BtnZoomMeno.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnZoomMeno.Image = My.Resources.Resources.edit_remove
        Me.BtnZoomMeno.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnZoomMeno.Name = "BtnZoomMeno"
        Me.BtnZoomMeno.Size = New System.Drawing.Size(23, 24)
        Me.BtnZoomMeno.Text = "ToolStripButton3"
        Me.BtnZoomMeno.ToolTipText = "Diminuisce il livello di zoom sull'immagine"
        '
        'TxtZoom
        '
        Me.TxtZoom.MaxLength = 3
        Me.TxtZoom.Name = "TxtZoom"
        Me.TxtZoom.Size = New System.Drawing.Size(50, 27)
        Me.TxtZoom.Tag = "NoContextMenu"
        Me.TxtZoom.Text = "100"
        '
        'BtnZoomPiù
        '
        Me.BtnZoomPiù.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnZoomPiù.Image = My.Resources.Resources.edit_add
        Me.BtnZoomPiù.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnZoomPiù.Name = "BtnZoomPiù"
        Me.BtnZoomPiù.Size = New System.Drawing.Size(23, 24)
        Me.BtnZoomPiù.Text = "ToolStripButton4"
        Me.BtnZoomPiù.ToolTipText = "Aumenta il livello di zoom sull'immagine"
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(6, 27)
        '
        'BtnPuntatore
        '
        Me.BtnPuntatore.Checked = True
        Me.BtnPuntatore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnPuntatore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnPuntatore.Image = My.Resources.Resources.Puntatore
        Me.BtnPuntatore.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnPuntatore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPuntatore.Name = "BtnPuntatore"
        Me.BtnPuntatore.Size = New System.Drawing.Size(23, 24)
        '
        'BtnMuovi
        '
        Me.BtnMuovi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnMuovi.Image = My.Resources.Resources.hand
        Me.BtnMuovi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnMuovi.Name = "BtnMuovi"
        Me.BtnMuovi.Size = New System.Drawing.Size(23, 24)
        Me.BtnMuovi.Text = "Sposta l'immagine all'interno del visualizzatore"
        '
        'Sep5
        '
        Me.Sep5.Name = "Sep5"
        Me.Sep5.Size = New System.Drawing.Size(6, 27)
        '
        'BtnGomma
        '
        Me.BtnGomma.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnGomma.Image = My.Resources.Resources.Kde_crystalsvg_eraser
        Me.BtnGomma.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnGomma.Name = "BtnGomma"
        Me.BtnGomma.Size = New System.Drawing.Size(23, 24)
        Me.BtnGomma.Text = "ToolStripButton2"
        Me.BtnGomma.ToolTipText = "Gomma"
        '
        'MnuBrushSize
        '
        Me.MnuBrushSize.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuBrushSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnBrushSizeSmall, Me.BtnBrushSizeMedium, Me.BtnBrushSizeLarge})
        Me.MnuBrushSize.Image = My.Resources.Resources.small
        Me.MnuBrushSize.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuBrushSize.Name = "MnuBrushSize"
        Me.MnuBrushSize.Size = New System.Drawing.Size(29, 24)
        Me.MnuBrushSize.Tag = "5"
        Me.MnuBrushSize.Text = "Dimensione del penello"
        Me.MnuBrushSize.ToolTipText = "Dimensioni pennello"
        '
        'BtnBrushSizeSmall
        '
        Me.BtnBrushSizeSmall.Checked = True
        Me.BtnBrushSizeSmall.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnBrushSizeSmall.Image = My.Resources.Resources.small
        Me.BtnBrushSizeSmall.Name = "BtnBrushSizeSmall"
        Me.BtnBrushSizeSmall.Size = New System.Drawing.Size(113, 22)
        Me.BtnBrushSizeSmall.Tag = "3"
        Me.BtnBrushSizeSmall.Text = "Piccolo"
        '
        'BtnBrushSizeMedium
        '
        Me.BtnBrushSizeMedium.Image = My.Resources.Resources.medium
        Me.BtnBrushSizeMedium.Name = "BtnBrushSizeMedium"
        Me.BtnBrushSizeMedium.Size = New System.Drawing.Size(113, 22)
        Me.BtnBrushSizeMedium.Tag = "4"
        Me.BtnBrushSizeMedium.Text = "Medio"
        '
        'BtnBrushSizeLarge
        '
        Me.BtnBrushSizeLarge.Image = My.Resources.Resources.Large1
        Me.BtnBrushSizeLarge.Name = "BtnBrushSizeLarge"
        Me.BtnBrushSizeLarge.Size = New System.Drawing.Size(113, 22)
        Me.BtnBrushSizeLarge.Tag = "10"
        Me.BtnBrushSizeLarge.Text = "Grande"
        '
        'BtnSfondoColore
        '
        Me.BtnSfondoColore.AutoSize = False
        Me.BtnSfondoColore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSfondoColore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSfondoColore.Name = "BtnSfondoColore"
        Me.BtnSfondoColore.Size = New System.Drawing.Size(22, 22)
        Me.BtnSfondoColore.ToolTipText = "Imposta il colore della gomma"
        '
        'LblDimensioni
        '
        Me.LblDimensioni.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblDimensioni.Name = "LblDimensioni"
        Me.LblDimensioni.Size = New System.Drawing.Size(0, 24)
        Me.LblDimensioni.ToolTipText = "Misure dell'immagine BxH in cm."
        '
        'MnuAllinea7
        '
        Me.MnuAllinea7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea7.Enabled = False
        Me.MnuAllinea7.Image = My.Resources.Resources.SpX
        Me.MnuAllinea7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea7.Name = "MnuAllinea7"
        Me.MnuAllinea7.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea7.Text = "Spaziatura orizzontale automatica"
        Me.MnuAllinea7.Visible = False
        '
        'Sep7
        '
        Me.Sep7.Name = "Sep7"
        Me.Sep7.Size = New System.Drawing.Size(6, 27)
        Me.Sep7.Visible = False
        '
        'MnuAllinea1
        '
        Me.MnuAllinea1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea1.Enabled = False
        Me.MnuAllinea1.Image = My.Resources.Resources.OTx
        Me.MnuAllinea1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea1.Name = "MnuAllinea1"
        Me.MnuAllinea1.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea1.Text = "Allinea in alto"
        Me.MnuAllinea1.Visible = False
        '
        'MnuAllinea2
        '
        Me.MnuAllinea2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea2.Enabled = False
        Me.MnuAllinea2.Image = My.Resources.Resources.OMx
        Me.MnuAllinea2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea2.Name = "MnuAllinea2"
        Me.MnuAllinea2.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea2.Text = "Allinea al centro orizzontalmente"
        Me.MnuAllinea2.Visible = False
        '
        'MnuAllinea3
        '
        Me.MnuAllinea3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea3.Enabled = False
        Me.MnuAllinea3.Image = My.Resources.Resources.OBx
        Me.MnuAllinea3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea3.Name = "MnuAllinea3"
        Me.MnuAllinea3.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea3.Text = "Allinea in basso"
        Me.MnuAllinea3.Visible = False
        '
        'Sep4
        '
        Me.Sep4.Name = "Sep4"
        Me.Sep4.Size = New System.Drawing.Size(6, 27)
        Me.Sep4.Visible = False
        '
        'MnuAllinea4
        '
        Me.MnuAllinea4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea4.Enabled = False
        Me.MnuAllinea4.Image = My.Resources.Resources.VSx
        Me.MnuAllinea4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea4.Name = "MnuAllinea4"
        Me.MnuAllinea4.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea4.Text = "Allinea a sinistra"
        Me.MnuAllinea4.Visible = False
        '
        'MnuAllinea5
        '
        Me.MnuAllinea5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea5.Enabled = False
        Me.MnuAllinea5.Image = My.Resources.Resources.VCx
        Me.MnuAllinea5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea5.Name = "MnuAllinea5"
        Me.MnuAllinea5.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea5.Text = "Allinea al centro verticalmente"
        Me.MnuAllinea5.Visible = False
        '
        'MnuAllinea6
        '
        Me.MnuAllinea6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea6.Enabled = False
        Me.MnuAllinea6.Image = My.Resources.Resources.VDx
        Me.MnuAllinea6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea6.Name = "MnuAllinea6"
        Me.MnuAllinea6.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea6.Text = "Allinea a destra"
        Me.MnuAllinea6.Visible = False
        '
        'Sep6
        '
        Me.Sep6.Name = "Sep6"
        Me.Sep6.Size = New System.Drawing.Size(6, 27)
        Me.Sep6.Visible = False
        '
        'MnuAllinea11
        '
        Me.MnuAllinea11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea11.Enabled = False
        Me.MnuAllinea11.Image = My.Resources.Resources.Gest32
        Me.MnuAllinea11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea11.Name = "MnuAllinea11"
        Me.MnuAllinea11.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea11.Text = "Allinea a sinistra"
        Me.MnuAllinea11.Visible = False
        '
        'MnuAllinea12
        '
        Me.MnuAllinea12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea12.Enabled = False
        Me.MnuAllinea12.Image = My.Resources.Resources.Gest6
        Me.MnuAllinea12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea12.Name = "MnuAllinea12"
        Me.MnuAllinea12.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea12.Text = "Allinea al centro"
        Me.MnuAllinea12.Visible = False
        '
        'MnuAllinea13
        '
        Me.MnuAllinea13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea13.Enabled = False
        Me.MnuAllinea13.Image = My.Resources.Resources.Gest147
        Me.MnuAllinea13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea13.Name = "MnuAllinea13"
        Me.MnuAllinea13.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea13.Text = "Allinea a destra"
        Me.MnuAllinea13.Visible = False
        '
        'Sep9
        '
        Me.Sep9.Name = "Sep9"
        Me.Sep9.Size = New System.Drawing.Size(6, 27)
        Me.Sep9.Visible = False
        '
        'MnuAllinea8
        '
        Me.MnuAllinea8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea8.Enabled = False
        Me.MnuAllinea8.Image = My.Resources.Resources.Gest575
        Me.MnuAllinea8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea8.Name = "MnuAllinea8"
        Me.MnuAllinea8.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea8.Text = "Disponi pagina sinistra"
        Me.MnuAllinea8.Visible = False
        '
        'MnuAllinea9
        '
        Me.MnuAllinea9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea9.Enabled = False
        Me.MnuAllinea9.Image = My.Resources.Resources.Gest574
        Me.MnuAllinea9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea9.Name = "MnuAllinea9"
        Me.MnuAllinea9.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea9.Text = "Disponi pagina destra"
        Me.MnuAllinea9.Visible = False
        '
        'MnuAllinea10
        '
        Me.MnuAllinea10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MnuAllinea10.Enabled = False
        Me.MnuAllinea10.Image = My.Resources.Resources.Gest12
        Me.MnuAllinea10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuAllinea10.Name = "MnuAllinea10"
        Me.MnuAllinea10.Size = New System.Drawing.Size(23, 24)
        Me.MnuAllinea10.Text = "Disponini pagine destra e sinistra"
        Me.MnuAllinea10.Visible = False
        '
        'Sep11
        '
        Me.Sep11.Name = "Sep11"
        Me.Sep11.Size = New System.Drawing.Size(6, 27)
        Me.Sep11.Visible = False
        '
        'BtnTitoliOnOff
        '
        Me.BtnTitoliOnOff.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnTitoliOnOff.Image = My.Resources.Resources.Gest208
        Me.BtnTitoliOnOff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnTitoliOnOff.Name = "BtnTitoliOnOff"
        Me.BtnTitoliOnOff.Size = New System.Drawing.Size(23, 24)
        Me.BtnTitoliOnOff.Tag = ""
        Me.BtnTitoliOnOff.Text = "Visualizza/nasconde i titoli dei francobolli"
        Me.BtnTitoliOnOff.Visible = False
        '
        'BtnCorniciOnOff
        '
        Me.BtnCorniciOnOff.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCorniciOnOff.Image = My.Resources.Resources.ImageIco
        Me.BtnCorniciOnOff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCorniciOnOff.Name = "BtnCorniciOnOff"
        Me.BtnCorniciOnOff.Size = New System.Drawing.Size(23, 24)
        Me.BtnCorniciOnOff.Text = "Visualizza/nasconde le cornici attorno ai francobolli"
        Me.BtnCorniciOnOff.Visible = False
        '
        'Pic
        '
        Me.Pic.AutoScroll = True
        Me.Pic.BackColor = System.Drawing.Color.White
        Me.Pic.BackgroundImage = CType(resources.GetObject("Pic.BackgroundImage"), System.Drawing.Image)
        Me.Pic.CropAttivo = False
        Me.Pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic.HighLight = Nothing
        Me.Pic.ImgCorrente = Nothing
        Me.Pic.Location = New System.Drawing.Point(0, 27)
        Me.Pic.Name = "Pic"
        Me.Pic.OffsetCrop = 0
        Me.Pic.onSizeChangeResetZoom = False
        Me.Pic.OverGrafico = False
        Me.Pic.Size = New System.Drawing.Size(884, 172)
        Me.Pic.TabIndex = 2
        Me.Pic.Text = "PictureBoxPlus1"
        '
        'PicPlus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Pic)
        Me.Controls.Add(Me.TlsMenù)
        Me.DoubleBuffered = True
        Me.Name = "PicPlus"
        Me.Size = New System.Drawing.Size(884, 199)
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnBrushSizeSmall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnBrushSizeMedium As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnBrushSizeLarge As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Public WithEvents BtnRuotaSx As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnRuotaDx As System.Windows.Forms.ToolStripButton
    Public WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents BtnZoomReset As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnZoomMeno As System.Windows.Forms.ToolStripButton
    Public WithEvents TxtZoom As System.Windows.Forms.ToolStripTextBox
    Public WithEvents BtnZoomPiù As System.Windows.Forms.ToolStripButton
    Public WithEvents LblDimensioni As System.Windows.Forms.ToolStripLabel
    Public WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents TxtRotazioneLibera As System.Windows.Forms.ToolStripTextBox
    Public WithEvents BtnUndo As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnRedo As System.Windows.Forms.ToolStripButton
    Public WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents BtnPuntatore As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnGomma As System.Windows.Forms.ToolStripButton
    Public WithEvents Sep5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MnuBrushSize As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents BtnZoom As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnMuovi As System.Windows.Forms.ToolStripButton
    Public WithEvents BtnSfondoColore As System.Windows.Forms.ToolStripButton
    Friend WithEvents Pic As GarraTix.PictureBoxPlus
    Public WithEvents BtnFreeRotate As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnAlign As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuAllinea7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuAllinea11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuAllinea13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnTitoliOnOff As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnCorniciOnOff As System.Windows.Forms.ToolStripButton

End Class
