<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmScheda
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
        Dim LblTitolo As System.Windows.Forms.Label
        Dim LblDescrizione As System.Windows.Forms.Label
        Dim LblEmissione As System.Windows.Forms.Label
        Dim LblAnnoEmissione As System.Windows.Forms.Label
        Dim LblScadenza As System.Windows.Forms.Label
        Dim LblValore As System.Windows.Forms.Label
        Dim LblTiratura As System.Windows.Forms.Label
        Dim LblFogliDa As System.Windows.Forms.Label
        Dim LblMisure As System.Windows.Forms.Label
        Dim LblSerieDescrizione As System.Windows.Forms.Label
        Dim LblNote As System.Windows.Forms.Label
        Dim LblMillimetri As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmScheda))
        Me.MnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LblDataSalvataggio = New System.Windows.Forms.ToolStripLabel()
        Me.Pnl = New System.Windows.Forms.Panel()
        Me.LblSchedaCurataDa = New System.Windows.Forms.Label()
        Me.PicCondividi = New System.Windows.Forms.PictureBox()
        Me.GrbClassificazione = New System.Windows.Forms.GroupBox()
        Me.CmbTipologie = New System.Windows.Forms.ComboBox()
        Me.LinkTipologia = New System.Windows.Forms.Label()
        Me.LinkSottocategoria = New System.Windows.Forms.Label()
        Me.LinkCategoria = New System.Windows.Forms.Label()
        Me.CmbSottocategoria = New System.Windows.Forms.ComboBox()
        Me.CmbCategoria = New System.Windows.Forms.ComboBox()
        Me.ChkCondividi = New System.Windows.Forms.CheckBox()
        Me.GrbInformazioniStampa = New System.Windows.Forms.GroupBox()
        Me.LinkDentellaturaTipo = New System.Windows.Forms.Label()
        Me.LinkFiligrana = New System.Windows.Forms.Label()
        Me.LinkDentellatura = New System.Windows.Forms.Label()
        Me.LinkDisegnatore = New System.Windows.Forms.Label()
        Me.LinkTipoStampa = New System.Windows.Forms.Label()
        Me.LinkStampatoDa = New System.Windows.Forms.Label()
        Me.CmbDentellaturaTipo = New System.Windows.Forms.ComboBox()
        Me.TxtMisuraAltezza = New System.Windows.Forms.TextBox()
        Me.CmNoContextMenù = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TxtMisuraBase = New System.Windows.Forms.TextBox()
        Me.CmbStampatoDa = New System.Windows.Forms.ComboBox()
        Me.CmbDentellatura = New System.Windows.Forms.ComboBox()
        Me.CmbFiligrana = New System.Windows.Forms.ComboBox()
        Me.CmbTipoStampa = New System.Windows.Forms.ComboBox()
        Me.CmbDisegnatore = New System.Windows.Forms.ComboBox()
        Me.TxtFogliDa = New System.Windows.Forms.TextBox()
        Me.TxtTiratura = New System.Windows.Forms.TextBox()
        Me.GrbInformazioniGenerali = New System.Windows.Forms.GroupBox()
        Me.LinkPeriodoDettaglio = New System.Windows.Forms.Label()
        Me.CmbPeriodiDettagli = New System.Windows.Forms.ComboBox()
        Me.LinkPeriodo = New System.Windows.Forms.Label()
        Me.LinkColore = New System.Windows.Forms.Label()
        Me.LinkValuta = New System.Windows.Forms.Label()
        Me.LinkSerie = New System.Windows.Forms.LinkLabel()
        Me.TxtNote = New System.Windows.Forms.TextBox()
        Me.TxtSerieDescrizione = New System.Windows.Forms.TextBox()
        Me.ChkScadenza = New System.Windows.Forms.CheckBox()
        Me.ChkEmissione = New System.Windows.Forms.CheckBox()
        Me.TxtDescrizione = New System.Windows.Forms.TextBox()
        Me.TxtTitolo = New System.Windows.Forms.TextBox()
        Me.DtpScadenza = New System.Windows.Forms.DateTimePicker()
        Me.DtpEmissione = New System.Windows.Forms.DateTimePicker()
        Me.CmbSerie = New System.Windows.Forms.ComboBox()
        Me.TxtAnnoEmissione = New System.Windows.Forms.TextBox()
        Me.CmbPeriodi = New System.Windows.Forms.ComboBox()
        Me.CmbNazione = New System.Windows.Forms.ComboBox()
        Me.TxtValore = New System.Windows.Forms.TextBox()
        Me.CmbColore = New System.Windows.Forms.ComboBox()
        Me.CmbValuta = New System.Windows.Forms.ComboBox()
        Me.LinkNazione = New System.Windows.Forms.Label()
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.PnlFoto = New System.Windows.Forms.Panel()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Err1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnCataloghi = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuCataloghiGestione = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnQuotazioni = New System.Windows.Forms.ToolStripButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripButton()
        Me.BtnChiudi = New System.Windows.Forms.ToolStripButton()
        Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
        Me.BtnRipristinaVersioneOriginale = New System.Windows.Forms.ToolStripButton()
        LblTitolo = New System.Windows.Forms.Label()
        LblDescrizione = New System.Windows.Forms.Label()
        LblEmissione = New System.Windows.Forms.Label()
        LblAnnoEmissione = New System.Windows.Forms.Label()
        LblScadenza = New System.Windows.Forms.Label()
        LblValore = New System.Windows.Forms.Label()
        LblTiratura = New System.Windows.Forms.Label()
        LblFogliDa = New System.Windows.Forms.Label()
        LblMisure = New System.Windows.Forms.Label()
        LblSerieDescrizione = New System.Windows.Forms.Label()
        LblNote = New System.Windows.Forms.Label()
        LblMillimetri = New System.Windows.Forms.Label()
        Me.Pnl.SuspendLayout()
        CType(Me.PicCondividi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrbClassificazione.SuspendLayout()
        Me.GrbInformazioniStampa.SuspendLayout()
        Me.GrbInformazioniGenerali.SuspendLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TlsMenù.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblTitolo
        '
        LblTitolo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblTitolo.ForeColor = System.Drawing.Color.Red
        LblTitolo.Location = New System.Drawing.Point(6, 26)
        LblTitolo.Name = "LblTitolo"
        LblTitolo.Size = New System.Drawing.Size(89, 21)
        LblTitolo.TabIndex = 200
        LblTitolo.Text = "Titolo:"
        LblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(LblTitolo, "Campo obbligatorio")
        '
        'LblDescrizione
        '
        LblDescrizione.Location = New System.Drawing.Point(6, 53)
        LblDescrizione.Name = "LblDescrizione"
        LblDescrizione.Size = New System.Drawing.Size(89, 42)
        LblDescrizione.TabIndex = 201
        LblDescrizione.Text = "Descrizione:"
        LblDescrizione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEmissione
        '
        LblEmissione.Location = New System.Drawing.Point(6, 160)
        LblEmissione.Name = "LblEmissione"
        LblEmissione.Size = New System.Drawing.Size(89, 21)
        LblEmissione.TabIndex = 204
        LblEmissione.Text = "Emissione:"
        LblEmissione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblAnnoEmissione
        '
        LblAnnoEmissione.Location = New System.Drawing.Point(321, 160)
        LblAnnoEmissione.Name = "LblAnnoEmissione"
        LblAnnoEmissione.Size = New System.Drawing.Size(102, 21)
        LblAnnoEmissione.TabIndex = 205
        LblAnnoEmissione.Text = "Anno emissione:"
        LblAnnoEmissione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblScadenza
        '
        LblScadenza.Location = New System.Drawing.Point(642, 159)
        LblScadenza.Name = "LblScadenza"
        LblScadenza.Size = New System.Drawing.Size(78, 21)
        LblScadenza.TabIndex = 206
        LblScadenza.Text = "Scadenza:"
        LblScadenza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblValore
        '
        LblValore.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblValore.Location = New System.Drawing.Point(6, 187)
        LblValore.Name = "LblValore"
        LblValore.Size = New System.Drawing.Size(89, 21)
        LblValore.TabIndex = 207
        LblValore.Text = "Valore:"
        LblValore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(LblValore, "Campo obbligatorio")
        '
        'LblTiratura
        '
        LblTiratura.Location = New System.Drawing.Point(334, 80)
        LblTiratura.Name = "LblTiratura"
        LblTiratura.Size = New System.Drawing.Size(89, 21)
        LblTiratura.TabIndex = 221
        LblTiratura.Text = "Tiratura:"
        LblTiratura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblFogliDa
        '
        LblFogliDa.Location = New System.Drawing.Point(621, 80)
        LblFogliDa.Name = "LblFogliDa"
        LblFogliDa.Size = New System.Drawing.Size(99, 21)
        LblFogliDa.TabIndex = 222
        LblFogliDa.Text = "Fogli da:"
        LblFogliDa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMisure
        '
        LblMisure.Location = New System.Drawing.Point(631, 54)
        LblMisure.Name = "LblMisure"
        LblMisure.Size = New System.Drawing.Size(89, 21)
        LblMisure.TabIndex = 218
        LblMisure.Text = "Misure (BxH):"
        LblMisure.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(LblMisure, "Misure in millimetri Base x Altezza")
        '
        'LblSerieDescrizione
        '
        LblSerieDescrizione.Location = New System.Drawing.Point(6, 127)
        LblSerieDescrizione.Name = "LblSerieDescrizione"
        LblSerieDescrizione.Size = New System.Drawing.Size(89, 26)
        LblSerieDescrizione.TabIndex = 203
        LblSerieDescrizione.Text = "Descrizione serie:"
        LblSerieDescrizione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNote
        '
        LblNote.Location = New System.Drawing.Point(6, 238)
        LblNote.Name = "LblNote"
        LblNote.Size = New System.Drawing.Size(89, 21)
        LblNote.TabIndex = 212
        LblNote.Text = "Note:"
        LblNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMillimetri
        '
        LblMillimetri.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LblMillimetri.Location = New System.Drawing.Point(834, 53)
        LblMillimetri.Name = "LblMillimetri"
        LblMillimetri.Size = New System.Drawing.Size(89, 21)
        LblMillimetri.TabIndex = 219
        LblMillimetri.Text = "(in millimetri)"
        LblMillimetri.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MnuSep1
        '
        Me.MnuSep1.Name = "MnuSep1"
        Me.MnuSep1.Size = New System.Drawing.Size(149, 6)
        Me.MnuSep1.Tag = "0"
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(6, 25)
        '
        'LblDataSalvataggio
        '
        Me.LblDataSalvataggio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDataSalvataggio.Name = "LblDataSalvataggio"
        Me.LblDataSalvataggio.Size = New System.Drawing.Size(0, 22)
        '
        'Pnl
        '
        Me.Pnl.AutoScroll = True
        Me.Pnl.BackColor = System.Drawing.Color.Transparent
        Me.Pnl.Controls.Add(Me.LblSchedaCurataDa)
        Me.Pnl.Controls.Add(Me.PicCondividi)
        Me.Pnl.Controls.Add(Me.GrbClassificazione)
        Me.Pnl.Controls.Add(Me.ChkCondividi)
        Me.Pnl.Controls.Add(Me.GrbInformazioniStampa)
        Me.Pnl.Controls.Add(Me.GrbInformazioniGenerali)
        Me.Pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pnl.Location = New System.Drawing.Point(5, 180)
        Me.Pnl.Name = "Pnl"
        Me.Pnl.Padding = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.Pnl.Size = New System.Drawing.Size(978, 487)
        Me.Pnl.TabIndex = 46
        '
        'LblSchedaCurataDa
        '
        Me.LblSchedaCurataDa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblSchedaCurataDa.ForeColor = System.Drawing.Color.Blue
        Me.LblSchedaCurataDa.Location = New System.Drawing.Point(527, 463)
        Me.LblSchedaCurataDa.Name = "LblSchedaCurataDa"
        Me.LblSchedaCurataDa.Size = New System.Drawing.Size(448, 18)
        Me.LblSchedaCurataDa.TabIndex = 52
        Me.LblSchedaCurataDa.Text = "Scheda curata da: "
        Me.LblSchedaCurataDa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PicCondividi
        '
        Me.PicCondividi.Image = My.Resources.Resources.ico_share
        Me.PicCondividi.Location = New System.Drawing.Point(3, 465)
        Me.PicCondividi.Name = "PicCondividi"
        Me.PicCondividi.Size = New System.Drawing.Size(16, 16)
        Me.PicCondividi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicCondividi.TabIndex = 51
        Me.PicCondividi.TabStop = False
        '
        'GrbClassificazione
        '
        Me.GrbClassificazione.Controls.Add(Me.CmbTipologie)
        Me.GrbClassificazione.Controls.Add(Me.LinkTipologia)
        Me.GrbClassificazione.Controls.Add(Me.LinkSottocategoria)
        Me.GrbClassificazione.Controls.Add(Me.LinkCategoria)
        Me.GrbClassificazione.Controls.Add(Me.CmbSottocategoria)
        Me.GrbClassificazione.Controls.Add(Me.CmbCategoria)
        Me.GrbClassificazione.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbClassificazione.Location = New System.Drawing.Point(3, 400)
        Me.GrbClassificazione.Name = "GrbClassificazione"
        Me.GrbClassificazione.Size = New System.Drawing.Size(972, 59)
        Me.GrbClassificazione.TabIndex = 26
        Me.GrbClassificazione.TabStop = False
        Me.GrbClassificazione.Text = "Classificazione"
        '
        'CmbTipologie
        '
        Me.CmbTipologie.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbTipologie.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbTipologie.DisplayMember = "Voce"
        Me.CmbTipologie.FormattingEnabled = True
        Me.CmbTipologie.Location = New System.Drawing.Point(726, 27)
        Me.CmbTipologie.MaxLength = 50
        Me.CmbTipologie.Name = "CmbTipologie"
        Me.CmbTipologie.Size = New System.Drawing.Size(221, 21)
        Me.CmbTipologie.TabIndex = 29
        Me.CmbTipologie.Tag = "Tipologia"
        Me.CmbTipologie.ValueMember = "Voce"
        '
        'LinkTipologia
        '
        Me.LinkTipologia.Location = New System.Drawing.Point(625, 28)
        Me.LinkTipologia.Name = "LinkTipologia"
        Me.LinkTipologia.Size = New System.Drawing.Size(95, 19)
        Me.LinkTipologia.TabIndex = 225
        Me.LinkTipologia.TabStop = True
        Me.LinkTipologia.Tag = "Tipologia#Tipologia#Tipologia#Tipologie#CmbTipologie"
        Me.LinkTipologia.Text = "Tipologia:"
        Me.LinkTipologia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkSottocategoria
        '
        Me.LinkSottocategoria.Location = New System.Drawing.Point(324, 28)
        Me.LinkSottocategoria.Name = "LinkSottocategoria"
        Me.LinkSottocategoria.Size = New System.Drawing.Size(95, 19)
        Me.LinkSottocategoria.TabIndex = 224
        Me.LinkSottocategoria.TabStop = True
        Me.LinkSottocategoria.Tag = "Sottocategoria#Sottocategoria#Sottocategoria#Sottocategorie#CmbSottocategoria"
        Me.LinkSottocategoria.Text = "Sottocategoria:"
        Me.LinkSottocategoria.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkCategoria
        '
        Me.LinkCategoria.Location = New System.Drawing.Point(9, 27)
        Me.LinkCategoria.Name = "LinkCategoria"
        Me.LinkCategoria.Size = New System.Drawing.Size(86, 19)
        Me.LinkCategoria.TabIndex = 223
        Me.LinkCategoria.TabStop = True
        Me.LinkCategoria.Tag = "Categoria#Categoria#Categoria#Categorie#CmbCategoria"
        Me.LinkCategoria.Text = "Categoria:"
        Me.LinkCategoria.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbSottocategoria
        '
        Me.CmbSottocategoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbSottocategoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbSottocategoria.DisplayMember = "Voce"
        Me.CmbSottocategoria.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CmbSottocategoria.Enabled = False
        Me.CmbSottocategoria.Location = New System.Drawing.Point(425, 28)
        Me.CmbSottocategoria.MaxLength = 50
        Me.CmbSottocategoria.Name = "CmbSottocategoria"
        Me.CmbSottocategoria.Size = New System.Drawing.Size(191, 22)
        Me.CmbSottocategoria.TabIndex = 28
        Me.CmbSottocategoria.Tag = "SottoCategoria#CategoriaSottoCategoria#CmbCategoria"
        Me.CmbSottocategoria.ValueMember = "Voce"
        '
        'CmbCategoria
        '
        Me.CmbCategoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbCategoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbCategoria.DisplayMember = "Voce"
        Me.CmbCategoria.Location = New System.Drawing.Point(101, 28)
        Me.CmbCategoria.MaxLength = 50
        Me.CmbCategoria.Name = "CmbCategoria"
        Me.CmbCategoria.Size = New System.Drawing.Size(205, 21)
        Me.CmbCategoria.TabIndex = 27
        Me.CmbCategoria.Tag = "Categoria#CmbSottoCategoria"
        Me.CmbCategoria.ValueMember = "Voce"
        '
        'ChkCondividi
        '
        Me.ChkCondividi.AutoSize = True
        Me.ChkCondividi.BackColor = System.Drawing.Color.Transparent
        Me.ChkCondividi.Location = New System.Drawing.Point(25, 466)
        Me.ChkCondividi.Name = "ChkCondividi"
        Me.ChkCondividi.Size = New System.Drawing.Size(141, 17)
        Me.ChkCondividi.TabIndex = 50
        Me.ChkCondividi.Tag = "Condividi"
        Me.ChkCondividi.Text = "Condividi la scheda."
        Me.Tlt.SetToolTip(Me.ChkCondividi, resources.GetString("ChkCondividi.ToolTip"))
        Me.ChkCondividi.UseVisualStyleBackColor = False
        '
        'GrbInformazioniStampa
        '
        Me.GrbInformazioniStampa.Controls.Add(LblMillimetri)
        Me.GrbInformazioniStampa.Controls.Add(Me.LinkDentellaturaTipo)
        Me.GrbInformazioniStampa.Controls.Add(Me.LinkFiligrana)
        Me.GrbInformazioniStampa.Controls.Add(Me.LinkDentellatura)
        Me.GrbInformazioniStampa.Controls.Add(Me.LinkDisegnatore)
        Me.GrbInformazioniStampa.Controls.Add(Me.LinkTipoStampa)
        Me.GrbInformazioniStampa.Controls.Add(Me.LinkStampatoDa)
        Me.GrbInformazioniStampa.Controls.Add(Me.CmbDentellaturaTipo)
        Me.GrbInformazioniStampa.Controls.Add(Me.TxtMisuraAltezza)
        Me.GrbInformazioniStampa.Controls.Add(Me.TxtMisuraBase)
        Me.GrbInformazioniStampa.Controls.Add(LblMisure)
        Me.GrbInformazioniStampa.Controls.Add(Me.CmbStampatoDa)
        Me.GrbInformazioniStampa.Controls.Add(Me.CmbDentellatura)
        Me.GrbInformazioniStampa.Controls.Add(Me.CmbFiligrana)
        Me.GrbInformazioniStampa.Controls.Add(LblTiratura)
        Me.GrbInformazioniStampa.Controls.Add(Me.CmbTipoStampa)
        Me.GrbInformazioniStampa.Controls.Add(Me.CmbDisegnatore)
        Me.GrbInformazioniStampa.Controls.Add(Me.TxtFogliDa)
        Me.GrbInformazioniStampa.Controls.Add(Me.TxtTiratura)
        Me.GrbInformazioniStampa.Controls.Add(LblFogliDa)
        Me.GrbInformazioniStampa.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbInformazioniStampa.Location = New System.Drawing.Point(3, 290)
        Me.GrbInformazioniStampa.Name = "GrbInformazioniStampa"
        Me.GrbInformazioniStampa.Size = New System.Drawing.Size(972, 110)
        Me.GrbInformazioniStampa.TabIndex = 15
        Me.GrbInformazioniStampa.TabStop = False
        Me.GrbInformazioniStampa.Text = "Informazioni di stampa:"
        '
        'LinkDentellaturaTipo
        '
        Me.LinkDentellaturaTipo.Location = New System.Drawing.Point(307, 54)
        Me.LinkDentellaturaTipo.Name = "LinkDentellaturaTipo"
        Me.LinkDentellaturaTipo.Size = New System.Drawing.Size(116, 19)
        Me.LinkDentellaturaTipo.TabIndex = 220
        Me.LinkDentellaturaTipo.TabStop = True
        Me.LinkDentellaturaTipo.Tag = "DentellaturaTipo#DentellaturaTipo#Tipo di dentellatura#Tipi di dentellature#CmbDen" & _
            "tellaturaTipo"
        Me.LinkDentellaturaTipo.Text = "Tipo dentellatura:"
        Me.LinkDentellaturaTipo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Tlt.SetToolTip(Me.LinkDentellaturaTipo, "Tipo di dentellatura")
        '
        'LinkFiligrana
        '
        Me.LinkFiligrana.Location = New System.Drawing.Point(12, 80)
        Me.LinkFiligrana.Name = "LinkFiligrana"
        Me.LinkFiligrana.Size = New System.Drawing.Size(83, 19)
        Me.LinkFiligrana.TabIndex = 217
        Me.LinkFiligrana.TabStop = True
        Me.LinkFiligrana.Tag = "Filigrana#Filigrana#Filigrana#Filigrane#CmbFiligrana"
        Me.LinkFiligrana.Text = "Filigrana:"
        Me.LinkFiligrana.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkDentellatura
        '
        Me.LinkDentellatura.Location = New System.Drawing.Point(9, 55)
        Me.LinkDentellatura.Name = "LinkDentellatura"
        Me.LinkDentellatura.Size = New System.Drawing.Size(86, 19)
        Me.LinkDentellatura.TabIndex = 216
        Me.LinkDentellatura.TabStop = True
        Me.LinkDentellatura.Tag = "Dentellatura#Dentellatura#Dentellatura#Dentellature#CmbDentellatura"
        Me.LinkDentellatura.Text = "Dentellatura:"
        Me.LinkDentellatura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkDisegnatore
        '
        Me.LinkDisegnatore.Location = New System.Drawing.Point(622, 27)
        Me.LinkDisegnatore.Name = "LinkDisegnatore"
        Me.LinkDisegnatore.Size = New System.Drawing.Size(98, 19)
        Me.LinkDisegnatore.TabIndex = 215
        Me.LinkDisegnatore.TabStop = True
        Me.LinkDisegnatore.Tag = "Disegnatore#Disegnatore#Disegnatore#Disegnatori#CmbDisegnatore"
        Me.LinkDisegnatore.Text = "Disegnatore:"
        Me.LinkDisegnatore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkTipoStampa
        '
        Me.LinkTipoStampa.Location = New System.Drawing.Point(311, 27)
        Me.LinkTipoStampa.Name = "LinkTipoStampa"
        Me.LinkTipoStampa.Size = New System.Drawing.Size(112, 19)
        Me.LinkTipoStampa.TabIndex = 214
        Me.LinkTipoStampa.TabStop = True
        Me.LinkTipoStampa.Tag = "TipoStampa#TipoStampa#Tipo di stampa#Tipi di stampe#CmbTipoStampa"
        Me.LinkTipoStampa.Text = "Tipo di stampa:"
        Me.LinkTipoStampa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkStampatoDa
        '
        Me.LinkStampatoDa.Location = New System.Drawing.Point(9, 29)
        Me.LinkStampatoDa.Name = "LinkStampatoDa"
        Me.LinkStampatoDa.Size = New System.Drawing.Size(86, 19)
        Me.LinkStampatoDa.TabIndex = 213
        Me.LinkStampatoDa.TabStop = True
        Me.LinkStampatoDa.Tag = "StampatoDa#StampatoDa#Stampatore#Stampatori#CmbStampatoDa"
        Me.LinkStampatoDa.Text = "Stampatore:"
        Me.LinkStampatoDa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbDentellaturaTipo
        '
        Me.CmbDentellaturaTipo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbDentellaturaTipo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbDentellaturaTipo.DisplayMember = "Voce"
        Me.CmbDentellaturaTipo.Location = New System.Drawing.Point(425, 54)
        Me.CmbDentellaturaTipo.MaxLength = 50
        Me.CmbDentellaturaTipo.Name = "CmbDentellaturaTipo"
        Me.CmbDentellaturaTipo.Size = New System.Drawing.Size(191, 21)
        Me.CmbDentellaturaTipo.TabIndex = 20
        Me.CmbDentellaturaTipo.Tag = "DentellaturaTipo"
        Me.Tlt.SetToolTip(Me.CmbDentellaturaTipo, "Tipologia della dentellatura")
        Me.CmbDentellaturaTipo.ValueMember = "Voce"
        '
        'TxtMisuraAltezza
        '
        Me.TxtMisuraAltezza.ContextMenuStrip = Me.CmNoContextMenù
        Me.TxtMisuraAltezza.Location = New System.Drawing.Point(780, 53)
        Me.TxtMisuraAltezza.MaxLength = 3
        Me.TxtMisuraAltezza.Name = "TxtMisuraAltezza"
        Me.TxtMisuraAltezza.Size = New System.Drawing.Size(48, 21)
        Me.TxtMisuraAltezza.TabIndex = 22
        Me.TxtMisuraAltezza.Tag = "Altezza"
        '
        'CmNoContextMenù
        '
        Me.CmNoContextMenù.Name = "CmNoContextMenù"
        Me.CmNoContextMenù.Size = New System.Drawing.Size(61, 4)
        '
        'TxtMisuraBase
        '
        Me.TxtMisuraBase.ContextMenuStrip = Me.CmNoContextMenù
        Me.TxtMisuraBase.Location = New System.Drawing.Point(726, 53)
        Me.TxtMisuraBase.MaxLength = 3
        Me.TxtMisuraBase.Name = "TxtMisuraBase"
        Me.TxtMisuraBase.Size = New System.Drawing.Size(48, 21)
        Me.TxtMisuraBase.TabIndex = 21
        Me.TxtMisuraBase.Tag = "Base"
        '
        'CmbStampatoDa
        '
        Me.CmbStampatoDa.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbStampatoDa.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbStampatoDa.DisplayMember = "Voce"
        Me.CmbStampatoDa.Location = New System.Drawing.Point(101, 27)
        Me.CmbStampatoDa.MaxLength = 80
        Me.CmbStampatoDa.Name = "CmbStampatoDa"
        Me.CmbStampatoDa.Size = New System.Drawing.Size(205, 21)
        Me.CmbStampatoDa.TabIndex = 16
        Me.CmbStampatoDa.Tag = "StampatoDa"
        Me.CmbStampatoDa.ValueMember = "Voce"
        '
        'CmbDentellatura
        '
        Me.CmbDentellatura.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbDentellatura.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbDentellatura.DisplayMember = "Voce"
        Me.CmbDentellatura.Location = New System.Drawing.Point(101, 54)
        Me.CmbDentellatura.MaxLength = 50
        Me.CmbDentellatura.Name = "CmbDentellatura"
        Me.CmbDentellatura.Size = New System.Drawing.Size(205, 21)
        Me.CmbDentellatura.TabIndex = 19
        Me.CmbDentellatura.Tag = "Dentellatura"
        Me.CmbDentellatura.ValueMember = "Voce"
        '
        'CmbFiligrana
        '
        Me.CmbFiligrana.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbFiligrana.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbFiligrana.DisplayMember = "Voce"
        Me.CmbFiligrana.Location = New System.Drawing.Point(101, 79)
        Me.CmbFiligrana.MaxLength = 50
        Me.CmbFiligrana.Name = "CmbFiligrana"
        Me.CmbFiligrana.Size = New System.Drawing.Size(205, 21)
        Me.CmbFiligrana.TabIndex = 23
        Me.CmbFiligrana.Tag = "Filigrana"
        Me.CmbFiligrana.ValueMember = "Voce"
        '
        'CmbTipoStampa
        '
        Me.CmbTipoStampa.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbTipoStampa.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbTipoStampa.DisplayMember = "Voce"
        Me.CmbTipoStampa.Location = New System.Drawing.Point(425, 27)
        Me.CmbTipoStampa.MaxLength = 50
        Me.CmbTipoStampa.Name = "CmbTipoStampa"
        Me.CmbTipoStampa.Size = New System.Drawing.Size(191, 21)
        Me.CmbTipoStampa.TabIndex = 17
        Me.CmbTipoStampa.Tag = "TipoStampa"
        Me.CmbTipoStampa.ValueMember = "Voce"
        '
        'CmbDisegnatore
        '
        Me.CmbDisegnatore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbDisegnatore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbDisegnatore.DisplayMember = "Voce"
        Me.CmbDisegnatore.Location = New System.Drawing.Point(726, 27)
        Me.CmbDisegnatore.MaxLength = 50
        Me.CmbDisegnatore.Name = "CmbDisegnatore"
        Me.CmbDisegnatore.Size = New System.Drawing.Size(221, 21)
        Me.CmbDisegnatore.TabIndex = 18
        Me.CmbDisegnatore.Tag = "Disegnatore"
        Me.CmbDisegnatore.ValueMember = "Voce"
        '
        'TxtFogliDa
        '
        Me.TxtFogliDa.Location = New System.Drawing.Point(726, 79)
        Me.TxtFogliDa.MaxLength = 100
        Me.TxtFogliDa.Name = "TxtFogliDa"
        Me.TxtFogliDa.Size = New System.Drawing.Size(221, 21)
        Me.TxtFogliDa.TabIndex = 25
        Me.TxtFogliDa.Tag = "FogliDa"
        '
        'TxtTiratura
        '
        Me.TxtTiratura.ContextMenuStrip = Me.CmNoContextMenù
        Me.TxtTiratura.Location = New System.Drawing.Point(425, 79)
        Me.TxtTiratura.MaxLength = 255
        Me.TxtTiratura.Name = "TxtTiratura"
        Me.TxtTiratura.Size = New System.Drawing.Size(191, 21)
        Me.TxtTiratura.TabIndex = 24
        Me.TxtTiratura.Tag = "Tiratura"
        '
        'GrbInformazioniGenerali
        '
        Me.GrbInformazioniGenerali.Controls.Add(Me.LinkPeriodoDettaglio)
        Me.GrbInformazioniGenerali.Controls.Add(Me.CmbPeriodiDettagli)
        Me.GrbInformazioniGenerali.Controls.Add(Me.LinkPeriodo)
        Me.GrbInformazioniGenerali.Controls.Add(Me.LinkColore)
        Me.GrbInformazioniGenerali.Controls.Add(Me.LinkValuta)
        Me.GrbInformazioniGenerali.Controls.Add(Me.LinkSerie)
        Me.GrbInformazioniGenerali.Controls.Add(Me.TxtNote)
        Me.GrbInformazioniGenerali.Controls.Add(LblNote)
        Me.GrbInformazioniGenerali.Controls.Add(LblSerieDescrizione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.TxtSerieDescrizione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.ChkScadenza)
        Me.GrbInformazioniGenerali.Controls.Add(Me.ChkEmissione)
        Me.GrbInformazioniGenerali.Controls.Add(LblTitolo)
        Me.GrbInformazioniGenerali.Controls.Add(Me.TxtDescrizione)
        Me.GrbInformazioniGenerali.Controls.Add(LblDescrizione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.TxtTitolo)
        Me.GrbInformazioniGenerali.Controls.Add(Me.DtpScadenza)
        Me.GrbInformazioniGenerali.Controls.Add(Me.DtpEmissione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.CmbSerie)
        Me.GrbInformazioniGenerali.Controls.Add(LblEmissione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.TxtAnnoEmissione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.CmbPeriodi)
        Me.GrbInformazioniGenerali.Controls.Add(LblAnnoEmissione)
        Me.GrbInformazioniGenerali.Controls.Add(LblScadenza)
        Me.GrbInformazioniGenerali.Controls.Add(Me.CmbNazione)
        Me.GrbInformazioniGenerali.Controls.Add(Me.TxtValore)
        Me.GrbInformazioniGenerali.Controls.Add(LblValore)
        Me.GrbInformazioniGenerali.Controls.Add(Me.CmbColore)
        Me.GrbInformazioniGenerali.Controls.Add(Me.CmbValuta)
        Me.GrbInformazioniGenerali.Controls.Add(Me.LinkNazione)
        Me.GrbInformazioniGenerali.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrbInformazioniGenerali.Location = New System.Drawing.Point(3, 8)
        Me.GrbInformazioniGenerali.Name = "GrbInformazioniGenerali"
        Me.GrbInformazioniGenerali.Size = New System.Drawing.Size(972, 282)
        Me.GrbInformazioniGenerali.TabIndex = 0
        Me.GrbInformazioniGenerali.TabStop = False
        Me.GrbInformazioniGenerali.Text = "Informazioni generali:"
        '
        'LinkPeriodoDettaglio
        '
        Me.LinkPeriodoDettaglio.Location = New System.Drawing.Point(625, 213)
        Me.LinkPeriodoDettaglio.Name = "LinkPeriodoDettaglio"
        Me.LinkPeriodoDettaglio.Size = New System.Drawing.Size(92, 19)
        Me.LinkPeriodoDettaglio.TabIndex = 214
        Me.LinkPeriodoDettaglio.TabStop = True
        Me.LinkPeriodoDettaglio.Tag = "PeriodoDettaglio#PeriodoDettaglio#Dettaglio periodo#Dettaglio periodi#CmbPeriodiDe" & _
            "ttagli"
        Me.LinkPeriodoDettaglio.Text = "Sottoperiodo:"
        Me.LinkPeriodoDettaglio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbPeriodiDettagli
        '
        Me.CmbPeriodiDettagli.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbPeriodiDettagli.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbPeriodiDettagli.DisplayMember = "Voce"
        Me.CmbPeriodiDettagli.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CmbPeriodiDettagli.Enabled = False
        Me.CmbPeriodiDettagli.Location = New System.Drawing.Point(726, 213)
        Me.CmbPeriodiDettagli.MaxLength = 50
        Me.CmbPeriodiDettagli.Name = "CmbPeriodiDettagli"
        Me.CmbPeriodiDettagli.Size = New System.Drawing.Size(221, 22)
        Me.CmbPeriodiDettagli.TabIndex = 14
        Me.CmbPeriodiDettagli.Tag = "PeriodoDettaglio#PeriodoPeriodoDettaglio#CmbPeriodi"
        Me.CmbPeriodiDettagli.ValueMember = "Voce"
        '
        'LinkPeriodo
        '
        Me.LinkPeriodo.Location = New System.Drawing.Point(337, 214)
        Me.LinkPeriodo.Name = "LinkPeriodo"
        Me.LinkPeriodo.Size = New System.Drawing.Size(86, 19)
        Me.LinkPeriodo.TabIndex = 211
        Me.LinkPeriodo.TabStop = True
        Me.LinkPeriodo.Tag = "Periodo#Periodo#Periodo#Periodi#CmbPeriodi"
        Me.LinkPeriodo.Text = "Periodo:"
        Me.LinkPeriodo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkColore
        '
        Me.LinkColore.Location = New System.Drawing.Point(631, 186)
        Me.LinkColore.Name = "LinkColore"
        Me.LinkColore.Size = New System.Drawing.Size(86, 19)
        Me.LinkColore.TabIndex = 209
        Me.LinkColore.TabStop = True
        Me.LinkColore.Tag = "Colore#Colore#Colore#Colori#CmbColore"
        Me.LinkColore.Text = "Colore:"
        Me.LinkColore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkValuta
        '
        Me.LinkValuta.Location = New System.Drawing.Point(337, 187)
        Me.LinkValuta.Name = "LinkValuta"
        Me.LinkValuta.Size = New System.Drawing.Size(86, 19)
        Me.LinkValuta.TabIndex = 208
        Me.LinkValuta.TabStop = True
        Me.LinkValuta.Tag = "Valuta#Valuta#Valuta#Valute#CmbValuta"
        Me.LinkValuta.Text = "Valuta:"
        Me.LinkValuta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkSerie
        '
        Me.LinkSerie.Location = New System.Drawing.Point(9, 100)
        Me.LinkSerie.Name = "LinkSerie"
        Me.LinkSerie.Size = New System.Drawing.Size(86, 19)
        Me.LinkSerie.TabIndex = 202
        Me.LinkSerie.TabStop = True
        Me.LinkSerie.Tag = "Serie#Serie#Serie#Serie#CmbSerie"
        Me.LinkSerie.Text = "Serie:"
        Me.LinkSerie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNote
        '
        Me.TxtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtNote.Location = New System.Drawing.Point(101, 241)
        Me.TxtNote.Multiline = True
        Me.TxtNote.Name = "TxtNote"
        Me.TxtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtNote.Size = New System.Drawing.Size(846, 35)
        Me.TxtNote.TabIndex = 15
        Me.TxtNote.Tag = "Annotazioni"
        '
        'TxtSerieDescrizione
        '
        Me.TxtSerieDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSerieDescrizione.Location = New System.Drawing.Point(101, 127)
        Me.TxtSerieDescrizione.MaxLength = 255
        Me.TxtSerieDescrizione.Multiline = True
        Me.TxtSerieDescrizione.Name = "TxtSerieDescrizione"
        Me.TxtSerieDescrizione.ReadOnly = True
        Me.TxtSerieDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtSerieDescrizione.Size = New System.Drawing.Size(846, 26)
        Me.TxtSerieDescrizione.TabIndex = 3
        '
        'ChkScadenza
        '
        Me.ChkScadenza.AutoSize = True
        Me.ChkScadenza.Location = New System.Drawing.Point(832, 162)
        Me.ChkScadenza.Name = "ChkScadenza"
        Me.ChkScadenza.Size = New System.Drawing.Size(15, 14)
        Me.ChkScadenza.TabIndex = 8
        Me.Tlt.SetToolTip(Me.ChkScadenza, "Spunta questa casella se conosci la data esatta della scadenza del francobollo," & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in questo modo si abilita la casella d" & _
                "i testo per specificare la data.")
        Me.ChkScadenza.UseVisualStyleBackColor = True
        '
        'ChkEmissione
        '
        Me.ChkEmissione.AutoSize = True
        Me.ChkEmissione.Location = New System.Drawing.Point(207, 164)
        Me.ChkEmissione.Name = "ChkEmissione"
        Me.ChkEmissione.Size = New System.Drawing.Size(15, 14)
        Me.ChkEmissione.TabIndex = 5
        Me.Tlt.SetToolTip(Me.ChkEmissione, "Spunta questa casella se conosci la data esatta dell'emissione del francobollo," & _
                "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in questo modo si abilita la casella d" & _
                "i testo per specificare la data.")
        Me.ChkEmissione.UseVisualStyleBackColor = True
        '
        'TxtDescrizione
        '
        Me.TxtDescrizione.AcceptsReturn = True
        Me.TxtDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDescrizione.BackColor = System.Drawing.Color.White
        Me.TxtDescrizione.Location = New System.Drawing.Point(101, 53)
        Me.TxtDescrizione.MaxLength = 255
        Me.TxtDescrizione.Multiline = True
        Me.TxtDescrizione.Name = "TxtDescrizione"
        Me.TxtDescrizione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDescrizione.Size = New System.Drawing.Size(846, 42)
        Me.TxtDescrizione.TabIndex = 1
        Me.TxtDescrizione.Tag = "Descrizione"
        '
        'TxtTitolo
        '
        Me.TxtTitolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTitolo.Location = New System.Drawing.Point(101, 26)
        Me.TxtTitolo.MaxLength = 150
        Me.TxtTitolo.Name = "TxtTitolo"
        Me.TxtTitolo.Size = New System.Drawing.Size(846, 21)
        Me.TxtTitolo.TabIndex = 0
        Me.TxtTitolo.Tag = "Titolo"
        '
        'DtpScadenza
        '
        Me.DtpScadenza.CustomFormat = "yyyy/MM/dd"
        Me.DtpScadenza.Enabled = False
        Me.DtpScadenza.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpScadenza.Location = New System.Drawing.Point(726, 159)
        Me.DtpScadenza.Name = "DtpScadenza"
        Me.DtpScadenza.Size = New System.Drawing.Size(100, 21)
        Me.DtpScadenza.TabIndex = 7
        Me.DtpScadenza.Tag = "Scadenza"
        '
        'DtpEmissione
        '
        Me.DtpEmissione.CustomFormat = "yyyy/MM/dd"
        Me.DtpEmissione.Enabled = False
        Me.DtpEmissione.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpEmissione.Location = New System.Drawing.Point(101, 160)
        Me.DtpEmissione.Name = "DtpEmissione"
        Me.DtpEmissione.Size = New System.Drawing.Size(100, 21)
        Me.DtpEmissione.TabIndex = 4
        Me.DtpEmissione.Tag = "Emissione"
        '
        'CmbSerie
        '
        Me.CmbSerie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbSerie.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbSerie.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbSerie.DisplayMember = "Voce"
        Me.CmbSerie.Location = New System.Drawing.Point(101, 100)
        Me.CmbSerie.MaxDropDownItems = 10
        Me.CmbSerie.MaxLength = 255
        Me.CmbSerie.Name = "CmbSerie"
        Me.CmbSerie.Size = New System.Drawing.Size(846, 21)
        Me.CmbSerie.TabIndex = 2
        Me.CmbSerie.Tag = "Serie"
        Me.CmbSerie.ValueMember = "Voce"
        '
        'TxtAnnoEmissione
        '
        Me.TxtAnnoEmissione.ContextMenuStrip = Me.CmNoContextMenù
        Me.TxtAnnoEmissione.Location = New System.Drawing.Point(425, 160)
        Me.TxtAnnoEmissione.MaxLength = 4
        Me.TxtAnnoEmissione.Name = "TxtAnnoEmissione"
        Me.TxtAnnoEmissione.Size = New System.Drawing.Size(60, 21)
        Me.TxtAnnoEmissione.TabIndex = 6
        Me.TxtAnnoEmissione.Tag = "EmissioneAnno"
        Me.Tlt.SetToolTip(Me.TxtAnnoEmissione, "Questa casella è abilitata quando si spunta ""???"" in quanto non si conosce" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "la data es" & _
                "atta di emissione del francobollo")
        '
        'CmbPeriodi
        '
        Me.CmbPeriodi.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbPeriodi.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbPeriodi.DisplayMember = "Voce"
        Me.CmbPeriodi.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CmbPeriodi.Enabled = False
        Me.CmbPeriodi.Location = New System.Drawing.Point(425, 214)
        Me.CmbPeriodi.MaxLength = 50
        Me.CmbPeriodi.Name = "CmbPeriodi"
        Me.CmbPeriodi.Size = New System.Drawing.Size(191, 22)
        Me.CmbPeriodi.TabIndex = 13
        Me.CmbPeriodi.Tag = "Periodo#NazionePeriodo#CmbNazione"
        Me.CmbPeriodi.ValueMember = "Voce"
        '
        'CmbNazione
        '
        Me.CmbNazione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbNazione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbNazione.DisplayMember = "Voce"
        Me.CmbNazione.Location = New System.Drawing.Point(101, 214)
        Me.CmbNazione.MaxLength = 50
        Me.CmbNazione.Name = "CmbNazione"
        Me.CmbNazione.Size = New System.Drawing.Size(205, 21)
        Me.CmbNazione.TabIndex = 12
        Me.CmbNazione.Tag = "Nazione#CmbPeriodi"
        Me.CmbNazione.ValueMember = "Voce"
        '
        'TxtValore
        '
        Me.TxtValore.Location = New System.Drawing.Point(101, 187)
        Me.TxtValore.MaxLength = 10
        Me.TxtValore.Name = "TxtValore"
        Me.TxtValore.Size = New System.Drawing.Size(100, 21)
        Me.TxtValore.TabIndex = 9
        Me.TxtValore.Tag = "Valore"
        '
        'CmbColore
        '
        Me.CmbColore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbColore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbColore.DisplayMember = "Voce"
        Me.CmbColore.IntegralHeight = False
        Me.CmbColore.Location = New System.Drawing.Point(726, 186)
        Me.CmbColore.MaxLength = 50
        Me.CmbColore.Name = "CmbColore"
        Me.CmbColore.Size = New System.Drawing.Size(221, 21)
        Me.CmbColore.TabIndex = 11
        Me.CmbColore.Tag = "Colore"
        Me.CmbColore.ValueMember = "Voce"
        '
        'CmbValuta
        '
        Me.CmbValuta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.CmbValuta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CmbValuta.DisplayMember = "Voce"
        Me.CmbValuta.Location = New System.Drawing.Point(425, 187)
        Me.CmbValuta.MaxLength = 50
        Me.CmbValuta.Name = "CmbValuta"
        Me.CmbValuta.Size = New System.Drawing.Size(191, 21)
        Me.CmbValuta.TabIndex = 10
        Me.CmbValuta.Tag = "Valuta"
        Me.CmbValuta.ValueMember = "Voce"
        '
        'LinkNazione
        '
        Me.LinkNazione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkNazione.ForeColor = System.Drawing.Color.Red
        Me.LinkNazione.Location = New System.Drawing.Point(9, 214)
        Me.LinkNazione.Name = "LinkNazione"
        Me.LinkNazione.Size = New System.Drawing.Size(86, 19)
        Me.LinkNazione.TabIndex = 210
        Me.LinkNazione.TabStop = True
        Me.LinkNazione.Tag = "Nazione#Nazione#Nazione#Nazioni#CmbNazione"
        Me.LinkNazione.Text = "Nazione:"
        Me.LinkNazione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlFoto
        '
        Me.PnlFoto.BackColor = System.Drawing.Color.Transparent
        Me.PnlFoto.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlFoto.Location = New System.Drawing.Point(5, 5)
        Me.PnlFoto.Name = "PnlFoto"
        Me.PnlFoto.Size = New System.Drawing.Size(978, 175)
        Me.PnlFoto.TabIndex = 47
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.Gray
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(5, 180)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(978, 3)
        Me.Splitter1.TabIndex = 49
        Me.Splitter1.TabStop = False
        '
        'Err1
        '
        Me.Err1.ContainerControl = Me
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnCataloghi, Me.BtnQuotazioni, Me.Sep2, Me.LblDataSalvataggio, Me.BtnSave, Me.BtnChiudi, Me.BtnDelete, Me.BtnRipristinaVersioneOriginale})
        Me.TlsMenù.Location = New System.Drawing.Point(5, 667)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(978, 25)
        Me.TlsMenù.TabIndex = 45
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnCataloghi
        '
        Me.BtnCataloghi.AutoToolTip = False
        Me.BtnCataloghi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Sep1, Me.MnuCataloghiGestione})
        Me.BtnCataloghi.Enabled = False
        Me.BtnCataloghi.Image = My.Resources.Resources.numerazione
        Me.BtnCataloghi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCataloghi.Name = "BtnCataloghi"
        Me.BtnCataloghi.Size = New System.Drawing.Size(159, 22)
        Me.BtnCataloghi.Text = "&Numerazione cataloghi"
        '
        'Sep1
        '
        Me.Sep1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(126, 6)
        Me.Sep1.Tag = "0"
        '
        'MnuCataloghiGestione
        '
        Me.MnuCataloghiGestione.Name = "MnuCataloghiGestione"
        Me.MnuCataloghiGestione.Size = New System.Drawing.Size(129, 22)
        Me.MnuCataloghiGestione.Tag = "0"
        Me.MnuCataloghiGestione.Text = "Gestione..."
        '
        'BtnQuotazioni
        '
        Me.BtnQuotazioni.AutoToolTip = False
        Me.BtnQuotazioni.Enabled = False
        Me.BtnQuotazioni.Image = My.Resources.Resources.chart_icon
        Me.BtnQuotazioni.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnQuotazioni.Name = "BtnQuotazioni"
        Me.BtnQuotazioni.Size = New System.Drawing.Size(85, 22)
        Me.BtnQuotazioni.Text = "&Quotazioni"
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.AutoToolTip = False
        Me.BtnSave.Image = My.Resources.Resources.save
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(94, 22)
        Me.BtnSave.Text = "Sal&va scheda"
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
        'BtnDelete
        '
        Me.BtnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnDelete.AutoToolTip = False
        Me.BtnDelete.Enabled = False
        Me.BtnDelete.Image = My.Resources.Resources.Delete
        Me.BtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(112, 22)
        Me.BtnDelete.Text = "&Cancella scheda"
        '
        'BtnRipristinaVersioneOriginale
        '
        Me.BtnRipristinaVersioneOriginale.Enabled = False
        Me.BtnRipristinaVersioneOriginale.Image = My.Resources.Resources.undo1
        Me.BtnRipristinaVersioneOriginale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRipristinaVersioneOriginale.Name = "BtnRipristinaVersioneOriginale"
        Me.BtnRipristinaVersioneOriginale.Size = New System.Drawing.Size(172, 22)
        Me.BtnRipristinaVersioneOriginale.Text = "Ripristina versione originale"
        '
        'FrmScheda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(988, 697)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Pnl)
        Me.Controls.Add(Me.PnlFoto)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmScheda"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scheda francobollo"
        Me.Pnl.ResumeLayout(False)
        Me.Pnl.PerformLayout()
        CType(Me.PicCondividi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrbClassificazione.ResumeLayout(False)
        Me.GrbInformazioniStampa.ResumeLayout(False)
        Me.GrbInformazioniStampa.PerformLayout()
        Me.GrbInformazioniGenerali.ResumeLayout(False)
        Me.GrbInformazioniGenerali.PerformLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents Pnl As System.Windows.Forms.Panel
    Friend WithEvents GrbInformazioniGenerali As System.Windows.Forms.GroupBox
    Friend WithEvents ChkScadenza As System.Windows.Forms.CheckBox
    Friend WithEvents ChkEmissione As System.Windows.Forms.CheckBox
    Friend WithEvents TxtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents TxtTitolo As System.Windows.Forms.TextBox
    Friend WithEvents DtpScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents DtpEmissione As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbSerie As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAnnoEmissione As System.Windows.Forms.TextBox
    Friend WithEvents CmbPeriodi As System.Windows.Forms.ComboBox
    Friend WithEvents CmbNazione As System.Windows.Forms.ComboBox
    Friend WithEvents TxtValore As System.Windows.Forms.TextBox
    Friend WithEvents CmbColore As System.Windows.Forms.ComboBox
    Friend WithEvents CmbValuta As System.Windows.Forms.ComboBox
    Friend WithEvents GrbClassificazione As System.Windows.Forms.GroupBox
    Friend WithEvents CmbSottocategoria As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCategoria As System.Windows.Forms.ComboBox
    Friend WithEvents GrbInformazioniStampa As System.Windows.Forms.GroupBox
    Friend WithEvents CmbStampatoDa As System.Windows.Forms.ComboBox
    Friend WithEvents CmbDentellatura As System.Windows.Forms.ComboBox
    Friend WithEvents CmbFiligrana As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTipoStampa As System.Windows.Forms.ComboBox
    Friend WithEvents CmbDisegnatore As System.Windows.Forms.ComboBox
    Friend WithEvents TxtFogliDa As System.Windows.Forms.TextBox
    Friend WithEvents TxtTiratura As System.Windows.Forms.TextBox
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TxtMisuraAltezza As System.Windows.Forms.TextBox
    Friend WithEvents TxtMisuraBase As System.Windows.Forms.TextBox
    Friend WithEvents CmbDentellaturaTipo As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSerieDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents BtnQuotazioni As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnCataloghi As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MnuSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCataloghiGestione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents TxtNote As System.Windows.Forms.TextBox
    Friend WithEvents PnlFoto As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Err1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LblDataSalvataggio As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CmbTipologie As System.Windows.Forms.ComboBox
    Friend WithEvents BtnChiudi As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmbPeriodiDettagli As System.Windows.Forms.ComboBox
    Friend WithEvents ChkCondividi As System.Windows.Forms.CheckBox
    Friend WithEvents PicCondividi As System.Windows.Forms.PictureBox
    Friend WithEvents CmNoContextMenù As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LinkColore As System.Windows.Forms.Label
    Friend WithEvents LinkValuta As System.Windows.Forms.Label
    Friend WithEvents LinkSerie As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkNazione As System.Windows.Forms.Label
    Friend WithEvents LinkPeriodo As System.Windows.Forms.Label
    Friend WithEvents LinkTipologia As System.Windows.Forms.Label
    Friend WithEvents LinkSottocategoria As System.Windows.Forms.Label
    Friend WithEvents LinkCategoria As System.Windows.Forms.Label
    Friend WithEvents LinkDentellaturaTipo As System.Windows.Forms.Label
    Friend WithEvents LinkFiligrana As System.Windows.Forms.Label
    Friend WithEvents LinkDentellatura As System.Windows.Forms.Label
    Friend WithEvents LinkDisegnatore As System.Windows.Forms.Label
    Friend WithEvents LinkTipoStampa As System.Windows.Forms.Label
    Friend WithEvents LinkStampatoDa As System.Windows.Forms.Label
    Friend WithEvents LinkPeriodoDettaglio As System.Windows.Forms.Label
    Friend WithEvents BtnRipristinaVersioneOriginale As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblSchedaCurataDa As System.Windows.Forms.Label
End Class
