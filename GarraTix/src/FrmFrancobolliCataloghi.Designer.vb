<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFrancobolliCataloghi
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
        Dim ColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim ColPattern2 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim ColPattern3 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim ColPattern4 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFrancobolliCataloghi))
        Me.CelLeftRO = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign
        Me.CelNumero = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.TlsMenù = New System.Windows.Forms.ToolStrip
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton
        Me.LblNote = New System.Windows.Forms.ToolStripLabel
        Me.GrdDati = New TenTec.Windows.iGridLib.iGrid
        Me.TlsMenù.SuspendLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CelLeftRO
        '
        CType(Me.CelLeftRO, TenTec.Windows.iGridLib.iGCellStyle).ReadOnly = TenTec.Windows.iGridLib.iGBool.[True]
        CType(Me.CelLeftRO, TenTec.Windows.iGridLib.iGStyleBase).TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        '
        'ColCenter
        '
        CType(Me.ColCenter, TenTec.Windows.iGridLib.iGStyleBase).TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        CType(Me.ColCenter, TenTec.Windows.iGridLib.iGStyleBase).TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.WordWrap
        '
        'CelNumero
        '
        CType(Me.CelNumero, TenTec.Windows.iGridLib.iGCellStyle).ReadOnly = TenTec.Windows.iGridLib.iGBool.[False]
        CType(Me.CelNumero, TenTec.Windows.iGridLib.iGStyleBase).TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva, Me.LblNote})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 365)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(597, 25)
        Me.TlsMenù.TabIndex = 4
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.Image = Global.GarraTix.My.Resources.Resources.save
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(99, 22)
        Me.BtnSalva.Text = "Salva e chiudi"
        '
        'LblNote
        '
        Me.LblNote.ForeColor = System.Drawing.Color.Gray
        Me.LblNote.Name = "LblNote"
        Me.LblNote.Size = New System.Drawing.Size(452, 22)
        Me.LblNote.Text = "Eventuali righe in grigio sono di proprietà di altri utenti e non è possibile modi" & _
            "ficarle."
        '
        'GrdDati
        '
        Me.GrdDati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdDati.AutoResizeCols = True
        Me.GrdDati.AutoWidthColMode = TenTec.Windows.iGridLib.iGAutoWidthColMode.SumWidth
        Me.GrdDati.BorderStyle = TenTec.Windows.iGridLib.iGBorderStyle.Flat
        ColPattern1.AllowGrouping = False
        ColPattern1.AllowMoving = False
        ColPattern1.AllowSizing = False
        ColPattern1.CellStyle = Me.CelLeftRO
        ColPattern1.ColHdrStyle = Me.ColCenter
        ColPattern1.Key = "ID"
        ColPattern1.Visible = False
        ColPattern2.AllowGrouping = False
        ColPattern2.AllowMoving = False
        ColPattern2.CellStyle = Me.CelLeftRO
        ColPattern2.ColHdrStyle = Me.ColCenter
        ColPattern2.IncludeInSelect = False
        ColPattern2.Key = "Catalogo"
        ColPattern2.Text = "Catalogo"
        ColPattern2.Width = 375
        ColPattern3.AllowGrouping = False
        ColPattern3.AllowMoving = False
        ColPattern3.AllowSizing = False
        ColPattern3.CellStyle = Me.CelNumero
        ColPattern3.ColHdrStyle = Me.ColCenter
        ColPattern3.Key = "Numero"
        ColPattern3.Text = "Numerazione"
        ColPattern3.Width = 120
        ColPattern4.AllowGrouping = False
        ColPattern4.AllowMoving = False
        ColPattern4.AllowSizing = False
        ColPattern4.CellStyle = Me.CelLeftRO
        ColPattern4.ColHdrStyle = Me.ColCenter
        ColPattern4.IncludeInSelect = False
        ColPattern4.Key = "Utente"
        ColPattern4.Text = "Utente"
        ColPattern4.Width = 100
        Me.GrdDati.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {ColPattern1, ColPattern2, ColPattern3, ColPattern4})
        Me.GrdDati.DefaultRow.Height = 21
        Me.GrdDati.DefaultRow.NormalCellHeight = 21
        Me.GrdDati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdDati.Header.Height = 20
        Me.GrdDati.Location = New System.Drawing.Point(12, 13)
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.SingleClickEdit = True
        Me.GrdDati.Size = New System.Drawing.Size(597, 349)
        Me.GrdDati.TabIndex = 5
        Me.GrdDati.TreeCol = Nothing
        Me.GrdDati.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'FrmFrancobolliCataloghi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.GarraTix.My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(621, 400)
        Me.Controls.Add(Me.GrdDati)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFrancobolliCataloghi"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Numerazione cataloghi"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents GrdDati As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents CelLeftRO As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
    Friend WithEvents CelNumero As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents LblNote As System.Windows.Forms.ToolStripLabel
End Class
