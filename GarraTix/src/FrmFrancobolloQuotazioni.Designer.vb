<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFrancobolloQuotazioni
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFrancobolloQuotazioni))
        Dim iGKeyColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern9 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern7 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern8 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern11 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern12 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern13 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Me.CelLeftRO = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign
        Me.CelData = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelFonteQuotazione = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CmbFonteQuotazione = New TenTec.Windows.iGridLib.iGDropDownList
        Me.CelStatoUso = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CmbStatiUso = New TenTec.Windows.iGridLib.iGDropDownList
        Me.CelQuotazione = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelNote = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelCancella = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.LblNote = New System.Windows.Forms.ToolStripLabel
        Me.GrdDati = New TenTec.Windows.iGridLib.iGrid
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton
        Me.BtnAggiungiQuotazione = New System.Windows.Forms.ToolStripButton
        Me.TlsMenù.SuspendLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CelLeftRO
        '
        Me.CelLeftRO.ReadOnly = TenTec.Windows.iGridLib.iGBool.[True]
        Me.CelLeftRO.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        '
        'ColCenter
        '
        Me.ColCenter.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.ColCenter.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.WordWrap
        '
        'CelData
        '
        Me.CelData.FormatString = "{0:dd/MM/yyyy}"
        Me.CelData.ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
        Me.CelData.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'CelFonteQuotazione
        '
        Me.CelFonteQuotazione.DropDownControl = Me.CmbFonteQuotazione
        Me.CelFonteQuotazione.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelFonteQuotazione.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.DropDown
        '
        'CmbFonteQuotazione
        '
        Me.CmbFonteQuotazione.BackColor = System.Drawing.Color.Empty
        Me.CmbFonteQuotazione.ForeColor = System.Drawing.Color.Empty
        Me.CmbFonteQuotazione.SelItemBackColor = System.Drawing.Color.Empty
        Me.CmbFonteQuotazione.SelItemForeColor = System.Drawing.Color.Empty
        '
        'CelStatoUso
        '
        Me.CelStatoUso.DropDownControl = Me.CmbStatiUso
        Me.CelStatoUso.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelStatoUso.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.DropDown
        '
        'CmbStatiUso
        '
        Me.CmbStatiUso.AutoWidth = True
        Me.CmbStatiUso.BackColor = System.Drawing.Color.Empty
        Me.CmbStatiUso.ForeColor = System.Drawing.Color.Empty
        Me.CmbStatiUso.SelItemBackColor = System.Drawing.Color.Empty
        Me.CmbStatiUso.SelItemForeColor = System.Drawing.Color.Empty
        '
        'CelQuotazione
        '
        Me.CelQuotazione.FormatString = "{0:c2}"
        Me.CelQuotazione.ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
        Me.CelQuotazione.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight
        '
        'CelNote
        '
        Me.CelNote.ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
        Me.CelNote.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelNote.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.TextMultiLine
        '
        'CelCancella
        '
        Me.CelCancella.ImageAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.CelCancella.ImageList = Me.ImgLst
        Me.CelCancella.ReadOnly = TenTec.Windows.iGridLib.iGBool.[True]
        Me.CelCancella.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'ImgLst
        '
        Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLst.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgLst.Images.SetKeyName(0, "Delete.png")
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva, Me.BtnAggiungiQuotazione, Me.Sep1, Me.LblNote})
        Me.TlsMenù.Location = New System.Drawing.Point(0, 537)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(884, 25)
        Me.TlsMenù.TabIndex = 166
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(6, 25)
        '
        'LblNote
        '
        Me.LblNote.ForeColor = System.Drawing.Color.Gray
        Me.LblNote.Name = "LblNote"
        Me.LblNote.Size = New System.Drawing.Size(452, 22)
        Me.LblNote.Text = "Eventuali righe in grigio sono di proprietà di altri utenti e non è possibile mod" & _
            "ificarle."
        '
        'GrdDati
        '
        Me.GrdDati.AutoHeightRowMode = TenTec.Windows.iGridLib.iGAutoHeightRowMode.All
        Me.GrdDati.AutoResizeCols = True
        iGKeyColPattern1.AllowGrouping = False
        iGKeyColPattern1.AllowMoving = False
        iGKeyColPattern1.AllowSizing = False
        iGKeyColPattern1.CellStyle = Me.CelLeftRO
        iGKeyColPattern1.ColHdrStyle = Me.ColCenter
        iGKeyColPattern1.Key = "ID"
        iGKeyColPattern1.Visible = False
        iGColPattern1.AllowGrouping = False
        iGColPattern1.AllowMoving = False
        iGColPattern1.AllowSizing = False
        iGColPattern1.CellStyle = Me.CelData
        iGColPattern1.ColHdrStyle = Me.ColCenter
        iGColPattern1.Key = "Data"
        iGColPattern1.Text = "Data"
        iGColPattern1.Width = 100
        iGColPattern9.AllowGrouping = False
        iGColPattern9.AllowMoving = False
        iGColPattern9.AllowSizing = False
        iGColPattern9.CellStyle = Me.CelFonteQuotazione
        iGColPattern9.ColHdrStyle = Me.ColCenter
        iGColPattern9.Key = "FonteQuotazione"
        iGColPattern9.Text = "Fonte"
        iGColPattern9.Width = 200
        iGColPattern7.AllowGrouping = False
        iGColPattern7.AllowMoving = False
        iGColPattern7.AllowSizing = False
        iGColPattern7.CellStyle = Me.CelStatoUso
        iGColPattern7.ColHdrStyle = Me.ColCenter
        iGColPattern7.Key = "StatoUso"
        iGColPattern7.Text = "Stato d'uso"
        iGColPattern7.Width = 160
        iGColPattern8.AllowGrouping = False
        iGColPattern8.AllowMoving = False
        iGColPattern8.AllowSizing = False
        iGColPattern8.CellStyle = Me.CelQuotazione
        iGColPattern8.ColHdrStyle = Me.ColCenter
        iGColPattern8.Key = "Quotazione"
        iGColPattern8.Text = "Quotazione"
        iGColPattern8.Width = 100
        iGColPattern11.AllowGrouping = False
        iGColPattern11.AllowMoving = False
        iGColPattern11.CellStyle = Me.CelNote
        iGColPattern11.ColHdrStyle = Me.ColCenter
        iGColPattern11.Key = "Annotazioni"
        iGColPattern11.Text = "Note"
        iGColPattern11.Width = 220
        iGColPattern12.AllowGrouping = False
        iGColPattern12.AllowMoving = False
        iGColPattern12.AllowSizing = False
        iGColPattern12.CellStyle = Me.CelLeftRO
        iGColPattern12.ColHdrStyle = Me.ColCenter
        iGColPattern12.IncludeInSelect = False
        iGColPattern12.Key = "Utente"
        iGColPattern12.Text = "Utente"
        iGColPattern12.Width = 80
        iGColPattern13.AllowGrouping = False
        iGColPattern13.AllowMoving = False
        iGColPattern13.AllowSizing = False
        iGColPattern13.CellStyle = Me.CelCancella
        iGColPattern13.ColHdrStyle = Me.ColCenter
        iGColPattern13.DefaultCellImageIndex = 0
        iGColPattern13.IncludeInSelect = False
        iGColPattern13.Key = "Cancella"
        iGColPattern13.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern13.Width = 20
        Me.GrdDati.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {iGKeyColPattern1, iGColPattern1, iGColPattern9, iGColPattern7, iGColPattern8, iGColPattern11, iGColPattern12, iGColPattern13})
        Me.GrdDati.DefaultRow.Height = 21
        Me.GrdDati.DefaultRow.NormalCellHeight = 21
        Me.GrdDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdDati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdDati.Header.Height = 20
        Me.GrdDati.Location = New System.Drawing.Point(0, 0)
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.ShowControlsInAllCells = False
        Me.GrdDati.SingleClickEdit = True
        Me.GrdDati.Size = New System.Drawing.Size(884, 537)
        Me.GrdDati.TabIndex = 168
        Me.GrdDati.TreeCol = Nothing
        Me.GrdDati.TreeLines.Color = System.Drawing.SystemColors.WindowText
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
        'BtnAggiungiQuotazione
        '
        Me.BtnAggiungiQuotazione.AutoToolTip = False
        Me.BtnAggiungiQuotazione.Image = My.Resources.Resources.edit_add
        Me.BtnAggiungiQuotazione.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAggiungiQuotazione.Name = "BtnAggiungiQuotazione"
        Me.BtnAggiungiQuotazione.Size = New System.Drawing.Size(147, 22)
        Me.BtnAggiungiQuotazione.Text = "Aggiungi quotazione..."
        '
        'FrmFrancobolloQuotazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.GrdDati)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmFrancobolloQuotazioni"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quotazioni francobollo"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents GrdDati As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
    Friend WithEvents CmbStatiUso As TenTec.Windows.iGridLib.iGDropDownList
    Friend WithEvents CmbFonteQuotazione As TenTec.Windows.iGridLib.iGDropDownList
    Friend WithEvents CelQuotazione As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelStatoUso As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelFonteQuotazione As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelLeftRO As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelData As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelCancella As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents ImgLst As System.Windows.Forms.ImageList
    Friend WithEvents BtnAggiungiQuotazione As System.Windows.Forms.ToolStripButton
    Friend WithEvents CelNote As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LblNote As System.Windows.Forms.ToolStripLabel
End Class
