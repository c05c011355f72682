<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMessaggi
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
    'Può essere modificata in  Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim IGrid1ColTextColPattern As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim IGrid1ColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMessaggi))
        Me.GrdDati = New TenTec.Windows.iGridLib.iGrid
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.GrdDatiCol0CellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.GrdDatiCol1CellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrdDati
        '
        Me.GrdDati.AutoResizeCols = True
        Me.GrdDati.BorderStyle = TenTec.Windows.iGridLib.iGBorderStyle.Flat
        IGrid1ColTextColPattern.CellStyle = Me.GrdDatiCol0CellStyle
        IGrid1ColTextColPattern.ColHdrStyle = Me.ColCenter
        IGrid1ColTextColPattern.Text = "Messaggio"
        IGrid1ColTextColPattern.Width = 664
        IGrid1ColPattern1.CellStyle = Me.GrdDatiCol1CellStyle
        IGrid1ColPattern1.ColHdrStyle = Me.ColCenter
        IGrid1ColPattern1.Text = "Flag"
        IGrid1ColPattern1.Visible = False
        Me.GrdDati.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {IGrid1ColTextColPattern, IGrid1ColPattern1})
        Me.GrdDati.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.GrdDati.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.GrdDati.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdDati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdDati.Header.Height = 33
        Me.GrdDati.Header.Visible = False
        Me.GrdDati.Location = New System.Drawing.Point(0, 0)
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle
        Me.GrdDati.Size = New System.Drawing.Size(666, 418)
        Me.GrdDati.TabIndex = 0
        Me.GrdDati.TreeCol = Nothing
        Me.GrdDati.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'ColCenter
        '
        Me.ColCenter.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.ColCenter.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.NoWrap
        '
        'FrmMessaggi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(666, 418)
        Me.Controls.Add(Me.GrdDati)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmMessaggi"
        Me.Text = "Archivio messaggi"
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrdDati As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents GrdDatiCol0CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents GrdDatiCol1CellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
End Class
