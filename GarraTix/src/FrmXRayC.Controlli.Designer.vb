Partial Class FrmXRayC
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmXRayC))
        Dim iGColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern16 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern2 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern3 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern4 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern5 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern7 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern8 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern9 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern10 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern11 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern12 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern13 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern14 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern15 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern17 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern18 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern19 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern20 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim LblX As System.Windows.Forms.Label
        Dim LblAl As System.Windows.Forms.Label
        Dim LblMillimetri As System.Windows.Forms.Label
        Dim LblMisure As System.Windows.Forms.Label
        Me.CelStandard = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign
        Me.CelFoto = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelValore = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelValuta = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelTitolo = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelEmissione = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelPosseduti = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelModifica = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.BnSorgenti = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BsSorgenti = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.BtnFirst = New System.Windows.Forms.ToolStripButton
        Me.BtnPrev = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnNext = New System.Windows.Forms.ToolStripButton
        Me.BtnLast = New System.Windows.Forms.ToolStripButton
        Me.BtnXray = New System.Windows.Forms.ToolStripButton
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnAssociaDissocia = New System.Windows.Forms.ToolStripButton
        Me.Bw1 = New System.ComponentModel.BackgroundWorker
        Me.PnlRisultati = New System.Windows.Forms.Panel
        Me.Sc = New System.Windows.Forms.SplitContainer
        Me.PnlTrova = New System.Windows.Forms.Panel
        Me.PnlFiltro = New System.Windows.Forms.Panel
        Me.BtnCerca = New System.Windows.Forms.Button
        Me.Bn = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BsPaginazione = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.CmbPageSize = New System.Windows.Forms.ToolStripComboBox
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BtnFiltriReset = New System.Windows.Forms.Button
        Me.LblRisultati = New System.Windows.Forms.Label
        Me.GrbAvanzate = New System.Windows.Forms.GroupBox
        Me.PnlAvanzate = New System.Windows.Forms.Panel
        Me.CmbUtente = New System.Windows.Forms.ComboBox
        Me.LblUtente = New System.Windows.Forms.Label
        Me.TxtBase = New System.Windows.Forms.TextBox
        Me.CmbSerie = New System.Windows.Forms.ComboBox
        Me.LblSerie = New System.Windows.Forms.Label
        Me.CmbDentellatura = New System.Windows.Forms.ComboBox
        Me.LblDentellatura = New System.Windows.Forms.Label
        Me.CmbFiligrana = New System.Windows.Forms.ComboBox
        Me.LblFiligrana = New System.Windows.Forms.Label
        Me.TxtAnnoDal = New System.Windows.Forms.TextBox
        Me.CmbColore = New System.Windows.Forms.ComboBox
        Me.CmbNazione = New System.Windows.Forms.ComboBox
        Me.CmbPeriodoDettaglio = New System.Windows.Forms.ComboBox
        Me.CmbPeriodo = New System.Windows.Forms.ComboBox
        Me.LblPeriodoDettaglio = New System.Windows.Forms.Label
        Me.LblAnno = New System.Windows.Forms.Label
        Me.TxtCatalogoNumero = New System.Windows.Forms.TextBox
        Me.LblCatalogoNumero = New System.Windows.Forms.Label
        Me.LblColore = New System.Windows.Forms.Label
        Me.TxtAnnoAl = New System.Windows.Forms.TextBox
        Me.LblNazione = New System.Windows.Forms.Label
        Me.LblPeriodo = New System.Windows.Forms.Label
        Me.CmbCatalogo = New System.Windows.Forms.ComboBox
        Me.TxtAltezza = New System.Windows.Forms.TextBox
        Me.LblCatalogo = New System.Windows.Forms.Label
        Me.GrbRaccoglitori = New System.Windows.Forms.GroupBox
        Me.GrdRaccoglitori = New TenTec.Windows.iGridLib.iGrid
        Me.CmsRaccoglitori = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuRaccoglitoriSelezionaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuRaccoglitoriDeselezionaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.IGrid1DefaultCellStyle1 = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle1 = New TenTec.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle1 = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.LblTag = New System.Windows.Forms.Label
        Me.CmbTag = New System.Windows.Forms.ComboBox
        Me.ChkRaccoglitori = New System.Windows.Forms.CheckBox
        Me.GrbBase = New System.Windows.Forms.GroupBox
        Me.PicCondividi = New System.Windows.Forms.PictureBox
        Me.TxtRicercaLibera = New System.Windows.Forms.TextBox
        Me.ChkCondivisione = New System.Windows.Forms.CheckBox
        Me.CmbValuta = New System.Windows.Forms.ComboBox
        Me.TxtValore = New System.Windows.Forms.TextBox
        Me.LblRicercaLibera = New System.Windows.Forms.Label
        Me.LblValore = New System.Windows.Forms.Label
        Me.LblValuta = New System.Windows.Forms.Label
        Me.PnlSorgente = New System.Windows.Forms.Panel
        Me.PicSorgente = New System.Windows.Forms.PictureBox
        Me.LblInfo = New System.Windows.Forms.Label
        Me.GrdDati = New TenTec.Windows.iGridLib.iGrid
        Me.CmsGriglia = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuApriScheda = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuElimina = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuVisualizzaFoto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuLocalizzazione = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuCopia = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCopiaPiùVolte = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuGrigliaSelezionaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuGrigliaDeselezionaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.PnlSerie = New System.Windows.Forms.Panel
        Me.LblQuotazioniUsato = New System.Windows.Forms.Label
        Me.LblQuotazioniNuovoLinguellato = New System.Windows.Forms.Label
        Me.LblQuotazioniNuovo = New System.Windows.Forms.Label
        Me.LblQuotazioniComplessive = New System.Windows.Forms.Label
        Me.LblSerieDescrizione = New System.Windows.Forms.Label
        Me.LblSerieTotali = New System.Windows.Forms.Label
        Me.Tls = New System.Windows.Forms.ToolStrip
        Me.BtnNuovo = New System.Windows.Forms.ToolStripButton
        Me.BtnApriScheda = New System.Windows.Forms.ToolStripButton
        Me.BtnElimina = New System.Windows.Forms.ToolStripButton
        Me.BtnRaccoglitori = New System.Windows.Forms.ToolStripButton
        Me.PnlAvanzamento = New System.Windows.Forms.Panel
        Me.Cpt3 = New System.Windows.Forms.PictureBox
        Me.Cpt2 = New System.Windows.Forms.PictureBox
        Me.Cpt1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PicAvanzamento = New System.Windows.Forms.PictureBox
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.LblAvanzamento = New System.Windows.Forms.ToolStripLabel
        Me.BtnAvanzamentoInterrompi = New System.Windows.Forms.ToolStripButton
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Err1 = New System.Windows.Forms.ErrorProvider(Me.components)
        LblX = New System.Windows.Forms.Label
        LblAl = New System.Windows.Forms.Label
        LblMillimetri = New System.Windows.Forms.Label
        LblMisure = New System.Windows.Forms.Label
        CType(Me.BnSorgenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BnSorgenti.SuspendLayout()
        CType(Me.BsSorgenti, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlRisultati.SuspendLayout()
        Me.Sc.Panel1.SuspendLayout()
        Me.Sc.Panel2.SuspendLayout()
        Me.Sc.SuspendLayout()
        Me.PnlTrova.SuspendLayout()
        Me.PnlFiltro.SuspendLayout()
        CType(Me.Bn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Bn.SuspendLayout()
        CType(Me.BsPaginazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrbAvanzate.SuspendLayout()
        Me.PnlAvanzate.SuspendLayout()
        Me.GrbRaccoglitori.SuspendLayout()
        CType(Me.GrdRaccoglitori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CmsRaccoglitori.SuspendLayout()
        Me.GrbBase.SuspendLayout()
        CType(Me.PicCondividi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlSorgente.SuspendLayout()
        CType(Me.PicSorgente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CmsGriglia.SuspendLayout()
        Me.PnlSerie.SuspendLayout()
        Me.Tls.SuspendLayout()
        Me.PnlAvanzamento.SuspendLayout()
        CType(Me.Cpt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cpt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cpt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicAvanzamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TlsMenù.SuspendLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblX
        '
        LblX.Location = New System.Drawing.Point(131, 233)
        LblX.Name = "LblX"
        LblX.Size = New System.Drawing.Size(10, 21)
        LblX.TabIndex = 46
        LblX.Text = "x"
        LblX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblAl
        '
        LblAl.AutoSize = True
        LblAl.Location = New System.Drawing.Point(144, 12)
        LblAl.Name = "LblAl"
        LblAl.Size = New System.Drawing.Size(12, 13)
        LblAl.TabIndex = 53
        LblAl.Text = "-"
        LblAl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMillimetri
        '
        LblMillimetri.Location = New System.Drawing.Point(180, 232)
        LblMillimetri.Name = "LblMillimetri"
        LblMillimetri.Size = New System.Drawing.Size(136, 21)
        LblMillimetri.TabIndex = 45
        LblMillimetri.Text = "indicative, in millimetri"
        LblMillimetri.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMisure
        '
        LblMisure.Location = New System.Drawing.Point(3, 233)
        LblMisure.Name = "LblMisure"
        LblMisure.Size = New System.Drawing.Size(90, 18)
        LblMisure.TabIndex = 44
        LblMisure.Text = "Misure (BxH):"
        LblMisure.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(LblMisure, "Specifica le misure per cercare un francobollo in base alle sue dimensioni fisich" & _
                "e. (Viene applicata una tolleranza di 3 mm.)")
        '
        'ColCenter
        '
        Me.ColCenter.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.ColCenter.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.WordWrap
        '
        'CelFoto
        '
        Me.CelFoto.CustomDrawFlags = CType((TenTec.Windows.iGridLib.iGCustomDrawFlags.Background Or TenTec.Windows.iGridLib.iGCustomDrawFlags.Foreground), TenTec.Windows.iGridLib.iGCustomDrawFlags)
        Me.CelFoto.Enabled = TenTec.Windows.iGridLib.iGBool.[True]
        '
        'CelValore
        '
        Me.CelValore.Font = New System.Drawing.Font("Verdana", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelValore.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight
        '
        'CelValuta
        '
        Me.CelValuta.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelValuta.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelValuta.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.WordWrap
        '
        'CelTitolo
        '
        Me.CelTitolo.CustomDrawFlags = TenTec.Windows.iGridLib.iGCustomDrawFlags.Foreground
        Me.CelTitolo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelTitolo.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.TopLeft
        '
        'CelEmissione
        '
        Me.CelEmissione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelEmissione.FormatString = "{0:dd/MM/yyyy}"
        Me.CelEmissione.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'CelPosseduti
        '
        Me.CelPosseduti.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelPosseduti.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'CelModifica
        '
        Me.CelModifica.CustomDrawFlags = TenTec.Windows.iGridLib.iGCustomDrawFlags.Foreground
        Me.CelModifica.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelModifica.FormatString = "{0:dd/MM/yy HH:mm}"
        Me.CelModifica.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.CelModifica.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.WordWrap
        '
        'BnSorgenti
        '
        Me.BnSorgenti.AddNewItem = Nothing
        Me.BnSorgenti.AutoSize = False
        Me.BnSorgenti.BackColor = System.Drawing.SystemColors.Control
        Me.BnSorgenti.BindingSource = Me.BsSorgenti
        Me.BnSorgenti.CountItem = Me.ToolStripLabel1
        Me.BnSorgenti.DeleteItem = Nothing
        Me.BnSorgenti.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BnSorgenti.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BnSorgenti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnFirst, Me.BtnPrev, Me.ToolStripSeparator1, Me.ToolStripTextBox1, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.BtnNext, Me.BtnLast, Me.BtnXray, Me.Sep2, Me.BtnAssociaDissocia})
        Me.BnSorgenti.Location = New System.Drawing.Point(0, 201)
        Me.BnSorgenti.MoveFirstItem = Me.BtnFirst
        Me.BnSorgenti.MoveLastItem = Me.BtnLast
        Me.BnSorgenti.MoveNextItem = Me.BtnNext
        Me.BnSorgenti.MovePreviousItem = Me.BtnPrev
        Me.BnSorgenti.Name = "BnSorgenti"
        Me.BnSorgenti.PositionItem = Me.ToolStripTextBox1
        Me.BnSorgenti.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BnSorgenti.Size = New System.Drawing.Size(265, 25)
        Me.BnSorgenti.TabIndex = 37
        '
        'BsSorgenti
        '
        Me.BsSorgenti.DataMember = "DtArchivioBasiFoto"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(34, 22)
        Me.ToolStripLabel1.Text = "di {0}"
        Me.ToolStripLabel1.ToolTipText = "Numero totale di elementi"
        '
        'BtnFirst
        '
        Me.BtnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnFirst.Image = CType(resources.GetObject("BtnFirst.Image"), System.Drawing.Image)
        Me.BtnFirst.Name = "BtnFirst"
        Me.BtnFirst.RightToLeftAutoMirrorImage = True
        Me.BtnFirst.Size = New System.Drawing.Size(23, 22)
        Me.BtnFirst.Text = "Sposta in prima posizione"
        '
        'BtnPrev
        '
        Me.BtnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnPrev.Image = CType(resources.GetObject("BtnPrev.Image"), System.Drawing.Image)
        Me.BtnPrev.Name = "BtnPrev"
        Me.BtnPrev.RightToLeftAutoMirrorImage = True
        Me.BtnPrev.Size = New System.Drawing.Size(23, 22)
        Me.BtnPrev.Text = "Sposta indietro"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.AccessibleName = "Posizione"
        Me.ToolStripTextBox1.AutoSize = False
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(20, 23)
        Me.ToolStripTextBox1.Text = "0"
        Me.ToolStripTextBox1.ToolTipText = "Posizione corrente"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnNext
        '
        Me.BtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnNext.Image = CType(resources.GetObject("BtnNext.Image"), System.Drawing.Image)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.RightToLeftAutoMirrorImage = True
        Me.BtnNext.Size = New System.Drawing.Size(23, 22)
        Me.BtnNext.Text = "Sposta avanti"
        '
        'BtnLast
        '
        Me.BtnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnLast.Image = CType(resources.GetObject("BtnLast.Image"), System.Drawing.Image)
        Me.BtnLast.Name = "BtnLast"
        Me.BtnLast.RightToLeftAutoMirrorImage = True
        Me.BtnLast.Size = New System.Drawing.Size(23, 22)
        Me.BtnLast.Text = "Sposta in ultima posizione"
        '
        'BtnXray
        '
        Me.BtnXray.AutoToolTip = False
        Me.BtnXray.Image = My.Resources.Resources.ledgreen
        Me.BtnXray.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnXray.Name = "BtnXray"
        Me.BtnXray.Size = New System.Drawing.Size(27, 22)
        Me.BtnXray.Tag = "0"
        Me.BtnXray.Text = "&"
        Me.BtnXray.ToolTipText = "XRAY attivo, fai click per disattivarlo."
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnAssociaDissocia
        '
        Me.BtnAssociaDissocia.AutoToolTip = False
        Me.BtnAssociaDissocia.Enabled = False
        Me.BtnAssociaDissocia.Image = My.Resources.Resources.link
        Me.BtnAssociaDissocia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAssociaDissocia.Name = "BtnAssociaDissocia"
        Me.BtnAssociaDissocia.Size = New System.Drawing.Size(67, 22)
        Me.BtnAssociaDissocia.Text = "&Collega"
        '
        'Bw1
        '
        Me.Bw1.WorkerReportsProgress = True
        Me.Bw1.WorkerSupportsCancellation = True
        '
        'PnlRisultati
        '
        Me.PnlRisultati.Controls.Add(Me.Sc)
        Me.PnlRisultati.Controls.Add(Me.Tls)
        Me.PnlRisultati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlRisultati.Location = New System.Drawing.Point(0, 0)
        Me.PnlRisultati.Name = "PnlRisultati"
        Me.PnlRisultati.Size = New System.Drawing.Size(977, 662)
        Me.PnlRisultati.TabIndex = 53
        '
        'Sc
        '
        Me.Sc.BackColor = System.Drawing.Color.SkyBlue
        Me.Sc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Sc.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.Sc.IsSplitterFixed = True
        Me.Sc.Location = New System.Drawing.Point(0, 0)
        Me.Sc.Name = "Sc"
        Me.Sc.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'Sc.Panel1
        '
        Me.Sc.Panel1.Controls.Add(Me.PnlTrova)
        Me.Sc.Panel1MinSize = 226
        '
        'Sc.Panel2
        '
        Me.Sc.Panel2.Controls.Add(Me.GrdDati)
        Me.Sc.Panel2.Controls.Add(Me.PnlSerie)
        Me.Sc.Size = New System.Drawing.Size(977, 637)
        Me.Sc.SplitterDistance = 226
        Me.Sc.SplitterWidth = 5
        Me.Sc.TabIndex = 12
        '
        'PnlTrova
        '
        Me.PnlTrova.Controls.Add(Me.PnlFiltro)
        Me.PnlTrova.Controls.Add(Me.PnlSorgente)
        Me.PnlTrova.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTrova.Location = New System.Drawing.Point(0, 0)
        Me.PnlTrova.Name = "PnlTrova"
        Me.PnlTrova.Size = New System.Drawing.Size(977, 226)
        Me.PnlTrova.TabIndex = 12
        '
        'PnlFiltro
        '
        Me.PnlFiltro.AutoScroll = True
        Me.PnlFiltro.BackColor = System.Drawing.Color.White
        Me.PnlFiltro.Controls.Add(Me.BtnCerca)
        Me.PnlFiltro.Controls.Add(Me.Bn)
        Me.PnlFiltro.Controls.Add(Me.BtnFiltriReset)
        Me.PnlFiltro.Controls.Add(Me.LblRisultati)
        Me.PnlFiltro.Controls.Add(Me.GrbAvanzate)
        Me.PnlFiltro.Controls.Add(Me.GrbRaccoglitori)
        Me.PnlFiltro.Controls.Add(Me.GrbBase)
        Me.PnlFiltro.Location = New System.Drawing.Point(8, 8)
        Me.PnlFiltro.Name = "PnlFiltro"
        Me.PnlFiltro.Size = New System.Drawing.Size(966, 226)
        Me.PnlFiltro.TabIndex = 65
        '
        'BtnCerca
        '
        Me.BtnCerca.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnCerca.Image = My.Resources.Resources.search_btn
        Me.BtnCerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnCerca.Location = New System.Drawing.Point(55, 175)
        Me.BtnCerca.Name = "BtnCerca"
        Me.BtnCerca.Size = New System.Drawing.Size(93, 44)
        Me.BtnCerca.TabIndex = 67
        Me.BtnCerca.Text = "Cerca"
        Me.BtnCerca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnCerca.UseVisualStyleBackColor = True
        '
        'Bn
        '
        Me.Bn.AddNewItem = Nothing
        Me.Bn.AutoSize = False
        Me.Bn.BindingSource = Me.BsPaginazione
        Me.Bn.CountItem = Me.BindingNavigatorCountItem
        Me.Bn.DeleteItem = Nothing
        Me.Bn.Dock = System.Windows.Forms.DockStyle.None
        Me.Bn.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Bn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmbPageSize, Me.BindingNavigatorSeparator2, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorCountItem, Me.BindingNavigatorPositionItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorMoveFirstItem})
        Me.Bn.Location = New System.Drawing.Point(582, 176)
        Me.Bn.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.Bn.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.Bn.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.Bn.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.Bn.Name = "Bn"
        Me.Bn.PositionItem = Me.BindingNavigatorPositionItem
        Me.Bn.Size = New System.Drawing.Size(359, 44)
        Me.Bn.TabIndex = 56
        Me.Bn.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(34, 41)
        Me.BindingNavigatorCountItem.Text = "di {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Numero totale di elementi"
        '
        'CmbPageSize
        '
        Me.CmbPageSize.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CmbPageSize.AutoSize = False
        Me.CmbPageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPageSize.Items.AddRange(New Object() {"25", "50", "100", "500", "1000"})
        Me.CmbPageSize.Name = "CmbPageSize"
        Me.CmbPageSize.Size = New System.Drawing.Size(50, 23)
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorMoveLastItem.AutoToolTip = False
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = My.Resources.Resources.last
        Me.BindingNavigatorMoveLastItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(28, 41)
        Me.BindingNavigatorMoveLastItem.Text = "Sposta in ultima posizione"
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorMoveNextItem.AutoToolTip = False
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = My.Resources.Resources.avanti
        Me.BindingNavigatorMoveNextItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(28, 41)
        Me.BindingNavigatorMoveNextItem.Text = "Sposta avanti"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Posizione"
        Me.BindingNavigatorPositionItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.MaxLength = 10
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Posizione corrente"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 44)
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorMovePreviousItem.AutoToolTip = False
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = My.Resources.Resources.prior
        Me.BindingNavigatorMovePreviousItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(28, 41)
        Me.BindingNavigatorMovePreviousItem.Text = "Sposta indietro"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BindingNavigatorMoveFirstItem.AutoToolTip = False
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = My.Resources.Resources.first
        Me.BindingNavigatorMoveFirstItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(28, 41)
        Me.BindingNavigatorMoveFirstItem.Text = "Sposta in prima posizione"
        '
        'BtnFiltriReset
        '
        Me.BtnFiltriReset.Image = My.Resources.Resources.reset
        Me.BtnFiltriReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnFiltriReset.Location = New System.Drawing.Point(6, 175)
        Me.BtnFiltriReset.Name = "BtnFiltriReset"
        Me.BtnFiltriReset.Size = New System.Drawing.Size(43, 44)
        Me.BtnFiltriReset.TabIndex = 68
        Me.BtnFiltriReset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.BtnFiltriReset, "Reimposta i filtri di ricerca")
        Me.BtnFiltriReset.UseVisualStyleBackColor = True
        '
        'LblRisultati
        '
        Me.LblRisultati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRisultati.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRisultati.Location = New System.Drawing.Point(154, 175)
        Me.LblRisultati.Name = "LblRisultati"
        Me.LblRisultati.Size = New System.Drawing.Size(156, 44)
        Me.LblRisultati.TabIndex = 69
        Me.LblRisultati.Text = "0"
        Me.LblRisultati.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.LblRisultati, "Risultati della ricerca")
        '
        'GrbAvanzate
        '
        Me.GrbAvanzate.Controls.Add(Me.PnlAvanzate)
        Me.GrbAvanzate.Location = New System.Drawing.Point(582, 9)
        Me.GrbAvanzate.Name = "GrbAvanzate"
        Me.GrbAvanzate.Size = New System.Drawing.Size(359, 163)
        Me.GrbAvanzate.TabIndex = 66
        Me.GrbAvanzate.TabStop = False
        Me.GrbAvanzate.Text = "Avanzate:"
        '
        'PnlAvanzate
        '
        Me.PnlAvanzate.AutoScroll = True
        Me.PnlAvanzate.Controls.Add(Me.CmbUtente)
        Me.PnlAvanzate.Controls.Add(Me.LblUtente)
        Me.PnlAvanzate.Controls.Add(Me.TxtBase)
        Me.PnlAvanzate.Controls.Add(Me.CmbSerie)
        Me.PnlAvanzate.Controls.Add(Me.LblSerie)
        Me.PnlAvanzate.Controls.Add(Me.CmbDentellatura)
        Me.PnlAvanzate.Controls.Add(Me.LblDentellatura)
        Me.PnlAvanzate.Controls.Add(Me.CmbFiligrana)
        Me.PnlAvanzate.Controls.Add(Me.LblFiligrana)
        Me.PnlAvanzate.Controls.Add(Me.TxtAnnoDal)
        Me.PnlAvanzate.Controls.Add(Me.CmbColore)
        Me.PnlAvanzate.Controls.Add(Me.CmbNazione)
        Me.PnlAvanzate.Controls.Add(Me.CmbPeriodoDettaglio)
        Me.PnlAvanzate.Controls.Add(Me.CmbPeriodo)
        Me.PnlAvanzate.Controls.Add(Me.LblPeriodoDettaglio)
        Me.PnlAvanzate.Controls.Add(Me.LblAnno)
        Me.PnlAvanzate.Controls.Add(Me.TxtCatalogoNumero)
        Me.PnlAvanzate.Controls.Add(Me.LblCatalogoNumero)
        Me.PnlAvanzate.Controls.Add(Me.LblColore)
        Me.PnlAvanzate.Controls.Add(Me.TxtAnnoAl)
        Me.PnlAvanzate.Controls.Add(Me.LblNazione)
        Me.PnlAvanzate.Controls.Add(Me.LblPeriodo)
        Me.PnlAvanzate.Controls.Add(LblX)
        Me.PnlAvanzate.Controls.Add(Me.CmbCatalogo)
        Me.PnlAvanzate.Controls.Add(LblAl)
        Me.PnlAvanzate.Controls.Add(LblMillimetri)
        Me.PnlAvanzate.Controls.Add(LblMisure)
        Me.PnlAvanzate.Controls.Add(Me.TxtAltezza)
        Me.PnlAvanzate.Controls.Add(Me.LblCatalogo)
        Me.PnlAvanzate.Location = New System.Drawing.Point(6, 19)
        Me.PnlAvanzate.Name = "PnlAvanzate"
        Me.PnlAvanzate.Size = New System.Drawing.Size(344, 138)
        Me.PnlAvanzate.TabIndex = 62
        '
        'CmbUtente
        '
        Me.CmbUtente.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbUtente.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbUtente.DisplayMember = "Utente"
        Me.CmbUtente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUtente.Location = New System.Drawing.Point(92, 259)
        Me.CmbUtente.MaxLength = 50
        Me.CmbUtente.Name = "CmbUtente"
        Me.CmbUtente.Size = New System.Drawing.Size(224, 21)
        Me.CmbUtente.TabIndex = 69
        Me.CmbUtente.ValueMember = "Utente"
        '
        'LblUtente
        '
        Me.LblUtente.Location = New System.Drawing.Point(6, 260)
        Me.LblUtente.Name = "LblUtente"
        Me.LblUtente.Size = New System.Drawing.Size(87, 21)
        Me.LblUtente.TabIndex = 70
        Me.LblUtente.Text = "Utente:"
        Me.LblUtente.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtBase
        '
        Me.TxtBase.Location = New System.Drawing.Point(92, 233)
        Me.TxtBase.MaxLength = 3
        Me.TxtBase.Name = "TxtBase"
        Me.TxtBase.Size = New System.Drawing.Size(36, 21)
        Me.TxtBase.TabIndex = 15
        Me.TxtBase.Tag = ""
        Me.Tlt.SetToolTip(Me.TxtBase, "Ricerca per le misura in mm. del francobolli")
        '
        'CmbSerie
        '
        Me.CmbSerie.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbSerie.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbSerie.DisplayMember = "Voce"
        Me.CmbSerie.Location = New System.Drawing.Point(92, 82)
        Me.CmbSerie.MaxLength = 255
        Me.CmbSerie.Name = "CmbSerie"
        Me.CmbSerie.Size = New System.Drawing.Size(224, 21)
        Me.CmbSerie.TabIndex = 9
        Me.CmbSerie.ValueMember = "Voce"
        '
        'LblSerie
        '
        Me.LblSerie.Location = New System.Drawing.Point(6, 83)
        Me.LblSerie.Name = "LblSerie"
        Me.LblSerie.Size = New System.Drawing.Size(87, 21)
        Me.LblSerie.TabIndex = 68
        Me.LblSerie.Text = "Serie:"
        Me.LblSerie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbDentellatura
        '
        Me.CmbDentellatura.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbDentellatura.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbDentellatura.DisplayMember = "Voce"
        Me.CmbDentellatura.Location = New System.Drawing.Point(92, 208)
        Me.CmbDentellatura.MaxLength = 50
        Me.CmbDentellatura.Name = "CmbDentellatura"
        Me.CmbDentellatura.Size = New System.Drawing.Size(224, 21)
        Me.CmbDentellatura.TabIndex = 14
        Me.CmbDentellatura.ValueMember = "Voce"
        '
        'LblDentellatura
        '
        Me.LblDentellatura.Location = New System.Drawing.Point(6, 209)
        Me.LblDentellatura.Name = "LblDentellatura"
        Me.LblDentellatura.Size = New System.Drawing.Size(87, 21)
        Me.LblDentellatura.TabIndex = 67
        Me.LblDentellatura.Text = "Dentellatura:"
        Me.LblDentellatura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbFiligrana
        '
        Me.CmbFiligrana.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbFiligrana.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbFiligrana.DisplayMember = "Voce"
        Me.CmbFiligrana.Location = New System.Drawing.Point(92, 182)
        Me.CmbFiligrana.MaxLength = 50
        Me.CmbFiligrana.Name = "CmbFiligrana"
        Me.CmbFiligrana.Size = New System.Drawing.Size(224, 21)
        Me.CmbFiligrana.TabIndex = 13
        Me.CmbFiligrana.ValueMember = "Voce"
        '
        'LblFiligrana
        '
        Me.LblFiligrana.Location = New System.Drawing.Point(6, 183)
        Me.LblFiligrana.Name = "LblFiligrana"
        Me.LblFiligrana.Size = New System.Drawing.Size(87, 21)
        Me.LblFiligrana.TabIndex = 65
        Me.LblFiligrana.Text = "Filigrana:"
        Me.LblFiligrana.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtAnnoDal
        '
        Me.TxtAnnoDal.Location = New System.Drawing.Point(92, 7)
        Me.TxtAnnoDal.MaxLength = 4
        Me.TxtAnnoDal.Name = "TxtAnnoDal"
        Me.TxtAnnoDal.Size = New System.Drawing.Size(50, 21)
        Me.TxtAnnoDal.TabIndex = 4
        Me.TxtAnnoDal.Tag = ""
        '
        'CmbColore
        '
        Me.CmbColore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbColore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbColore.DisplayMember = "Voce"
        Me.CmbColore.Location = New System.Drawing.Point(92, 32)
        Me.CmbColore.MaxLength = 50
        Me.CmbColore.Name = "CmbColore"
        Me.CmbColore.Size = New System.Drawing.Size(225, 21)
        Me.CmbColore.TabIndex = 6
        Me.CmbColore.ValueMember = "Voce"
        '
        'CmbNazione
        '
        Me.CmbNazione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbNazione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbNazione.DisplayMember = "Voce"
        Me.CmbNazione.Location = New System.Drawing.Point(92, 106)
        Me.CmbNazione.MaxLength = 50
        Me.CmbNazione.Name = "CmbNazione"
        Me.CmbNazione.Size = New System.Drawing.Size(224, 21)
        Me.CmbNazione.TabIndex = 10
        Me.CmbNazione.ValueMember = "Voce"
        '
        'CmbPeriodoDettaglio
        '
        Me.CmbPeriodoDettaglio.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbPeriodoDettaglio.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbPeriodoDettaglio.CausesValidation = False
        Me.CmbPeriodoDettaglio.DisplayMember = "SottoVoce"
        Me.CmbPeriodoDettaglio.Location = New System.Drawing.Point(92, 157)
        Me.CmbPeriodoDettaglio.MaxLength = 50
        Me.CmbPeriodoDettaglio.Name = "CmbPeriodoDettaglio"
        Me.CmbPeriodoDettaglio.Size = New System.Drawing.Size(224, 21)
        Me.CmbPeriodoDettaglio.TabIndex = 12
        Me.CmbPeriodoDettaglio.ValueMember = "SottoVoce"
        '
        'CmbPeriodo
        '
        Me.CmbPeriodo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbPeriodo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbPeriodo.CausesValidation = False
        Me.CmbPeriodo.DisplayMember = "SottoVoce"
        Me.CmbPeriodo.Location = New System.Drawing.Point(92, 132)
        Me.CmbPeriodo.MaxLength = 50
        Me.CmbPeriodo.Name = "CmbPeriodo"
        Me.CmbPeriodo.Size = New System.Drawing.Size(224, 21)
        Me.CmbPeriodo.TabIndex = 11
        Me.CmbPeriodo.ValueMember = "SottoVoce"
        '
        'LblPeriodoDettaglio
        '
        Me.LblPeriodoDettaglio.Location = New System.Drawing.Point(6, 158)
        Me.LblPeriodoDettaglio.Name = "LblPeriodoDettaglio"
        Me.LblPeriodoDettaglio.Size = New System.Drawing.Size(87, 21)
        Me.LblPeriodoDettaglio.TabIndex = 63
        Me.LblPeriodoDettaglio.Text = "Sottoperiodo:"
        Me.LblPeriodoDettaglio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblAnno
        '
        Me.LblAnno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAnno.Location = New System.Drawing.Point(3, 6)
        Me.LblAnno.Name = "LblAnno"
        Me.LblAnno.Size = New System.Drawing.Size(90, 21)
        Me.LblAnno.TabIndex = 13
        Me.LblAnno.Text = "Emissione:"
        Me.LblAnno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.LblAnno, "Specifica un intervallo di anni per cercare i francobolli in base all'anno di emi" & _
                "ssione.")
        '
        'TxtCatalogoNumero
        '
        Me.TxtCatalogoNumero.Enabled = False
        Me.TxtCatalogoNumero.Location = New System.Drawing.Point(276, 58)
        Me.TxtCatalogoNumero.MaxLength = 10
        Me.TxtCatalogoNumero.Name = "TxtCatalogoNumero"
        Me.TxtCatalogoNumero.Size = New System.Drawing.Size(41, 21)
        Me.TxtCatalogoNumero.TabIndex = 8
        '
        'LblCatalogoNumero
        '
        Me.LblCatalogoNumero.Location = New System.Drawing.Point(221, 58)
        Me.LblCatalogoNumero.Name = "LblCatalogoNumero"
        Me.LblCatalogoNumero.Size = New System.Drawing.Size(58, 21)
        Me.LblCatalogoNumero.TabIndex = 50
        Me.LblCatalogoNumero.Text = "Numero:"
        Me.LblCatalogoNumero.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblColore
        '
        Me.LblColore.Location = New System.Drawing.Point(9, 32)
        Me.LblColore.Name = "LblColore"
        Me.LblColore.Size = New System.Drawing.Size(84, 21)
        Me.LblColore.TabIndex = 7
        Me.LblColore.Text = "Colore:"
        Me.LblColore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtAnnoAl
        '
        Me.TxtAnnoAl.Location = New System.Drawing.Point(158, 7)
        Me.TxtAnnoAl.MaxLength = 4
        Me.TxtAnnoAl.Name = "TxtAnnoAl"
        Me.TxtAnnoAl.Size = New System.Drawing.Size(50, 21)
        Me.TxtAnnoAl.TabIndex = 5
        Me.TxtAnnoAl.Tag = ""
        '
        'LblNazione
        '
        Me.LblNazione.Location = New System.Drawing.Point(6, 107)
        Me.LblNazione.Name = "LblNazione"
        Me.LblNazione.Size = New System.Drawing.Size(87, 21)
        Me.LblNazione.TabIndex = 9
        Me.LblNazione.Text = "Nazione:"
        Me.LblNazione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPeriodo
        '
        Me.LblPeriodo.Location = New System.Drawing.Point(6, 133)
        Me.LblPeriodo.Name = "LblPeriodo"
        Me.LblPeriodo.Size = New System.Drawing.Size(87, 21)
        Me.LblPeriodo.TabIndex = 11
        Me.LblPeriodo.Text = "Periodo:"
        Me.LblPeriodo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbCatalogo
        '
        Me.CmbCatalogo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbCatalogo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbCatalogo.DisplayMember = "Voce"
        Me.CmbCatalogo.Location = New System.Drawing.Point(92, 58)
        Me.CmbCatalogo.MaxLength = 50
        Me.CmbCatalogo.Name = "CmbCatalogo"
        Me.CmbCatalogo.Size = New System.Drawing.Size(123, 21)
        Me.CmbCatalogo.TabIndex = 7
        Me.CmbCatalogo.ValueMember = "Voce"
        '
        'TxtAltezza
        '
        Me.TxtAltezza.Location = New System.Drawing.Point(143, 233)
        Me.TxtAltezza.MaxLength = 3
        Me.TxtAltezza.Name = "TxtAltezza"
        Me.TxtAltezza.Size = New System.Drawing.Size(36, 21)
        Me.TxtAltezza.TabIndex = 16
        Me.TxtAltezza.Tag = ""
        Me.Tlt.SetToolTip(Me.TxtAltezza, "Ricerca per le misura in mm. del francobolli")
        '
        'LblCatalogo
        '
        Me.LblCatalogo.Location = New System.Drawing.Point(9, 58)
        Me.LblCatalogo.Name = "LblCatalogo"
        Me.LblCatalogo.Size = New System.Drawing.Size(84, 21)
        Me.LblCatalogo.TabIndex = 61
        Me.LblCatalogo.Text = "Catalogo:"
        Me.LblCatalogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrbRaccoglitori
        '
        Me.GrbRaccoglitori.Controls.Add(Me.GrdRaccoglitori)
        Me.GrbRaccoglitori.Controls.Add(Me.LblTag)
        Me.GrbRaccoglitori.Controls.Add(Me.CmbTag)
        Me.GrbRaccoglitori.Controls.Add(Me.ChkRaccoglitori)
        Me.GrbRaccoglitori.Location = New System.Drawing.Point(316, 9)
        Me.GrbRaccoglitori.Name = "GrbRaccoglitori"
        Me.GrbRaccoglitori.Size = New System.Drawing.Size(260, 163)
        Me.GrbRaccoglitori.TabIndex = 65
        Me.GrbRaccoglitori.TabStop = False
        Me.GrbRaccoglitori.Text = "    Raccoglitore:"
        '
        'GrdRaccoglitori
        '
        Me.GrdRaccoglitori.AutoHeightRowMode = TenTec.Windows.iGridLib.iGAutoHeightRowMode.FixedMinHeight
        Me.GrdRaccoglitori.AutoResizeCols = True
        Me.GrdRaccoglitori.BorderStyle = TenTec.Windows.iGridLib.iGBorderStyle.FixedSingle
        iGColPattern1.CellStyle = Me.CelStandard
        iGColPattern1.ColHdrStyle = Me.ColCenter
        iGColPattern1.Key = "ID"
        iGColPattern1.Visible = False
        iGColPattern1.Width = 176
        iGColPattern16.CellStyle = Me.CelStandard
        iGColPattern16.ColHdrStyle = Me.ColCenter
        iGColPattern16.Key = "Raccoglitore"
        iGColPattern16.Width = 240
        Me.GrdRaccoglitori.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {iGColPattern1, iGColPattern16})
        Me.GrdRaccoglitori.ContextMenuStrip = Me.CmsRaccoglitori
        Me.GrdRaccoglitori.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle1
        Me.GrdRaccoglitori.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle1
        Me.GrdRaccoglitori.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdRaccoglitori.Header.Height = 20
        Me.GrdRaccoglitori.Header.Visible = False
        Me.GrdRaccoglitori.Location = New System.Drawing.Point(7, 19)
        Me.GrdRaccoglitori.Name = "GrdRaccoglitori"
        Me.GrdRaccoglitori.ReadOnly = True
        Me.GrdRaccoglitori.RowMode = True
        Me.GrdRaccoglitori.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle1
        Me.GrdRaccoglitori.SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.MultiRange
        Me.GrdRaccoglitori.Size = New System.Drawing.Size(242, 111)
        Me.GrdRaccoglitori.TabIndex = 64
        Me.GrdRaccoglitori.TreeCol = Nothing
        Me.GrdRaccoglitori.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'CmsRaccoglitori
        '
        Me.CmsRaccoglitori.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuRaccoglitoriSelezionaTutto, Me.MnuRaccoglitoriDeselezionaTutto})
        Me.CmsRaccoglitori.Name = "Cms"
        Me.CmsRaccoglitori.Size = New System.Drawing.Size(166, 48)
        '
        'MnuRaccoglitoriSelezionaTutto
        '
        Me.MnuRaccoglitoriSelezionaTutto.Name = "MnuRaccoglitoriSelezionaTutto"
        Me.MnuRaccoglitoriSelezionaTutto.Size = New System.Drawing.Size(165, 22)
        Me.MnuRaccoglitoriSelezionaTutto.Text = "Seleziona tutto"
        '
        'MnuRaccoglitoriDeselezionaTutto
        '
        Me.MnuRaccoglitoriDeselezionaTutto.Name = "MnuRaccoglitoriDeselezionaTutto"
        Me.MnuRaccoglitoriDeselezionaTutto.Size = New System.Drawing.Size(165, 22)
        Me.MnuRaccoglitoriDeselezionaTutto.Text = "Deseleziona tutto"
        '
        'LblTag
        '
        Me.LblTag.Location = New System.Drawing.Point(13, 138)
        Me.LblTag.Name = "LblTag"
        Me.LblTag.Size = New System.Drawing.Size(33, 21)
        Me.LblTag.TabIndex = 63
        Me.LblTag.Text = "Tag:"
        Me.LblTag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbTag
        '
        Me.CmbTag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbTag.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbTag.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbTag.DisplayMember = "Tag"
        Me.CmbTag.Enabled = False
        Me.CmbTag.FormattingEnabled = True
        Me.CmbTag.Location = New System.Drawing.Point(52, 136)
        Me.CmbTag.MaxLength = 50
        Me.CmbTag.Name = "CmbTag"
        Me.CmbTag.Size = New System.Drawing.Size(197, 21)
        Me.CmbTag.TabIndex = 3
        Me.Tlt.SetToolTip(Me.CmbTag, "Ricerca in base al tag specificato nel francobollo")
        Me.CmbTag.ValueMember = "Tag"
        '
        'ChkRaccoglitori
        '
        Me.ChkRaccoglitori.AutoSize = True
        Me.ChkRaccoglitori.Location = New System.Drawing.Point(6, 3)
        Me.ChkRaccoglitori.Name = "ChkRaccoglitori"
        Me.ChkRaccoglitori.Size = New System.Drawing.Size(15, 14)
        Me.ChkRaccoglitori.TabIndex = 3
        Me.ChkRaccoglitori.TabStop = False
        Me.ChkRaccoglitori.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkRaccoglitori.UseVisualStyleBackColor = True
        '
        'GrbBase
        '
        Me.GrbBase.Controls.Add(Me.PicCondividi)
        Me.GrbBase.Controls.Add(Me.TxtRicercaLibera)
        Me.GrbBase.Controls.Add(Me.ChkCondivisione)
        Me.GrbBase.Controls.Add(Me.CmbValuta)
        Me.GrbBase.Controls.Add(Me.TxtValore)
        Me.GrbBase.Controls.Add(Me.LblRicercaLibera)
        Me.GrbBase.Controls.Add(Me.LblValore)
        Me.GrbBase.Controls.Add(Me.LblValuta)
        Me.GrbBase.Location = New System.Drawing.Point(6, 9)
        Me.GrbBase.Name = "GrbBase"
        Me.GrbBase.Size = New System.Drawing.Size(304, 163)
        Me.GrbBase.TabIndex = 64
        Me.GrbBase.TabStop = False
        Me.GrbBase.Text = "Base:"
        '
        'PicCondividi
        '
        Me.PicCondividi.Image = My.Resources.Resources.ico_share
        Me.PicCondividi.Location = New System.Drawing.Point(13, 141)
        Me.PicCondividi.Name = "PicCondividi"
        Me.PicCondividi.Size = New System.Drawing.Size(16, 16)
        Me.PicCondividi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicCondividi.TabIndex = 60
        Me.PicCondividi.TabStop = False
        '
        'TxtRicercaLibera
        '
        Me.TxtRicercaLibera.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRicercaLibera.Location = New System.Drawing.Point(13, 98)
        Me.TxtRicercaLibera.MaxLength = 100
        Me.TxtRicercaLibera.Name = "TxtRicercaLibera"
        Me.TxtRicercaLibera.Size = New System.Drawing.Size(281, 37)
        Me.TxtRicercaLibera.TabIndex = 2
        Me.Tlt.SetToolTip(Me.TxtRicercaLibera, "Inserisci del testo libero per trovare i tuoi francobolli. I risultati saranno or" & _
                "dinati per corrispodenza e titolo")
        '
        'ChkCondivisione
        '
        Me.ChkCondivisione.BackColor = System.Drawing.Color.Transparent
        Me.ChkCondivisione.Checked = True
        Me.ChkCondivisione.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCondivisione.Location = New System.Drawing.Point(35, 140)
        Me.ChkCondivisione.Name = "ChkCondivisione"
        Me.ChkCondivisione.Size = New System.Drawing.Size(263, 20)
        Me.ChkCondivisione.TabIndex = 59
        Me.ChkCondivisione.TabStop = False
        Me.ChkCondivisione.Text = "Cerca nelle schede condivise dagli utenti."
        Me.ChkCondivisione.UseVisualStyleBackColor = False
        '
        'CmbValuta
        '
        Me.CmbValuta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CmbValuta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbValuta.DisplayMember = "Voce"
        Me.CmbValuta.DropDownWidth = 400
        Me.CmbValuta.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbValuta.IntegralHeight = False
        Me.CmbValuta.Location = New System.Drawing.Point(110, 38)
        Me.CmbValuta.MaxLength = 50
        Me.CmbValuta.Name = "CmbValuta"
        Me.CmbValuta.Size = New System.Drawing.Size(184, 37)
        Me.CmbValuta.TabIndex = 1
        Me.CmbValuta.ValueMember = "Voce"
        '
        'TxtValore
        '
        Me.TxtValore.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtValore.Location = New System.Drawing.Point(13, 38)
        Me.TxtValore.MaxLength = 5
        Me.TxtValore.Name = "TxtValore"
        Me.TxtValore.Size = New System.Drawing.Size(91, 37)
        Me.TxtValore.TabIndex = 0
        Me.TxtValore.Tag = ""
        Me.Tlt.SetToolTip(Me.TxtValore, "Ricerca per valore facciale")
        '
        'LblRicercaLibera
        '
        Me.LblRicercaLibera.Location = New System.Drawing.Point(10, 75)
        Me.LblRicercaLibera.Name = "LblRicercaLibera"
        Me.LblRicercaLibera.Size = New System.Drawing.Size(94, 24)
        Me.LblRicercaLibera.TabIndex = 0
        Me.LblRicercaLibera.Text = "Ricerca libera:"
        Me.LblRicercaLibera.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblValore
        '
        Me.LblValore.Location = New System.Drawing.Point(10, 17)
        Me.LblValore.Name = "LblValore"
        Me.LblValore.Size = New System.Drawing.Size(78, 19)
        Me.LblValore.TabIndex = 3
        Me.LblValore.Text = "Valore:"
        Me.LblValore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblValuta
        '
        Me.LblValuta.Location = New System.Drawing.Point(110, 17)
        Me.LblValuta.Name = "LblValuta"
        Me.LblValuta.Size = New System.Drawing.Size(62, 19)
        Me.LblValuta.TabIndex = 58
        Me.LblValuta.Text = "Valuta:"
        Me.LblValuta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlSorgente
        '
        Me.PnlSorgente.Controls.Add(Me.PicSorgente)
        Me.PnlSorgente.Controls.Add(Me.LblInfo)
        Me.PnlSorgente.Controls.Add(Me.BnSorgenti)
        Me.PnlSorgente.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlSorgente.Location = New System.Drawing.Point(0, 0)
        Me.PnlSorgente.Name = "PnlSorgente"
        Me.PnlSorgente.Size = New System.Drawing.Size(265, 226)
        Me.PnlSorgente.TabIndex = 46
        '
        'PicSorgente
        '
        Me.PicSorgente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSorgente.BackColor = System.Drawing.Color.Transparent
        Me.PicSorgente.BackgroundImage = My.Resources.Resources.SfondoT3
        Me.PicSorgente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicSorgente.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicSorgente.Location = New System.Drawing.Point(4, 4)
        Me.PicSorgente.Name = "PicSorgente"
        Me.PicSorgente.Size = New System.Drawing.Size(255, 166)
        Me.PicSorgente.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicSorgente.TabIndex = 9
        Me.PicSorgente.TabStop = False
        '
        'LblInfo
        '
        Me.LblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblInfo.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LblInfo.Image = My.Resources.Resources.InfoYes
        Me.LblInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo.Location = New System.Drawing.Point(0, 174)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(263, 25)
        Me.LblInfo.TabIndex = 45
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrdDati
        '
        Me.GrdDati.AutoResizeCols = True
        Me.GrdDati.AutoWidthColMode = TenTec.Windows.iGridLib.iGAutoWidthColMode.XCells
        iGColPattern2.AllowGrouping = False
        iGColPattern2.AllowMoving = False
        iGColPattern2.AllowSizing = False
        iGColPattern2.CellStyle = Me.CelFoto
        iGColPattern2.ColHdrStyle = Me.ColCenter
        iGColPattern2.IncludeInSelect = False
        iGColPattern2.Key = "Foto"
        iGColPattern2.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern2.Text = "Immagine"
        iGColPattern2.Width = 100
        iGColPattern3.AllowGrouping = False
        iGColPattern3.AllowMoving = False
        iGColPattern3.AllowSizing = False
        iGColPattern3.CellStyle = Me.CelStandard
        iGColPattern3.ColHdrStyle = Me.ColCenter
        iGColPattern3.Key = "ID"
        iGColPattern3.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern3.Visible = False
        iGColPattern3.Width = 0
        iGColPattern4.AllowGrouping = False
        iGColPattern4.AllowMoving = False
        iGColPattern4.AllowSizing = False
        iGColPattern4.CellStyle = Me.CelStandard
        iGColPattern4.ColHdrStyle = Me.ColCenter
        iGColPattern4.Key = "IdIntestazione"
        iGColPattern4.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern4.Visible = False
        iGColPattern4.Width = 97
        iGColPattern5.AllowGrouping = False
        iGColPattern5.AllowMoving = False
        iGColPattern5.AllowSizing = False
        iGColPattern5.CellStyle = Me.CelStandard
        iGColPattern5.ColHdrStyle = Me.ColCenter
        iGColPattern5.Key = "Utente"
        iGColPattern5.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern5.Visible = False
        iGColPattern5.Width = 95
        iGColPattern7.AllowGrouping = False
        iGColPattern7.AllowMoving = False
        iGColPattern7.AllowSizing = False
        iGColPattern7.CellStyle = Me.CelStandard
        iGColPattern7.ColHdrStyle = Me.ColCenter
        iGColPattern7.Key = "Voto"
        iGColPattern7.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern7.Visible = False
        iGColPattern7.Width = 92
        iGColPattern8.AllowGrouping = False
        iGColPattern8.AllowMoving = False
        iGColPattern8.AllowSizing = False
        iGColPattern8.CellStyle = Me.CelValore
        iGColPattern8.ColHdrStyle = Me.ColCenter
        iGColPattern8.Key = "Valore"
        iGColPattern8.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern8.Text = "Valore"
        iGColPattern8.Width = 130
        iGColPattern9.AllowGrouping = False
        iGColPattern9.AllowMoving = False
        iGColPattern9.AllowSizing = False
        iGColPattern9.CellStyle = Me.CelValuta
        iGColPattern9.ColHdrStyle = Me.ColCenter
        iGColPattern9.Key = "Valuta"
        iGColPattern9.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern9.Text = "Valuta"
        iGColPattern9.Width = 100
        iGColPattern10.AllowGrouping = False
        iGColPattern10.AllowMoving = False
        iGColPattern10.CellStyle = Me.CelTitolo
        iGColPattern10.ColHdrStyle = Me.ColCenter
        iGColPattern10.Key = "Titolo"
        iGColPattern10.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern10.Text = "Titolo"
        iGColPattern10.Width = 348
        iGColPattern11.AllowGrouping = False
        iGColPattern11.AllowMoving = False
        iGColPattern11.AllowSizing = False
        iGColPattern11.CellStyle = Me.CelEmissione
        iGColPattern11.ColHdrStyle = Me.ColCenter
        iGColPattern11.Key = "Emissione"
        iGColPattern11.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern11.Text = "Emissione"
        iGColPattern11.Width = 95
        iGColPattern12.CellStyle = Me.CelStandard
        iGColPattern12.ColHdrStyle = Me.ColCenter
        iGColPattern12.Key = "Nazione"
        iGColPattern12.Visible = False
        iGColPattern13.CellStyle = Me.CelStandard
        iGColPattern13.ColHdrStyle = Me.ColCenter
        iGColPattern13.Key = "Periodo"
        iGColPattern13.Visible = False
        iGColPattern14.CellStyle = Me.CelStandard
        iGColPattern14.ColHdrStyle = Me.ColCenter
        iGColPattern14.Key = "PeriodoDettaglio"
        iGColPattern14.Visible = False
        iGColPattern15.CellStyle = Me.CelStandard
        iGColPattern15.ColHdrStyle = Me.ColCenter
        iGColPattern15.Key = "Descrizione"
        iGColPattern15.Visible = False
        iGColPattern17.CellStyle = Me.CelStandard
        iGColPattern17.ColHdrStyle = Me.ColCenter
        iGColPattern17.Key = "Quotazioni"
        iGColPattern17.Visible = False
        iGColPattern18.AllowGrouping = False
        iGColPattern18.AllowMoving = False
        iGColPattern18.AllowSizing = False
        iGColPattern18.CellStyle = Me.CelPosseduti
        iGColPattern18.ColHdrStyle = Me.ColCenter
        iGColPattern18.IncludeInSelect = False
        iGColPattern18.Key = "Posseduti"
        iGColPattern18.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern18.Text = "Posseduti"
        iGColPattern18.Width = 120
        iGColPattern19.AllowGrouping = False
        iGColPattern19.AllowMoving = False
        iGColPattern19.AllowSizing = False
        iGColPattern19.CellStyle = Me.CelModifica
        iGColPattern19.ColHdrStyle = Me.ColCenter
        iGColPattern19.Key = "UltimaModifica"
        iGColPattern19.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern19.Text = "Ult. agg. scheda"
        iGColPattern19.Width = 80
        iGColPattern20.AllowGrouping = False
        iGColPattern20.AllowMoving = False
        iGColPattern20.AllowSizing = False
        iGColPattern20.CellStyle = Me.CelValore
        iGColPattern20.ColHdrStyle = Me.ColCenter
        iGColPattern20.Key = "CatalogoNumero"
        iGColPattern20.SortType = TenTec.Windows.iGridLib.iGSortType.OutboundNumberAsString
        iGColPattern20.Text = "N."
        iGColPattern20.Visible = False
        iGColPattern20.Width = 160
        Me.GrdDati.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {iGColPattern2, iGColPattern3, iGColPattern4, iGColPattern5, iGColPattern7, iGColPattern8, iGColPattern9, iGColPattern10, iGColPattern11, iGColPattern12, iGColPattern13, iGColPattern14, iGColPattern15, iGColPattern17, iGColPattern18, iGColPattern19, iGColPattern20})
        Me.GrdDati.ContextMenuStrip = Me.CmsGriglia
        Me.GrdDati.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.GrdDati.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.GrdDati.DefaultRow.Height = 100
        Me.GrdDati.DefaultRow.NormalCellHeight = 100
        Me.GrdDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdDati.FocusRect = False
        Me.GrdDati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdDati.GridLines.ExtendMode = TenTec.Windows.iGridLib.iGGridLinesMode.FirstColumnLeft
        Me.GrdDati.Header.Height = 35
        Me.GrdDati.Location = New System.Drawing.Point(0, 83)
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.ReadOnly = True
        Me.GrdDati.RowMode = True
        Me.GrdDati.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle
        Me.GrdDati.SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.MultiRange
        Me.GrdDati.Size = New System.Drawing.Size(977, 323)
        Me.GrdDati.TabIndex = 0
        Me.GrdDati.TreeCol = Nothing
        Me.GrdDati.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'CmsGriglia
        '
        Me.CmsGriglia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuApriScheda, Me.MnuElimina, Me.Sep3, Me.MnuVisualizzaFoto, Me.MnuLocalizzazione, Me.Sep4, Me.MnuCopia, Me.MnuCopiaPiùVolte, Me.Sep1, Me.MnuGrigliaSelezionaTutto, Me.MnuGrigliaDeselezionaTutto})
        Me.CmsGriglia.Name = "Cms"
        Me.CmsGriglia.Size = New System.Drawing.Size(241, 198)
        '
        'MnuApriScheda
        '
        Me.MnuApriScheda.Image = My.Resources.Resources.Gest41
        Me.MnuApriScheda.Name = "MnuApriScheda"
        Me.MnuApriScheda.Size = New System.Drawing.Size(240, 22)
        Me.MnuApriScheda.Text = "Apri scheda..."
        '
        'MnuElimina
        '
        Me.MnuElimina.Image = My.Resources.Resources.Delete
        Me.MnuElimina.Name = "MnuElimina"
        Me.MnuElimina.Size = New System.Drawing.Size(240, 22)
        Me.MnuElimina.Text = "Elimina"
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(237, 6)
        '
        'MnuVisualizzaFoto
        '
        Me.MnuVisualizzaFoto.Image = My.Resources.Resources.picture
        Me.MnuVisualizzaFoto.Name = "MnuVisualizzaFoto"
        Me.MnuVisualizzaFoto.Size = New System.Drawing.Size(240, 22)
        Me.MnuVisualizzaFoto.Text = "Visualizza foto..."
        '
        'MnuLocalizzazione
        '
        Me.MnuLocalizzazione.Image = My.Resources.Resources.search_btn
        Me.MnuLocalizzazione.Name = "MnuLocalizzazione"
        Me.MnuLocalizzazione.Size = New System.Drawing.Size(240, 22)
        Me.MnuLocalizzazione.Text = "Localizzazione nei raccoglitori..."
        '
        'Sep4
        '
        Me.Sep4.Name = "Sep4"
        Me.Sep4.Size = New System.Drawing.Size(237, 6)
        '
        'MnuCopia
        '
        Me.MnuCopia.Image = My.Resources.Resources.editcopy
        Me.MnuCopia.Name = "MnuCopia"
        Me.MnuCopia.Size = New System.Drawing.Size(240, 22)
        Me.MnuCopia.Text = "Copia"
        '
        'MnuCopiaPiùVolte
        '
        Me.MnuCopiaPiùVolte.Image = My.Resources.Resources.editcopy
        Me.MnuCopiaPiùVolte.Name = "MnuCopiaPiùVolte"
        Me.MnuCopiaPiùVolte.Size = New System.Drawing.Size(240, 22)
        Me.MnuCopiaPiùVolte.Text = "Copia più volte..."
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(237, 6)
        '
        'MnuGrigliaSelezionaTutto
        '
        Me.MnuGrigliaSelezionaTutto.Name = "MnuGrigliaSelezionaTutto"
        Me.MnuGrigliaSelezionaTutto.Size = New System.Drawing.Size(240, 22)
        Me.MnuGrigliaSelezionaTutto.Text = "Seleziona tutto"
        '
        'MnuGrigliaDeselezionaTutto
        '
        Me.MnuGrigliaDeselezionaTutto.Name = "MnuGrigliaDeselezionaTutto"
        Me.MnuGrigliaDeselezionaTutto.Size = New System.Drawing.Size(240, 22)
        Me.MnuGrigliaDeselezionaTutto.Text = "Deseleziona tutto"
        '
        'PnlSerie
        '
        Me.PnlSerie.Controls.Add(Me.LblQuotazioniUsato)
        Me.PnlSerie.Controls.Add(Me.LblQuotazioniNuovoLinguellato)
        Me.PnlSerie.Controls.Add(Me.LblQuotazioniNuovo)
        Me.PnlSerie.Controls.Add(Me.LblQuotazioniComplessive)
        Me.PnlSerie.Controls.Add(Me.LblSerieDescrizione)
        Me.PnlSerie.Controls.Add(Me.LblSerieTotali)
        Me.PnlSerie.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlSerie.Location = New System.Drawing.Point(0, 0)
        Me.PnlSerie.Name = "PnlSerie"
        Me.PnlSerie.Padding = New System.Windows.Forms.Padding(2)
        Me.PnlSerie.Size = New System.Drawing.Size(977, 83)
        Me.PnlSerie.TabIndex = 2
        Me.PnlSerie.Visible = False
        '
        'LblQuotazioniUsato
        '
        Me.LblQuotazioniUsato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblQuotazioniUsato.BackColor = System.Drawing.Color.LightBlue
        Me.LblQuotazioniUsato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioniUsato.Image = My.Resources.Resources.ledlightblue
        Me.LblQuotazioniUsato.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblQuotazioniUsato.Location = New System.Drawing.Point(811, 61)
        Me.LblQuotazioniUsato.Name = "LblQuotazioniUsato"
        Me.LblQuotazioniUsato.Size = New System.Drawing.Size(164, 20)
        Me.LblQuotazioniUsato.TabIndex = 7
        Me.LblQuotazioniUsato.Text = "0,00 €"
        Me.LblQuotazioniUsato.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.LblQuotazioniUsato, "Quotazioni per stato d'uso usato")
        '
        'LblQuotazioniNuovoLinguellato
        '
        Me.LblQuotazioniNuovoLinguellato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblQuotazioniNuovoLinguellato.BackColor = System.Drawing.Color.LightBlue
        Me.LblQuotazioniNuovoLinguellato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioniNuovoLinguellato.Image = My.Resources.Resources.ledlightgreen
        Me.LblQuotazioniNuovoLinguellato.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblQuotazioniNuovoLinguellato.Location = New System.Drawing.Point(811, 41)
        Me.LblQuotazioniNuovoLinguellato.Name = "LblQuotazioniNuovoLinguellato"
        Me.LblQuotazioniNuovoLinguellato.Size = New System.Drawing.Size(164, 20)
        Me.LblQuotazioniNuovoLinguellato.TabIndex = 6
        Me.LblQuotazioniNuovoLinguellato.Text = "0,00 €"
        Me.LblQuotazioniNuovoLinguellato.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.LblQuotazioniNuovoLinguellato, "Quotazioni per stato d'uso Nuovo linguellato")
        '
        'LblQuotazioniNuovo
        '
        Me.LblQuotazioniNuovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblQuotazioniNuovo.BackColor = System.Drawing.Color.LightBlue
        Me.LblQuotazioniNuovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioniNuovo.Image = My.Resources.Resources.ledgreen
        Me.LblQuotazioniNuovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblQuotazioniNuovo.Location = New System.Drawing.Point(811, 21)
        Me.LblQuotazioniNuovo.Name = "LblQuotazioniNuovo"
        Me.LblQuotazioniNuovo.Size = New System.Drawing.Size(164, 20)
        Me.LblQuotazioniNuovo.TabIndex = 5
        Me.LblQuotazioniNuovo.Text = "0,00 €"
        Me.LblQuotazioniNuovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.LblQuotazioniNuovo, "Quotazioni per stato d'uso Nuovo con gomma integra")
        '
        'LblQuotazioniComplessive
        '
        Me.LblQuotazioniComplessive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblQuotazioniComplessive.BackColor = System.Drawing.Color.LightBlue
        Me.LblQuotazioniComplessive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioniComplessive.Location = New System.Drawing.Point(811, 2)
        Me.LblQuotazioniComplessive.Name = "LblQuotazioniComplessive"
        Me.LblQuotazioniComplessive.Size = New System.Drawing.Size(164, 19)
        Me.LblQuotazioniComplessive.TabIndex = 4
        Me.LblQuotazioniComplessive.Text = "Quotazioni (complessive)"
        Me.LblQuotazioniComplessive.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSerieDescrizione
        '
        Me.LblSerieDescrizione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSerieDescrizione.BackColor = System.Drawing.Color.LightBlue
        Me.LblSerieDescrizione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSerieDescrizione.Location = New System.Drawing.Point(322, 2)
        Me.LblSerieDescrizione.Name = "LblSerieDescrizione"
        Me.LblSerieDescrizione.Size = New System.Drawing.Size(484, 79)
        Me.LblSerieDescrizione.TabIndex = 2
        Me.LblSerieDescrizione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSerieTotali
        '
        Me.LblSerieTotali.BackColor = System.Drawing.Color.LightBlue
        Me.LblSerieTotali.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblSerieTotali.Font = New System.Drawing.Font("Verdana", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSerieTotali.Location = New System.Drawing.Point(2, 2)
        Me.LblSerieTotali.Name = "LblSerieTotali"
        Me.LblSerieTotali.Size = New System.Drawing.Size(316, 79)
        Me.LblSerieTotali.TabIndex = 3
        Me.LblSerieTotali.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tls
        '
        Me.Tls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Tls.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Tls.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnNuovo, Me.BtnApriScheda, Me.BtnElimina, Me.BtnRaccoglitori})
        Me.Tls.Location = New System.Drawing.Point(0, 637)
        Me.Tls.Name = "Tls"
        Me.Tls.Size = New System.Drawing.Size(977, 25)
        Me.Tls.TabIndex = 8
        '
        'BtnNuovo
        '
        Me.BtnNuovo.AutoToolTip = False
        Me.BtnNuovo.Image = My.Resources.Resources.edit_add
        Me.BtnNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnNuovo.Name = "BtnNuovo"
        Me.BtnNuovo.Size = New System.Drawing.Size(111, 22)
        Me.BtnNuovo.Text = "&Nuova scheda..."
        '
        'BtnApriScheda
        '
        Me.BtnApriScheda.AutoToolTip = False
        Me.BtnApriScheda.Enabled = False
        Me.BtnApriScheda.Image = My.Resources.Resources.Gest41
        Me.BtnApriScheda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnApriScheda.Name = "BtnApriScheda"
        Me.BtnApriScheda.Size = New System.Drawing.Size(98, 22)
        Me.BtnApriScheda.Text = "&Apri scheda..."
        '
        'BtnElimina
        '
        Me.BtnElimina.AutoToolTip = False
        Me.BtnElimina.Enabled = False
        Me.BtnElimina.Image = My.Resources.Resources.Delete
        Me.BtnElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnElimina.Name = "BtnElimina"
        Me.BtnElimina.Size = New System.Drawing.Size(66, 22)
        Me.BtnElimina.Text = "&Elimina"
        '
        'BtnRaccoglitori
        '
        Me.BtnRaccoglitori.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRaccoglitori.AutoToolTip = False
        Me.BtnRaccoglitori.Image = My.Resources.Resources.book
        Me.BtnRaccoglitori.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRaccoglitori.Name = "BtnRaccoglitori"
        Me.BtnRaccoglitori.Size = New System.Drawing.Size(201, 22)
        Me.BtnRaccoglitori.Tag = "0"
        Me.BtnRaccoglitori.Text = "Attiva visualizzazione &raccoglitori"
        '
        'PnlAvanzamento
        '
        Me.PnlAvanzamento.Controls.Add(Me.Cpt3)
        Me.PnlAvanzamento.Controls.Add(Me.Cpt2)
        Me.PnlAvanzamento.Controls.Add(Me.Cpt1)
        Me.PnlAvanzamento.Controls.Add(Me.PictureBox2)
        Me.PnlAvanzamento.Controls.Add(Me.PicAvanzamento)
        Me.PnlAvanzamento.Controls.Add(Me.TlsMenù)
        Me.PnlAvanzamento.Location = New System.Drawing.Point(45, 286)
        Me.PnlAvanzamento.Name = "PnlAvanzamento"
        Me.PnlAvanzamento.Padding = New System.Windows.Forms.Padding(5)
        Me.PnlAvanzamento.Size = New System.Drawing.Size(751, 310)
        Me.PnlAvanzamento.TabIndex = 12
        Me.PnlAvanzamento.Visible = False
        '
        'Cpt3
        '
        Me.Cpt3.BackColor = System.Drawing.Color.White
        Me.Cpt3.Location = New System.Drawing.Point(607, 70)
        Me.Cpt3.Name = "Cpt3"
        Me.Cpt3.Size = New System.Drawing.Size(67, 52)
        Me.Cpt3.TabIndex = 49
        Me.Cpt3.TabStop = False
        Me.Cpt3.Tag = "0"
        '
        'Cpt2
        '
        Me.Cpt2.BackColor = System.Drawing.Color.White
        Me.Cpt2.Location = New System.Drawing.Point(360, 60)
        Me.Cpt2.Name = "Cpt2"
        Me.Cpt2.Size = New System.Drawing.Size(96, 62)
        Me.Cpt2.TabIndex = 48
        Me.Cpt2.TabStop = False
        Me.Cpt2.Tag = "0"
        '
        'Cpt1
        '
        Me.Cpt1.BackColor = System.Drawing.Color.White
        Me.Cpt1.Location = New System.Drawing.Point(478, 34)
        Me.Cpt1.Name = "Cpt1"
        Me.Cpt1.Size = New System.Drawing.Size(73, 71)
        Me.Cpt1.TabIndex = 47
        Me.Cpt1.TabStop = False
        Me.Cpt1.Tag = "0"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = My.Resources.Resources.Podio1
        Me.PictureBox2.Location = New System.Drawing.Point(327, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(419, 273)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 46
        Me.PictureBox2.TabStop = False
        '
        'PicAvanzamento
        '
        Me.PicAvanzamento.BackColor = System.Drawing.Color.White
        Me.PicAvanzamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicAvanzamento.Image = My.Resources.Resources.progressbar
        Me.PicAvanzamento.Location = New System.Drawing.Point(5, 5)
        Me.PicAvanzamento.Name = "PicAvanzamento"
        Me.PicAvanzamento.Size = New System.Drawing.Size(316, 273)
        Me.PicAvanzamento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicAvanzamento.TabIndex = 44
        Me.PicAvanzamento.TabStop = False
        '
        'TlsMenù
        '
        Me.TlsMenù.AutoSize = False
        Me.TlsMenù.BackColor = System.Drawing.Color.White
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblAvanzamento, Me.BtnAvanzamentoInterrompi})
        Me.TlsMenù.Location = New System.Drawing.Point(5, 278)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.ShowItemToolTips = False
        Me.TlsMenù.Size = New System.Drawing.Size(741, 27)
        Me.TlsMenù.TabIndex = 43
        '
        'LblAvanzamento
        '
        Me.LblAvanzamento.Name = "LblAvanzamento"
        Me.LblAvanzamento.Size = New System.Drawing.Size(30, 24)
        Me.LblAvanzamento.Text = "0 / 0"
        '
        'BtnAvanzamentoInterrompi
        '
        Me.BtnAvanzamentoInterrompi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAvanzamentoInterrompi.Image = My.Resources.Resources.arresta
        Me.BtnAvanzamentoInterrompi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAvanzamentoInterrompi.Name = "BtnAvanzamentoInterrompi"
        Me.BtnAvanzamentoInterrompi.Size = New System.Drawing.Size(83, 24)
        Me.BtnAvanzamentoInterrompi.Text = "Interrompi"
        '
        'Tlt
        '
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.Tlt.ToolTipTitle = "Guida"
        '
        'Err1
        '
        Me.Err1.ContainerControl = Me
        '
        'FrmXRayC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(977, 662)
        Me.Controls.Add(Me.PnlAvanzamento)
        Me.Controls.Add(Me.PnlRisultati)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmXRayC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "X Ray"
        CType(Me.BnSorgenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BnSorgenti.ResumeLayout(False)
        Me.BnSorgenti.PerformLayout()
        CType(Me.BsSorgenti, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlRisultati.ResumeLayout(False)
        Me.PnlRisultati.PerformLayout()
        Me.Sc.Panel1.ResumeLayout(False)
        Me.Sc.Panel2.ResumeLayout(False)
        Me.Sc.ResumeLayout(False)
        Me.PnlTrova.ResumeLayout(False)
        Me.PnlFiltro.ResumeLayout(False)
        CType(Me.Bn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Bn.ResumeLayout(False)
        Me.Bn.PerformLayout()
        CType(Me.BsPaginazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrbAvanzate.ResumeLayout(False)
        Me.PnlAvanzate.ResumeLayout(False)
        Me.PnlAvanzate.PerformLayout()
        Me.GrbRaccoglitori.ResumeLayout(False)
        Me.GrbRaccoglitori.PerformLayout()
        CType(Me.GrdRaccoglitori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CmsRaccoglitori.ResumeLayout(False)
        Me.GrbBase.ResumeLayout(False)
        Me.GrbBase.PerformLayout()
        CType(Me.PicCondividi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlSorgente.ResumeLayout(False)
        CType(Me.PicSorgente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CmsGriglia.ResumeLayout(False)
        Me.PnlSerie.ResumeLayout(False)
        Me.Tls.ResumeLayout(False)
        Me.Tls.PerformLayout()
        Me.PnlAvanzamento.ResumeLayout(False)
        CType(Me.Cpt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cpt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cpt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicAvanzamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
