<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQuiz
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
    'Non modificarla mediante l'editor del codice. Le modifiche apportate potrebbero causare un errore.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Pic1 = New System.Windows.Forms.PictureBox
        Me.LblFase = New System.Windows.Forms.Label
        Me.Pic2 = New System.Windows.Forms.PictureBox
        Me.Pic3 = New System.Windows.Forms.PictureBox
        Me.Pic4 = New System.Windows.Forms.PictureBox
        Me.LblTitolo = New System.Windows.Forms.Label
        Me.LblTitolo2 = New System.Windows.Forms.Label
        Me.LblPunti = New System.Windows.Forms.Label
        Me.Pic1S = New System.Windows.Forms.PictureBox
        Me.Pic2S = New System.Windows.Forms.PictureBox
        Me.Pic3S = New System.Windows.Forms.PictureBox
        Me.Pic4S = New System.Windows.Forms.PictureBox
        Me.PicRis = New System.Windows.Forms.PictureBox
        Me.LblRis = New System.Windows.Forms.Label
        Me.PicImgGrandeSfondo = New System.Windows.Forms.PictureBox
        Me.PnlSchedaInfo = New System.Windows.Forms.Panel
        Me.LblValoreFacciale = New System.Windows.Forms.Label
        Me.LblNazione = New System.Windows.Forms.Label
        Me.LblTiratura = New System.Windows.Forms.Label
        Me.LblQuotazioneUsato = New System.Windows.Forms.Label
        Me.LblQuotazioneNuovoLinguellato = New System.Windows.Forms.Label
        Me.LblQuotazioneNuovo = New System.Windows.Forms.Label
        Me.LblSerie = New System.Windows.Forms.Label
        Me.PicBandiera = New System.Windows.Forms.PictureBox
        Me.LblImgTitolo = New System.Windows.Forms.Label
        Me.PicQuotazioneUsato = New System.Windows.Forms.PictureBox
        Me.LblDescrizione = New System.Windows.Forms.Label
        Me.PicQuotazioneNuovoLinguellato = New System.Windows.Forms.PictureBox
        Me.PicQuotazioneNuovo = New System.Windows.Forms.PictureBox
        Me.PicLife1 = New System.Windows.Forms.PictureBox
        Me.PicLife2 = New System.Windows.Forms.PictureBox
        Me.PicLife3 = New System.Windows.Forms.PictureBox
        Me.PicLife4 = New System.Windows.Forms.PictureBox
        Me.PnlMsg = New System.Windows.Forms.Panel
        Me.LblImg1 = New System.Windows.Forms.Label
        Me.LblImg2 = New System.Windows.Forms.Label
        Me.LblImg3 = New System.Windows.Forms.Label
        Me.LblImg4 = New System.Windows.Forms.Label
        Me.PicWin1 = New System.Windows.Forms.PictureBox
        Me.PicWin2 = New System.Windows.Forms.PictureBox
        Me.PicWin3 = New System.Windows.Forms.PictureBox
        Me.PicWin4 = New System.Windows.Forms.PictureBox
        Me.PicWin5 = New System.Windows.Forms.PictureBox
        Me.PicWin6 = New System.Windows.Forms.PictureBox
        Me.PicWin7 = New System.Windows.Forms.PictureBox
        Me.PicWin8 = New System.Windows.Forms.PictureBox
        Me.PicWin9 = New System.Windows.Forms.PictureBox
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.PnlTentativi = New System.Windows.Forms.Panel
        Me.LblIntervalloAnni = New System.Windows.Forms.Label
        Me.PnlSound = New System.Windows.Forms.Panel
        Me.LblVolume1 = New System.Windows.Forms.Label
        Me.PicAudioOnOff = New System.Windows.Forms.PictureBox
        Me.LblVolume3 = New System.Windows.Forms.Label
        Me.LblVolume2 = New System.Windows.Forms.Label
        Me.PicWin10 = New System.Windows.Forms.PictureBox
        Me.LblPic4 = New System.Windows.Forms.Label
        Me.LblPic3 = New System.Windows.Forms.Label
        Me.LblPic2 = New System.Windows.Forms.Label
        Me.LblPic1 = New System.Windows.Forms.Label
        Me.PicWin11 = New System.Windows.Forms.PictureBox
        Me.PicWin12 = New System.Windows.Forms.PictureBox
        Me.PicWin13 = New System.Windows.Forms.PictureBox
        Me.PicWin14 = New System.Windows.Forms.PictureBox
        Me.PicWin15 = New System.Windows.Forms.PictureBox
        Me.PicWin16 = New System.Windows.Forms.PictureBox
        Me.PicWin17 = New System.Windows.Forms.PictureBox
        Me.PicWin18 = New System.Windows.Forms.PictureBox
        Me.PicWin19 = New System.Windows.Forms.PictureBox
        Me.PicWin20 = New System.Windows.Forms.PictureBox
        Me.PicNext = New System.Windows.Forms.PictureBox
        Me.PicProgress = New System.Windows.Forms.PictureBox
        Me.LblInfo = New System.Windows.Forms.Label
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic4S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicRis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicImgGrandeSfondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlSchedaInfo.SuspendLayout()
        CType(Me.PicBandiera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicQuotazioneUsato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicQuotazioneNuovoLinguellato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicQuotazioneNuovo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLife1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLife2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLife3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLife4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMsg.SuspendLayout()
        CType(Me.PicWin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlSound.SuspendLayout()
        CType(Me.PicAudioOnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWin20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pic1
        '
        Me.Pic1.BackColor = System.Drawing.Color.Transparent
        Me.Pic1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic1.Location = New System.Drawing.Point(97, 160)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(120, 120)
        Me.Pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic1.TabIndex = 1
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'LblFase
        '
        Me.LblFase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblFase.BackColor = System.Drawing.Color.Transparent
        Me.LblFase.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFase.Location = New System.Drawing.Point(627, 47)
        Me.LblFase.Name = "LblFase"
        Me.LblFase.Size = New System.Drawing.Size(126, 44)
        Me.LblFase.TabIndex = 6
        Me.LblFase.Text = "1/10"
        Me.LblFase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Pic2
        '
        Me.Pic2.BackColor = System.Drawing.Color.Transparent
        Me.Pic2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic2.Location = New System.Drawing.Point(241, 160)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(120, 120)
        Me.Pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic2.TabIndex = 8
        Me.Pic2.TabStop = False
        Me.Pic2.Visible = False
        '
        'Pic3
        '
        Me.Pic3.BackColor = System.Drawing.Color.Transparent
        Me.Pic3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic3.Location = New System.Drawing.Point(390, 160)
        Me.Pic3.Name = "Pic3"
        Me.Pic3.Size = New System.Drawing.Size(120, 120)
        Me.Pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic3.TabIndex = 9
        Me.Pic3.TabStop = False
        Me.Pic3.Visible = False
        '
        'Pic4
        '
        Me.Pic4.BackColor = System.Drawing.Color.Transparent
        Me.Pic4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic4.Location = New System.Drawing.Point(536, 160)
        Me.Pic4.Name = "Pic4"
        Me.Pic4.Size = New System.Drawing.Size(120, 120)
        Me.Pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pic4.TabIndex = 10
        Me.Pic4.TabStop = False
        Me.Pic4.Visible = False
        '
        'LblTitolo
        '
        Me.LblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitolo.Font = New System.Drawing.Font("Verdana", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo.Location = New System.Drawing.Point(0, 0)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.LblTitolo.Size = New System.Drawing.Size(754, 39)
        Me.LblTitolo.TabIndex = 11
        Me.LblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTitolo2
        '
        Me.LblTitolo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTitolo2.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo2.Location = New System.Drawing.Point(12, 42)
        Me.LblTitolo2.Name = "LblTitolo2"
        Me.LblTitolo2.Size = New System.Drawing.Size(641, 23)
        Me.LblTitolo2.TabIndex = 12
        Me.LblTitolo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblPunti
        '
        Me.LblPunti.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPunti.BackColor = System.Drawing.Color.Transparent
        Me.LblPunti.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPunti.Location = New System.Drawing.Point(632, 85)
        Me.LblPunti.Name = "LblPunti"
        Me.LblPunti.Size = New System.Drawing.Size(121, 21)
        Me.LblPunti.TabIndex = 13
        Me.LblPunti.Tag = "0"
        Me.LblPunti.Text = "0 punti"
        Me.LblPunti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Pic1S
        '
        Me.Pic1S.BackColor = System.Drawing.Color.Transparent
        Me.Pic1S.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic1S.Location = New System.Drawing.Point(145, 125)
        Me.Pic1S.Name = "Pic1S"
        Me.Pic1S.Size = New System.Drawing.Size(30, 30)
        Me.Pic1S.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic1S.TabIndex = 15
        Me.Pic1S.TabStop = False
        '
        'Pic2S
        '
        Me.Pic2S.BackColor = System.Drawing.Color.Transparent
        Me.Pic2S.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic2S.Location = New System.Drawing.Point(286, 125)
        Me.Pic2S.Name = "Pic2S"
        Me.Pic2S.Size = New System.Drawing.Size(30, 30)
        Me.Pic2S.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic2S.TabIndex = 16
        Me.Pic2S.TabStop = False
        '
        'Pic3S
        '
        Me.Pic3S.BackColor = System.Drawing.Color.Transparent
        Me.Pic3S.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic3S.Location = New System.Drawing.Point(435, 125)
        Me.Pic3S.Name = "Pic3S"
        Me.Pic3S.Size = New System.Drawing.Size(30, 30)
        Me.Pic3S.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic3S.TabIndex = 17
        Me.Pic3S.TabStop = False
        '
        'Pic4S
        '
        Me.Pic4S.BackColor = System.Drawing.Color.Transparent
        Me.Pic4S.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pic4S.Location = New System.Drawing.Point(583, 125)
        Me.Pic4S.Name = "Pic4S"
        Me.Pic4S.Size = New System.Drawing.Size(30, 30)
        Me.Pic4S.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic4S.TabIndex = 18
        Me.Pic4S.TabStop = False
        '
        'PicRis
        '
        Me.PicRis.BackColor = System.Drawing.Color.Transparent
        Me.PicRis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicRis.Dock = System.Windows.Forms.DockStyle.Left
        Me.PicRis.Location = New System.Drawing.Point(10, 10)
        Me.PicRis.Name = "PicRis"
        Me.PicRis.Size = New System.Drawing.Size(120, 121)
        Me.PicRis.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicRis.TabIndex = 19
        Me.PicRis.TabStop = False
        '
        'LblRis
        '
        Me.LblRis.BackColor = System.Drawing.Color.Transparent
        Me.LblRis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRis.Font = New System.Drawing.Font("Verdana", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRis.ForeColor = System.Drawing.Color.White
        Me.LblRis.Location = New System.Drawing.Point(130, 10)
        Me.LblRis.Name = "LblRis"
        Me.LblRis.Size = New System.Drawing.Size(428, 121)
        Me.LblRis.TabIndex = 20
        Me.LblRis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicImgGrandeSfondo
        '
        Me.PicImgGrandeSfondo.BackColor = System.Drawing.Color.Transparent
        Me.PicImgGrandeSfondo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicImgGrandeSfondo.Dock = System.Windows.Forms.DockStyle.Left
        Me.PicImgGrandeSfondo.Location = New System.Drawing.Point(8, 12)
        Me.PicImgGrandeSfondo.Name = "PicImgGrandeSfondo"
        Me.PicImgGrandeSfondo.Padding = New System.Windows.Forms.Padding(20)
        Me.PicImgGrandeSfondo.Size = New System.Drawing.Size(230, 222)
        Me.PicImgGrandeSfondo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicImgGrandeSfondo.TabIndex = 22
        Me.PicImgGrandeSfondo.TabStop = False
        '
        'PnlSchedaInfo
        '
        Me.PnlSchedaInfo.BackColor = System.Drawing.Color.White
        Me.PnlSchedaInfo.BackgroundImage = My.Resources.Resources.sfondoPnl1
        Me.PnlSchedaInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PnlSchedaInfo.Controls.Add(Me.LblValoreFacciale)
        Me.PnlSchedaInfo.Controls.Add(Me.LblNazione)
        Me.PnlSchedaInfo.Controls.Add(Me.LblTiratura)
        Me.PnlSchedaInfo.Controls.Add(Me.LblQuotazioneUsato)
        Me.PnlSchedaInfo.Controls.Add(Me.LblQuotazioneNuovoLinguellato)
        Me.PnlSchedaInfo.Controls.Add(Me.LblQuotazioneNuovo)
        Me.PnlSchedaInfo.Controls.Add(Me.LblSerie)
        Me.PnlSchedaInfo.Controls.Add(Me.PicBandiera)
        Me.PnlSchedaInfo.Controls.Add(Me.LblImgTitolo)
        Me.PnlSchedaInfo.Controls.Add(Me.PicQuotazioneUsato)
        Me.PnlSchedaInfo.Controls.Add(Me.LblDescrizione)
        Me.PnlSchedaInfo.Controls.Add(Me.PicQuotazioneNuovoLinguellato)
        Me.PnlSchedaInfo.Controls.Add(Me.PicImgGrandeSfondo)
        Me.PnlSchedaInfo.Controls.Add(Me.PicQuotazioneNuovo)
        Me.PnlSchedaInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlSchedaInfo.Location = New System.Drawing.Point(0, 340)
        Me.PnlSchedaInfo.Name = "PnlSchedaInfo"
        Me.PnlSchedaInfo.Padding = New System.Windows.Forms.Padding(8, 12, 0, 5)
        Me.PnlSchedaInfo.Size = New System.Drawing.Size(754, 239)
        Me.PnlSchedaInfo.TabIndex = 23
        Me.PnlSchedaInfo.Visible = False
        '
        'LblValoreFacciale
        '
        Me.LblValoreFacciale.BackColor = System.Drawing.Color.Transparent
        Me.LblValoreFacciale.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblValoreFacciale.Location = New System.Drawing.Point(534, 12)
        Me.LblValoreFacciale.Name = "LblValoreFacciale"
        Me.LblValoreFacciale.Size = New System.Drawing.Size(211, 43)
        Me.LblValoreFacciale.TabIndex = 29
        Me.LblValoreFacciale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNazione
        '
        Me.LblNazione.BackColor = System.Drawing.Color.Transparent
        Me.LblNazione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNazione.Location = New System.Drawing.Point(303, 12)
        Me.LblNazione.Name = "LblNazione"
        Me.LblNazione.Size = New System.Drawing.Size(225, 48)
        Me.LblNazione.TabIndex = 55
        Me.LblNazione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTiratura
        '
        Me.LblTiratura.BackColor = System.Drawing.Color.Transparent
        Me.LblTiratura.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTiratura.Location = New System.Drawing.Point(241, 177)
        Me.LblTiratura.Name = "LblTiratura"
        Me.LblTiratura.Size = New System.Drawing.Size(510, 25)
        Me.LblTiratura.TabIndex = 54
        Me.LblTiratura.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblQuotazioneUsato
        '
        Me.LblQuotazioneUsato.BackColor = System.Drawing.Color.Transparent
        Me.LblQuotazioneUsato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioneUsato.Location = New System.Drawing.Point(559, 215)
        Me.LblQuotazioneUsato.Name = "LblQuotazioneUsato"
        Me.LblQuotazioneUsato.Size = New System.Drawing.Size(104, 16)
        Me.LblQuotazioneUsato.TabIndex = 53
        Me.LblQuotazioneUsato.Text = "-"
        Me.LblQuotazioneUsato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tlt.SetToolTip(Me.LblQuotazioneUsato, "Quotazione per stato d'uso Usato")
        '
        'LblQuotazioneNuovoLinguellato
        '
        Me.LblQuotazioneNuovoLinguellato.BackColor = System.Drawing.Color.Transparent
        Me.LblQuotazioneNuovoLinguellato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioneNuovoLinguellato.Location = New System.Drawing.Point(412, 215)
        Me.LblQuotazioneNuovoLinguellato.Name = "LblQuotazioneNuovoLinguellato"
        Me.LblQuotazioneNuovoLinguellato.Size = New System.Drawing.Size(104, 16)
        Me.LblQuotazioneNuovoLinguellato.TabIndex = 52
        Me.LblQuotazioneNuovoLinguellato.Text = "-"
        Me.LblQuotazioneNuovoLinguellato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tlt.SetToolTip(Me.LblQuotazioneNuovoLinguellato, "Quotazione per stato d'uso Nuovo linguellato")
        '
        'LblQuotazioneNuovo
        '
        Me.LblQuotazioneNuovo.BackColor = System.Drawing.Color.Transparent
        Me.LblQuotazioneNuovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQuotazioneNuovo.Location = New System.Drawing.Point(270, 215)
        Me.LblQuotazioneNuovo.Name = "LblQuotazioneNuovo"
        Me.LblQuotazioneNuovo.Size = New System.Drawing.Size(104, 16)
        Me.LblQuotazioneNuovo.TabIndex = 51
        Me.LblQuotazioneNuovo.Text = "-"
        Me.LblQuotazioneNuovo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tlt.SetToolTip(Me.LblQuotazioneNuovo, "Quotazione per stato d'uso Nuovo con gomma integra")
        '
        'LblSerie
        '
        Me.LblSerie.BackColor = System.Drawing.Color.Transparent
        Me.LblSerie.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSerie.Location = New System.Drawing.Point(244, 131)
        Me.LblSerie.Name = "LblSerie"
        Me.LblSerie.Size = New System.Drawing.Size(498, 34)
        Me.LblSerie.TabIndex = 30
        Me.LblSerie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicBandiera
        '
        Me.PicBandiera.BackColor = System.Drawing.Color.Transparent
        Me.PicBandiera.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBandiera.Location = New System.Drawing.Point(243, 12)
        Me.PicBandiera.Name = "PicBandiera"
        Me.PicBandiera.Size = New System.Drawing.Size(54, 48)
        Me.PicBandiera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicBandiera.TabIndex = 28
        Me.PicBandiera.TabStop = False
        '
        'LblImgTitolo
        '
        Me.LblImgTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblImgTitolo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImgTitolo.Location = New System.Drawing.Point(244, 65)
        Me.LblImgTitolo.Name = "LblImgTitolo"
        Me.LblImgTitolo.Size = New System.Drawing.Size(498, 26)
        Me.LblImgTitolo.TabIndex = 27
        Me.LblImgTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicQuotazioneUsato
        '
        Me.PicQuotazioneUsato.BackColor = System.Drawing.Color.Transparent
        Me.PicQuotazioneUsato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicQuotazioneUsato.Image = My.Resources.Resources.ledlightblue
        Me.PicQuotazioneUsato.Location = New System.Drawing.Point(536, 218)
        Me.PicQuotazioneUsato.Name = "PicQuotazioneUsato"
        Me.PicQuotazioneUsato.Size = New System.Drawing.Size(16, 16)
        Me.PicQuotazioneUsato.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicQuotazioneUsato.TabIndex = 50
        Me.PicQuotazioneUsato.TabStop = False
        Me.Tlt.SetToolTip(Me.PicQuotazioneUsato, "Quotazione per stato d'uso Usato")
        '
        'LblDescrizione
        '
        Me.LblDescrizione.BackColor = System.Drawing.Color.Transparent
        Me.LblDescrizione.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDescrizione.Location = New System.Drawing.Point(244, 97)
        Me.LblDescrizione.Name = "LblDescrizione"
        Me.LblDescrizione.Size = New System.Drawing.Size(498, 28)
        Me.LblDescrizione.TabIndex = 26
        Me.LblDescrizione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PicQuotazioneNuovoLinguellato
        '
        Me.PicQuotazioneNuovoLinguellato.BackColor = System.Drawing.Color.Transparent
        Me.PicQuotazioneNuovoLinguellato.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicQuotazioneNuovoLinguellato.Image = My.Resources.Resources.ledlightgreen
        Me.PicQuotazioneNuovoLinguellato.Location = New System.Drawing.Point(390, 218)
        Me.PicQuotazioneNuovoLinguellato.Name = "PicQuotazioneNuovoLinguellato"
        Me.PicQuotazioneNuovoLinguellato.Size = New System.Drawing.Size(16, 16)
        Me.PicQuotazioneNuovoLinguellato.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicQuotazioneNuovoLinguellato.TabIndex = 49
        Me.PicQuotazioneNuovoLinguellato.TabStop = False
        Me.Tlt.SetToolTip(Me.PicQuotazioneNuovoLinguellato, "Quotazione per stato d'uso Nuovo linguellato")
        '
        'PicQuotazioneNuovo
        '
        Me.PicQuotazioneNuovo.BackColor = System.Drawing.Color.Transparent
        Me.PicQuotazioneNuovo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicQuotazioneNuovo.Image = My.Resources.Resources.ledgreen
        Me.PicQuotazioneNuovo.Location = New System.Drawing.Point(248, 218)
        Me.PicQuotazioneNuovo.Name = "PicQuotazioneNuovo"
        Me.PicQuotazioneNuovo.Size = New System.Drawing.Size(16, 16)
        Me.PicQuotazioneNuovo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicQuotazioneNuovo.TabIndex = 48
        Me.PicQuotazioneNuovo.TabStop = False
        Me.Tlt.SetToolTip(Me.PicQuotazioneNuovo, "Quotazione per stato d'uso Nuovo con gomma integra")
        '
        'PicLife1
        '
        Me.PicLife1.BackColor = System.Drawing.Color.Transparent
        Me.PicLife1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicLife1.Image = My.Resources.Resources.life
        Me.PicLife1.Location = New System.Drawing.Point(8, 171)
        Me.PicLife1.Name = "PicLife1"
        Me.PicLife1.Size = New System.Drawing.Size(30, 30)
        Me.PicLife1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLife1.TabIndex = 24
        Me.PicLife1.TabStop = False
        '
        'PicLife2
        '
        Me.PicLife2.BackColor = System.Drawing.Color.Transparent
        Me.PicLife2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicLife2.Image = My.Resources.Resources.life
        Me.PicLife2.Location = New System.Drawing.Point(8, 207)
        Me.PicLife2.Name = "PicLife2"
        Me.PicLife2.Size = New System.Drawing.Size(30, 30)
        Me.PicLife2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLife2.TabIndex = 25
        Me.PicLife2.TabStop = False
        '
        'PicLife3
        '
        Me.PicLife3.BackColor = System.Drawing.Color.Transparent
        Me.PicLife3.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicLife3.Image = My.Resources.Resources.life
        Me.PicLife3.Location = New System.Drawing.Point(8, 243)
        Me.PicLife3.Name = "PicLife3"
        Me.PicLife3.Size = New System.Drawing.Size(30, 30)
        Me.PicLife3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLife3.TabIndex = 26
        Me.PicLife3.TabStop = False
        '
        'PicLife4
        '
        Me.PicLife4.BackColor = System.Drawing.Color.Transparent
        Me.PicLife4.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicLife4.Image = My.Resources.Resources.life
        Me.PicLife4.Location = New System.Drawing.Point(8, 279)
        Me.PicLife4.Name = "PicLife4"
        Me.PicLife4.Size = New System.Drawing.Size(30, 30)
        Me.PicLife4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicLife4.TabIndex = 27
        Me.PicLife4.TabStop = False
        '
        'PnlMsg
        '
        Me.PnlMsg.BackColor = System.Drawing.Color.Transparent
        Me.PnlMsg.Controls.Add(Me.LblRis)
        Me.PnlMsg.Controls.Add(Me.PicRis)
        Me.PnlMsg.Location = New System.Drawing.Point(95, 400)
        Me.PnlMsg.Name = "PnlMsg"
        Me.PnlMsg.Padding = New System.Windows.Forms.Padding(10)
        Me.PnlMsg.Size = New System.Drawing.Size(568, 141)
        Me.PnlMsg.TabIndex = 28
        Me.PnlMsg.Visible = False
        '
        'LblImg1
        '
        Me.LblImg1.BackColor = System.Drawing.Color.Transparent
        Me.LblImg1.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImg1.Location = New System.Drawing.Point(94, 304)
        Me.LblImg1.Name = "LblImg1"
        Me.LblImg1.Size = New System.Drawing.Size(123, 22)
        Me.LblImg1.TabIndex = 29
        Me.LblImg1.Text = "?"
        Me.LblImg1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblImg2
        '
        Me.LblImg2.BackColor = System.Drawing.Color.Transparent
        Me.LblImg2.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImg2.Location = New System.Drawing.Point(238, 304)
        Me.LblImg2.Name = "LblImg2"
        Me.LblImg2.Size = New System.Drawing.Size(123, 22)
        Me.LblImg2.TabIndex = 30
        Me.LblImg2.Text = "?"
        Me.LblImg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblImg3
        '
        Me.LblImg3.BackColor = System.Drawing.Color.Transparent
        Me.LblImg3.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImg3.Location = New System.Drawing.Point(387, 304)
        Me.LblImg3.Name = "LblImg3"
        Me.LblImg3.Size = New System.Drawing.Size(123, 22)
        Me.LblImg3.TabIndex = 31
        Me.LblImg3.Text = "?"
        Me.LblImg3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblImg4
        '
        Me.LblImg4.BackColor = System.Drawing.Color.Transparent
        Me.LblImg4.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblImg4.Location = New System.Drawing.Point(533, 304)
        Me.LblImg4.Name = "LblImg4"
        Me.LblImg4.Size = New System.Drawing.Size(123, 22)
        Me.LblImg4.TabIndex = 32
        Me.LblImg4.Text = "?"
        Me.LblImg4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicWin1
        '
        Me.PicWin1.BackColor = System.Drawing.Color.Transparent
        Me.PicWin1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin1.Image = My.Resources.Resources.winner2
        Me.PicWin1.Location = New System.Drawing.Point(75, 127)
        Me.PicWin1.Name = "PicWin1"
        Me.PicWin1.Size = New System.Drawing.Size(16, 16)
        Me.PicWin1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin1.TabIndex = 33
        Me.PicWin1.TabStop = False
        Me.PicWin1.Visible = False
        '
        'PicWin2
        '
        Me.PicWin2.BackColor = System.Drawing.Color.Transparent
        Me.PicWin2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin2.Image = My.Resources.Resources.winner2
        Me.PicWin2.Location = New System.Drawing.Point(97, 121)
        Me.PicWin2.Name = "PicWin2"
        Me.PicWin2.Size = New System.Drawing.Size(16, 16)
        Me.PicWin2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin2.TabIndex = 34
        Me.PicWin2.TabStop = False
        Me.PicWin2.Visible = False
        '
        'PicWin3
        '
        Me.PicWin3.BackColor = System.Drawing.Color.Transparent
        Me.PicWin3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin3.Image = My.Resources.Resources.winner2
        Me.PicWin3.Location = New System.Drawing.Point(119, 115)
        Me.PicWin3.Name = "PicWin3"
        Me.PicWin3.Size = New System.Drawing.Size(16, 16)
        Me.PicWin3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin3.TabIndex = 35
        Me.PicWin3.TabStop = False
        Me.PicWin3.Visible = False
        '
        'PicWin4
        '
        Me.PicWin4.BackColor = System.Drawing.Color.Transparent
        Me.PicWin4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin4.Image = My.Resources.Resources.winner2
        Me.PicWin4.Location = New System.Drawing.Point(141, 109)
        Me.PicWin4.Name = "PicWin4"
        Me.PicWin4.Size = New System.Drawing.Size(16, 16)
        Me.PicWin4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin4.TabIndex = 36
        Me.PicWin4.TabStop = False
        Me.PicWin4.Visible = False
        '
        'PicWin5
        '
        Me.PicWin5.BackColor = System.Drawing.Color.Transparent
        Me.PicWin5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin5.Image = My.Resources.Resources.winner2
        Me.PicWin5.Location = New System.Drawing.Point(162, 105)
        Me.PicWin5.Name = "PicWin5"
        Me.PicWin5.Size = New System.Drawing.Size(16, 16)
        Me.PicWin5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin5.TabIndex = 37
        Me.PicWin5.TabStop = False
        Me.PicWin5.Visible = False
        '
        'PicWin6
        '
        Me.PicWin6.BackColor = System.Drawing.Color.Transparent
        Me.PicWin6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin6.Image = My.Resources.Resources.winner2
        Me.PicWin6.Location = New System.Drawing.Point(182, 102)
        Me.PicWin6.Name = "PicWin6"
        Me.PicWin6.Size = New System.Drawing.Size(16, 16)
        Me.PicWin6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin6.TabIndex = 38
        Me.PicWin6.TabStop = False
        Me.PicWin6.Visible = False
        '
        'PicWin7
        '
        Me.PicWin7.BackColor = System.Drawing.Color.Transparent
        Me.PicWin7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin7.Image = My.Resources.Resources.winner2
        Me.PicWin7.Location = New System.Drawing.Point(204, 98)
        Me.PicWin7.Name = "PicWin7"
        Me.PicWin7.Size = New System.Drawing.Size(16, 16)
        Me.PicWin7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin7.TabIndex = 39
        Me.PicWin7.TabStop = False
        Me.PicWin7.Visible = False
        '
        'PicWin8
        '
        Me.PicWin8.BackColor = System.Drawing.Color.Transparent
        Me.PicWin8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin8.Image = My.Resources.Resources.winner2
        Me.PicWin8.Location = New System.Drawing.Point(226, 95)
        Me.PicWin8.Name = "PicWin8"
        Me.PicWin8.Size = New System.Drawing.Size(16, 16)
        Me.PicWin8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin8.TabIndex = 40
        Me.PicWin8.TabStop = False
        Me.PicWin8.Visible = False
        '
        'PicWin9
        '
        Me.PicWin9.BackColor = System.Drawing.Color.Transparent
        Me.PicWin9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin9.Image = My.Resources.Resources.winner2
        Me.PicWin9.Location = New System.Drawing.Point(248, 93)
        Me.PicWin9.Name = "PicWin9"
        Me.PicWin9.Size = New System.Drawing.Size(16, 16)
        Me.PicWin9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin9.TabIndex = 41
        Me.PicWin9.TabStop = False
        Me.PicWin9.Visible = False
        '
        'Tlt
        '
        Me.Tlt.IsBalloon = True
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.Tlt.ToolTipTitle = "Time Machine"
        '
        'PnlTentativi
        '
        Me.PnlTentativi.BackColor = System.Drawing.Color.Transparent
        Me.PnlTentativi.Location = New System.Drawing.Point(0, 156)
        Me.PnlTentativi.Name = "PnlTentativi"
        Me.PnlTentativi.Size = New System.Drawing.Size(69, 173)
        Me.PnlTentativi.TabIndex = 57
        Me.Tlt.SetToolTip(Me.PnlTentativi, "Tentativi disponibili")
        '
        'LblIntervalloAnni
        '
        Me.LblIntervalloAnni.BackColor = System.Drawing.Color.Transparent
        Me.LblIntervalloAnni.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIntervalloAnni.Location = New System.Drawing.Point(291, 65)
        Me.LblIntervalloAnni.Name = "LblIntervalloAnni"
        Me.LblIntervalloAnni.Size = New System.Drawing.Size(204, 21)
        Me.LblIntervalloAnni.TabIndex = 60
        Me.LblIntervalloAnni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Tlt.SetToolTip(Me.LblIntervalloAnni, "Intervallo anni corrente")
        Me.LblIntervalloAnni.Visible = False
        '
        'PnlSound
        '
        Me.PnlSound.BackColor = System.Drawing.Color.Transparent
        Me.PnlSound.Controls.Add(Me.LblVolume1)
        Me.PnlSound.Controls.Add(Me.PicAudioOnOff)
        Me.PnlSound.Controls.Add(Me.LblVolume3)
        Me.PnlSound.Controls.Add(Me.LblVolume2)
        Me.PnlSound.Location = New System.Drawing.Point(595, 515)
        Me.PnlSound.Name = "PnlSound"
        Me.PnlSound.Size = New System.Drawing.Size(155, 57)
        Me.PnlSound.TabIndex = 66
        '
        'LblVolume1
        '
        Me.LblVolume1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblVolume1.BackColor = System.Drawing.Color.OrangeRed
        Me.LblVolume1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblVolume1.Location = New System.Drawing.Point(9, 42)
        Me.LblVolume1.Name = "LblVolume1"
        Me.LblVolume1.Size = New System.Drawing.Size(25, 10)
        Me.LblVolume1.TabIndex = 63
        Me.LblVolume1.Tag = "0,2"
        '
        'PicAudioOnOff
        '
        Me.PicAudioOnOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicAudioOnOff.BackColor = System.Drawing.Color.Transparent
        Me.PicAudioOnOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicAudioOnOff.Image = My.Resources.Resources.audio
        Me.PicAudioOnOff.Location = New System.Drawing.Point(101, 4)
        Me.PicAudioOnOff.Name = "PicAudioOnOff"
        Me.PicAudioOnOff.Size = New System.Drawing.Size(48, 48)
        Me.PicAudioOnOff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicAudioOnOff.TabIndex = 61
        Me.PicAudioOnOff.TabStop = False
        Me.PicAudioOnOff.Tag = "1"
        '
        'LblVolume3
        '
        Me.LblVolume3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblVolume3.BackColor = System.Drawing.Color.OrangeRed
        Me.LblVolume3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblVolume3.Location = New System.Drawing.Point(70, 12)
        Me.LblVolume3.Name = "LblVolume3"
        Me.LblVolume3.Size = New System.Drawing.Size(25, 40)
        Me.LblVolume3.TabIndex = 65
        Me.LblVolume3.Tag = "1"
        '
        'LblVolume2
        '
        Me.LblVolume2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblVolume2.BackColor = System.Drawing.Color.OrangeRed
        Me.LblVolume2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblVolume2.Location = New System.Drawing.Point(39, 32)
        Me.LblVolume2.Name = "LblVolume2"
        Me.LblVolume2.Size = New System.Drawing.Size(25, 20)
        Me.LblVolume2.TabIndex = 64
        Me.LblVolume2.Tag = "0,5"
        '
        'PicWin10
        '
        Me.PicWin10.BackColor = System.Drawing.Color.Transparent
        Me.PicWin10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin10.Image = My.Resources.Resources.winner2
        Me.PicWin10.Location = New System.Drawing.Point(269, 91)
        Me.PicWin10.Name = "PicWin10"
        Me.PicWin10.Size = New System.Drawing.Size(16, 16)
        Me.PicWin10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin10.TabIndex = 42
        Me.PicWin10.TabStop = False
        Me.PicWin10.Visible = False
        '
        'LblPic4
        '
        Me.LblPic4.BackColor = System.Drawing.Color.Transparent
        Me.LblPic4.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPic4.Location = New System.Drawing.Point(533, 296)
        Me.LblPic4.Name = "LblPic4"
        Me.LblPic4.Size = New System.Drawing.Size(123, 6)
        Me.LblPic4.TabIndex = 46
        Me.LblPic4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPic3
        '
        Me.LblPic3.BackColor = System.Drawing.Color.Transparent
        Me.LblPic3.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPic3.Location = New System.Drawing.Point(387, 296)
        Me.LblPic3.Name = "LblPic3"
        Me.LblPic3.Size = New System.Drawing.Size(123, 6)
        Me.LblPic3.TabIndex = 45
        Me.LblPic3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPic2
        '
        Me.LblPic2.BackColor = System.Drawing.Color.Transparent
        Me.LblPic2.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPic2.Location = New System.Drawing.Point(238, 296)
        Me.LblPic2.Name = "LblPic2"
        Me.LblPic2.Size = New System.Drawing.Size(123, 6)
        Me.LblPic2.TabIndex = 44
        Me.LblPic2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPic1
        '
        Me.LblPic1.BackColor = System.Drawing.Color.Transparent
        Me.LblPic1.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPic1.Location = New System.Drawing.Point(94, 296)
        Me.LblPic1.Name = "LblPic1"
        Me.LblPic1.Size = New System.Drawing.Size(123, 6)
        Me.LblPic1.TabIndex = 43
        Me.LblPic1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicWin11
        '
        Me.PicWin11.BackColor = System.Drawing.Color.Transparent
        Me.PicWin11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin11.Image = My.Resources.Resources.winner2
        Me.PicWin11.Location = New System.Drawing.Point(290, 89)
        Me.PicWin11.Name = "PicWin11"
        Me.PicWin11.Size = New System.Drawing.Size(16, 16)
        Me.PicWin11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin11.TabIndex = 47
        Me.PicWin11.TabStop = False
        Me.PicWin11.Visible = False
        '
        'PicWin12
        '
        Me.PicWin12.BackColor = System.Drawing.Color.Transparent
        Me.PicWin12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin12.Image = My.Resources.Resources.winner2
        Me.PicWin12.Location = New System.Drawing.Point(312, 88)
        Me.PicWin12.Name = "PicWin12"
        Me.PicWin12.Size = New System.Drawing.Size(16, 16)
        Me.PicWin12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin12.TabIndex = 48
        Me.PicWin12.TabStop = False
        Me.PicWin12.Visible = False
        '
        'PicWin13
        '
        Me.PicWin13.BackColor = System.Drawing.Color.Transparent
        Me.PicWin13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin13.Image = My.Resources.Resources.winner2
        Me.PicWin13.Location = New System.Drawing.Point(334, 87)
        Me.PicWin13.Name = "PicWin13"
        Me.PicWin13.Size = New System.Drawing.Size(16, 16)
        Me.PicWin13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin13.TabIndex = 49
        Me.PicWin13.TabStop = False
        Me.PicWin13.Visible = False
        '
        'PicWin14
        '
        Me.PicWin14.BackColor = System.Drawing.Color.Transparent
        Me.PicWin14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin14.Image = My.Resources.Resources.winner2
        Me.PicWin14.Location = New System.Drawing.Point(357, 87)
        Me.PicWin14.Name = "PicWin14"
        Me.PicWin14.Size = New System.Drawing.Size(16, 16)
        Me.PicWin14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin14.TabIndex = 50
        Me.PicWin14.TabStop = False
        Me.PicWin14.Visible = False
        '
        'PicWin15
        '
        Me.PicWin15.BackColor = System.Drawing.Color.Transparent
        Me.PicWin15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin15.Image = My.Resources.Resources.winner2
        Me.PicWin15.Location = New System.Drawing.Point(379, 87)
        Me.PicWin15.Name = "PicWin15"
        Me.PicWin15.Size = New System.Drawing.Size(16, 16)
        Me.PicWin15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin15.TabIndex = 51
        Me.PicWin15.TabStop = False
        Me.PicWin15.Visible = False
        '
        'PicWin16
        '
        Me.PicWin16.BackColor = System.Drawing.Color.Transparent
        Me.PicWin16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin16.Image = My.Resources.Resources.winner2
        Me.PicWin16.Location = New System.Drawing.Point(401, 87)
        Me.PicWin16.Name = "PicWin16"
        Me.PicWin16.Size = New System.Drawing.Size(16, 16)
        Me.PicWin16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin16.TabIndex = 52
        Me.PicWin16.TabStop = False
        Me.PicWin16.Visible = False
        '
        'PicWin17
        '
        Me.PicWin17.BackColor = System.Drawing.Color.Transparent
        Me.PicWin17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin17.Image = My.Resources.Resources.winner2
        Me.PicWin17.Location = New System.Drawing.Point(423, 88)
        Me.PicWin17.Name = "PicWin17"
        Me.PicWin17.Size = New System.Drawing.Size(16, 16)
        Me.PicWin17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin17.TabIndex = 53
        Me.PicWin17.TabStop = False
        Me.PicWin17.Visible = False
        '
        'PicWin18
        '
        Me.PicWin18.BackColor = System.Drawing.Color.Transparent
        Me.PicWin18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin18.Image = My.Resources.Resources.winner2
        Me.PicWin18.Location = New System.Drawing.Point(445, 89)
        Me.PicWin18.Name = "PicWin18"
        Me.PicWin18.Size = New System.Drawing.Size(16, 16)
        Me.PicWin18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin18.TabIndex = 54
        Me.PicWin18.TabStop = False
        Me.PicWin18.Visible = False
        '
        'PicWin19
        '
        Me.PicWin19.BackColor = System.Drawing.Color.Transparent
        Me.PicWin19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin19.Image = My.Resources.Resources.winner2
        Me.PicWin19.Location = New System.Drawing.Point(466, 90)
        Me.PicWin19.Name = "PicWin19"
        Me.PicWin19.Size = New System.Drawing.Size(16, 16)
        Me.PicWin19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin19.TabIndex = 55
        Me.PicWin19.TabStop = False
        Me.PicWin19.Visible = False
        '
        'PicWin20
        '
        Me.PicWin20.BackColor = System.Drawing.Color.Transparent
        Me.PicWin20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicWin20.Image = My.Resources.Resources.winner2
        Me.PicWin20.Location = New System.Drawing.Point(487, 93)
        Me.PicWin20.Name = "PicWin20"
        Me.PicWin20.Size = New System.Drawing.Size(16, 16)
        Me.PicWin20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWin20.TabIndex = 56
        Me.PicWin20.TabStop = False
        Me.PicWin20.Visible = False
        '
        'PicNext
        '
        Me.PicNext.BackColor = System.Drawing.Color.Transparent
        Me.PicNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicNext.Image = My.Resources.Resources.AvantiG
        Me.PicNext.Location = New System.Drawing.Point(671, 184)
        Me.PicNext.Name = "PicNext"
        Me.PicNext.Size = New System.Drawing.Size(79, 79)
        Me.PicNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicNext.TabIndex = 58
        Me.PicNext.TabStop = False
        Me.PicNext.Visible = False
        '
        'PicProgress
        '
        Me.PicProgress.BackColor = System.Drawing.Color.Transparent
        Me.PicProgress.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicProgress.Image = My.Resources.Resources.progressbar
        Me.PicProgress.Location = New System.Drawing.Point(331, 121)
        Me.PicProgress.Name = "PicProgress"
        Me.PicProgress.Size = New System.Drawing.Size(90, 13)
        Me.PicProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicProgress.TabIndex = 59
        Me.PicProgress.TabStop = False
        Me.PicProgress.Tag = "0"
        Me.PicProgress.Visible = False
        '
        'LblInfo
        '
        Me.LblInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfo.ForeColor = System.Drawing.Color.White
        Me.LblInfo.Image = My.Resources.Resources.InfoYes
        Me.LblInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInfo.Location = New System.Drawing.Point(0, 544)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(598, 26)
        Me.LblInfo.TabIndex = 67
        Me.LblInfo.Text = "      Utilizza il mouse o i tasti: freccia sinistra/destra e <SPAZIO> per sele" & _
            "zionare"
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmQuiz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.LV1Sfondo
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(754, 579)
        Me.Controls.Add(Me.PnlSound)
        Me.Controls.Add(Me.LblIntervalloAnni)
        Me.Controls.Add(Me.PicProgress)
        Me.Controls.Add(Me.PicNext)
        Me.Controls.Add(Me.PicWin20)
        Me.Controls.Add(Me.PicWin19)
        Me.Controls.Add(Me.PicWin18)
        Me.Controls.Add(Me.PicWin17)
        Me.Controls.Add(Me.PicWin16)
        Me.Controls.Add(Me.PicWin15)
        Me.Controls.Add(Me.PicWin14)
        Me.Controls.Add(Me.PicWin13)
        Me.Controls.Add(Me.PicWin12)
        Me.Controls.Add(Me.PicWin11)
        Me.Controls.Add(Me.LblPic4)
        Me.Controls.Add(Me.LblPic3)
        Me.Controls.Add(Me.LblPic2)
        Me.Controls.Add(Me.LblPic1)
        Me.Controls.Add(Me.PicWin10)
        Me.Controls.Add(Me.PicWin5)
        Me.Controls.Add(Me.PicWin4)
        Me.Controls.Add(Me.Pic1S)
        Me.Controls.Add(Me.Pic4S)
        Me.Controls.Add(Me.PicWin9)
        Me.Controls.Add(Me.PicWin8)
        Me.Controls.Add(Me.PicWin7)
        Me.Controls.Add(Me.PicWin6)
        Me.Controls.Add(Me.PicWin3)
        Me.Controls.Add(Me.PicWin2)
        Me.Controls.Add(Me.PicWin1)
        Me.Controls.Add(Me.LblImg4)
        Me.Controls.Add(Me.LblImg3)
        Me.Controls.Add(Me.LblImg2)
        Me.Controls.Add(Me.LblImg1)
        Me.Controls.Add(Me.PnlMsg)
        Me.Controls.Add(Me.PicLife4)
        Me.Controls.Add(Me.PicLife3)
        Me.Controls.Add(Me.PicLife2)
        Me.Controls.Add(Me.PicLife1)
        Me.Controls.Add(Me.PnlSchedaInfo)
        Me.Controls.Add(Me.Pic3S)
        Me.Controls.Add(Me.Pic2S)
        Me.Controls.Add(Me.LblPunti)
        Me.Controls.Add(Me.LblTitolo2)
        Me.Controls.Add(Me.LblTitolo)
        Me.Controls.Add(Me.Pic4)
        Me.Controls.Add(Me.Pic3)
        Me.Controls.Add(Me.Pic2)
        Me.Controls.Add(Me.LblFase)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.PnlTentativi)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(760, 605)
        Me.MinimizeBox = False
        Me.Name = "FrmQuiz"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Machine"
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic4S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicRis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicImgGrandeSfondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlSchedaInfo.ResumeLayout(False)
        Me.PnlSchedaInfo.PerformLayout()
        CType(Me.PicBandiera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicQuotazioneUsato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicQuotazioneNuovoLinguellato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicQuotazioneNuovo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLife1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLife2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLife3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLife4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMsg.ResumeLayout(False)
        CType(Me.PicWin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlSound.ResumeLayout(False)
        Me.PnlSound.PerformLayout()
        CType(Me.PicAudioOnOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWin20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblFase As System.Windows.Forms.Label
    Friend WithEvents Pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents LblTitolo2 As System.Windows.Forms.Label
    Friend WithEvents LblPunti As System.Windows.Forms.Label
    Friend WithEvents Pic1S As System.Windows.Forms.PictureBox
    Friend WithEvents Pic2S As System.Windows.Forms.PictureBox
    Friend WithEvents Pic3S As System.Windows.Forms.PictureBox
    Friend WithEvents Pic4S As System.Windows.Forms.PictureBox
    Friend WithEvents PicRis As System.Windows.Forms.PictureBox
    Friend WithEvents LblRis As System.Windows.Forms.Label
    Friend WithEvents PicImgGrandeSfondo As System.Windows.Forms.PictureBox
    Friend WithEvents PnlSchedaInfo As System.Windows.Forms.Panel
    Friend WithEvents PicLife1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLife2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLife3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLife4 As System.Windows.Forms.PictureBox
    Friend WithEvents LblImgTitolo As System.Windows.Forms.Label
    Friend WithEvents LblDescrizione As System.Windows.Forms.Label
    Friend WithEvents PicBandiera As System.Windows.Forms.PictureBox
    Friend WithEvents PnlMsg As System.Windows.Forms.Panel
    Friend WithEvents LblImg1 As System.Windows.Forms.Label
    Friend WithEvents LblImg2 As System.Windows.Forms.Label
    Friend WithEvents LblImg3 As System.Windows.Forms.Label
    Friend WithEvents LblImg4 As System.Windows.Forms.Label
    Friend WithEvents PicWin1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin5 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin6 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin7 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin8 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin9 As System.Windows.Forms.PictureBox
    Friend WithEvents PicQuotazioneUsato As System.Windows.Forms.PictureBox
    Friend WithEvents PicQuotazioneNuovoLinguellato As System.Windows.Forms.PictureBox
    Friend WithEvents LblValoreFacciale As System.Windows.Forms.Label
    Friend WithEvents LblSerie As System.Windows.Forms.Label
    Friend WithEvents PicQuotazioneNuovo As System.Windows.Forms.PictureBox
    Friend WithEvents LblQuotazioneUsato As System.Windows.Forms.Label
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents LblQuotazioneNuovoLinguellato As System.Windows.Forms.Label
    Friend WithEvents LblQuotazioneNuovo As System.Windows.Forms.Label
    Friend WithEvents LblTiratura As System.Windows.Forms.Label
    Friend WithEvents PicWin10 As System.Windows.Forms.PictureBox
    Friend WithEvents LblPic4 As System.Windows.Forms.Label
    Friend WithEvents LblPic3 As System.Windows.Forms.Label
    Friend WithEvents LblPic2 As System.Windows.Forms.Label
    Friend WithEvents LblPic1 As System.Windows.Forms.Label
    Friend WithEvents PicWin11 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin12 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin13 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin14 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin15 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin16 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin17 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin18 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin19 As System.Windows.Forms.PictureBox
    Friend WithEvents PicWin20 As System.Windows.Forms.PictureBox
    Friend WithEvents LblNazione As System.Windows.Forms.Label
    Friend WithEvents PnlTentativi As System.Windows.Forms.Panel
    Friend WithEvents PicNext As System.Windows.Forms.PictureBox
    Friend WithEvents PicProgress As System.Windows.Forms.PictureBox
    Friend WithEvents LblIntervalloAnni As System.Windows.Forms.Label
    Friend WithEvents PicAudioOnOff As System.Windows.Forms.PictureBox
    Friend WithEvents LblVolume1 As System.Windows.Forms.Label
    Friend WithEvents LblVolume2 As System.Windows.Forms.Label
    Friend WithEvents LblVolume3 As System.Windows.Forms.Label
    Friend WithEvents PnlSound As System.Windows.Forms.Panel
    Friend WithEvents LblInfo As System.Windows.Forms.Label

End Class
