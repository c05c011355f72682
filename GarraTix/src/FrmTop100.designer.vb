<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTop100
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTop100))
        Me.PicTopo = New System.Windows.Forms.PictureBox
        Me.LblTop = New System.Windows.Forms.Label
        Me.LblClassifica = New System.Windows.Forms.Label
        Me.PnlClassifica = New System.Windows.Forms.Panel
        Me.LblControlloAggiornamenti = New System.Windows.Forms.Label
        Me.LblInfo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.PicTopo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlClassifica.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicTopo
        '
        Me.PicTopo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicTopo.BackColor = System.Drawing.Color.Transparent
        Me.PicTopo.Image = My.Resources.Resources.t6
        Me.PicTopo.Location = New System.Drawing.Point(418, 278)
        Me.PicTopo.Name = "PicTopo"
        Me.PicTopo.Size = New System.Drawing.Size(244, 246)
        Me.PicTopo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicTopo.TabIndex = 0
        Me.PicTopo.TabStop = False
        '
        'LblTop
        '
        Me.LblTop.BackColor = System.Drawing.Color.Transparent
        Me.LblTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTop.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTop.Location = New System.Drawing.Point(10, 10)
        Me.LblTop.Name = "LblTop"
        Me.LblTop.Size = New System.Drawing.Size(655, 23)
        Me.LblTop.TabIndex = 1
        Me.LblTop.Text = "TOP 100 - La classifica dei condivisori"
        Me.LblTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblClassifica
        '
        Me.LblClassifica.AutoSize = True
        Me.LblClassifica.BackColor = System.Drawing.Color.Transparent
        Me.LblClassifica.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClassifica.Location = New System.Drawing.Point(8, 9)
        Me.LblClassifica.Name = "LblClassifica"
        Me.LblClassifica.Size = New System.Drawing.Size(0, 13)
        Me.LblClassifica.TabIndex = 2
        '
        'PnlClassifica
        '
        Me.PnlClassifica.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PnlClassifica.AutoScroll = True
        Me.PnlClassifica.BackColor = System.Drawing.Color.Transparent
        Me.PnlClassifica.BackgroundImage = My.Resources.Resources.Gray
        Me.PnlClassifica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PnlClassifica.Controls.Add(Me.LblControlloAggiornamenti)
        Me.PnlClassifica.Controls.Add(Me.LblClassifica)
        Me.PnlClassifica.Location = New System.Drawing.Point(14, 50)
        Me.PnlClassifica.Name = "PnlClassifica"
        Me.PnlClassifica.Size = New System.Drawing.Size(398, 474)
        Me.PnlClassifica.TabIndex = 3
        '
        'LblControlloAggiornamenti
        '
        Me.LblControlloAggiornamenti.BackColor = System.Drawing.Color.Transparent
        Me.LblControlloAggiornamenti.ForeColor = System.Drawing.Color.Gray
        Me.LblControlloAggiornamenti.Image = My.Resources.Resources.progressbar
        Me.LblControlloAggiornamenti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblControlloAggiornamenti.Location = New System.Drawing.Point(78, 228)
        Me.LblControlloAggiornamenti.Name = "LblControlloAggiornamenti"
        Me.LblControlloAggiornamenti.Size = New System.Drawing.Size(244, 20)
        Me.LblControlloAggiornamenti.TabIndex = 8
        Me.LblControlloAggiornamenti.Text = "Caricamento classifica..."
        Me.LblControlloAggiornamenti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblControlloAggiornamenti.Visible = False
        '
        'LblInfo
        '
        Me.LblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInfo.Location = New System.Drawing.Point(418, 159)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(244, 93)
        Me.LblInfo.TabIndex = 4
        Me.LblInfo.Text = "...Ciò che conservi per te, lo hai già perduto. Ciò che doni gli altri, sarà tuo p" & _
            "er sempre."
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(418, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "(J. Recla)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmTop100
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(675, 537)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.PnlClassifica)
        Me.Controls.Add(Me.LblTop)
        Me.Controls.Add(Me.PicTopo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmTop100"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Top 100"
        CType(Me.PicTopo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlClassifica.ResumeLayout(False)
        Me.PnlClassifica.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicTopo As System.Windows.Forms.PictureBox
    Friend WithEvents LblTop As System.Windows.Forms.Label
    Friend WithEvents LblClassifica As System.Windows.Forms.Label
    Friend WithEvents PnlClassifica As System.Windows.Forms.Panel
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents LblControlloAggiornamenti As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
