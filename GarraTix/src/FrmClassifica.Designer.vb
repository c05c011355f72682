<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClassifica
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim iGColPattern6 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern1 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern10 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern3 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern7 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Dim iGColPattern8 As TenTec.Windows.iGridLib.iGColPattern = New TenTec.Windows.iGridLib.iGColPattern
        Me.CelPosizione = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.ColCenter = New TenTec.Windows.iGridLib.iGColHdrStyleDesign
        Me.CelNick = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelLivello = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelPunti = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelTempoTotale = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.CelData = New TenTec.Windows.iGridLib.iGCellStyleDesign
        Me.GrdClassifica = New TenTec.Windows.iGridLib.iGrid
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle(True)
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle(True)
        Me.CmbLivelli = New System.Windows.Forms.ComboBox
        Me.LblLivello = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblControlloAggiornamenti = New System.Windows.Forms.Label
        CType(Me.GrdClassifica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CelPosizione
        '
        Me.CelPosizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CelPosizione.ForeColor = System.Drawing.Color.Black
        Me.CelPosizione.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'ColCenter
        '
        Me.ColCenter.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        Me.ColCenter.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.NoWrap
        '
        'CelNick
        '
        Me.CelNick.ForeColor = System.Drawing.Color.Black
        Me.CelNick.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
        '
        'CelLivello
        '
        Me.CelLivello.ForeColor = System.Drawing.Color.Black
        Me.CelLivello.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'CelPunti
        '
        Me.CelPunti.ForeColor = System.Drawing.Color.Black
        Me.CelPunti.FormatString = "{0:n0}"
        Me.CelPunti.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight
        '
        'CelTempoTotale
        '
        Me.CelTempoTotale.ForeColor = System.Drawing.Color.Black
        Me.CelTempoTotale.FormatString = "{0:HH:mm:ss}"
        Me.CelTempoTotale.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'CelData
        '
        Me.CelData.ForeColor = System.Drawing.Color.Black
        Me.CelData.FormatString = "{0:dd/MM/yy HH:mm}"
        Me.CelData.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'GrdClassifica
        '
        Me.GrdClassifica.AutoResizeCols = True
        Me.GrdClassifica.BackColor = System.Drawing.Color.Transparent
        Me.GrdClassifica.BorderStyle = TenTec.Windows.iGridLib.iGBorderStyle.None
        iGColPattern6.AllowGrouping = False
        iGColPattern6.AllowMoving = False
        iGColPattern6.AllowSizing = False
        iGColPattern6.CellStyle = Me.CelPosizione
        iGColPattern6.ColHdrStyle = Me.ColCenter
        iGColPattern6.Key = "Posizione"
        iGColPattern6.Text = "Posizione"
        iGColPattern6.Width = 80
        iGColPattern1.AllowGrouping = False
        iGColPattern1.AllowMoving = False
        iGColPattern1.CellStyle = Me.CelNick
        iGColPattern1.ColHdrStyle = Me.ColCenter
        iGColPattern1.Key = "Nick"
        iGColPattern1.Text = "Nick"
        iGColPattern1.Width = 139
        iGColPattern10.AllowGrouping = False
        iGColPattern10.AllowMoving = False
        iGColPattern10.AllowSizing = False
        iGColPattern10.CellStyle = Me.CelLivello
        iGColPattern10.ColHdrStyle = Me.ColCenter
        iGColPattern10.Key = "Livello"
        iGColPattern10.Text = "Livello"
        iGColPattern10.Width = 160
        iGColPattern3.AllowGrouping = False
        iGColPattern3.AllowMoving = False
        iGColPattern3.AllowSizing = False
        iGColPattern3.CellStyle = Me.CelPunti
        iGColPattern3.ColHdrStyle = Me.ColCenter
        iGColPattern3.Key = "Punti"
        iGColPattern3.Text = "Punti"
        iGColPattern3.Width = 100
        iGColPattern7.AllowGrouping = False
        iGColPattern7.AllowMoving = False
        iGColPattern7.AllowSizing = False
        iGColPattern7.CellStyle = Me.CelTempoTotale
        iGColPattern7.ColHdrStyle = Me.ColCenter
        iGColPattern7.Key = "TempoTotale"
        iGColPattern7.Text = "Tempo totale"
        iGColPattern7.Width = 100
        iGColPattern8.AllowGrouping = False
        iGColPattern8.AllowMoving = False
        iGColPattern8.AllowSizing = False
        iGColPattern8.CellStyle = Me.CelData
        iGColPattern8.ColHdrStyle = Me.ColCenter
        iGColPattern8.Key = "Data"
        iGColPattern8.Text = "Data"
        iGColPattern8.Width = 140
        Me.GrdClassifica.Cols.AddRange(New TenTec.Windows.iGridLib.iGColPattern() {iGColPattern6, iGColPattern1, iGColPattern10, iGColPattern3, iGColPattern7, iGColPattern8})
        Me.GrdClassifica.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.GrdClassifica.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.GrdClassifica.DefaultRow.Height = 21
        Me.GrdClassifica.DefaultRow.NormalCellHeight = 21
        Me.GrdClassifica.FocusRect = False
        Me.GrdClassifica.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GrdClassifica.GridLines.Horizontal = New TenTec.Windows.iGridLib.iGPenStyle(System.Drawing.Color.SkyBlue, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Me.GrdClassifica.GridLines.HorizontalLastRow = New TenTec.Windows.iGridLib.iGPenStyle(System.Drawing.Color.SkyBlue, 1, System.Drawing.Drawing2D.DashStyle.Solid)
        Me.GrdClassifica.GridLines.Vertical = New TenTec.Windows.iGridLib.iGPenStyle(System.Drawing.SystemColors.ControlDark, 0, System.Drawing.Drawing2D.DashStyle.Solid)
        Me.GrdClassifica.GridLines.VerticalLastCol = New TenTec.Windows.iGridLib.iGPenStyle(System.Drawing.SystemColors.ControlDark, 0, System.Drawing.Drawing2D.DashStyle.Solid)
        Me.GrdClassifica.Header.Height = 20
        Me.GrdClassifica.Location = New System.Drawing.Point(15, 50)
        Me.GrdClassifica.Name = "GrdClassifica"
        Me.GrdClassifica.ReadOnly = True
        Me.GrdClassifica.RowMode = True
        Me.GrdClassifica.RowTextCol.CellStyle = Me.IGrid1RowTextColCellStyle
        Me.GrdClassifica.SelCellsBackColorNoFocus = System.Drawing.Color.Transparent
        Me.GrdClassifica.SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.One
        Me.GrdClassifica.SingleClickEdit = True
        Me.GrdClassifica.Size = New System.Drawing.Size(719, 443)
        Me.GrdClassifica.TabIndex = 0
        Me.GrdClassifica.TreeCol = Nothing
        Me.GrdClassifica.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'IGrid1DefaultCellStyle
        '
        '
        'IGrid1DefaultColHdrStyle
        '
        '
        'IGrid1RowTextColCellStyle
        '
        '
        'CmbLivelli
        '
        Me.CmbLivelli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLivelli.FormattingEnabled = True
        Me.CmbLivelli.Items.AddRange(New Object() {"1° Livello", "2° Livello", "3° Livello", "4° Livello"})
        Me.CmbLivelli.Location = New System.Drawing.Point(140, 14)
        Me.CmbLivelli.Name = "CmbLivelli"
        Me.CmbLivelli.Size = New System.Drawing.Size(215, 21)
        Me.CmbLivelli.TabIndex = 1
        '
        'LblLivello
        '
        Me.LblLivello.BackColor = System.Drawing.Color.Transparent
        Me.LblLivello.Location = New System.Drawing.Point(15, 13)
        Me.LblLivello.Name = "LblLivello"
        Me.LblLivello.Size = New System.Drawing.Size(125, 21)
        Me.LblLivello.TabIndex = 2
        Me.LblLivello.Text = "Seleziona un livello:"
        Me.LblLivello.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(450, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(284, 33)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "TOP 100"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblControlloAggiornamenti
        '
        Me.LblControlloAggiornamenti.BackColor = System.Drawing.Color.Transparent
        Me.LblControlloAggiornamenti.ForeColor = System.Drawing.Color.Gray
        Me.LblControlloAggiornamenti.Image = My.Resources.Resources.progressbar
        Me.LblControlloAggiornamenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblControlloAggiornamenti.Location = New System.Drawing.Point(251, 243)
        Me.LblControlloAggiornamenti.Name = "LblControlloAggiornamenti"
        Me.LblControlloAggiornamenti.Size = New System.Drawing.Size(244, 20)
        Me.LblControlloAggiornamenti.TabIndex = 9
        Me.LblControlloAggiornamenti.Text = "Caricamento classifica..."
        Me.LblControlloAggiornamenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblControlloAggiornamenti.Visible = False
        '
        'FrmClassifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.GradienteBlu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(747, 506)
        Me.Controls.Add(Me.LblControlloAggiornamenti)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblLivello)
        Me.Controls.Add(Me.CmbLivelli)
        Me.Controls.Add(Me.GrdClassifica)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FrmClassifica"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Machine - TOP 100"
        CType(Me.GrdClassifica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrdClassifica As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents CelNick As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents CmbLivelli As System.Windows.Forms.ComboBox
    Friend WithEvents LblLivello As System.Windows.Forms.Label
    Friend WithEvents CelPosizione As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelLivello As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelPunti As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelTempoTotale As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelData As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblControlloAggiornamenti As System.Windows.Forms.Label
End Class
