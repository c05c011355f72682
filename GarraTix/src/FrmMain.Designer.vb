<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.Mnu = New System.Windows.Forms.MenuStrip
        Me.MnuArchivio = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuArchivioApri = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuNuovaScheda = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep10 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuImportaDaFoglioDiCalcolo = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuRaccoglitori = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuRaccoglitoriElenco = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuRaccoglitoreNuovo = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuModelliElenco = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuModelloNuovo = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCondivisione = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSincronizzazione = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuEsitoSchedeCondivise = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTop100 = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuCondivisioneImpostazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuLaboratorio = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuStrumenti = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTabelle = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCataloghi = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuClassificazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCategorie = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCategorieSottocategorie = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSottocategorie = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuColori = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDentellature = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDentellatureTipi = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDisegnatori = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFiligrane = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFontiQuotazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNazioniPeriodiStorici = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNazioniPeriodi = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuPeriodi = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuPeriodiDettagli = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuPeriodiPeriodiDettagli = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSerie = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuStampatiDa = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTipiStampe = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTipologie = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuValute = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.BtnImpostazioniXray = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuAllenamento = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuTimeMachine = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFinestre = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFinestreAffiancaVerticalmente = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFinestreAffiancaOrizzontalmente = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuFinestreDisponi = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep6 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuManualeDuso = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep7 = New System.Windows.Forms.ToolStripSeparator
        Me.MnuInformazioniSu = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuNovitàVersione = New System.Windows.Forms.ToolStripMenuItem
        Me.Mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Mnu
        '
        Me.Mnu.BackColor = System.Drawing.Color.LightBlue
        Me.Mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuArchivio, Me.MnuRaccoglitori, Me.MnuCondivisione, Me.MnuLaboratorio, Me.MnuStrumenti, Me.MnuAllenamento, Me.MnuFinestre, Me.MnuHelp})
        Me.Mnu.Location = New System.Drawing.Point(0, 0)
        Me.Mnu.Name = "Mnu"
        Me.Mnu.Size = New System.Drawing.Size(784, 24)
        Me.Mnu.TabIndex = 8
        '
        'MnuArchivio
        '
        Me.MnuArchivio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuArchivioApri, Me.Sep1, Me.MnuNuovaScheda, Me.Sep10, Me.MnuImportaDaFoglioDiCalcolo})
        Me.MnuArchivio.Name = "MnuArchivio"
        Me.MnuArchivio.Size = New System.Drawing.Size(63, 20)
        Me.MnuArchivio.Text = "Archivio"
        '
        'MnuArchivioApri
        '
        Me.MnuArchivioApri.Image = My.Resources.Resources.Gest41
        Me.MnuArchivioApri.Name = "MnuArchivioApri"
        Me.MnuArchivioApri.Size = New System.Drawing.Size(244, 22)
        Me.MnuArchivioApri.Text = "Apri..."
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(241, 6)
        '
        'MnuNuovaScheda
        '
        Me.MnuNuovaScheda.Image = My.Resources.Resources.edit_add
        Me.MnuNuovaScheda.Name = "MnuNuovaScheda"
        Me.MnuNuovaScheda.Size = New System.Drawing.Size(244, 22)
        Me.MnuNuovaScheda.Text = "Nuova scheda..."
        '
        'Sep10
        '
        Me.Sep10.Name = "Sep10"
        Me.Sep10.Size = New System.Drawing.Size(241, 6)
        Me.Sep10.Visible = False
        '
        'MnuImportaDaFoglioDiCalcolo
        '
        Me.MnuImportaDaFoglioDiCalcolo.Name = "MnuImportaDaFoglioDiCalcolo"
        Me.MnuImportaDaFoglioDiCalcolo.Size = New System.Drawing.Size(244, 22)
        Me.MnuImportaDaFoglioDiCalcolo.Text = "Importa schede da foglio Excel..."
        Me.MnuImportaDaFoglioDiCalcolo.Visible = False
        '
        'MnuRaccoglitori
        '
        Me.MnuRaccoglitori.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuRaccoglitoriElenco, Me.MnuRaccoglitoreNuovo, Me.Sep2, Me.MnuModelliElenco, Me.MnuModelloNuovo})
        Me.MnuRaccoglitori.Name = "MnuRaccoglitori"
        Me.MnuRaccoglitori.Size = New System.Drawing.Size(82, 20)
        Me.MnuRaccoglitori.Text = "Raccoglitori"
        '
        'MnuRaccoglitoriElenco
        '
        Me.MnuRaccoglitoriElenco.Image = My.Resources.Resources.book
        Me.MnuRaccoglitoriElenco.Name = "MnuRaccoglitoriElenco"
        Me.MnuRaccoglitoriElenco.Size = New System.Drawing.Size(185, 22)
        Me.MnuRaccoglitoriElenco.Text = "Elenco raccoglitori..."
        '
        'MnuRaccoglitoreNuovo
        '
        Me.MnuRaccoglitoreNuovo.Image = My.Resources.Resources.edit_add
        Me.MnuRaccoglitoreNuovo.Name = "MnuRaccoglitoreNuovo"
        Me.MnuRaccoglitoreNuovo.Size = New System.Drawing.Size(185, 22)
        Me.MnuRaccoglitoreNuovo.Text = "Nuovo raccoglitore..."
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(182, 6)
        '
        'MnuModelliElenco
        '
        Me.MnuModelliElenco.Image = My.Resources.Resources.template
        Me.MnuModelliElenco.Name = "MnuModelliElenco"
        Me.MnuModelliElenco.Size = New System.Drawing.Size(185, 22)
        Me.MnuModelliElenco.Text = "Elenco modelli..."
        '
        'MnuModelloNuovo
        '
        Me.MnuModelloNuovo.Image = My.Resources.Resources.edit_add
        Me.MnuModelloNuovo.Name = "MnuModelloNuovo"
        Me.MnuModelloNuovo.Size = New System.Drawing.Size(185, 22)
        Me.MnuModelloNuovo.Text = "Nuovo modello..."
        '
        'MnuCondivisione
        '
        Me.MnuCondivisione.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSincronizzazione, Me.MnuEsitoSchedeCondivise, Me.MnuTop100, Me.Sep3, Me.MnuCondivisioneImpostazioni})
        Me.MnuCondivisione.Name = "MnuCondivisione"
        Me.MnuCondivisione.Size = New System.Drawing.Size(88, 20)
        Me.MnuCondivisione.Text = "Condivisione"
        '
        'MnuSincronizzazione
        '
        Me.MnuSincronizzazione.Image = My.Resources.Resources.noatunloopsong
        Me.MnuSincronizzazione.Name = "MnuSincronizzazione"
        Me.MnuSincronizzazione.Size = New System.Drawing.Size(306, 22)
        Me.MnuSincronizzazione.Text = "Sincronizzazione..."
        '
        'MnuEsitoSchedeCondivise
        '
        Me.MnuEsitoSchedeCondivise.Image = My.Resources.Resources.license
        Me.MnuEsitoSchedeCondivise.Name = "MnuEsitoSchedeCondivise"
        Me.MnuEsitoSchedeCondivise.Size = New System.Drawing.Size(306, 22)
        Me.MnuEsitoSchedeCondivise.Text = "Valutazione delle proprie schede condivise..."
        '
        'MnuTop100
        '
        Me.MnuTop100.Image = My.Resources.Resources.cup
        Me.MnuTop100.Name = "MnuTop100"
        Me.MnuTop100.Size = New System.Drawing.Size(306, 22)
        Me.MnuTop100.Text = "Top 100 Condivisori..."
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(303, 6)
        '
        'MnuCondivisioneImpostazioni
        '
        Me.MnuCondivisioneImpostazioni.Image = My.Resources.Resources.settings
        Me.MnuCondivisioneImpostazioni.Name = "MnuCondivisioneImpostazioni"
        Me.MnuCondivisioneImpostazioni.Size = New System.Drawing.Size(306, 22)
        Me.MnuCondivisioneImpostazioni.Text = "Impostazioni..."
        '
        'MnuLaboratorio
        '
        Me.MnuLaboratorio.Name = "MnuLaboratorio"
        Me.MnuLaboratorio.Size = New System.Drawing.Size(80, 20)
        Me.MnuLaboratorio.Text = "Laboratorio"
        '
        'MnuStrumenti
        '
        Me.MnuStrumenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuTabelle, Me.Sep4, Me.BtnImpostazioniXray})
        Me.MnuStrumenti.Name = "MnuStrumenti"
        Me.MnuStrumenti.Size = New System.Drawing.Size(71, 20)
        Me.MnuStrumenti.Text = "Strumenti"
        '
        'MnuTabelle
        '
        Me.MnuTabelle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCataloghi, Me.MnuClassificazioni, Me.MnuColori, Me.MnuDentellature, Me.MnuDentellatureTipi, Me.MnuDisegnatori, Me.MnuFiligrane, Me.MnuFontiQuotazioni, Me.MnuNazioniPeriodiStorici, Me.MnuSerie, Me.MnuStampatiDa, Me.MnuTipiStampe, Me.MnuTipologie, Me.MnuValute})
        Me.MnuTabelle.Image = My.Resources.Resources.Table16
        Me.MnuTabelle.Name = "MnuTabelle"
        Me.MnuTabelle.Size = New System.Drawing.Size(236, 22)
        Me.MnuTabelle.Text = "Tabelle..."
        '
        'MnuCataloghi
        '
        Me.MnuCataloghi.Image = My.Resources.Resources.Table16
        Me.MnuCataloghi.Name = "MnuCataloghi"
        Me.MnuCataloghi.Size = New System.Drawing.Size(197, 22)
        Me.MnuCataloghi.Tag = "Catalogo#Catalogo#Catalogo,Visualizza come predefinito#Cataloghi"
        Me.MnuCataloghi.Text = "Cataloghi..."
        '
        'MnuClassificazioni
        '
        Me.MnuClassificazioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCategorie, Me.MnuCategorieSottocategorie, Me.MnuSottocategorie})
        Me.MnuClassificazioni.Name = "MnuClassificazioni"
        Me.MnuClassificazioni.Size = New System.Drawing.Size(197, 22)
        Me.MnuClassificazioni.Text = "Classificazioni"
        '
        'MnuCategorie
        '
        Me.MnuCategorie.Image = My.Resources.Resources.Table16
        Me.MnuCategorie.Name = "MnuCategorie"
        Me.MnuCategorie.Size = New System.Drawing.Size(216, 22)
        Me.MnuCategorie.Tag = "Categoria#Categoria#Categoria#Categorie"
        Me.MnuCategorie.Text = "Categorie..."
        '
        'MnuCategorieSottocategorie
        '
        Me.MnuCategorieSottocategorie.Image = CType(resources.GetObject("MnuCategorieSottocategorie.Image"), System.Drawing.Image)
        Me.MnuCategorieSottocategorie.Name = "MnuCategorieSottocategorie"
        Me.MnuCategorieSottocategorie.Size = New System.Drawing.Size(216, 22)
        Me.MnuCategorieSottocategorie.Tag = "CategoriaSottoCategoria#Categoria,SottoCategoria#Categoria,Sottocategoria#Categori" & _
            "e/Sottocategorie"
        Me.MnuCategorieSottocategorie.Text = "Categorie/Sottocategorie..."
        '
        'MnuSottocategorie
        '
        Me.MnuSottocategorie.Image = CType(resources.GetObject("MnuSottocategorie.Image"), System.Drawing.Image)
        Me.MnuSottocategorie.Name = "MnuSottocategorie"
        Me.MnuSottocategorie.Size = New System.Drawing.Size(216, 22)
        Me.MnuSottocategorie.Tag = "SottoCategoria#SottoCategoria#Sottocategoria#Sottocategorie"
        Me.MnuSottocategorie.Text = "Sottocategorie..."
        '
        'MnuColori
        '
        Me.MnuColori.Image = CType(resources.GetObject("MnuColori.Image"), System.Drawing.Image)
        Me.MnuColori.Name = "MnuColori"
        Me.MnuColori.Size = New System.Drawing.Size(197, 22)
        Me.MnuColori.Tag = "Colore#Colore#Colore#Colori"
        Me.MnuColori.Text = "Colori..."
        '
        'MnuDentellature
        '
        Me.MnuDentellature.Image = CType(resources.GetObject("MnuDentellature.Image"), System.Drawing.Image)
        Me.MnuDentellature.Name = "MnuDentellature"
        Me.MnuDentellature.Size = New System.Drawing.Size(197, 22)
        Me.MnuDentellature.Tag = "Dentellatura#Dentellatura#Dentellatura#Dentellature"
        Me.MnuDentellature.Text = "Dentellature..."
        '
        'MnuDentellatureTipi
        '
        Me.MnuDentellatureTipi.Image = CType(resources.GetObject("MnuDentellatureTipi.Image"), System.Drawing.Image)
        Me.MnuDentellatureTipi.Name = "MnuDentellatureTipi"
        Me.MnuDentellatureTipi.Size = New System.Drawing.Size(197, 22)
        Me.MnuDentellatureTipi.Tag = "DentellaturaTipo#DentellaturaTipo#Tipo di dentellatura#Tipi di dentellature"
        Me.MnuDentellatureTipi.Text = "Dentellature tipi..."
        '
        'MnuDisegnatori
        '
        Me.MnuDisegnatori.Image = CType(resources.GetObject("MnuDisegnatori.Image"), System.Drawing.Image)
        Me.MnuDisegnatori.Name = "MnuDisegnatori"
        Me.MnuDisegnatori.Size = New System.Drawing.Size(197, 22)
        Me.MnuDisegnatori.Tag = "Disegnatore#Disegnatore#Disegnatore#Disegnatori"
        Me.MnuDisegnatori.Text = "Disegnatori..."
        '
        'MnuFiligrane
        '
        Me.MnuFiligrane.Image = CType(resources.GetObject("MnuFiligrane.Image"), System.Drawing.Image)
        Me.MnuFiligrane.Name = "MnuFiligrane"
        Me.MnuFiligrane.Size = New System.Drawing.Size(197, 22)
        Me.MnuFiligrane.Tag = "Filigrana#Filigrana#Filigrana#Filigrane"
        Me.MnuFiligrane.Text = "Filigrane..."
        '
        'MnuFontiQuotazioni
        '
        Me.MnuFontiQuotazioni.Image = CType(resources.GetObject("MnuFontiQuotazioni.Image"), System.Drawing.Image)
        Me.MnuFontiQuotazioni.Name = "MnuFontiQuotazioni"
        Me.MnuFontiQuotazioni.Size = New System.Drawing.Size(197, 22)
        Me.MnuFontiQuotazioni.Tag = "FonteQuotazione#FonteQuotazione#Fonte della quotazione#Fonti delle quotazione"
        Me.MnuFontiQuotazioni.Text = "Fonti delle quotazioni..."
        '
        'MnuNazioniPeriodiStorici
        '
        Me.MnuNazioniPeriodiStorici.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuNazioni, Me.MnuNazioniPeriodi, Me.MnuPeriodi, Me.MnuPeriodiDettagli, Me.MnuPeriodiPeriodiDettagli})
        Me.MnuNazioniPeriodiStorici.Name = "MnuNazioniPeriodiStorici"
        Me.MnuNazioniPeriodiStorici.Size = New System.Drawing.Size(197, 22)
        Me.MnuNazioniPeriodiStorici.Text = "Nazioni/Periodi storici"
        '
        'MnuNazioni
        '
        Me.MnuNazioni.Image = CType(resources.GetObject("MnuNazioni.Image"), System.Drawing.Image)
        Me.MnuNazioni.Name = "MnuNazioni"
        Me.MnuNazioni.Size = New System.Drawing.Size(213, 22)
        Me.MnuNazioni.Tag = "Nazione#Nazione#Nazione#Nazioni"
        Me.MnuNazioni.Text = "Nazioni..."
        '
        'MnuNazioniPeriodi
        '
        Me.MnuNazioniPeriodi.Image = CType(resources.GetObject("MnuNazioniPeriodi.Image"), System.Drawing.Image)
        Me.MnuNazioniPeriodi.Name = "MnuNazioniPeriodi"
        Me.MnuNazioniPeriodi.Size = New System.Drawing.Size(213, 22)
        Me.MnuNazioniPeriodi.Tag = "NazionePeriodo#Nazione,Periodo#Nazione,Periodo#Nazioni/Periodi"
        Me.MnuNazioniPeriodi.Text = "Nazioni/Periodi..."
        '
        'MnuPeriodi
        '
        Me.MnuPeriodi.Image = CType(resources.GetObject("MnuPeriodi.Image"), System.Drawing.Image)
        Me.MnuPeriodi.Name = "MnuPeriodi"
        Me.MnuPeriodi.Size = New System.Drawing.Size(213, 22)
        Me.MnuPeriodi.Tag = "Periodo#Periodo#Periodo#Periodi"
        Me.MnuPeriodi.Text = "Periodi..."
        '
        'MnuPeriodiDettagli
        '
        Me.MnuPeriodiDettagli.Image = CType(resources.GetObject("MnuPeriodiDettagli.Image"), System.Drawing.Image)
        Me.MnuPeriodiDettagli.Name = "MnuPeriodiDettagli"
        Me.MnuPeriodiDettagli.Size = New System.Drawing.Size(213, 22)
        Me.MnuPeriodiDettagli.Tag = "PeriodoDettaglio#PeriodoDettaglio#Dettaglio periodo#Dettagli periodi"
        Me.MnuPeriodiDettagli.Text = "Dettaglio periodi..."
        '
        'MnuPeriodiPeriodiDettagli
        '
        Me.MnuPeriodiPeriodiDettagli.Image = My.Resources.Resources.Table16
        Me.MnuPeriodiPeriodiDettagli.Name = "MnuPeriodiPeriodiDettagli"
        Me.MnuPeriodiPeriodiDettagli.Size = New System.Drawing.Size(213, 22)
        Me.MnuPeriodiPeriodiDettagli.Tag = "PeriodoPeriodoDettaglio#Periodo,PeriodoDettaglio#Periodo,Dettaglio periodo#Periodi" & _
            "/Dettagli periodi"
        Me.MnuPeriodiPeriodiDettagli.Text = "Periodi/Dettaglio periodi..."
        '
        'MnuSerie
        '
        Me.MnuSerie.Image = CType(resources.GetObject("MnuSerie.Image"), System.Drawing.Image)
        Me.MnuSerie.Name = "MnuSerie"
        Me.MnuSerie.Size = New System.Drawing.Size(197, 22)
        Me.MnuSerie.Tag = "Serie#Serie#Serie,Descrizione#Serie#"
        Me.MnuSerie.Text = "Serie..."
        '
        'MnuStampatiDa
        '
        Me.MnuStampatiDa.Image = CType(resources.GetObject("MnuStampatiDa.Image"), System.Drawing.Image)
        Me.MnuStampatiDa.Name = "MnuStampatiDa"
        Me.MnuStampatiDa.Size = New System.Drawing.Size(197, 22)
        Me.MnuStampatiDa.Tag = "StampatoDa#StampatoDa#Stampatore#Stampatori"
        Me.MnuStampatiDa.Text = "Stampatori..."
        '
        'MnuTipiStampe
        '
        Me.MnuTipiStampe.Image = CType(resources.GetObject("MnuTipiStampe.Image"), System.Drawing.Image)
        Me.MnuTipiStampe.Name = "MnuTipiStampe"
        Me.MnuTipiStampe.Size = New System.Drawing.Size(197, 22)
        Me.MnuTipiStampe.Tag = "TipoStampa#TipoStampa#Tipo di stampa#Tipi di stampe"
        Me.MnuTipiStampe.Text = "Tipi stampe..."
        '
        'MnuTipologie
        '
        Me.MnuTipologie.Image = CType(resources.GetObject("MnuTipologie.Image"), System.Drawing.Image)
        Me.MnuTipologie.Name = "MnuTipologie"
        Me.MnuTipologie.Size = New System.Drawing.Size(197, 22)
        Me.MnuTipologie.Tag = "Tipologia#Tipologia#Tipologia#Tipologie"
        Me.MnuTipologie.Text = "Tipologie..."
        '
        'MnuValute
        '
        Me.MnuValute.Image = CType(resources.GetObject("MnuValute.Image"), System.Drawing.Image)
        Me.MnuValute.Name = "MnuValute"
        Me.MnuValute.Size = New System.Drawing.Size(197, 22)
        Me.MnuValute.Tag = "Valuta#Valuta#Valuta#Valute"
        Me.MnuValute.Text = "Valute..."
        '
        'Sep4
        '
        Me.Sep4.Name = "Sep4"
        Me.Sep4.Size = New System.Drawing.Size(233, 6)
        '
        'BtnImpostazioniXray
        '
        Me.BtnImpostazioniXray.Image = My.Resources.Resources.settings
        Me.BtnImpostazioniXray.Name = "BtnImpostazioniXray"
        Me.BtnImpostazioniXray.Size = New System.Drawing.Size(236, 22)
        Me.BtnImpostazioniXray.Text = "Impostazioni del programma..."
        '
        'MnuAllenamento
        '
        Me.MnuAllenamento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuTimeMachine})
        Me.MnuAllenamento.Name = "MnuAllenamento"
        Me.MnuAllenamento.Size = New System.Drawing.Size(87, 20)
        Me.MnuAllenamento.Text = "Allenamento"
        '
        'MnuTimeMachine
        '
        Me.MnuTimeMachine.Image = My.Resources.Resources.cup
        Me.MnuTimeMachine.Name = "MnuTimeMachine"
        Me.MnuTimeMachine.Size = New System.Drawing.Size(159, 22)
        Me.MnuTimeMachine.Text = "Time Machine..."
        '
        'MnuFinestre
        '
        Me.MnuFinestre.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFinestreAffiancaVerticalmente, Me.MnuFinestreAffiancaOrizzontalmente, Me.MnuFinestreDisponi, Me.Sep6})
        Me.MnuFinestre.Name = "MnuFinestre"
        Me.MnuFinestre.Size = New System.Drawing.Size(60, 20)
        Me.MnuFinestre.Text = "Finestre"
        '
        'MnuFinestreAffiancaVerticalmente
        '
        Me.MnuFinestreAffiancaVerticalmente.Image = My.Resources.Resources.arrangeVertical
        Me.MnuFinestreAffiancaVerticalmente.Name = "MnuFinestreAffiancaVerticalmente"
        Me.MnuFinestreAffiancaVerticalmente.Size = New System.Drawing.Size(215, 22)
        Me.MnuFinestreAffiancaVerticalmente.Text = "Affianca verticalmente..."
        '
        'MnuFinestreAffiancaOrizzontalmente
        '
        Me.MnuFinestreAffiancaOrizzontalmente.Image = CType(resources.GetObject("MnuFinestreAffiancaOrizzontalmente.Image"), System.Drawing.Image)
        Me.MnuFinestreAffiancaOrizzontalmente.Name = "MnuFinestreAffiancaOrizzontalmente"
        Me.MnuFinestreAffiancaOrizzontalmente.Size = New System.Drawing.Size(215, 22)
        Me.MnuFinestreAffiancaOrizzontalmente.Text = "Affianca orizzontalmente..."
        '
        'MnuFinestreDisponi
        '
        Me.MnuFinestreDisponi.Image = My.Resources.Resources.arrangeCascade
        Me.MnuFinestreDisponi.Name = "MnuFinestreDisponi"
        Me.MnuFinestreDisponi.Size = New System.Drawing.Size(215, 22)
        Me.MnuFinestreDisponi.Text = "Disponi"
        '
        'Sep6
        '
        Me.Sep6.Name = "Sep6"
        Me.Sep6.Size = New System.Drawing.Size(212, 6)
        '
        'MnuHelp
        '
        Me.MnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuManualeDuso, Me.Sep7, Me.MnuInformazioniSu, Me.MnuNovitàVersione})
        Me.MnuHelp.Name = "MnuHelp"
        Me.MnuHelp.Size = New System.Drawing.Size(24, 20)
        Me.MnuHelp.Text = "?"
        '
        'MnuManualeDuso
        '
        Me.MnuManualeDuso.Image = My.Resources.Resources.pdf_icon
        Me.MnuManualeDuso.Name = "MnuManualeDuso"
        Me.MnuManualeDuso.Size = New System.Drawing.Size(165, 22)
        Me.MnuManualeDuso.Text = "Manuale d'uso..."
        '
        'Sep7
        '
        Me.Sep7.Name = "Sep7"
        Me.Sep7.Size = New System.Drawing.Size(162, 6)
        '
        'MnuInformazioniSu
        '
        Me.MnuInformazioniSu.Image = My.Resources.Resources.InfoYes
        Me.MnuInformazioniSu.Name = "MnuInformazioniSu"
        Me.MnuInformazioniSu.Size = New System.Drawing.Size(165, 22)
        Me.MnuInformazioniSu.Text = "Informazioni su..."
        '
        'MnuNovitàVersione
        '
        Me.MnuNovitàVersione.Name = "MnuNovitàVersione"
        Me.MnuNovitàVersione.Size = New System.Drawing.Size(165, 22)
        Me.MnuNovitàVersione.Text = "Novità versione..."
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.Mnu)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.Mnu
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmMain"
        Me.Text = "Francobollino"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Mnu.ResumeLayout(False)
        Me.Mnu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents MnuArchivio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRaccoglitori As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLaboratorio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCondivisione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuStrumenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuArchivioApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuNuovaScheda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRaccoglitoriElenco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRaccoglitoreNuovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuModelliElenco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuModelloNuovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCondivisioneImpostazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTabelle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFinestre As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFinestreAffiancaVerticalmente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFinestreAffiancaOrizzontalmente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFinestreDisponi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuInformazioniSu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCataloghi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuColori As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDentellature As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDentellatureTipi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDisegnatori As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFiligrane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFontiQuotazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSerie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuStampatiDa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTipiStampe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTipologie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuValute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuClassificazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCategorie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCategorieSottocategorie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSottocategorie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNazioniPeriodiStorici As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNazioniPeriodi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPeriodi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPeriodiDettagli As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPeriodiPeriodiDettagli As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSincronizzazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnImpostazioniXray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEsitoSchedeCondivise As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTop100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNovitàVersione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAllenamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTimeMachine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuManualeDuso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuImportaDaFoglioDiCalcolo As System.Windows.Forms.ToolStripMenuItem
End Class
