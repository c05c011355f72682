<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmIntro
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
        Me.LblTitolo2 = New System.Windows.Forms.Label
        Me.LblTitolo = New System.Windows.Forms.Label
        Me.LblLevel1Hs = New System.Windows.Forms.Label
        Me.LblLevel2Hs = New System.Windows.Forms.Label
        Me.LblLevel3Hs = New System.Windows.Forms.Label
        Me.LblLevel4Hs = New System.Windows.Forms.Label
        Me.PicProgress = New System.Windows.Forms.PictureBox
        Me.LblLoad = New System.Windows.Forms.Label
        Me.LblTop1001 = New System.Windows.Forms.Label
        Me.PicLevel1 = New System.Windows.Forms.Label
        Me.PnlLevel1 = New System.Windows.Forms.Panel
        Me.PnlLevel2 = New System.Windows.Forms.Panel
        Me.PicLevel2 = New System.Windows.Forms.Label
        Me.LblTop1002 = New System.Windows.Forms.Label
        Me.PnlLevel3 = New System.Windows.Forms.Panel
        Me.PicLevel3 = New System.Windows.Forms.Label
        Me.LblTop1003 = New System.Windows.Forms.Label
        Me.PnlLevel4 = New System.Windows.Forms.Panel
        Me.PicLevel4 = New System.Windows.Forms.Label
        Me.LblTop1004 = New System.Windows.Forms.Label
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlLevel1.SuspendLayout()
        Me.PnlLevel2.SuspendLayout()
        Me.PnlLevel3.SuspendLayout()
        Me.PnlLevel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblTitolo2
        '
        Me.LblTitolo2.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitolo2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo2.Location = New System.Drawing.Point(10, 54)
        Me.LblTitolo2.Name = "LblTitolo2"
        Me.LblTitolo2.Size = New System.Drawing.Size(814, 23)
        Me.LblTitolo2.TabIndex = 14
        Me.LblTitolo2.Text = "Organizza le serie in base all'anno d'emissione: dal più antico al più recente"
        Me.LblTitolo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTitolo
        '
        Me.LblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTitolo.Font = New System.Drawing.Font("Verdana", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo.Location = New System.Drawing.Point(10, 10)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(814, 44)
        Me.LblTitolo.TabIndex = 13
        Me.LblTitolo.Text = "Time Machine"
        Me.LblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLevel1Hs
        '
        Me.LblLevel1Hs.BackColor = System.Drawing.Color.Transparent
        Me.LblLevel1Hs.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblLevel1Hs.Location = New System.Drawing.Point(15, 55)
        Me.LblLevel1Hs.Name = "LblLevel1Hs"
        Me.LblLevel1Hs.Size = New System.Drawing.Size(167, 16)
        Me.LblLevel1Hs.TabIndex = 20
        Me.LblLevel1Hs.Text = "non classificato"
        Me.LblLevel1Hs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLevel2Hs
        '
        Me.LblLevel2Hs.BackColor = System.Drawing.Color.Transparent
        Me.LblLevel2Hs.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblLevel2Hs.Location = New System.Drawing.Point(15, 55)
        Me.LblLevel2Hs.Name = "LblLevel2Hs"
        Me.LblLevel2Hs.Size = New System.Drawing.Size(167, 16)
        Me.LblLevel2Hs.TabIndex = 20
        Me.LblLevel2Hs.Text = "non classificato"
        Me.LblLevel2Hs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLevel3Hs
        '
        Me.LblLevel3Hs.BackColor = System.Drawing.Color.Transparent
        Me.LblLevel3Hs.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblLevel3Hs.Location = New System.Drawing.Point(15, 55)
        Me.LblLevel3Hs.Name = "LblLevel3Hs"
        Me.LblLevel3Hs.Size = New System.Drawing.Size(167, 16)
        Me.LblLevel3Hs.TabIndex = 20
        Me.LblLevel3Hs.Text = "non classificato"
        Me.LblLevel3Hs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLevel4Hs
        '
        Me.LblLevel4Hs.BackColor = System.Drawing.Color.Transparent
        Me.LblLevel4Hs.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblLevel4Hs.Location = New System.Drawing.Point(15, 55)
        Me.LblLevel4Hs.Name = "LblLevel4Hs"
        Me.LblLevel4Hs.Size = New System.Drawing.Size(167, 16)
        Me.LblLevel4Hs.TabIndex = 20
        Me.LblLevel4Hs.Text = "non classificato"
        Me.LblLevel4Hs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicProgress
        '
        Me.PicProgress.BackColor = System.Drawing.Color.Transparent
        Me.PicProgress.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicProgress.Image = My.Resources.Resources.progressbar
        Me.PicProgress.Location = New System.Drawing.Point(282, 264)
        Me.PicProgress.Name = "PicProgress"
        Me.PicProgress.Size = New System.Drawing.Size(90, 13)
        Me.PicProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicProgress.TabIndex = 29
        Me.PicProgress.TabStop = False
        Me.PicProgress.Tag = "0"
        Me.PicProgress.Visible = False
        '
        'LblLoad
        '
        Me.LblLoad.BackColor = System.Drawing.Color.Transparent
        Me.LblLoad.Location = New System.Drawing.Point(375, 262)
        Me.LblLoad.Name = "LblLoad"
        Me.LblLoad.Size = New System.Drawing.Size(193, 16)
        Me.LblLoad.TabIndex = 30
        Me.LblLoad.Text = "Caricamento gioco in corso..."
        Me.LblLoad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblLoad.Visible = False
        '
        'LblTop1001
        '
        Me.LblTop1001.BackColor = System.Drawing.Color.Transparent
        Me.LblTop1001.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblTop1001.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblTop1001.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTop1001.Location = New System.Drawing.Point(15, 88)
        Me.LblTop1001.Name = "LblTop1001"
        Me.LblTop1001.Size = New System.Drawing.Size(167, 26)
        Me.LblTop1001.TabIndex = 31
        Me.LblTop1001.Tag = "0"
        Me.LblTop1001.Text = "TOP 100"
        Me.LblTop1001.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicLevel1
        '
        Me.PicLevel1.BackColor = System.Drawing.Color.Transparent
        Me.PicLevel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicLevel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicLevel1.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicLevel1.Location = New System.Drawing.Point(15, 15)
        Me.PicLevel1.Name = "PicLevel1"
        Me.PicLevel1.Size = New System.Drawing.Size(167, 40)
        Me.PicLevel1.TabIndex = 35
        Me.PicLevel1.Tag = "0"
        Me.PicLevel1.Text = "1° Livello"
        Me.PicLevel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlLevel1
        '
        Me.PnlLevel1.BackColor = System.Drawing.Color.Transparent
        Me.PnlLevel1.BackgroundImage = My.Resources.Resources.LV1Cornice
        Me.PnlLevel1.Controls.Add(Me.LblLevel1Hs)
        Me.PnlLevel1.Controls.Add(Me.PicLevel1)
        Me.PnlLevel1.Controls.Add(Me.LblTop1001)
        Me.PnlLevel1.Location = New System.Drawing.Point(13, 126)
        Me.PnlLevel1.Name = "PnlLevel1"
        Me.PnlLevel1.Padding = New System.Windows.Forms.Padding(15)
        Me.PnlLevel1.Size = New System.Drawing.Size(197, 129)
        Me.PnlLevel1.TabIndex = 43
        '
        'PnlLevel2
        '
        Me.PnlLevel2.BackColor = System.Drawing.Color.Transparent
        Me.PnlLevel2.BackgroundImage = My.Resources.Resources.LV2Cornice
        Me.PnlLevel2.Controls.Add(Me.LblLevel2Hs)
        Me.PnlLevel2.Controls.Add(Me.PicLevel2)
        Me.PnlLevel2.Controls.Add(Me.LblTop1002)
        Me.PnlLevel2.Location = New System.Drawing.Point(216, 126)
        Me.PnlLevel2.Name = "PnlLevel2"
        Me.PnlLevel2.Padding = New System.Windows.Forms.Padding(15)
        Me.PnlLevel2.Size = New System.Drawing.Size(197, 129)
        Me.PnlLevel2.TabIndex = 44
        '
        'PicLevel2
        '
        Me.PicLevel2.BackColor = System.Drawing.Color.Transparent
        Me.PicLevel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicLevel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicLevel2.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicLevel2.Location = New System.Drawing.Point(15, 15)
        Me.PicLevel2.Name = "PicLevel2"
        Me.PicLevel2.Size = New System.Drawing.Size(167, 40)
        Me.PicLevel2.TabIndex = 35
        Me.PicLevel2.Tag = "1"
        Me.PicLevel2.Text = "2° Livello"
        Me.PicLevel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTop1002
        '
        Me.LblTop1002.BackColor = System.Drawing.Color.Transparent
        Me.LblTop1002.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblTop1002.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblTop1002.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTop1002.Location = New System.Drawing.Point(15, 88)
        Me.LblTop1002.Name = "LblTop1002"
        Me.LblTop1002.Size = New System.Drawing.Size(167, 26)
        Me.LblTop1002.TabIndex = 31
        Me.LblTop1002.Tag = "1"
        Me.LblTop1002.Text = "TOP 100"
        Me.LblTop1002.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlLevel3
        '
        Me.PnlLevel3.BackColor = System.Drawing.Color.Transparent
        Me.PnlLevel3.BackgroundImage = My.Resources.Resources.LV3Cornice
        Me.PnlLevel3.Controls.Add(Me.LblLevel3Hs)
        Me.PnlLevel3.Controls.Add(Me.PicLevel3)
        Me.PnlLevel3.Controls.Add(Me.LblTop1003)
        Me.PnlLevel3.Location = New System.Drawing.Point(419, 126)
        Me.PnlLevel3.Name = "PnlLevel3"
        Me.PnlLevel3.Padding = New System.Windows.Forms.Padding(15)
        Me.PnlLevel3.Size = New System.Drawing.Size(197, 129)
        Me.PnlLevel3.TabIndex = 45
        '
        'PicLevel3
        '
        Me.PicLevel3.BackColor = System.Drawing.Color.Transparent
        Me.PicLevel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicLevel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicLevel3.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicLevel3.Location = New System.Drawing.Point(15, 15)
        Me.PicLevel3.Name = "PicLevel3"
        Me.PicLevel3.Size = New System.Drawing.Size(167, 40)
        Me.PicLevel3.TabIndex = 35
        Me.PicLevel3.Tag = "2"
        Me.PicLevel3.Text = "3° Livello"
        Me.PicLevel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTop1003
        '
        Me.LblTop1003.BackColor = System.Drawing.Color.Transparent
        Me.LblTop1003.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblTop1003.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblTop1003.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTop1003.Location = New System.Drawing.Point(15, 88)
        Me.LblTop1003.Name = "LblTop1003"
        Me.LblTop1003.Size = New System.Drawing.Size(167, 26)
        Me.LblTop1003.TabIndex = 31
        Me.LblTop1003.Tag = "2"
        Me.LblTop1003.Text = "TOP 100"
        Me.LblTop1003.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlLevel4
        '
        Me.PnlLevel4.BackColor = System.Drawing.Color.Transparent
        Me.PnlLevel4.BackgroundImage = My.Resources.Resources.LV4Cornice
        Me.PnlLevel4.Controls.Add(Me.LblLevel4Hs)
        Me.PnlLevel4.Controls.Add(Me.PicLevel4)
        Me.PnlLevel4.Controls.Add(Me.LblTop1004)
        Me.PnlLevel4.Location = New System.Drawing.Point(622, 126)
        Me.PnlLevel4.Name = "PnlLevel4"
        Me.PnlLevel4.Padding = New System.Windows.Forms.Padding(15)
        Me.PnlLevel4.Size = New System.Drawing.Size(197, 129)
        Me.PnlLevel4.TabIndex = 46
        '
        'PicLevel4
        '
        Me.PicLevel4.BackColor = System.Drawing.Color.Transparent
        Me.PicLevel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicLevel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PicLevel4.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PicLevel4.Location = New System.Drawing.Point(15, 15)
        Me.PicLevel4.Name = "PicLevel4"
        Me.PicLevel4.Size = New System.Drawing.Size(167, 40)
        Me.PicLevel4.TabIndex = 35
        Me.PicLevel4.Tag = "3"
        Me.PicLevel4.Text = "4° Livello"
        Me.PicLevel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTop1004
        '
        Me.LblTop1004.BackColor = System.Drawing.Color.Transparent
        Me.LblTop1004.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblTop1004.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblTop1004.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTop1004.Location = New System.Drawing.Point(15, 88)
        Me.LblTop1004.Name = "LblTop1004"
        Me.LblTop1004.Size = New System.Drawing.Size(167, 26)
        Me.LblTop1004.TabIndex = 31
        Me.LblTop1004.Tag = "3"
        Me.LblTop1004.Text = "TOP 100"
        Me.LblTop1004.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmIntro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.GradienteBlu
        Me.ClientSize = New System.Drawing.Size(834, 286)
        Me.Controls.Add(Me.PnlLevel4)
        Me.Controls.Add(Me.PnlLevel3)
        Me.Controls.Add(Me.PnlLevel2)
        Me.Controls.Add(Me.PnlLevel1)
        Me.Controls.Add(Me.LblLoad)
        Me.Controls.Add(Me.PicProgress)
        Me.Controls.Add(Me.LblTitolo2)
        Me.Controls.Add(Me.LblTitolo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmIntro"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Machine"
        CType(Me.PicProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlLevel1.ResumeLayout(False)
        Me.PnlLevel2.ResumeLayout(False)
        Me.PnlLevel3.ResumeLayout(False)
        Me.PnlLevel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblTitolo2 As System.Windows.Forms.Label
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents LblLevel1Hs As System.Windows.Forms.Label
    Friend WithEvents PicProgress As System.Windows.Forms.PictureBox
    Friend WithEvents LblLoad As System.Windows.Forms.Label
    Friend WithEvents LblTop1001 As System.Windows.Forms.Label
    Friend WithEvents PicLevel1 As System.Windows.Forms.Label
    Friend WithEvents PnlLevel1 As System.Windows.Forms.Panel
    Friend WithEvents PnlLevel2 As System.Windows.Forms.Panel
    Friend WithEvents LblLevel2Hs As System.Windows.Forms.Label
    Friend WithEvents PicLevel2 As System.Windows.Forms.Label
    Friend WithEvents LblTop1002 As System.Windows.Forms.Label
    Friend WithEvents PnlLevel3 As System.Windows.Forms.Panel
    Friend WithEvents LblLevel3Hs As System.Windows.Forms.Label
    Friend WithEvents PicLevel3 As System.Windows.Forms.Label
    Friend WithEvents LblTop1003 As System.Windows.Forms.Label
    Friend WithEvents PnlLevel4 As System.Windows.Forms.Panel
    Friend WithEvents LblLevel4Hs As System.Windows.Forms.Label
    Friend WithEvents PicLevel4 As System.Windows.Forms.Label
    Friend WithEvents LblTop1004 As System.Windows.Forms.Label
End Class
