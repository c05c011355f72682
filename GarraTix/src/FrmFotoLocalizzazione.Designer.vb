<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFotoLocalizzazione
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
        Dim iGColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern2 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern3 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern4 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern5 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern6 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern7 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern8 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim iGColPattern9 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFotoLocalizzazione))
        Me.CelLeftRO = New TenTec.Windows.iGridLib.iGCellStyleDesign()
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign()
        Me.CelRightRO = New TenTec.Windows.iGridLib.iGCellStyleDesign()
        Me.CelTag = New TenTec.Windows.iGridLib.iGCellStyleDesign()
        Me.CelStatoUso = New TenTec.Windows.iGridLib.iGCellStyleDesign()
        Me.CmbStatiUso = New TenTec.Windows.iGridLib.iGDropDownList()
        Me.CelPosseduto = New TenTec.Windows.iGridLib.iGCellStyleDesign()
        Me.CelCenterRO = New TenTec.Windows.iGridLib.iGCellStyleDesign()
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton()
        Me.GrdDati = New TenTec.Windows.iGridLib.iGrid()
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
        Me.ColCenter.TextFormatFlags = CType(4096, TenTec.Windows.iGridLib.iGStringFormatFlags)
        '
        'CelRightRO
        '
        Me.CelRightRO.ReadOnly = TenTec.Windows.iGridLib.iGBool.[True]
        Me.CelRightRO.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight
        '
        'CelTag
        '
        Me.CelTag.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        '
        'CelStatoUso
        '
        Me.CelStatoUso.DropDownControl = Me.CmbStatiUso
        Me.CelStatoUso.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelStatoUso.TypeFlags = CType(4, TenTec.Windows.iGridLib.iGCellTypeFlags)
        '
        'CmbStatiUso
        '
        Me.CmbStatiUso.AutoWidth = True
        Me.CmbStatiUso.BackColor = System.Drawing.Color.Empty
        Me.CmbStatiUso.ForeColor = System.Drawing.Color.Empty
        Me.CmbStatiUso.SelItemBackColor = System.Drawing.Color.Empty
        Me.CmbStatiUso.SelItemForeColor = System.Drawing.Color.Empty
        '
        'CelPosseduto
        '
        Me.CelPosseduto.ImageAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.CelPosseduto.ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
        Me.CelPosseduto.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.CelPosseduto.Type = CType(2, TenTec.Windows.iGridLib.iGCellType)
        '
        'CelCenterRO
        '
        Me.CelCenterRO.ReadOnly = TenTec.Windows.iGridLib.iGBool.[True]
        Me.CelCenterRO.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'TlsMenù
        '
        Me.TlsMenù.AutoSize = False
        Me.TlsMenù.BackColor = System.Drawing.Color.White
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva})
        Me.TlsMenù.Location = New System.Drawing.Point(0, 335)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.ShowItemToolTips = False
        Me.TlsMenù.Size = New System.Drawing.Size(857, 27)
        Me.TlsMenù.TabIndex = 1
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.Image = My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(99, 24)
        Me.BtnSalva.Text = "Salva e chiudi"
        '
        'GrdDati
        '
        Me.GrdDati.AutoHeightRowMode = CType(2, TenTec.Windows.iGridLib.iGAutoHeightRowMode)
        Me.GrdDati.AutoResizeCols = True
        Me.GrdDati.BorderStyle = CType(2, TenTec.Windows.iGridLib.iGBorderStyle)
        iGColPattern1.AllowGrouping = False
        iGColPattern1.AllowMoving = False
        iGColPattern1.AllowSizing = False
        iGColPattern1.CellStyle = Me.CelLeftRO
        iGColPattern1.ColHdrStyle = Me.ColCenter
        iGColPattern1.DefaultCellValue = "Foto"
        iGColPattern1.IncludeInSelect = False
        iGColPattern1.Key = "Foto"
        iGColPattern1.Text = "Foto"
        iGColPattern1.Width = 80
        iGColPattern2.AllowGrouping = False
        iGColPattern2.AllowMoving = False
        iGColPattern2.CellStyle = Me.CelLeftRO
        iGColPattern2.ColHdrStyle = Me.ColCenter
        iGColPattern2.IncludeInSelect = False
        iGColPattern2.Key = "Raccoglitore"
        iGColPattern2.Text = "Raccoglitore"
        iGColPattern2.Width = 355
        iGColPattern3.AllowGrouping = False
        iGColPattern3.AllowMoving = False
        iGColPattern3.AllowSizing = False
        iGColPattern3.CellStyle = Me.CelRightRO
        iGColPattern3.ColHdrStyle = Me.ColCenter
        iGColPattern3.IncludeInSelect = False
        iGColPattern3.Key = "Pagina"
        iGColPattern3.Text = "Pagina"
        iGColPattern3.Width = 60
        iGColPattern4.AllowGrouping = False
        iGColPattern4.AllowMoving = False
        iGColPattern4.AllowSizing = False
        iGColPattern4.CellStyle = Me.CelTag
        iGColPattern4.ColHdrStyle = Me.ColCenter
        iGColPattern4.Key = "Tag"
        iGColPattern4.Text = "Tag"
        iGColPattern4.Width = 120
        iGColPattern5.AllowGrouping = False
        iGColPattern5.AllowMoving = False
        iGColPattern5.AllowSizing = False
        iGColPattern5.CellStyle = Me.CelStatoUso
        iGColPattern5.ColHdrStyle = Me.ColCenter
        iGColPattern5.Key = "StatoUso"
        iGColPattern5.Text = "Stato d'uso"
        iGColPattern5.Width = 160
        iGColPattern6.AllowGrouping = False
        iGColPattern6.AllowMoving = False
        iGColPattern6.AllowSizing = False
        iGColPattern6.CellStyle = Me.CelPosseduto
        iGColPattern6.ColHdrStyle = Me.ColCenter
        iGColPattern6.Key = "Posseduto"
        iGColPattern6.Text = "Posseduto"
        iGColPattern6.Width = 80
        iGColPattern7.AllowGrouping = False
        iGColPattern7.AllowMoving = False
        iGColPattern7.AllowSizing = False
        iGColPattern7.CellStyle = Me.CelLeftRO
        iGColPattern7.ColHdrStyle = Me.ColCenter
        iGColPattern7.IncludeInSelect = False
        iGColPattern7.Key = "ID"
        iGColPattern7.Visible = False
        iGColPattern7.Width = 18
        iGColPattern8.AllowGrouping = False
        iGColPattern8.AllowMoving = False
        iGColPattern8.AllowSizing = False
        iGColPattern8.CellStyle = Me.CelLeftRO
        iGColPattern8.ColHdrStyle = Me.ColCenter
        iGColPattern8.IncludeInSelect = False
        iGColPattern8.Key = "IdArchivioBasiFoto"
        iGColPattern8.Visible = False
        iGColPattern8.Width = 18
        iGColPattern9.AllowGrouping = False
        iGColPattern9.AllowMoving = False
        iGColPattern9.AllowSizing = False
        iGColPattern9.CellStyle = Me.CelLeftRO
        iGColPattern9.ColHdrStyle = Me.ColCenter
        iGColPattern9.IncludeInSelect = False
        iGColPattern9.Key = "IdRaccoglitore"
        iGColPattern9.Visible = False
        iGColPattern9.Width = 18
        Me.GrdDati.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {iGColPattern1, iGColPattern2, iGColPattern3, iGColPattern4, iGColPattern5, iGColPattern6, iGColPattern7, iGColPattern8, iGColPattern9})
        Me.GrdDati.DefaultRow.Height = 22
        Me.GrdDati.DefaultRow.NormalCellHeight = 22
        Me.GrdDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdDati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdDati.Header.Height = 20
        Me.GrdDati.Location = New System.Drawing.Point(0, 0)
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.SingleClickEdit = True
        Me.GrdDati.Size = New System.Drawing.Size(857, 335)
        Me.GrdDati.TabIndex = 2
        Me.GrdDati.TreeCol = Nothing
        Me.GrdDati.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'FrmFotoLocalizzazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(857, 362)
        Me.Controls.Add(Me.GrdDati)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 400)
        Me.Name = "FrmFotoLocalizzazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Localizzazione"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColRaccoglitore As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents GrdDati As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
    Friend WithEvents CelTag As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelRightRO As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelLeftRO As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CmbStatiUso As TenTec.Windows.iGridLib.iGDropDownList
    Friend WithEvents CelStatoUso As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelCenterRO As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelPosseduto As TenTec.Windows.iGridLib.iGCellStyleDesign
End Class
