<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRaccoglitore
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRaccoglitore))
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnChiudi = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton()
        Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.LblImportazionePdf = New System.Windows.Forms.ToolStripLabel()
        Me.GrbDatiGenerali = New System.Windows.Forms.GroupBox()
        Me.LblObbligatori = New System.Windows.Forms.Label()
        Me.ChkTitoloMostra = New System.Windows.Forms.CheckBox()
        Me.BsDtRaccoglitori = New System.Windows.Forms.BindingSource(Me.components)
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.TxtMargineRiga = New System.Windows.Forms.TextBox()
        Me.LblMargineRiga = New System.Windows.Forms.Label()
        Me.TxtMargineDestro = New System.Windows.Forms.TextBox()
        Me.LblMargineDestro = New System.Windows.Forms.Label()
        Me.TxtMargineSinistro = New System.Windows.Forms.TextBox()
        Me.LblMargineSinistro = New System.Windows.Forms.Label()
        Me.TxtMargineInferiore = New System.Windows.Forms.TextBox()
        Me.LblMargineInferiore = New System.Windows.Forms.Label()
        Me.TxtMargineSuperiore = New System.Windows.Forms.TextBox()
        Me.LblMargineSuperiore = New System.Windows.Forms.Label()
        Me.LblPer = New System.Windows.Forms.Label()
        Me.TxtPagine = New System.Windows.Forms.TextBox()
        Me.TxtRighe = New System.Windows.Forms.TextBox()
        Me.TxtAltezza = New System.Windows.Forms.TextBox()
        Me.TxtBase = New System.Windows.Forms.TextBox()
        Me.LblRighe = New System.Windows.Forms.Label()
        Me.LblPagine = New System.Windows.Forms.Label()
        Me.LblMisure = New System.Windows.Forms.Label()
        Me.TxtNote = New System.Windows.Forms.TextBox()
        Me.LblNote = New System.Windows.Forms.Label()
        Me.TxtTitolo = New System.Windows.Forms.TextBox()
        Me.LblTitolo = New System.Windows.Forms.Label()
        Me.BtnCaricaModello = New System.Windows.Forms.Button()
        Me.CmbModelli = New System.Windows.Forms.ComboBox()
        Me.LblModello = New System.Windows.Forms.Label()
        Me.GrbGrafica = New System.Windows.Forms.GroupBox()
        Me.LblInternoSfondo = New System.Windows.Forms.Label()
        Me.LblCopertinaSfondo = New System.Windows.Forms.Label()
        Me.TlsInterno = New System.Windows.Forms.ToolStrip()
        Me.BtnInternoAdd = New System.Windows.Forms.ToolStripButton()
        Me.BtnInternoDelete = New System.Windows.Forms.ToolStripButton()
        Me.TlsCopertina = New System.Windows.Forms.ToolStrip()
        Me.BtnCopertinaAdd = New System.Windows.Forms.ToolStripButton()
        Me.BtnCopertinaDelete = New System.Windows.Forms.ToolStripButton()
        Me.LblInterno = New System.Windows.Forms.Label()
        Me.LblCopertina = New System.Windows.Forms.Label()
        Me.PicInterno = New System.Windows.Forms.PictureBox()
        Me.PicCopertina = New System.Windows.Forms.PictureBox()
        Me.Ofd = New System.Windows.Forms.OpenFileDialog()
        Me.Err1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Err2 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Cd = New System.Windows.Forms.ColorDialog()
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.GrbModelli = New System.Windows.Forms.GroupBox()
        Me.TxtModelloNome = New System.Windows.Forms.TextBox()
        Me.ChkModelloSalva = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ChkGraficiVisibile = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkElencoVisibile = New System.Windows.Forms.CheckBox()
        Me.GrbOrdinamento = New System.Windows.Forms.GroupBox()
        Me.ChkOrdinamentoRaccoglitore = New System.Windows.Forms.CheckBox()
        Me.CmbSecondoCampoDirezione = New System.Windows.Forms.ComboBox()
        Me.CmbPrimoCampoDirezione = New System.Windows.Forms.ComboBox()
        Me.CmbSecondoCampo = New System.Windows.Forms.ComboBox()
        Me.CmbPrimoCampo = New System.Windows.Forms.ComboBox()
        Me.LblSecondoCampo = New System.Windows.Forms.Label()
        Me.LblPrimoCampo = New System.Windows.Forms.Label()
        Me.PnlGrafici = New System.Windows.Forms.Panel()
        Me.TlsMenù.SuspendLayout()
        Me.GrbDatiGenerali.SuspendLayout()
        CType(Me.BsDtRaccoglitori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrbGrafica.SuspendLayout()
        Me.TlsInterno.SuspendLayout()
        Me.TlsCopertina.SuspendLayout()
        CType(Me.PicInterno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCopertina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Err2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrbModelli.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrbOrdinamento.SuspendLayout()
        Me.PnlGrafici.SuspendLayout()
        Me.SuspendLayout()
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnChiudi, Me.ToolStripSeparator1, Me.BtnSalva, Me.BtnDelete, Me.LblImportazionePdf})
        Me.TlsMenù.Location = New System.Drawing.Point(3, 535)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Size = New System.Drawing.Size(754, 25)
        Me.TlsMenù.TabIndex = 167
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnChiudi
        '
        Me.BtnChiudi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnChiudi.AutoToolTip = False
        Me.BtnChiudi.Image = My.Resources.Resources.exitIco1
        Me.BtnChiudi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(62, 22)
        Me.BtnChiudi.Text = "Chiudi"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.AutoToolTip = False
        Me.BtnSalva.Image = My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(99, 22)
        Me.BtnSalva.Text = "&Salva e chiudi"
        '
        'BtnDelete
        '
        Me.BtnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnDelete.AutoToolTip = False
        Me.BtnDelete.Enabled = False
        Me.BtnDelete.Image = My.Resources.Resources.Delete
        Me.BtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(72, 22)
        Me.BtnDelete.Text = "Cancella"
        '
        'LblImportazionePdf
        '
        Me.LblImportazionePdf.Image = My.Resources.Resources.pdf_icon
        Me.LblImportazionePdf.Name = "LblImportazionePdf"
        Me.LblImportazionePdf.Size = New System.Drawing.Size(16, 22)
        Me.LblImportazionePdf.Visible = False
        '
        'GrbDatiGenerali
        '
        Me.GrbDatiGenerali.BackColor = System.Drawing.Color.Transparent
        Me.GrbDatiGenerali.Controls.Add(Me.LblObbligatori)
        Me.GrbDatiGenerali.Controls.Add(Me.ChkTitoloMostra)
        Me.GrbDatiGenerali.Controls.Add(Me.LblInfo)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtMargineRiga)
        Me.GrbDatiGenerali.Controls.Add(Me.LblMargineRiga)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtMargineDestro)
        Me.GrbDatiGenerali.Controls.Add(Me.LblMargineDestro)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtMargineSinistro)
        Me.GrbDatiGenerali.Controls.Add(Me.LblMargineSinistro)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtMargineInferiore)
        Me.GrbDatiGenerali.Controls.Add(Me.LblMargineInferiore)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtMargineSuperiore)
        Me.GrbDatiGenerali.Controls.Add(Me.LblMargineSuperiore)
        Me.GrbDatiGenerali.Controls.Add(Me.LblPer)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtPagine)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtRighe)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtAltezza)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtBase)
        Me.GrbDatiGenerali.Controls.Add(Me.LblRighe)
        Me.GrbDatiGenerali.Controls.Add(Me.LblPagine)
        Me.GrbDatiGenerali.Controls.Add(Me.LblMisure)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtNote)
        Me.GrbDatiGenerali.Controls.Add(Me.LblNote)
        Me.GrbDatiGenerali.Controls.Add(Me.TxtTitolo)
        Me.GrbDatiGenerali.Controls.Add(Me.LblTitolo)
        Me.GrbDatiGenerali.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbDatiGenerali.Location = New System.Drawing.Point(3, 51)
        Me.GrbDatiGenerali.Name = "GrbDatiGenerali"
        Me.GrbDatiGenerali.Size = New System.Drawing.Size(754, 145)
        Me.GrbDatiGenerali.TabIndex = 1
        Me.GrbDatiGenerali.TabStop = False
        Me.GrbDatiGenerali.Text = "Dati generali:"
        '
        'LblObbligatori
        '
        Me.LblObbligatori.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblObbligatori.ForeColor = System.Drawing.Color.Red
        Me.LblObbligatori.Image = My.Resources.Resources.err
        Me.LblObbligatori.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblObbligatori.Location = New System.Drawing.Point(11, 118)
        Me.LblObbligatori.Name = "LblObbligatori"
        Me.LblObbligatori.Size = New System.Drawing.Size(220, 21)
        Me.LblObbligatori.TabIndex = 25
        Me.LblObbligatori.Text = "I campi in rosso sono obbligatori."
        Me.LblObbligatori.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkTitoloMostra
        '
        Me.ChkTitoloMostra.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.BsDtRaccoglitori, "StampaTitolo", True))
        Me.ChkTitoloMostra.Location = New System.Drawing.Point(62, 47)
        Me.ChkTitoloMostra.Name = "ChkTitoloMostra"
        Me.ChkTitoloMostra.Size = New System.Drawing.Size(280, 17)
        Me.ChkTitoloMostra.TabIndex = 1
        Me.ChkTitoloMostra.Text = "Mostra il titolo nella copertina."
        Me.ChkTitoloMostra.UseVisualStyleBackColor = True
        '
        'BsDtRaccoglitori
        '
        '
        'LblInfo
        '
        Me.LblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfo.Image = My.Resources.Resources.InfoYes
        Me.LblInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo.Location = New System.Drawing.Point(550, 118)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(198, 22)
        Me.LblInfo.TabIndex = 24
        Me.LblInfo.Text = "(Unità di misura in millimetri)"
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMargineRiga
        '
        Me.TxtMargineRiga.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMargineRiga.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "MargineRiga", True))
        Me.TxtMargineRiga.Location = New System.Drawing.Point(498, 116)
        Me.TxtMargineRiga.MaxLength = 3
        Me.TxtMargineRiga.Name = "TxtMargineRiga"
        Me.TxtMargineRiga.Size = New System.Drawing.Size(36, 21)
        Me.TxtMargineRiga.TabIndex = 11
        Me.Tlt.SetToolTip(Me.TxtMargineRiga, "Valori ammessi: da 1 a 100")
        '
        'LblMargineRiga
        '
        Me.LblMargineRiga.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMargineRiga.ForeColor = System.Drawing.Color.Red
        Me.LblMargineRiga.Location = New System.Drawing.Point(374, 115)
        Me.LblMargineRiga.Name = "LblMargineRiga"
        Me.LblMargineRiga.Size = New System.Drawing.Size(118, 21)
        Me.LblMargineRiga.TabIndex = 23
        Me.LblMargineRiga.Text = "Margine riga:"
        Me.LblMargineRiga.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMargineDestro
        '
        Me.TxtMargineDestro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMargineDestro.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "MargineRight", True))
        Me.TxtMargineDestro.Location = New System.Drawing.Point(692, 94)
        Me.TxtMargineDestro.MaxLength = 3
        Me.TxtMargineDestro.Name = "TxtMargineDestro"
        Me.TxtMargineDestro.Size = New System.Drawing.Size(36, 21)
        Me.TxtMargineDestro.TabIndex = 10
        Me.Tlt.SetToolTip(Me.TxtMargineDestro, "Valori ammessi: da 1 a 100")
        '
        'LblMargineDestro
        '
        Me.LblMargineDestro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMargineDestro.ForeColor = System.Drawing.Color.Red
        Me.LblMargineDestro.Location = New System.Drawing.Point(568, 93)
        Me.LblMargineDestro.Name = "LblMargineDestro"
        Me.LblMargineDestro.Size = New System.Drawing.Size(118, 21)
        Me.LblMargineDestro.TabIndex = 19
        Me.LblMargineDestro.Text = "Margine destro:"
        Me.LblMargineDestro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMargineSinistro
        '
        Me.TxtMargineSinistro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMargineSinistro.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "MargineLeft", True))
        Me.TxtMargineSinistro.Location = New System.Drawing.Point(692, 71)
        Me.TxtMargineSinistro.MaxLength = 3
        Me.TxtMargineSinistro.Name = "TxtMargineSinistro"
        Me.TxtMargineSinistro.Size = New System.Drawing.Size(36, 21)
        Me.TxtMargineSinistro.TabIndex = 8
        Me.Tlt.SetToolTip(Me.TxtMargineSinistro, "Valori ammessi: da 1 a 100")
        '
        'LblMargineSinistro
        '
        Me.LblMargineSinistro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMargineSinistro.ForeColor = System.Drawing.Color.Red
        Me.LblMargineSinistro.Location = New System.Drawing.Point(568, 70)
        Me.LblMargineSinistro.Name = "LblMargineSinistro"
        Me.LblMargineSinistro.Size = New System.Drawing.Size(118, 21)
        Me.LblMargineSinistro.TabIndex = 17
        Me.LblMargineSinistro.Text = "Margine sinistro:"
        Me.LblMargineSinistro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMargineInferiore
        '
        Me.TxtMargineInferiore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMargineInferiore.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "MargineBottom", True))
        Me.TxtMargineInferiore.Location = New System.Drawing.Point(498, 93)
        Me.TxtMargineInferiore.MaxLength = 3
        Me.TxtMargineInferiore.Name = "TxtMargineInferiore"
        Me.TxtMargineInferiore.Size = New System.Drawing.Size(36, 21)
        Me.TxtMargineInferiore.TabIndex = 9
        Me.Tlt.SetToolTip(Me.TxtMargineInferiore, "Valori ammessi: da 1 a 100")
        '
        'LblMargineInferiore
        '
        Me.LblMargineInferiore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMargineInferiore.ForeColor = System.Drawing.Color.Red
        Me.LblMargineInferiore.Location = New System.Drawing.Point(374, 92)
        Me.LblMargineInferiore.Name = "LblMargineInferiore"
        Me.LblMargineInferiore.Size = New System.Drawing.Size(118, 21)
        Me.LblMargineInferiore.TabIndex = 15
        Me.LblMargineInferiore.Text = "Margine inferiore:"
        Me.LblMargineInferiore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMargineSuperiore
        '
        Me.TxtMargineSuperiore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtMargineSuperiore.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "MargineTop", True))
        Me.TxtMargineSuperiore.Location = New System.Drawing.Point(498, 70)
        Me.TxtMargineSuperiore.MaxLength = 3
        Me.TxtMargineSuperiore.Name = "TxtMargineSuperiore"
        Me.TxtMargineSuperiore.Size = New System.Drawing.Size(36, 21)
        Me.TxtMargineSuperiore.TabIndex = 7
        Me.Tlt.SetToolTip(Me.TxtMargineSuperiore, "Valori ammessi: da 1 a 100")
        '
        'LblMargineSuperiore
        '
        Me.LblMargineSuperiore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMargineSuperiore.ForeColor = System.Drawing.Color.Red
        Me.LblMargineSuperiore.Location = New System.Drawing.Point(374, 69)
        Me.LblMargineSuperiore.Name = "LblMargineSuperiore"
        Me.LblMargineSuperiore.Size = New System.Drawing.Size(118, 21)
        Me.LblMargineSuperiore.TabIndex = 13
        Me.LblMargineSuperiore.Text = "Margine superiore:"
        Me.LblMargineSuperiore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPer
        '
        Me.LblPer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPer.AutoSize = True
        Me.LblPer.ForeColor = System.Drawing.Color.Red
        Me.LblPer.Location = New System.Drawing.Point(661, 21)
        Me.LblPer.Name = "LblPer"
        Me.LblPer.Size = New System.Drawing.Size(14, 13)
        Me.LblPer.TabIndex = 12
        Me.LblPer.Text = "x"
        Me.LblPer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtPagine
        '
        Me.TxtPagine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPagine.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Pagine", True))
        Me.TxtPagine.Location = New System.Drawing.Point(566, 44)
        Me.TxtPagine.MaxLength = 3
        Me.TxtPagine.Name = "TxtPagine"
        Me.TxtPagine.Size = New System.Drawing.Size(36, 21)
        Me.TxtPagine.TabIndex = 5
        Me.Tlt.SetToolTip(Me.TxtPagine, "Valori ammessi: da 2 a 200 (Deve essere un numero pari)")
        '
        'TxtRighe
        '
        Me.TxtRighe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtRighe.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "PaginaRighe", True))
        Me.TxtRighe.Location = New System.Drawing.Point(692, 44)
        Me.TxtRighe.MaxLength = 3
        Me.TxtRighe.Name = "TxtRighe"
        Me.TxtRighe.Size = New System.Drawing.Size(36, 21)
        Me.TxtRighe.TabIndex = 6
        Me.Tlt.SetToolTip(Me.TxtRighe, "Valori ammessi: da 2 a 30")
        '
        'TxtAltezza
        '
        Me.TxtAltezza.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtAltezza.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Altezza", True))
        Me.TxtAltezza.Location = New System.Drawing.Point(692, 17)
        Me.TxtAltezza.MaxLength = 3
        Me.TxtAltezza.Name = "TxtAltezza"
        Me.TxtAltezza.Size = New System.Drawing.Size(36, 21)
        Me.TxtAltezza.TabIndex = 4
        Me.Tlt.SetToolTip(Me.TxtAltezza, "Valori ammessi: da 100 a 500")
        '
        'TxtBase
        '
        Me.TxtBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtBase.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Base", True))
        Me.TxtBase.Location = New System.Drawing.Point(604, 17)
        Me.TxtBase.MaxLength = 3
        Me.TxtBase.Name = "TxtBase"
        Me.TxtBase.Size = New System.Drawing.Size(36, 21)
        Me.TxtBase.TabIndex = 3
        Me.Tlt.SetToolTip(Me.TxtBase, "Valori ammessi: da 100 a 500")
        '
        'LblRighe
        '
        Me.LblRighe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblRighe.ForeColor = System.Drawing.Color.Red
        Me.LblRighe.Location = New System.Drawing.Point(636, 43)
        Me.LblRighe.Name = "LblRighe"
        Me.LblRighe.Size = New System.Drawing.Size(50, 21)
        Me.LblRighe.TabIndex = 5
        Me.LblRighe.Text = "Righe:"
        Me.LblRighe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPagine
        '
        Me.LblPagine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPagine.ForeColor = System.Drawing.Color.Red
        Me.LblPagine.Location = New System.Drawing.Point(510, 43)
        Me.LblPagine.Name = "LblPagine"
        Me.LblPagine.Size = New System.Drawing.Size(50, 21)
        Me.LblPagine.TabIndex = 4
        Me.LblPagine.Text = "Pagine:"
        Me.LblPagine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMisure
        '
        Me.LblMisure.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblMisure.ForeColor = System.Drawing.Color.Red
        Me.LblMisure.Location = New System.Drawing.Point(407, 17)
        Me.LblMisure.Name = "LblMisure"
        Me.LblMisure.Size = New System.Drawing.Size(191, 21)
        Me.LblMisure.TabIndex = 3
        Me.LblMisure.Text = "Misure (Base x Altezza):"
        Me.LblMisure.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNote
        '
        Me.TxtNote.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Annotazioni", True))
        Me.TxtNote.Location = New System.Drawing.Point(61, 71)
        Me.TxtNote.MaxLength = 500
        Me.TxtNote.Multiline = True
        Me.TxtNote.Name = "TxtNote"
        Me.TxtNote.Size = New System.Drawing.Size(281, 44)
        Me.TxtNote.TabIndex = 2
        '
        'LblNote
        '
        Me.LblNote.Location = New System.Drawing.Point(5, 70)
        Me.LblNote.Name = "LblNote"
        Me.LblNote.Size = New System.Drawing.Size(58, 21)
        Me.LblNote.TabIndex = 1
        Me.LblNote.Text = "Note:"
        Me.LblNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtTitolo
        '
        Me.TxtTitolo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Raccoglitore", True))
        Me.TxtTitolo.Location = New System.Drawing.Point(61, 21)
        Me.TxtTitolo.MaxLength = 50
        Me.TxtTitolo.Name = "TxtTitolo"
        Me.TxtTitolo.Size = New System.Drawing.Size(281, 21)
        Me.TxtTitolo.TabIndex = 0
        '
        'LblTitolo
        '
        Me.LblTitolo.ForeColor = System.Drawing.Color.Red
        Me.LblTitolo.Location = New System.Drawing.Point(5, 21)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(58, 21)
        Me.LblTitolo.TabIndex = 0
        Me.LblTitolo.Tag = "nome"
        Me.LblTitolo.Text = "Titolo:"
        Me.LblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnCaricaModello
        '
        Me.BtnCaricaModello.Location = New System.Drawing.Point(285, 20)
        Me.BtnCaricaModello.Name = "BtnCaricaModello"
        Me.BtnCaricaModello.Size = New System.Drawing.Size(57, 21)
        Me.BtnCaricaModello.TabIndex = 1
        Me.BtnCaricaModello.Text = "Carica"
        Me.BtnCaricaModello.UseVisualStyleBackColor = True
        '
        'CmbModelli
        '
        Me.CmbModelli.DisplayMember = "Raccoglitore"
        Me.CmbModelli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbModelli.FormattingEnabled = True
        Me.CmbModelli.Location = New System.Drawing.Point(61, 20)
        Me.CmbModelli.Name = "CmbModelli"
        Me.CmbModelli.Size = New System.Drawing.Size(218, 21)
        Me.CmbModelli.TabIndex = 0
        Me.CmbModelli.ValueMember = "ID"
        '
        'LblModello
        '
        Me.LblModello.Location = New System.Drawing.Point(5, 20)
        Me.LblModello.Name = "LblModello"
        Me.LblModello.Size = New System.Drawing.Size(57, 21)
        Me.LblModello.TabIndex = 26
        Me.LblModello.Text = "Modello:"
        Me.LblModello.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrbGrafica
        '
        Me.GrbGrafica.BackColor = System.Drawing.Color.Transparent
        Me.GrbGrafica.Controls.Add(Me.LblInternoSfondo)
        Me.GrbGrafica.Controls.Add(Me.LblCopertinaSfondo)
        Me.GrbGrafica.Controls.Add(Me.TlsInterno)
        Me.GrbGrafica.Controls.Add(Me.TlsCopertina)
        Me.GrbGrafica.Controls.Add(Me.LblInterno)
        Me.GrbGrafica.Controls.Add(Me.LblCopertina)
        Me.GrbGrafica.Controls.Add(Me.PicInterno)
        Me.GrbGrafica.Controls.Add(Me.PicCopertina)
        Me.GrbGrafica.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbGrafica.Location = New System.Drawing.Point(3, 196)
        Me.GrbGrafica.Name = "GrbGrafica"
        Me.GrbGrafica.Size = New System.Drawing.Size(754, 212)
        Me.GrbGrafica.TabIndex = 2
        Me.GrbGrafica.TabStop = False
        Me.GrbGrafica.Text = "Grafica:"
        '
        'LblInternoSfondo
        '
        Me.LblInternoSfondo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblInternoSfondo.Location = New System.Drawing.Point(676, 39)
        Me.LblInternoSfondo.Name = "LblInternoSfondo"
        Me.LblInternoSfondo.Size = New System.Drawing.Size(50, 50)
        Me.LblInternoSfondo.TabIndex = 171
        Me.Tlt.SetToolTip(Me.LblInternoSfondo, "Click per cambiare il colore di sfondo della copertina")
        '
        'LblCopertinaSfondo
        '
        Me.LblCopertinaSfondo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCopertinaSfondo.Location = New System.Drawing.Point(313, 39)
        Me.LblCopertinaSfondo.Name = "LblCopertinaSfondo"
        Me.LblCopertinaSfondo.Size = New System.Drawing.Size(50, 50)
        Me.LblCopertinaSfondo.TabIndex = 170
        Me.Tlt.SetToolTip(Me.LblCopertinaSfondo, "Click per cambiare il colore di sfondo della copertina")
        '
        'TlsInterno
        '
        Me.TlsInterno.Dock = System.Windows.Forms.DockStyle.None
        Me.TlsInterno.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsInterno.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnInternoAdd, Me.BtnInternoDelete})
        Me.TlsInterno.Location = New System.Drawing.Point(676, 94)
        Me.TlsInterno.Name = "TlsInterno"
        Me.TlsInterno.Size = New System.Drawing.Size(49, 25)
        Me.TlsInterno.TabIndex = 169
        Me.TlsInterno.Text = "ToolStrip1"
        '
        'BtnInternoAdd
        '
        Me.BtnInternoAdd.AutoToolTip = False
        Me.BtnInternoAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnInternoAdd.Image = My.Resources.Resources.Gest41
        Me.BtnInternoAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnInternoAdd.Name = "BtnInternoAdd"
        Me.BtnInternoAdd.Size = New System.Drawing.Size(23, 22)
        Me.BtnInternoAdd.Text = "Cambia l'immagine delle pagine"
        '
        'BtnInternoDelete
        '
        Me.BtnInternoDelete.AutoToolTip = False
        Me.BtnInternoDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnInternoDelete.Enabled = False
        Me.BtnInternoDelete.Image = My.Resources.Resources.Delete
        Me.BtnInternoDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnInternoDelete.Name = "BtnInternoDelete"
        Me.BtnInternoDelete.Size = New System.Drawing.Size(23, 22)
        Me.BtnInternoDelete.Text = "Elimina l'immagine delle pagine"
        '
        'TlsCopertina
        '
        Me.TlsCopertina.Dock = System.Windows.Forms.DockStyle.None
        Me.TlsCopertina.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsCopertina.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnCopertinaAdd, Me.BtnCopertinaDelete})
        Me.TlsCopertina.Location = New System.Drawing.Point(313, 94)
        Me.TlsCopertina.Name = "TlsCopertina"
        Me.TlsCopertina.Size = New System.Drawing.Size(49, 25)
        Me.TlsCopertina.TabIndex = 168
        Me.TlsCopertina.Text = "ToolStrip1"
        '
        'BtnCopertinaAdd
        '
        Me.BtnCopertinaAdd.AutoToolTip = False
        Me.BtnCopertinaAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCopertinaAdd.Image = My.Resources.Resources.Gest41
        Me.BtnCopertinaAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopertinaAdd.Name = "BtnCopertinaAdd"
        Me.BtnCopertinaAdd.Size = New System.Drawing.Size(23, 22)
        Me.BtnCopertinaAdd.Text = "Cambia l'immagine della copertina"
        '
        'BtnCopertinaDelete
        '
        Me.BtnCopertinaDelete.AutoToolTip = False
        Me.BtnCopertinaDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCopertinaDelete.Enabled = False
        Me.BtnCopertinaDelete.Image = My.Resources.Resources.Delete
        Me.BtnCopertinaDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopertinaDelete.Name = "BtnCopertinaDelete"
        Me.BtnCopertinaDelete.Size = New System.Drawing.Size(23, 22)
        Me.BtnCopertinaDelete.Text = "Elimina l'immagine della copertina"
        '
        'LblInterno
        '
        Me.LblInterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblInterno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInterno.Location = New System.Drawing.Point(369, 15)
        Me.LblInterno.Name = "LblInterno"
        Me.LblInterno.Size = New System.Drawing.Size(357, 21)
        Me.LblInterno.TabIndex = 3
        Me.LblInterno.Text = "Pagine (Scegli una foto o un colore di sfondo)"
        Me.LblInterno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCopertina
        '
        Me.LblCopertina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCopertina.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCopertina.Location = New System.Drawing.Point(6, 15)
        Me.LblCopertina.Name = "LblCopertina"
        Me.LblCopertina.Size = New System.Drawing.Size(357, 21)
        Me.LblCopertina.TabIndex = 2
        Me.LblCopertina.Text = "Copertina (Scegli una foto o un colore di sfondo)"
        Me.LblCopertina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicInterno
        '
        Me.PicInterno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicInterno.Location = New System.Drawing.Point(369, 39)
        Me.PicInterno.Name = "PicInterno"
        Me.PicInterno.Size = New System.Drawing.Size(301, 168)
        Me.PicInterno.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicInterno.TabIndex = 1
        Me.PicInterno.TabStop = False
        '
        'PicCopertina
        '
        Me.PicCopertina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicCopertina.Location = New System.Drawing.Point(6, 39)
        Me.PicCopertina.Name = "PicCopertina"
        Me.PicCopertina.Size = New System.Drawing.Size(301, 168)
        Me.PicCopertina.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicCopertina.TabIndex = 0
        Me.PicCopertina.TabStop = False
        '
        'Ofd
        '
        Me.Ofd.Filter = "File JPG|*.jpg;*.jpeg"
        '
        'Err1
        '
        Me.Err1.ContainerControl = Me
        '
        'Err2
        '
        Me.Err2.ContainerControl = Me
        Me.Err2.Icon = CType(resources.GetObject("Err2.Icon"), System.Drawing.Icon)
        '
        'Cd
        '
        Me.Cd.FullOpen = True
        '
        'Tlt
        '
        Me.Tlt.IsBalloon = True
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.Tlt.ToolTipTitle = "Guida"
        '
        'GrbModelli
        '
        Me.GrbModelli.BackColor = System.Drawing.Color.Transparent
        Me.GrbModelli.Controls.Add(Me.TxtModelloNome)
        Me.GrbModelli.Controls.Add(Me.ChkModelloSalva)
        Me.GrbModelli.Controls.Add(Me.BtnCaricaModello)
        Me.GrbModelli.Controls.Add(Me.CmbModelli)
        Me.GrbModelli.Controls.Add(Me.LblModello)
        Me.GrbModelli.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbModelli.Location = New System.Drawing.Point(3, 3)
        Me.GrbModelli.Name = "GrbModelli"
        Me.GrbModelli.Size = New System.Drawing.Size(754, 48)
        Me.GrbModelli.TabIndex = 0
        Me.GrbModelli.TabStop = False
        Me.GrbModelli.Text = "Modelli di raccoglitore:"
        '
        'TxtModelloNome
        '
        Me.TxtModelloNome.Enabled = False
        Me.TxtModelloNome.Location = New System.Drawing.Point(511, 20)
        Me.TxtModelloNome.MaxLength = 50
        Me.TxtModelloNome.Name = "TxtModelloNome"
        Me.TxtModelloNome.Size = New System.Drawing.Size(217, 21)
        Me.TxtModelloNome.TabIndex = 3
        '
        'ChkModelloSalva
        '
        Me.ChkModelloSalva.AutoSize = True
        Me.ChkModelloSalva.Location = New System.Drawing.Point(369, 22)
        Me.ChkModelloSalva.Name = "ChkModelloSalva"
        Me.ChkModelloSalva.Size = New System.Drawing.Size(121, 17)
        Me.ChkModelloSalva.TabIndex = 2
        Me.ChkModelloSalva.Text = "Salva come modello"
        Me.ChkModelloSalva.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ChkGraficiVisibile)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(135, 40)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Report grafici:"
        '
        'ChkGraficiVisibile
        '
        Me.ChkGraficiVisibile.Checked = True
        Me.ChkGraficiVisibile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkGraficiVisibile.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.BsDtRaccoglitori, "ReportGraficiVisibile", True))
        Me.ChkGraficiVisibile.Location = New System.Drawing.Point(9, 20)
        Me.ChkGraficiVisibile.Name = "ChkGraficiVisibile"
        Me.ChkGraficiVisibile.Size = New System.Drawing.Size(66, 17)
        Me.ChkGraficiVisibile.TabIndex = 0
        Me.ChkGraficiVisibile.Text = "Visibile"
        Me.ChkGraficiVisibile.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ChkElencoVisibile)
        Me.GroupBox1.Controls.Add(Me.GrbOrdinamento)
        Me.GroupBox1.Location = New System.Drawing.Point(146, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(590, 118)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report elenco francobolli:"
        '
        'ChkElencoVisibile
        '
        Me.ChkElencoVisibile.Checked = True
        Me.ChkElencoVisibile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkElencoVisibile.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.BsDtRaccoglitori, "ReportElencoVisibile", True))
        Me.ChkElencoVisibile.Location = New System.Drawing.Point(9, 23)
        Me.ChkElencoVisibile.Name = "ChkElencoVisibile"
        Me.ChkElencoVisibile.Size = New System.Drawing.Size(66, 17)
        Me.ChkElencoVisibile.TabIndex = 0
        Me.ChkElencoVisibile.Text = "Visibile"
        Me.ChkElencoVisibile.UseVisualStyleBackColor = True
        '
        'GrbOrdinamento
        '
        Me.GrbOrdinamento.BackColor = System.Drawing.Color.Transparent
        Me.GrbOrdinamento.Controls.Add(Me.ChkOrdinamentoRaccoglitore)
        Me.GrbOrdinamento.Controls.Add(Me.CmbSecondoCampoDirezione)
        Me.GrbOrdinamento.Controls.Add(Me.CmbPrimoCampoDirezione)
        Me.GrbOrdinamento.Controls.Add(Me.CmbSecondoCampo)
        Me.GrbOrdinamento.Controls.Add(Me.CmbPrimoCampo)
        Me.GrbOrdinamento.Controls.Add(Me.LblSecondoCampo)
        Me.GrbOrdinamento.Controls.Add(Me.LblPrimoCampo)
        Me.GrbOrdinamento.Location = New System.Drawing.Point(148, 19)
        Me.GrbOrdinamento.Name = "GrbOrdinamento"
        Me.GrbOrdinamento.Size = New System.Drawing.Size(436, 93)
        Me.GrbOrdinamento.TabIndex = 177
        Me.GrbOrdinamento.TabStop = False
        Me.GrbOrdinamento.Text = "Ordinamento:"
        '
        'ChkOrdinamentoRaccoglitore
        '
        Me.ChkOrdinamentoRaccoglitore.BackColor = System.Drawing.Color.Transparent
        Me.ChkOrdinamentoRaccoglitore.Checked = True
        Me.ChkOrdinamentoRaccoglitore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOrdinamentoRaccoglitore.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.BsDtRaccoglitori, "OrdinamentoComeRaccoglitore", True))
        Me.ChkOrdinamentoRaccoglitore.Location = New System.Drawing.Point(18, 21)
        Me.ChkOrdinamentoRaccoglitore.Name = "ChkOrdinamentoRaccoglitore"
        Me.ChkOrdinamentoRaccoglitore.Size = New System.Drawing.Size(251, 17)
        Me.ChkOrdinamentoRaccoglitore.TabIndex = 0
        Me.ChkOrdinamentoRaccoglitore.Text = "Ordina come posizione da raccoglitore"
        Me.ChkOrdinamentoRaccoglitore.UseVisualStyleBackColor = False
        '
        'CmbSecondoCampoDirezione
        '
        Me.CmbSecondoCampoDirezione.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Ordinamento2Direzione", True))
        Me.CmbSecondoCampoDirezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSecondoCampoDirezione.Enabled = False
        Me.CmbSecondoCampoDirezione.FormattingEnabled = True
        Me.CmbSecondoCampoDirezione.Items.AddRange(New Object() {"", "Ascendente", "Discendente"})
        Me.CmbSecondoCampoDirezione.Location = New System.Drawing.Point(271, 63)
        Me.CmbSecondoCampoDirezione.Name = "CmbSecondoCampoDirezione"
        Me.CmbSecondoCampoDirezione.Size = New System.Drawing.Size(155, 21)
        Me.CmbSecondoCampoDirezione.TabIndex = 4
        '
        'CmbPrimoCampoDirezione
        '
        Me.CmbPrimoCampoDirezione.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Ordinamento1Direzione", True))
        Me.CmbPrimoCampoDirezione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrimoCampoDirezione.Enabled = False
        Me.CmbPrimoCampoDirezione.FormattingEnabled = True
        Me.CmbPrimoCampoDirezione.Items.AddRange(New Object() {"", "Ascendente", "Discendente"})
        Me.CmbPrimoCampoDirezione.Location = New System.Drawing.Point(271, 40)
        Me.CmbPrimoCampoDirezione.Name = "CmbPrimoCampoDirezione"
        Me.CmbPrimoCampoDirezione.Size = New System.Drawing.Size(155, 21)
        Me.CmbPrimoCampoDirezione.TabIndex = 2
        '
        'CmbSecondoCampo
        '
        Me.CmbSecondoCampo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Ordinamento2", True))
        Me.CmbSecondoCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSecondoCampo.Enabled = False
        Me.CmbSecondoCampo.FormattingEnabled = True
        Me.CmbSecondoCampo.Items.AddRange(New Object() {"", "Anno d'emissione", "Numero di catalogo", "Titolo", "Valore", "Valuta"})
        Me.CmbSecondoCampo.Location = New System.Drawing.Point(85, 63)
        Me.CmbSecondoCampo.Name = "CmbSecondoCampo"
        Me.CmbSecondoCampo.Size = New System.Drawing.Size(184, 21)
        Me.CmbSecondoCampo.TabIndex = 3
        '
        'CmbPrimoCampo
        '
        Me.CmbPrimoCampo.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.BsDtRaccoglitori, "Ordinamento1", True))
        Me.CmbPrimoCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPrimoCampo.Enabled = False
        Me.CmbPrimoCampo.FormattingEnabled = True
        Me.CmbPrimoCampo.Items.AddRange(New Object() {"", "Anno d'emissione", "Numero di catalogo", "Titolo", "Valore", "Valuta"})
        Me.CmbPrimoCampo.Location = New System.Drawing.Point(85, 40)
        Me.CmbPrimoCampo.Name = "CmbPrimoCampo"
        Me.CmbPrimoCampo.Size = New System.Drawing.Size(184, 21)
        Me.CmbPrimoCampo.TabIndex = 1
        '
        'LblSecondoCampo
        '
        Me.LblSecondoCampo.Location = New System.Drawing.Point(15, 63)
        Me.LblSecondoCampo.Name = "LblSecondoCampo"
        Me.LblSecondoCampo.Size = New System.Drawing.Size(76, 21)
        Me.LblSecondoCampo.TabIndex = 1
        Me.LblSecondoCampo.Text = "2° Campo:"
        Me.LblSecondoCampo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblPrimoCampo
        '
        Me.LblPrimoCampo.Location = New System.Drawing.Point(15, 40)
        Me.LblPrimoCampo.Name = "LblPrimoCampo"
        Me.LblPrimoCampo.Size = New System.Drawing.Size(76, 21)
        Me.LblPrimoCampo.TabIndex = 0
        Me.LblPrimoCampo.Text = "1° Campo:"
        Me.LblPrimoCampo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlGrafici
        '
        Me.PnlGrafici.BackColor = System.Drawing.Color.Transparent
        Me.PnlGrafici.Controls.Add(Me.GroupBox2)
        Me.PnlGrafici.Controls.Add(Me.GroupBox1)
        Me.PnlGrafici.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlGrafici.Location = New System.Drawing.Point(3, 408)
        Me.PnlGrafici.Name = "PnlGrafici"
        Me.PnlGrafici.Size = New System.Drawing.Size(754, 124)
        Me.PnlGrafici.TabIndex = 168
        '
        'FrmRaccoglitore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(760, 563)
        Me.Controls.Add(Me.PnlGrafici)
        Me.Controls.Add(Me.GrbGrafica)
        Me.Controls.Add(Me.GrbDatiGenerali)
        Me.Controls.Add(Me.TlsMenù)
        Me.Controls.Add(Me.GrbModelli)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmRaccoglitore"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Raccoglitore"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.GrbDatiGenerali.ResumeLayout(False)
        Me.GrbDatiGenerali.PerformLayout()
        CType(Me.BsDtRaccoglitori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrbGrafica.ResumeLayout(False)
        Me.GrbGrafica.PerformLayout()
        Me.TlsInterno.ResumeLayout(False)
        Me.TlsInterno.PerformLayout()
        Me.TlsCopertina.ResumeLayout(False)
        Me.TlsCopertina.PerformLayout()
        CType(Me.PicInterno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCopertina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Err2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrbModelli.ResumeLayout(False)
        Me.GrbModelli.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GrbOrdinamento.ResumeLayout(False)
        Me.PnlGrafici.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents GrbDatiGenerali As System.Windows.Forms.GroupBox
    Friend WithEvents LblPer As System.Windows.Forms.Label
    Friend WithEvents TxtPagine As System.Windows.Forms.TextBox
    Friend WithEvents TxtRighe As System.Windows.Forms.TextBox
    Friend WithEvents TxtAltezza As System.Windows.Forms.TextBox
    Friend WithEvents TxtBase As System.Windows.Forms.TextBox
    Friend WithEvents LblRighe As System.Windows.Forms.Label
    Friend WithEvents LblPagine As System.Windows.Forms.Label
    Friend WithEvents LblMisure As System.Windows.Forms.Label
    Friend WithEvents TxtNote As System.Windows.Forms.TextBox
    Friend WithEvents LblNote As System.Windows.Forms.Label
    Friend WithEvents TxtTitolo As System.Windows.Forms.TextBox
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents GrbGrafica As System.Windows.Forms.GroupBox
    Friend WithEvents BsDtRaccoglitori As System.Windows.Forms.BindingSource
    Friend WithEvents TlsInterno As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnInternoAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnInternoDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents TlsCopertina As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnCopertinaAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCopertinaDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblInterno As System.Windows.Forms.Label
    Friend WithEvents LblCopertina As System.Windows.Forms.Label
    Friend WithEvents PicInterno As System.Windows.Forms.PictureBox
    Friend WithEvents PicCopertina As System.Windows.Forms.PictureBox
    Friend WithEvents Ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TxtMargineDestro As System.Windows.Forms.TextBox
    Friend WithEvents LblMargineDestro As System.Windows.Forms.Label
    Friend WithEvents TxtMargineSinistro As System.Windows.Forms.TextBox
    Friend WithEvents LblMargineSinistro As System.Windows.Forms.Label
    Friend WithEvents TxtMargineInferiore As System.Windows.Forms.TextBox
    Friend WithEvents LblMargineInferiore As System.Windows.Forms.Label
    Friend WithEvents TxtMargineSuperiore As System.Windows.Forms.TextBox
    Friend WithEvents LblMargineSuperiore As System.Windows.Forms.Label
    Friend WithEvents TxtMargineRiga As System.Windows.Forms.TextBox
    Friend WithEvents LblMargineRiga As System.Windows.Forms.Label
    Friend WithEvents Err1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents Err2 As System.Windows.Forms.ErrorProvider
    Friend WithEvents LblInternoSfondo As System.Windows.Forms.Label
    Friend WithEvents LblCopertinaSfondo As System.Windows.Forms.Label
    Friend WithEvents Cd As System.Windows.Forms.ColorDialog
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents ChkTitoloMostra As System.Windows.Forms.CheckBox
    Friend WithEvents BtnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmbModelli As System.Windows.Forms.ComboBox
    Friend WithEvents LblModello As System.Windows.Forms.Label
    Friend WithEvents BtnCaricaModello As System.Windows.Forms.Button
    Friend WithEvents GrbModelli As System.Windows.Forms.GroupBox
    Friend WithEvents TxtModelloNome As System.Windows.Forms.TextBox
    Friend WithEvents ChkModelloSalva As System.Windows.Forms.CheckBox
    Friend WithEvents BtnChiudi As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkElencoVisibile As System.Windows.Forms.CheckBox
    Friend WithEvents GrbOrdinamento As System.Windows.Forms.GroupBox
    Friend WithEvents ChkOrdinamentoRaccoglitore As System.Windows.Forms.CheckBox
    Friend WithEvents CmbSecondoCampoDirezione As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPrimoCampoDirezione As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSecondoCampo As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPrimoCampo As System.Windows.Forms.ComboBox
    Friend WithEvents LblSecondoCampo As System.Windows.Forms.Label
    Friend WithEvents LblPrimoCampo As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkGraficiVisibile As System.Windows.Forms.CheckBox
    Friend WithEvents PnlGrafici As System.Windows.Forms.Panel
    Friend WithEvents LblObbligatori As System.Windows.Forms.Label
    Friend WithEvents LblImportazionePdf As System.Windows.Forms.ToolStripLabel

End Class
