<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGame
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGame))
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Pic3 = New System.Windows.Forms.PictureBox()
        Me.Pic4 = New System.Windows.Forms.PictureBox()
        Me.Pic5 = New System.Windows.Forms.PictureBox()
        Me.Pic6 = New System.Windows.Forms.PictureBox()
        Me.Pic7 = New System.Windows.Forms.PictureBox()
        Me.Lbl1 = New System.Windows.Forms.Label()
        Me.Lbl2 = New System.Windows.Forms.Label()
        Me.Lbl3 = New System.Windows.Forms.Label()
        Me.Lbl4 = New System.Windows.Forms.Label()
        Me.Lbl5 = New System.Windows.Forms.Label()
        Me.Lbl6 = New System.Windows.Forms.Label()
        Me.Lbl7 = New System.Windows.Forms.Label()
        Me.Tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblP1 = New System.Windows.Forms.Label()
        Me.LblP2 = New System.Windows.Forms.Label()
        Me.LblP3 = New System.Windows.Forms.Label()
        Me.LblP4 = New System.Windows.Forms.Label()
        Me.LblP5 = New System.Windows.Forms.Label()
        Me.LblP6 = New System.Windows.Forms.Label()
        Me.LblP7 = New System.Windows.Forms.Label()
        Me.LblTitolo = New System.Windows.Forms.Label()
        Me.LblDescrizione = New System.Windows.Forms.Label()
        Me.Pic = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblP8 = New System.Windows.Forms.Label()
        Me.Lbl8 = New System.Windows.Forms.Label()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pic1
        '
        Me.Pic1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic1.BackColor = System.Drawing.Color.Transparent
        Me.Pic1.Image = My.Resources.Resources.t1
        Me.Pic1.Location = New System.Drawing.Point(9, 381)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(60, 60)
        Me.Pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic1.TabIndex = 3
        Me.Pic1.TabStop = False
        Me.Pic1.Tag = "L'archivista"
        Me.Tlt.SetToolTip(Me.Pic1, "Scoveresti anche il francobollo più raro. Nessuno ti sfugge!")
        '
        'Pic2
        '
        Me.Pic2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic2.BackColor = System.Drawing.Color.Transparent
        Me.Pic2.Image = My.Resources.Resources.t2
        Me.Pic2.Location = New System.Drawing.Point(75, 381)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(60, 60)
        Me.Pic2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic2.TabIndex = 4
        Me.Pic2.TabStop = False
        Me.Pic2.Tag = "Il fannullone"
        Me.Tlt.SetToolTip(Me.Pic2, "Forse sei troppo stanco per fare qualsiasi cosa.")
        '
        'Pic3
        '
        Me.Pic3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic3.BackColor = System.Drawing.Color.Transparent
        Me.Pic3.Image = My.Resources.Resources.t3
        Me.Pic3.Location = New System.Drawing.Point(141, 381)
        Me.Pic3.Name = "Pic3"
        Me.Pic3.Size = New System.Drawing.Size(60, 60)
        Me.Pic3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic3.TabIndex = 5
        Me.Pic3.TabStop = False
        Me.Pic3.Tag = "L'avventuriero"
        Me.Tlt.SetToolTip(Me.Pic3, "La curiosità ti spinge a esplorare il mondo dei francobolli")
        '
        'Pic4
        '
        Me.Pic4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic4.BackColor = System.Drawing.Color.Transparent
        Me.Pic4.Image = My.Resources.Resources.t4
        Me.Pic4.Location = New System.Drawing.Point(207, 381)
        Me.Pic4.Name = "Pic4"
        Me.Pic4.Size = New System.Drawing.Size(60, 60)
        Me.Pic4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic4.TabIndex = 6
        Me.Pic4.TabStop = False
        Me.Pic4.Tag = "Lo scienziato"
        Me.Tlt.SetToolTip(Me.Pic4, "Einstein invidierebbe il tuo laboratorio.")
        '
        'Pic5
        '
        Me.Pic5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic5.BackColor = System.Drawing.Color.Transparent
        Me.Pic5.Image = My.Resources.Resources.t5
        Me.Pic5.Location = New System.Drawing.Point(273, 381)
        Me.Pic5.Name = "Pic5"
        Me.Pic5.Size = New System.Drawing.Size(60, 60)
        Me.Pic5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic5.TabIndex = 7
        Me.Pic5.TabStop = False
        Me.Pic5.Tag = "Lo scrivano"
        Me.Tlt.SetToolTip(Me.Pic5, "Inserire nuove schede è il tuo formaggio quotidiano.")
        '
        'Pic6
        '
        Me.Pic6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic6.BackColor = System.Drawing.Color.Transparent
        Me.Pic6.Image = My.Resources.Resources.t6
        Me.Pic6.Location = New System.Drawing.Point(339, 381)
        Me.Pic6.Name = "Pic6"
        Me.Pic6.Size = New System.Drawing.Size(60, 60)
        Me.Pic6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic6.TabIndex = 8
        Me.Pic6.TabStop = False
        Me.Pic6.Tag = "Il socializzatore"
        Me.Tlt.SetToolTip(Me.Pic6, "Non puoi stare senza condividere.")
        '
        'Pic7
        '
        Me.Pic7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pic7.BackColor = System.Drawing.Color.Transparent
        Me.Pic7.Image = My.Resources.Resources.t7
        Me.Pic7.Location = New System.Drawing.Point(405, 381)
        Me.Pic7.Name = "Pic7"
        Me.Pic7.Size = New System.Drawing.Size(60, 60)
        Me.Pic7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic7.TabIndex = 9
        Me.Pic7.TabStop = False
        Me.Pic7.Tag = "L'investigatore"
        Me.Tlt.SetToolTip(Me.Pic7, "Sei il migliore nel riconoscere i francobolli.")
        '
        'Lbl1
        '
        Me.Lbl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl1.BackColor = System.Drawing.Color.SkyBlue
        Me.Lbl1.Location = New System.Drawing.Point(9, 376)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Lbl1.Size = New System.Drawing.Size(60, 0)
        Me.Lbl1.TabIndex = 10
        '
        'Lbl2
        '
        Me.Lbl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl2.BackColor = System.Drawing.Color.Gold
        Me.Lbl2.Location = New System.Drawing.Point(75, 376)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(60, 0)
        Me.Lbl2.TabIndex = 11
        '
        'Lbl3
        '
        Me.Lbl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl3.BackColor = System.Drawing.Color.Peru
        Me.Lbl3.Location = New System.Drawing.Point(141, 376)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(60, 0)
        Me.Lbl3.TabIndex = 12
        '
        'Lbl4
        '
        Me.Lbl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl4.BackColor = System.Drawing.Color.MediumOrchid
        Me.Lbl4.Location = New System.Drawing.Point(207, 376)
        Me.Lbl4.Name = "Lbl4"
        Me.Lbl4.Size = New System.Drawing.Size(60, 0)
        Me.Lbl4.TabIndex = 13
        '
        'Lbl5
        '
        Me.Lbl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl5.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl5.Location = New System.Drawing.Point(273, 376)
        Me.Lbl5.Name = "Lbl5"
        Me.Lbl5.Size = New System.Drawing.Size(60, 0)
        Me.Lbl5.TabIndex = 14
        '
        'Lbl6
        '
        Me.Lbl6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl6.BackColor = System.Drawing.Color.Tomato
        Me.Lbl6.Location = New System.Drawing.Point(339, 376)
        Me.Lbl6.Name = "Lbl6"
        Me.Lbl6.Size = New System.Drawing.Size(60, 0)
        Me.Lbl6.TabIndex = 15
        '
        'Lbl7
        '
        Me.Lbl7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl7.BackColor = System.Drawing.Color.GreenYellow
        Me.Lbl7.Location = New System.Drawing.Point(405, 376)
        Me.Lbl7.Name = "Lbl7"
        Me.Lbl7.Size = New System.Drawing.Size(60, 0)
        Me.Lbl7.TabIndex = 16
        '
        'Tlt
        '
        Me.Tlt.IsBalloon = True
        Me.Tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(8, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(62, 125)
        Me.Label1.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(74, 252)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(62, 125)
        Me.Label2.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(140, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(62, 125)
        Me.Label3.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(206, 252)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(62, 125)
        Me.Label4.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(272, 252)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label5.Size = New System.Drawing.Size(62, 125)
        Me.Label5.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(338, 252)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label6.Size = New System.Drawing.Size(62, 125)
        Me.Label6.TabIndex = 22
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(404, 252)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label7.Size = New System.Drawing.Size(62, 125)
        Me.Label7.TabIndex = 23
        '
        'LblP1
        '
        Me.LblP1.BackColor = System.Drawing.SystemColors.Control
        Me.LblP1.Location = New System.Drawing.Point(15, 258)
        Me.LblP1.Name = "LblP1"
        Me.LblP1.Size = New System.Drawing.Size(49, 13)
        Me.LblP1.TabIndex = 24
        Me.LblP1.Text = "0 %"
        Me.LblP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblP2
        '
        Me.LblP2.BackColor = System.Drawing.SystemColors.Control
        Me.LblP2.Location = New System.Drawing.Point(78, 258)
        Me.LblP2.Name = "LblP2"
        Me.LblP2.Size = New System.Drawing.Size(54, 13)
        Me.LblP2.TabIndex = 25
        Me.LblP2.Text = "0 %"
        Me.LblP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblP3
        '
        Me.LblP3.BackColor = System.Drawing.SystemColors.Control
        Me.LblP3.Location = New System.Drawing.Point(144, 258)
        Me.LblP3.Name = "LblP3"
        Me.LblP3.Size = New System.Drawing.Size(54, 13)
        Me.LblP3.TabIndex = 26
        Me.LblP3.Text = "0 %"
        Me.LblP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblP4
        '
        Me.LblP4.BackColor = System.Drawing.SystemColors.Control
        Me.LblP4.Location = New System.Drawing.Point(210, 258)
        Me.LblP4.Name = "LblP4"
        Me.LblP4.Size = New System.Drawing.Size(54, 13)
        Me.LblP4.TabIndex = 27
        Me.LblP4.Text = "0 %"
        Me.LblP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblP5
        '
        Me.LblP5.BackColor = System.Drawing.SystemColors.Control
        Me.LblP5.Location = New System.Drawing.Point(276, 258)
        Me.LblP5.Name = "LblP5"
        Me.LblP5.Size = New System.Drawing.Size(54, 13)
        Me.LblP5.TabIndex = 28
        Me.LblP5.Text = "0 %"
        Me.LblP5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblP6
        '
        Me.LblP6.BackColor = System.Drawing.SystemColors.Control
        Me.LblP6.Location = New System.Drawing.Point(342, 258)
        Me.LblP6.Name = "LblP6"
        Me.LblP6.Size = New System.Drawing.Size(54, 13)
        Me.LblP6.TabIndex = 29
        Me.LblP6.Text = "0 %"
        Me.LblP6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblP7
        '
        Me.LblP7.BackColor = System.Drawing.SystemColors.Control
        Me.LblP7.Location = New System.Drawing.Point(408, 258)
        Me.LblP7.Name = "LblP7"
        Me.LblP7.Size = New System.Drawing.Size(54, 13)
        Me.LblP7.TabIndex = 30
        Me.LblP7.Text = "0 %"
        Me.LblP7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTitolo
        '
        Me.LblTitolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo.Location = New System.Drawing.Point(12, 185)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(516, 25)
        Me.LblTitolo.TabIndex = 1
        '
        'LblDescrizione
        '
        Me.LblDescrizione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblDescrizione.BackColor = System.Drawing.Color.Transparent
        Me.LblDescrizione.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDescrizione.Location = New System.Drawing.Point(12, 210)
        Me.LblDescrizione.Name = "LblDescrizione"
        Me.LblDescrizione.Size = New System.Drawing.Size(516, 33)
        Me.LblDescrizione.TabIndex = 2
        '
        'Pic
        '
        Me.Pic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pic.BackColor = System.Drawing.Color.Transparent
        Me.Pic.Image = My.Resources.Resources.Question
        Me.Pic.Location = New System.Drawing.Point(12, 10)
        Me.Pic.Name = "Pic"
        Me.Pic.Size = New System.Drawing.Size(516, 169)
        Me.Pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Pic.TabIndex = 0
        Me.Pic.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.t8
        Me.PictureBox1.Location = New System.Drawing.Point(471, 381)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 60)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "Il Joker"
        Me.Tlt.SetToolTip(Me.PictureBox1, "Giocare, giocare, giocare!")
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(470, 252)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label8.Size = New System.Drawing.Size(62, 125)
        Me.Label8.TabIndex = 32
        '
        'LblP8
        '
        Me.LblP8.BackColor = System.Drawing.SystemColors.Control
        Me.LblP8.Location = New System.Drawing.Point(474, 258)
        Me.LblP8.Name = "LblP8"
        Me.LblP8.Size = New System.Drawing.Size(54, 13)
        Me.LblP8.TabIndex = 33
        Me.LblP8.Text = "0 %"
        Me.LblP8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl8
        '
        Me.Lbl8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Lbl8.BackColor = System.Drawing.Color.GreenYellow
        Me.Lbl8.Location = New System.Drawing.Point(471, 374)
        Me.Lbl8.Name = "Lbl8"
        Me.Lbl8.Size = New System.Drawing.Size(60, 0)
        Me.Lbl8.TabIndex = 34
        '
        'FrmGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(540, 451)
        Me.Controls.Add(Me.LblP8)
        Me.Controls.Add(Me.Lbl8)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LblP7)
        Me.Controls.Add(Me.LblP6)
        Me.Controls.Add(Me.LblP5)
        Me.Controls.Add(Me.LblP4)
        Me.Controls.Add(Me.LblP3)
        Me.Controls.Add(Me.LblP2)
        Me.Controls.Add(Me.LblP1)
        Me.Controls.Add(Me.Lbl7)
        Me.Controls.Add(Me.Lbl6)
        Me.Controls.Add(Me.Lbl5)
        Me.Controls.Add(Me.Lbl4)
        Me.Controls.Add(Me.Lbl3)
        Me.Controls.Add(Me.Lbl2)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.Pic7)
        Me.Controls.Add(Me.Pic6)
        Me.Controls.Add(Me.Pic5)
        Me.Controls.Add(Me.Pic4)
        Me.Controls.Add(Me.Pic3)
        Me.Controls.Add(Me.Pic2)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.LblDescrizione)
        Me.Controls.Add(Me.LblTitolo)
        Me.Controls.Add(Me.Pic)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGame"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Oggi sei ..."
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic3 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic4 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic5 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic6 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic7 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents Lbl2 As System.Windows.Forms.Label
    Friend WithEvents Lbl3 As System.Windows.Forms.Label
    Friend WithEvents Lbl4 As System.Windows.Forms.Label
    Friend WithEvents Lbl5 As System.Windows.Forms.Label
    Friend WithEvents Lbl6 As System.Windows.Forms.Label
    Friend WithEvents Lbl7 As System.Windows.Forms.Label
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblP1 As System.Windows.Forms.Label
    Friend WithEvents LblP2 As System.Windows.Forms.Label
    Friend WithEvents LblP3 As System.Windows.Forms.Label
    Friend WithEvents LblP4 As System.Windows.Forms.Label
    Friend WithEvents LblP5 As System.Windows.Forms.Label
    Friend WithEvents LblP6 As System.Windows.Forms.Label
    Friend WithEvents LblP7 As System.Windows.Forms.Label
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents LblDescrizione As System.Windows.Forms.Label
    Friend WithEvents Pic As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblP8 As System.Windows.Forms.Label
    Friend WithEvents Lbl8 As System.Windows.Forms.Label
End Class
