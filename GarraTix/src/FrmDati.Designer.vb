<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class FrmDati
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
        Dim iGColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern2 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern3 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern4 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern5 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDati))
        Me.CelLeft = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign
        Me.CelCancella = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton
        Me.BtnNuovo = New System.Windows.Forms.ToolStripButton
        Me.LblTitolo = New System.Windows.Forms.Label
        Me.GrdDati = New TenTec.Windows.iGridLib.iGrid
        Me.Combo1 = New TenTec.Windows.iGridLib.iGDropDownList
        Me.CelCombo = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelCombo2 = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.Combo2 = New TenTec.Windows.iGridLib.iGDropDownList
        Me.TlsMenù.SuspendLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CelLeft
        '
        Me.CelLeft.ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
        Me.CelLeft.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelLeft.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.IncludeTrailingSpaces
        '
        'ColCenter
        '
        Me.ColCenter.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.ColCenter.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.IncludeTrailingSpaces
        '
        'CelCancella
        '
        Me.CelCancella.ImageAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.CelCancella.ImageList = Me.ImgLst
        Me.CelCancella.ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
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
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva, Me.BtnNuovo})
        Me.TlsMenù.Location = New System.Drawing.Point(0, 537)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(845, 25)
        Me.TlsMenù.TabIndex = 165
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.Image = My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(54, 22)
        Me.BtnSalva.Text = "&Salva"
        '
        'BtnNuovo
        '
        Me.BtnNuovo.Image = My.Resources.Resources.edit_add
        Me.BtnNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnNuovo.Name = "BtnNuovo"
        Me.BtnNuovo.Size = New System.Drawing.Size(76, 22)
        Me.BtnNuovo.Text = "Aggiungi"
        '
        'LblTitolo
        '
        Me.LblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitolo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo.Location = New System.Drawing.Point(0, 0)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(845, 32)
        Me.LblTitolo.TabIndex = 164
        Me.LblTitolo.Tag = "Tabella (@Titolo)"
        Me.LblTitolo.Text = "Tabella (???)"
        Me.LblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrdDati
        '
        Me.GrdDati.AutoResizeCols = True
        Me.GrdDati.BorderStyle = TenTec.Windows.iGridLib.iGBorderStyle.FixedSingle
        iGColPattern1.AllowGrouping = False
        iGColPattern1.AllowMoving = False
        iGColPattern1.CellStyle = Me.CelLeft
        iGColPattern1.ColHdrStyle = Me.ColCenter
        iGColPattern1.Key = "Voce"
        iGColPattern1.Width = 399
        iGColPattern2.AllowGrouping = False
        iGColPattern2.AllowMoving = False
        iGColPattern2.CellStyle = Me.CelLeft
        iGColPattern2.ColHdrStyle = Me.ColCenter
        iGColPattern2.Key = "SottoVoce"
        iGColPattern2.Width = 424
        iGColPattern3.AllowGrouping = False
        iGColPattern3.AllowMoving = False
        iGColPattern3.AllowSizing = False
        iGColPattern3.CellStyle = Me.CelCancella
        iGColPattern3.ColHdrStyle = Me.ColCenter
        iGColPattern3.DefaultCellImageIndex = 0
        iGColPattern3.IncludeInSelect = False
        iGColPattern3.Key = "Cancella"
        iGColPattern3.SortType = TenTec.Windows.iGridLib.iGSortType.None
        iGColPattern3.Width = 20
        iGColPattern4.CellStyle = Me.CelLeft
        iGColPattern4.ColHdrStyle = Me.ColCenter
        iGColPattern4.Key = "VoceOriginale"
        iGColPattern4.Visible = False
        iGColPattern5.CellStyle = Me.CelLeft
        iGColPattern5.ColHdrStyle = Me.ColCenter
        iGColPattern5.Key = "SottoVoceOriginale"
        iGColPattern5.Visible = False
        Me.GrdDati.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {iGColPattern1, iGColPattern2, iGColPattern3, iGColPattern4, iGColPattern5})
        Me.GrdDati.DefaultRow.Height = 21
        Me.GrdDati.DefaultRow.NormalCellHeight = 21
        Me.GrdDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdDati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdDati.Header.Height = 19
        Me.GrdDati.Location = New System.Drawing.Point(0, 32)
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.SingleClickEdit = True
        Me.GrdDati.Size = New System.Drawing.Size(845, 505)
        Me.GrdDati.TabIndex = 166
        Me.GrdDati.TreeCol = Nothing
        Me.GrdDati.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'Combo1
        '
        Me.Combo1.BackColor = System.Drawing.Color.Empty
        Me.Combo1.ForeColor = System.Drawing.Color.Empty
        Me.Combo1.SelItemBackColor = System.Drawing.Color.Empty
        Me.Combo1.SelItemForeColor = System.Drawing.Color.Empty
        '
        'CelCombo
        '
        Me.CelCombo.DropDownControl = Me.Combo1
        Me.CelCombo.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelCombo.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.ComboPreferred
        '
        'CelCombo2
        '
        Me.CelCombo2.DropDownControl = Me.Combo2
        Me.CelCombo2.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        Me.CelCombo2.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.ComboPreferred
        '
        'Combo2
        '
        Me.Combo2.BackColor = System.Drawing.Color.Empty
        Me.Combo2.ForeColor = System.Drawing.Color.Empty
        Me.Combo2.SelItemBackColor = System.Drawing.Color.Empty
        Me.Combo2.SelItemForeColor = System.Drawing.Color.Empty
        '
        'FrmDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(845, 562)
        Me.Controls.Add(Me.GrdDati)
        Me.Controls.Add(Me.TlsMenù)
        Me.Controls.Add(Me.LblTitolo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "FrmDati"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tabella (???)"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents GrdDati As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents CelLeft As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
    Friend WithEvents CelCancella As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents ImgLst As System.Windows.Forms.ImageList
    Friend WithEvents Combo1 As TenTec.Windows.iGridLib.iGDropDownList
    Friend WithEvents CelCombo As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelCombo2 As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents Combo2 As TenTec.Windows.iGridLib.iGDropDownList
    Friend WithEvents BtnNuovo As System.Windows.Forms.ToolStripButton
End Class
