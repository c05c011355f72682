<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQuotazioneAggiungi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmQuotazioneAggiungi))
        Me.LblData = New System.Windows.Forms.Label()
        Me.DtpData = New System.Windows.Forms.DateTimePicker()
        Me.LblFonte = New System.Windows.Forms.Label()
        Me.CmbFonte = New System.Windows.Forms.ComboBox()
        Me.L = New System.Windows.Forms.Label()
        Me.CmbStatoUso = New System.Windows.Forms.ComboBox()
        Me.LblQuotazione = New System.Windows.Forms.Label()
        Me.TxtQuotazione = New System.Windows.Forms.TextBox()
        Me.LblNote = New System.Windows.Forms.Label()
        Me.TxtNote = New System.Windows.Forms.TextBox()
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton()
        Me.Err1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TlsMenù.SuspendLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblData
        '
        Me.LblData.BackColor = System.Drawing.Color.Transparent
        Me.LblData.Location = New System.Drawing.Point(16, 14)
        Me.LblData.Name = "LblData"
        Me.LblData.Size = New System.Drawing.Size(82, 21)
        Me.LblData.TabIndex = 0
        Me.LblData.Text = "Data:"
        Me.LblData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DtpData
        '
        Me.DtpData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpData.Location = New System.Drawing.Point(104, 14)
        Me.DtpData.Name = "DtpData"
        Me.DtpData.Size = New System.Drawing.Size(106, 21)
        Me.DtpData.TabIndex = 1
        '
        'LblFonte
        '
        Me.LblFonte.BackColor = System.Drawing.Color.Transparent
        Me.LblFonte.Location = New System.Drawing.Point(16, 40)
        Me.LblFonte.Name = "LblFonte"
        Me.LblFonte.Size = New System.Drawing.Size(82, 21)
        Me.LblFonte.TabIndex = 2
        Me.LblFonte.Text = "Fonte:"
        Me.LblFonte.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbFonte
        '
        Me.CmbFonte.DisplayMember = "Voce"
        Me.CmbFonte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFonte.FormattingEnabled = True
        Me.CmbFonte.Location = New System.Drawing.Point(104, 41)
        Me.CmbFonte.Name = "CmbFonte"
        Me.CmbFonte.Size = New System.Drawing.Size(347, 21)
        Me.CmbFonte.TabIndex = 3
        Me.CmbFonte.ValueMember = "Voce"
        '
        'L
        '
        Me.L.BackColor = System.Drawing.Color.Transparent
        Me.L.Location = New System.Drawing.Point(16, 67)
        Me.L.Name = "L"
        Me.L.Size = New System.Drawing.Size(82, 21)
        Me.L.TabIndex = 4
        Me.L.Text = "Stato d'uso"
        Me.L.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbStatoUso
        '
        Me.CmbStatoUso.DisplayMember = "Voce"
        Me.CmbStatoUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbStatoUso.FormattingEnabled = True
        Me.CmbStatoUso.Location = New System.Drawing.Point(104, 68)
        Me.CmbStatoUso.Name = "CmbStatoUso"
        Me.CmbStatoUso.Size = New System.Drawing.Size(347, 21)
        Me.CmbStatoUso.TabIndex = 5
        Me.CmbStatoUso.ValueMember = "Voce"
        '
        'LblQuotazione
        '
        Me.LblQuotazione.BackColor = System.Drawing.Color.Transparent
        Me.LblQuotazione.Location = New System.Drawing.Point(16, 95)
        Me.LblQuotazione.Name = "LblQuotazione"
        Me.LblQuotazione.Size = New System.Drawing.Size(82, 21)
        Me.LblQuotazione.TabIndex = 6
        Me.LblQuotazione.Text = "Quotazione:"
        Me.LblQuotazione.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtQuotazione
        '
        Me.TxtQuotazione.Location = New System.Drawing.Point(104, 95)
        Me.TxtQuotazione.MaxLength = 10
        Me.TxtQuotazione.Name = "TxtQuotazione"
        Me.TxtQuotazione.Size = New System.Drawing.Size(100, 21)
        Me.TxtQuotazione.TabIndex = 7
        '
        'LblNote
        '
        Me.LblNote.BackColor = System.Drawing.Color.Transparent
        Me.LblNote.Location = New System.Drawing.Point(16, 121)
        Me.LblNote.Name = "LblNote"
        Me.LblNote.Size = New System.Drawing.Size(82, 21)
        Me.LblNote.TabIndex = 8
        Me.LblNote.Text = "Note:"
        Me.LblNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtNote
        '
        Me.TxtNote.Location = New System.Drawing.Point(104, 122)
        Me.TxtNote.MaxLength = 255
        Me.TxtNote.Multiline = True
        Me.TxtNote.Name = "TxtNote"
        Me.TxtNote.Size = New System.Drawing.Size(347, 74)
        Me.TxtNote.TabIndex = 9
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 227)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Size = New System.Drawing.Size(462, 25)
        Me.TlsMenù.TabIndex = 167
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.Image = My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(99, 22)
        Me.BtnSalva.Text = "&Salva e chiudi"
        '
        'Err1
        '
        Me.Err1.ContainerControl = Me
        '
        'FrmQuotazioneAggiungi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(486, 262)
        Me.Controls.Add(Me.TlsMenù)
        Me.Controls.Add(Me.TxtNote)
        Me.Controls.Add(Me.LblNote)
        Me.Controls.Add(Me.TxtQuotazione)
        Me.Controls.Add(Me.LblQuotazione)
        Me.Controls.Add(Me.CmbStatoUso)
        Me.Controls.Add(Me.L)
        Me.Controls.Add(Me.CmbFonte)
        Me.Controls.Add(Me.LblFonte)
        Me.Controls.Add(Me.DtpData)
        Me.Controls.Add(Me.LblData)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmQuotazioneAggiungi"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aggiunta quotazione"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblData As System.Windows.Forms.Label
    Friend WithEvents DtpData As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblFonte As System.Windows.Forms.Label
    Friend WithEvents CmbFonte As System.Windows.Forms.ComboBox
    Friend WithEvents L As System.Windows.Forms.Label
    Friend WithEvents CmbStatoUso As System.Windows.Forms.ComboBox
    Friend WithEvents LblQuotazione As System.Windows.Forms.Label
    Friend WithEvents TxtQuotazione As System.Windows.Forms.TextBox
    Friend WithEvents LblNote As System.Windows.Forms.Label
    Friend WithEvents TxtNote As System.Windows.Forms.TextBox
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents Err1 As System.Windows.Forms.ErrorProvider
End Class
