<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTrasferimento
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTrasferimento))
        Me.LblPercentuale = New System.Windows.Forms.Label()
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnAnnullaTrasferimento = New System.Windows.Forms.ToolStripButton()
        Me.LblInfo2 = New System.Windows.Forms.Label()
        Me.PicProgress = New System.Windows.Forms.PictureBox()
        Me.TlsMenù.SuspendLayout()
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblPercentuale
        '
        Me.LblPercentuale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblPercentuale.BackColor = System.Drawing.Color.Transparent
        Me.LblPercentuale.Font = New System.Drawing.Font("Arial Black", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPercentuale.ForeColor = System.Drawing.Color.SkyBlue
        Me.LblPercentuale.Location = New System.Drawing.Point(12, 62)
        Me.LblPercentuale.Name = "LblPercentuale"
        Me.LblPercentuale.Size = New System.Drawing.Size(410, 47)
        Me.LblPercentuale.TabIndex = 0
        Me.LblPercentuale.Text = "100 %"
        Me.LblPercentuale.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblInfo
        '
        Me.LblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Location = New System.Drawing.Point(12, 109)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(410, 23)
        Me.LblInfo.TabIndex = 1
        Me.LblInfo.Text = "0 / 0"
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnAnnullaTrasferimento})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 139)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(410, 25)
        Me.TlsMenù.TabIndex = 47
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnAnnullaTrasferimento
        '
        Me.BtnAnnullaTrasferimento.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAnnullaTrasferimento.Image = My.Resources.Resources.Delete
        Me.BtnAnnullaTrasferimento.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAnnullaTrasferimento.Name = "BtnAnnullaTrasferimento"
        Me.BtnAnnullaTrasferimento.Size = New System.Drawing.Size(68, 22)
        Me.BtnAnnullaTrasferimento.Text = "Annulla"
        '
        'LblInfo2
        '
        Me.LblInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfo2.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo2.Location = New System.Drawing.Point(12, 10)
        Me.LblInfo2.Name = "LblInfo2"
        Me.LblInfo2.Size = New System.Drawing.Size(410, 30)
        Me.LblInfo2.TabIndex = 48
        Me.LblInfo2.Text = "Attendere prego, comunicazione in corso..."
        Me.LblInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicProgress
        '
        Me.PicProgress.Image = My.Resources.Resources.progressbar
        Me.PicProgress.Location = New System.Drawing.Point(171, 46)
        Me.PicProgress.Name = "PicProgress"
        Me.PicProgress.Size = New System.Drawing.Size(90, 13)
        Me.PicProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicProgress.TabIndex = 49
        Me.PicProgress.TabStop = False
        '
        'FrmTrasferimento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(434, 174)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicProgress)
        Me.Controls.Add(Me.LblInfo2)
        Me.Controls.Add(Me.TlsMenù)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.LblPercentuale)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmTrasferimento"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trasferimento"
        Me.TopMost = True
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblPercentuale As System.Windows.Forms.Label
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnAnnullaTrasferimento As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblInfo2 As System.Windows.Forms.Label
    Friend WithEvents PicProgress As System.Windows.Forms.PictureBox
End Class
