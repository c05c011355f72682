Partial Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcRaccoglitoreVisualizzatore))
        Me.Sfd = New System.Windows.Forms.SaveFileDialog
        Me.Cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuApriScheda = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep5 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnModifica = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCambiaImmagine = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuRimuovi = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuEsportaImmagini = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuImmaginiEsportaSelezione = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuImmaginiEsportaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuSeleziona = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSelezionaTutto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSelezionaSconosciuti = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCancellaSelezione = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuCopia = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCopiaPiùVolte = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTaglia = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuIncolla = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuIncollaClassico = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuIncollaInPosizione = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuIncollaPrima = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuIncollaDopo = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuXRay = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuXrayMisto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuXrayDoppioni = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep6 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuStatoUso = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNuovoGommaIntegra = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNuovoLinguellato = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuUsato = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSconosciuto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuProprietà = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuPosseduto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNonPosseduto = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTag = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTagImposta = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuModificaTitolo = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep11 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuCambiaSfondo = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSfondoApri = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuModificaImmagine = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSfondoRimuovi = New System.Windows.Forms.ToolStripMenuItem
        Me.Tbc = New System.Windows.Forms.TabControl
        Me.TpRaccoglitoriElencoVisualizza = New System.Windows.Forms.TabPage
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.Bn = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.Bs = New System.Windows.Forms.BindingSource(Me.components)
        Me.BtnLast = New System.Windows.Forms.ToolStripButton
        Me.BtnNext = New System.Windows.Forms.ToolStripButton
        Me.Sep7 = New System.Windows.Forms.ToolStripSeparator
        Me.LblPosizione = New System.Windows.Forms.ToolStripLabel
        Me.TxtPagine = New System.Windows.Forms.ToolStripTextBox
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnPrevious = New System.Windows.Forms.ToolStripButton
        Me.BtnFirst = New System.Windows.Forms.ToolStripButton
        Me.BtnRaccoglitoreNuovo = New System.Windows.Forms.ToolStripButton
        Me.BtnRaccoglitoreModifica = New System.Windows.Forms.ToolStripButton
        Me.BtnRaccoglitoreDelete = New System.Windows.Forms.ToolStripButton
        Me.Sep10 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuEsportazione = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnEsportaPDF = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnEsportaCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep8 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuQualità = New System.Windows.Forms.ToolStripDropDownButton
        Me.MnuQualitàStandard = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuQualitàAlta = New System.Windows.Forms.ToolStripMenuItem
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Ofd = New System.Windows.Forms.OpenFileDialog
        Me.Lst = New System.Windows.Forms.ListView
        Me.CmsLstRaccoglitoriElenco = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuIconeGrandi = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDettagli = New System.Windows.Forms.ToolStripMenuItem
        Me.ImgGrandi = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgPiccole = New System.Windows.Forms.ImageList(Me.components)
        Me.Pp = New GarraTix.PicPlus
        Me.Cms.SuspendLayout()
        Me.Tbc.SuspendLayout()
        CType(Me.Bn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Bn.SuspendLayout()
        CType(Me.Bs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CmsLstRaccoglitoriElenco.SuspendLayout()
        Me.SuspendLayout()
        '
        'Sfd
        '
        Me.Sfd.Filter = "File PDF|*.pdf"
        '
        'Cms
        '
        Me.Cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuApriScheda, Me.Sep5, Me.BtnModifica, Me.MnuCambiaImmagine, Me.MnuRimuovi, Me.Sep2, Me.MnuEsportaImmagini, Me.Sep9, Me.MnuSeleziona, Me.MnuCancellaSelezione, Me.Sep3, Me.MnuCopia, Me.MnuCopiaPiùVolte, Me.MnuTaglia, Me.MnuIncolla, Me.Sep4, Me.MnuXRay, Me.Sep6, Me.MnuStatoUso, Me.MnuProprietà, Me.MnuTag, Me.MnuModificaTitolo, Me.Sep11, Me.MnuCambiaSfondo})
        Me.Cms.Name = "Cms"
        Me.Cms.Size = New System.Drawing.Size(213, 442)
        '
        'MnuApriScheda
        '
        Me.MnuApriScheda.Image = My.Resources.Resources.Gest41
        Me.MnuApriScheda.Name = "MnuApriScheda"
        Me.MnuApriScheda.Size = New System.Drawing.Size(212, 22)
        Me.MnuApriScheda.Text = "Apri scheda..."
        '
        'Sep5
        '
        Me.Sep5.Name = "Sep5"
        Me.Sep5.Size = New System.Drawing.Size(209, 6)
        '
        'BtnModifica
        '
        Me.BtnModifica.Image = My.Resources.Resources.color_line
        Me.BtnModifica.Name = "BtnModifica"
        Me.BtnModifica.Size = New System.Drawing.Size(212, 22)
        Me.BtnModifica.Text = "Modifica immagine..."
        '
        'MnuCambiaImmagine
        '
        Me.MnuCambiaImmagine.Name = "MnuCambiaImmagine"
        Me.MnuCambiaImmagine.Size = New System.Drawing.Size(212, 22)
        Me.MnuCambiaImmagine.Text = "Cambia immagine..."
        '
        'MnuRimuovi
        '
        Me.MnuRimuovi.Image = My.Resources.Resources.unlink
        Me.MnuRimuovi.Name = "MnuRimuovi"
        Me.MnuRimuovi.Size = New System.Drawing.Size(212, 22)
        Me.MnuRimuovi.Text = "Rimuovi dal raccoglitore..."
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(209, 6)
        '
        'MnuEsportaImmagini
        '
        Me.MnuEsportaImmagini.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuImmaginiEsportaSelezione, Me.MnuImmaginiEsportaTutto})
        Me.MnuEsportaImmagini.Image = My.Resources.Resources.imgEsporta
        Me.MnuEsportaImmagini.Name = "MnuEsportaImmagini"
        Me.MnuEsportaImmagini.Size = New System.Drawing.Size(212, 22)
        Me.MnuEsportaImmagini.Text = "Esporta immagini"
        '
        'MnuImmaginiEsportaSelezione
        '
        Me.MnuImmaginiEsportaSelezione.Name = "MnuImmaginiEsportaSelezione"
        Me.MnuImmaginiEsportaSelezione.Size = New System.Drawing.Size(173, 22)
        Me.MnuImmaginiEsportaSelezione.Text = "Esporta selezione..."
        '
        'MnuImmaginiEsportaTutto
        '
        Me.MnuImmaginiEsportaTutto.Name = "MnuImmaginiEsportaTutto"
        Me.MnuImmaginiEsportaTutto.Size = New System.Drawing.Size(173, 22)
        Me.MnuImmaginiEsportaTutto.Text = "Esporta tutto..."
        '
        'Sep9
        '
        Me.Sep9.Name = "Sep9"
        Me.Sep9.Size = New System.Drawing.Size(209, 6)
        '
        'MnuSeleziona
        '
        Me.MnuSeleziona.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSelezionaTutto, Me.MnuSelezionaSconosciuti})
        Me.MnuSeleziona.Name = "MnuSeleziona"
        Me.MnuSeleziona.Size = New System.Drawing.Size(212, 22)
        Me.MnuSeleziona.Text = "Seleziona"
        '
        'MnuSelezionaTutto
        '
        Me.MnuSelezionaTutto.Name = "MnuSelezionaTutto"
        Me.MnuSelezionaTutto.Size = New System.Drawing.Size(135, 22)
        Me.MnuSelezionaTutto.Text = "Tutto"
        '
        'MnuSelezionaSconosciuti
        '
        Me.MnuSelezionaSconosciuti.Image = My.Resources.Resources.aiuto
        Me.MnuSelezionaSconosciuti.Name = "MnuSelezionaSconosciuti"
        Me.MnuSelezionaSconosciuti.Size = New System.Drawing.Size(135, 22)
        Me.MnuSelezionaSconosciuti.Text = "Sconosciuti"
        '
        'MnuCancellaSelezione
        '
        Me.MnuCancellaSelezione.Name = "MnuCancellaSelezione"
        Me.MnuCancellaSelezione.Size = New System.Drawing.Size(212, 22)
        Me.MnuCancellaSelezione.Text = "Deseleziona tutto"
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(209, 6)
        '
        'MnuCopia
        '
        Me.MnuCopia.Image = My.Resources.Resources.editcopy
        Me.MnuCopia.Name = "MnuCopia"
        Me.MnuCopia.Size = New System.Drawing.Size(212, 22)
        Me.MnuCopia.Text = "Copia"
        '
        'MnuCopiaPiùVolte
        '
        Me.MnuCopiaPiùVolte.Image = My.Resources.Resources.editcopy
        Me.MnuCopiaPiùVolte.Name = "MnuCopiaPiùVolte"
        Me.MnuCopiaPiùVolte.Size = New System.Drawing.Size(212, 22)
        Me.MnuCopiaPiùVolte.Text = "Copia più volte..."
        '
        'MnuTaglia
        '
        Me.MnuTaglia.Image = My.Resources.Resources.Cut
        Me.MnuTaglia.Name = "MnuTaglia"
        Me.MnuTaglia.Size = New System.Drawing.Size(212, 22)
        Me.MnuTaglia.Text = "Taglia"
        '
        'MnuIncolla
        '
        Me.MnuIncolla.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuIncollaClassico, Me.MnuIncollaInPosizione, Me.MnuIncollaPrima, Me.MnuIncollaDopo})
        Me.MnuIncolla.Name = "MnuIncolla"
        Me.MnuIncolla.Size = New System.Drawing.Size(212, 22)
        Me.MnuIncolla.Text = "Incolla"
        '
        'MnuIncollaClassico
        '
        Me.MnuIncollaClassico.Name = "MnuIncollaClassico"
        Me.MnuIncollaClassico.Size = New System.Drawing.Size(143, 22)
        Me.MnuIncollaClassico.Text = "Classico"
        '
        'MnuIncollaInPosizione
        '
        Me.MnuIncollaInPosizione.Name = "MnuIncollaInPosizione"
        Me.MnuIncollaInPosizione.Size = New System.Drawing.Size(143, 22)
        Me.MnuIncollaInPosizione.Text = "In posizione"
        '
        'MnuIncollaPrima
        '
        Me.MnuIncollaPrima.Image = CType(resources.GetObject("MnuIncollaPrima.Image"), System.Drawing.Image)
        Me.MnuIncollaPrima.Name = "MnuIncollaPrima"
        Me.MnuIncollaPrima.Size = New System.Drawing.Size(143, 22)
        Me.MnuIncollaPrima.Text = "Incolla prima"
        '
        'MnuIncollaDopo
        '
        Me.MnuIncollaDopo.Image = My.Resources.Resources.avanti
        Me.MnuIncollaDopo.Name = "MnuIncollaDopo"
        Me.MnuIncollaDopo.Size = New System.Drawing.Size(143, 22)
        Me.MnuIncollaDopo.Text = "Incolla dopo"
        '
        'Sep4
        '
        Me.Sep4.Name = "Sep4"
        Me.Sep4.Size = New System.Drawing.Size(209, 6)
        '
        'MnuXRay
        '
        Me.MnuXRay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuXrayMisto, Me.MnuXrayDoppioni})
        Me.MnuXRay.Image = My.Resources.Resources.messagebox_critical
        Me.MnuXRay.Name = "MnuXRay"
        Me.MnuXRay.Size = New System.Drawing.Size(212, 22)
        Me.MnuXRay.Text = "Analizza in Xray"
        '
        'MnuXrayMisto
        '
        Me.MnuXrayMisto.Name = "MnuXrayMisto"
        Me.MnuXrayMisto.Size = New System.Drawing.Size(123, 22)
        Me.MnuXrayMisto.Text = "Standard"
        '
        'MnuXrayDoppioni
        '
        Me.MnuXrayDoppioni.Name = "MnuXrayDoppioni"
        Me.MnuXrayDoppioni.Size = New System.Drawing.Size(123, 22)
        Me.MnuXrayDoppioni.Text = "Doppioni"
        '
        'Sep6
        '
        Me.Sep6.Name = "Sep6"
        Me.Sep6.Size = New System.Drawing.Size(209, 6)
        '
        'MnuStatoUso
        '
        Me.MnuStatoUso.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuNuovoGommaIntegra, Me.MnuNuovoLinguellato, Me.MnuUsato, Me.MnuSconosciuto})
        Me.MnuStatoUso.Name = "MnuStatoUso"
        Me.MnuStatoUso.Size = New System.Drawing.Size(212, 22)
        Me.MnuStatoUso.Text = "Stato d'uso"
        '
        'MnuNuovoGommaIntegra
        '
        Me.MnuNuovoGommaIntegra.Image = My.Resources.Resources.ledgreen
        Me.MnuNuovoGommaIntegra.Name = "MnuNuovoGommaIntegra"
        Me.MnuNuovoGommaIntegra.Size = New System.Drawing.Size(218, 22)
        Me.MnuNuovoGommaIntegra.Tag = "Nuovo con gomma integra"
        Me.MnuNuovoGommaIntegra.Text = "Nuovo con gomma integra"
        '
        'MnuNuovoLinguellato
        '
        Me.MnuNuovoLinguellato.Image = My.Resources.Resources.ledlightgreen
        Me.MnuNuovoLinguellato.Name = "MnuNuovoLinguellato"
        Me.MnuNuovoLinguellato.Size = New System.Drawing.Size(218, 22)
        Me.MnuNuovoLinguellato.Tag = "Nuovo linguellato"
        Me.MnuNuovoLinguellato.Text = "Nuovo linguellato"
        '
        'MnuUsato
        '
        Me.MnuUsato.Image = My.Resources.Resources.ledlightblue
        Me.MnuUsato.Name = "MnuUsato"
        Me.MnuUsato.Size = New System.Drawing.Size(218, 22)
        Me.MnuUsato.Tag = "Usato"
        Me.MnuUsato.Text = "Usato"
        '
        'MnuSconosciuto
        '
        Me.MnuSconosciuto.Image = My.Resources.Resources.aiuto
        Me.MnuSconosciuto.Name = "MnuSconosciuto"
        Me.MnuSconosciuto.Size = New System.Drawing.Size(218, 22)
        Me.MnuSconosciuto.Tag = "Non specificato"
        Me.MnuSconosciuto.Text = "Non specificato"
        '
        'MnuProprietà
        '
        Me.MnuProprietà.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuPosseduto, Me.MnuNonPosseduto})
        Me.MnuProprietà.Name = "MnuProprietà"
        Me.MnuProprietà.Size = New System.Drawing.Size(212, 22)
        Me.MnuProprietà.Text = "Proprietà"
        '
        'MnuPosseduto
        '
        Me.MnuPosseduto.Name = "MnuPosseduto"
        Me.MnuPosseduto.Size = New System.Drawing.Size(155, 22)
        Me.MnuPosseduto.Tag = "1"
        Me.MnuPosseduto.Text = "Posseduto"
        '
        'MnuNonPosseduto
        '
        Me.MnuNonPosseduto.Name = "MnuNonPosseduto"
        Me.MnuNonPosseduto.Size = New System.Drawing.Size(155, 22)
        Me.MnuNonPosseduto.Tag = "0"
        Me.MnuNonPosseduto.Text = "Non posseduto"
        '
        'MnuTag
        '
        Me.MnuTag.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuTagImposta})
        Me.MnuTag.Name = "MnuTag"
        Me.MnuTag.Size = New System.Drawing.Size(212, 22)
        Me.MnuTag.Text = "Tag"
        '
        'MnuTagImposta
        '
        Me.MnuTagImposta.Name = "MnuTagImposta"
        Me.MnuTagImposta.Size = New System.Drawing.Size(126, 22)
        Me.MnuTagImposta.Text = "Imposta..."
        '
        'MnuModificaTitolo
        '
        Me.MnuModificaTitolo.Image = My.Resources.Resources.color_line
        Me.MnuModificaTitolo.Name = "MnuModificaTitolo"
        Me.MnuModificaTitolo.Size = New System.Drawing.Size(212, 22)
        Me.MnuModificaTitolo.Text = "Modifica titolo..."
        '
        'Sep11
        '
        Me.Sep11.Name = "Sep11"
        Me.Sep11.Size = New System.Drawing.Size(209, 6)
        '
        'MnuCambiaSfondo
        '
        Me.MnuCambiaSfondo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSfondoApri, Me.MnuModificaImmagine, Me.MnuSfondoRimuovi})
        Me.MnuCambiaSfondo.Image = My.Resources.Resources.ImageIco
        Me.MnuCambiaSfondo.Name = "MnuCambiaSfondo"
        Me.MnuCambiaSfondo.Size = New System.Drawing.Size(212, 22)
        Me.MnuCambiaSfondo.Text = "Sfondo"
        '
        'MnuSfondoApri
        '
        Me.MnuSfondoApri.Image = My.Resources.Resources.Gest41
        Me.MnuSfondoApri.Name = "MnuSfondoApri"
        Me.MnuSfondoApri.Size = New System.Drawing.Size(187, 22)
        Me.MnuSfondoApri.Text = "Cambia immagine..."
        '
        'MnuModificaImmagine
        '
        Me.MnuModificaImmagine.Image = My.Resources.Resources.color_line
        Me.MnuModificaImmagine.Name = "MnuModificaImmagine"
        Me.MnuModificaImmagine.Size = New System.Drawing.Size(187, 22)
        Me.MnuModificaImmagine.Text = "Modifica immagine..."
        '
        'MnuSfondoRimuovi
        '
        Me.MnuSfondoRimuovi.Image = My.Resources.Resources.Delete
        Me.MnuSfondoRimuovi.Name = "MnuSfondoRimuovi"
        Me.MnuSfondoRimuovi.Size = New System.Drawing.Size(187, 22)
        Me.MnuSfondoRimuovi.Text = "Rimuovi sfondo"
        '
        'Tbc
        '
        Me.Tbc.Controls.Add(Me.TpRaccoglitoriElencoVisualizza)
        Me.Tbc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Tbc.ImageList = Me.ImgLst
        Me.Tbc.Location = New System.Drawing.Point(0, 541)
        Me.Tbc.Name = "Tbc"
        Me.Tbc.SelectedIndex = 0
        Me.Tbc.Size = New System.Drawing.Size(866, 26)
        Me.Tbc.TabIndex = 5
        '
        'TpRaccoglitoriElencoVisualizza
        '
        Me.TpRaccoglitoriElencoVisualizza.ImageIndex = 1
        Me.TpRaccoglitoriElencoVisualizza.Location = New System.Drawing.Point(4, 23)
        Me.TpRaccoglitoriElencoVisualizza.Name = "TpRaccoglitoriElencoVisualizza"
        Me.TpRaccoglitoriElencoVisualizza.Padding = New System.Windows.Forms.Padding(3)
        Me.TpRaccoglitoriElencoVisualizza.Size = New System.Drawing.Size(858, 0)
        Me.TpRaccoglitoriElencoVisualizza.TabIndex = 0
        Me.TpRaccoglitoriElencoVisualizza.UseVisualStyleBackColor = True
        '
        'ImgLst
        '
        Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLst.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgLst.Images.SetKeyName(0, "edit_add.png")
        Me.ImgLst.Images.SetKeyName(1, "Gest141.ico")
        Me.ImgLst.Images.SetKeyName(2, "icoClose.png")
        Me.ImgLst.Images.SetKeyName(3, "icoCloseOver.png")
        '
        'Bn
        '
        Me.Bn.AddNewItem = Nothing
        Me.Bn.BindingSource = Me.Bs
        Me.Bn.CountItem = Nothing
        Me.Bn.DeleteItem = Nothing
        Me.Bn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bn.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Bn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnLast, Me.BtnNext, Me.Sep7, Me.LblPosizione, Me.TxtPagine, Me.Sep1, Me.BtnPrevious, Me.BtnFirst, Me.BtnRaccoglitoreNuovo, Me.BtnRaccoglitoreModifica, Me.BtnRaccoglitoreDelete, Me.Sep10, Me.MnuEsportazione, Me.Sep8, Me.MnuQualità})
        Me.Bn.Location = New System.Drawing.Point(0, 567)
        Me.Bn.MoveFirstItem = Me.BtnFirst
        Me.Bn.MoveLastItem = Nothing
        Me.Bn.MoveNextItem = Nothing
        Me.Bn.MovePreviousItem = Nothing
        Me.Bn.Name = "Bn"
        Me.Bn.PositionItem = Nothing
        Me.Bn.Size = New System.Drawing.Size(866, 25)
        Me.Bn.TabIndex = 3
        '
        'BtnLast
        '
        Me.BtnLast.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnLast.AutoToolTip = False
        Me.BtnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnLast.Enabled = False
        Me.BtnLast.Image = CType(resources.GetObject("BtnLast.Image"), System.Drawing.Image)
        Me.BtnLast.Name = "BtnLast"
        Me.BtnLast.RightToLeftAutoMirrorImage = True
        Me.BtnLast.Size = New System.Drawing.Size(23, 22)
        Me.BtnLast.Text = "Sposta in ultima posizione"
        Me.BtnLast.Visible = False
        '
        'BtnNext
        '
        Me.BtnNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnNext.AutoToolTip = False
        Me.BtnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnNext.Enabled = False
        Me.BtnNext.Image = CType(resources.GetObject("BtnNext.Image"), System.Drawing.Image)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.RightToLeftAutoMirrorImage = True
        Me.BtnNext.Size = New System.Drawing.Size(23, 22)
        Me.BtnNext.Text = "Sposta avanti"
        Me.BtnNext.Visible = False
        '
        'Sep7
        '
        Me.Sep7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Sep7.Name = "Sep7"
        Me.Sep7.Size = New System.Drawing.Size(6, 25)
        Me.Sep7.Visible = False
        '
        'LblPosizione
        '
        Me.LblPosizione.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LblPosizione.AutoSize = False
        Me.LblPosizione.Name = "LblPosizione"
        Me.LblPosizione.Size = New System.Drawing.Size(100, 22)
        Me.LblPosizione.Visible = False
        '
        'TxtPagine
        '
        Me.TxtPagine.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TxtPagine.MaxLength = 3
        Me.TxtPagine.Name = "TxtPagine"
        Me.TxtPagine.Size = New System.Drawing.Size(36, 25)
        Me.TxtPagine.Visible = False
        '
        'Sep1
        '
        Me.Sep1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(6, 25)
        Me.Sep1.Visible = False
        '
        'BtnPrevious
        '
        Me.BtnPrevious.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnPrevious.AutoToolTip = False
        Me.BtnPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnPrevious.Enabled = False
        Me.BtnPrevious.Image = CType(resources.GetObject("BtnPrevious.Image"), System.Drawing.Image)
        Me.BtnPrevious.Name = "BtnPrevious"
        Me.BtnPrevious.RightToLeftAutoMirrorImage = True
        Me.BtnPrevious.Size = New System.Drawing.Size(23, 22)
        Me.BtnPrevious.Text = "Sposta indietro"
        Me.BtnPrevious.Visible = False
        '
        'BtnFirst
        '
        Me.BtnFirst.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnFirst.AutoToolTip = False
        Me.BtnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnFirst.Enabled = False
        Me.BtnFirst.Image = CType(resources.GetObject("BtnFirst.Image"), System.Drawing.Image)
        Me.BtnFirst.Name = "BtnFirst"
        Me.BtnFirst.RightToLeftAutoMirrorImage = True
        Me.BtnFirst.Size = New System.Drawing.Size(23, 22)
        Me.BtnFirst.Text = "Sposta in prima posizione"
        Me.BtnFirst.Visible = False
        '
        'BtnRaccoglitoreNuovo
        '
        Me.BtnRaccoglitoreNuovo.AutoToolTip = False
        Me.BtnRaccoglitoreNuovo.Image = My.Resources.Resources.edit_add
        Me.BtnRaccoglitoreNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRaccoglitoreNuovo.Name = "BtnRaccoglitoreNuovo"
        Me.BtnRaccoglitoreNuovo.Size = New System.Drawing.Size(72, 22)
        Me.BtnRaccoglitoreNuovo.Text = "Nuovo..."
        '
        'BtnRaccoglitoreModifica
        '
        Me.BtnRaccoglitoreModifica.AutoToolTip = False
        Me.BtnRaccoglitoreModifica.Enabled = False
        Me.BtnRaccoglitoreModifica.Image = My.Resources.Resources.color_line
        Me.BtnRaccoglitoreModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRaccoglitoreModifica.Name = "BtnRaccoglitoreModifica"
        Me.BtnRaccoglitoreModifica.Size = New System.Drawing.Size(83, 22)
        Me.BtnRaccoglitoreModifica.Text = "Modifica..."
        '
        'BtnRaccoglitoreDelete
        '
        Me.BtnRaccoglitoreDelete.AutoToolTip = False
        Me.BtnRaccoglitoreDelete.Enabled = False
        Me.BtnRaccoglitoreDelete.Image = My.Resources.Resources.Delete
        Me.BtnRaccoglitoreDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRaccoglitoreDelete.Name = "BtnRaccoglitoreDelete"
        Me.BtnRaccoglitoreDelete.Size = New System.Drawing.Size(72, 22)
        Me.BtnRaccoglitoreDelete.Text = "Cancella"
        '
        'Sep10
        '
        Me.Sep10.Name = "Sep10"
        Me.Sep10.Size = New System.Drawing.Size(6, 25)
        '
        'MnuEsportazione
        '
        Me.MnuEsportazione.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnEsportaPDF, Me.BtnEsportaCSV})
        Me.MnuEsportazione.Image = My.Resources.Resources.save
        Me.MnuEsportazione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuEsportazione.Name = "MnuEsportazione"
        Me.MnuEsportazione.Size = New System.Drawing.Size(103, 22)
        Me.MnuEsportazione.Text = "Esportazione"
        '
        'BtnEsportaPDF
        '
        Me.BtnEsportaPDF.Enabled = False
        Me.BtnEsportaPDF.Image = My.Resources.Resources.pdf_icon
        Me.BtnEsportaPDF.Name = "BtnEsportaPDF"
        Me.BtnEsportaPDF.Size = New System.Drawing.Size(170, 22)
        Me.BtnEsportaPDF.Text = "Catalogo in PDF..."
        '
        'BtnEsportaCSV
        '
        Me.BtnEsportaCSV.Enabled = False
        Me.BtnEsportaCSV.Image = My.Resources.Resources.csv
        Me.BtnEsportaCSV.Name = "BtnEsportaCSV"
        Me.BtnEsportaCSV.Size = New System.Drawing.Size(170, 22)
        Me.BtnEsportaCSV.Text = "Riepilogo in CSV..."
        '
        'Sep8
        '
        Me.Sep8.Name = "Sep8"
        Me.Sep8.Size = New System.Drawing.Size(6, 25)
        Me.Sep8.Visible = False
        '
        'MnuQualità
        '
        Me.MnuQualità.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuQualitàStandard, Me.MnuQualitàAlta})
        Me.MnuQualità.Name = "MnuQualità"
        Me.MnuQualità.Size = New System.Drawing.Size(116, 22)
        Me.MnuQualità.Text = "Qualità (Standard)"
        Me.MnuQualità.Visible = False
        '
        'MnuQualitàStandard
        '
        Me.MnuQualitàStandard.Checked = True
        Me.MnuQualitàStandard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MnuQualitàStandard.Name = "MnuQualitàStandard"
        Me.MnuQualitàStandard.Size = New System.Drawing.Size(121, 22)
        Me.MnuQualitàStandard.Text = "Standard"
        '
        'MnuQualitàAlta
        '
        Me.MnuQualitàAlta.Name = "MnuQualitàAlta"
        Me.MnuQualitàAlta.Size = New System.Drawing.Size(121, 22)
        Me.MnuQualitàAlta.Text = "Alta"
        '
        'Tlt
        '
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Ofd
        '
        Me.Ofd.Filter = "Immagine JPG|*.jpg;*.jpeg|Immagine PNG|*.png"
        '
        'Lst
        '
        Me.Lst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lst.ContextMenuStrip = Me.CmsLstRaccoglitoriElenco
        Me.Lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lst.FullRowSelect = True
        Me.Lst.LargeImageList = Me.ImgGrandi
        Me.Lst.Location = New System.Drawing.Point(0, 0)
        Me.Lst.Name = "Lst"
        Me.Lst.Size = New System.Drawing.Size(866, 541)
        Me.Lst.SmallImageList = Me.ImgPiccole
        Me.Lst.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.Lst.TabIndex = 11
        Me.Lst.UseCompatibleStateImageBehavior = False
        '
        'CmsLstRaccoglitoriElenco
        '
        Me.CmsLstRaccoglitoriElenco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuIconeGrandi, Me.MnuDettagli})
        Me.CmsLstRaccoglitoriElenco.Name = "CmsLstRaccoglitoriElenco"
        Me.CmsLstRaccoglitoriElenco.Size = New System.Drawing.Size(145, 48)
        '
        'MnuIconeGrandi
        '
        Me.MnuIconeGrandi.Name = "MnuIconeGrandi"
        Me.MnuIconeGrandi.Size = New System.Drawing.Size(144, 22)
        Me.MnuIconeGrandi.Text = "Icone grandi"
        '
        'MnuDettagli
        '
        Me.MnuDettagli.Name = "MnuDettagli"
        Me.MnuDettagli.Size = New System.Drawing.Size(144, 22)
        Me.MnuDettagli.Text = "Icone piccole"
        '
        'ImgGrandi
        '
        Me.ImgGrandi.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImgGrandi.ImageSize = New System.Drawing.Size(100, 100)
        Me.ImgGrandi.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImgPiccole
        '
        Me.ImgPiccole.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImgPiccole.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgPiccole.TransparentColor = System.Drawing.Color.Transparent
        '
        'Pp
        '
        Me.Pp.ContextMenuStrip = Me.Cms
        Me.Pp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pp.Location = New System.Drawing.Point(0, 0)
        Me.Pp.Name = "Pp"
        Me.Pp.Size = New System.Drawing.Size(866, 541)
        Me.Pp.TabIndex = 6
        Me.Pp.Visible = False
        '
        'UcRaccoglitoreVisualizzatore
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Lst)
        Me.Controls.Add(Me.Pp)
        Me.Controls.Add(Me.Tbc)
        Me.Controls.Add(Me.Bn)
        Me.DoubleBuffered = True
        Me.Name = "UcRaccoglitoreVisualizzatore"
        Me.Size = New System.Drawing.Size(866, 592)
        Me.Cms.ResumeLayout(False)
        Me.Tbc.ResumeLayout(False)
        CType(Me.Bn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Bn.ResumeLayout(False)
        Me.Bn.PerformLayout()
        CType(Me.Bs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CmsLstRaccoglitoriElenco.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
