<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTabellaAggiungiRecord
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTabellaAggiungiRecord))
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnSalva = New System.Windows.Forms.ToolStripButton()
        Me.LblCampo2 = New System.Windows.Forms.Label()
        Me.LblCampo1 = New System.Windows.Forms.Label()
        Me.TxtCampo1 = New System.Windows.Forms.TextBox()
        Me.TxtCampo2 = New System.Windows.Forms.TextBox()
        Me.CmbCampo1 = New System.Windows.Forms.ComboBox()
        Me.CmbCampo2 = New System.Windows.Forms.ComboBox()
        Me.Err1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TlsMenù.SuspendLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnSalva})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 130)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Size = New System.Drawing.Size(386, 25)
        Me.TlsMenù.TabIndex = 168
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnSalva
        '
        Me.BtnSalva.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSalva.Image = My.Resources.Resources.edit_add
        Me.BtnSalva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSalva.Name = "BtnSalva"
        Me.BtnSalva.Size = New System.Drawing.Size(76, 22)
        Me.BtnSalva.Text = "&Aggiungi"
        '
        'LblCampo2
        '
        Me.LblCampo2.BackColor = System.Drawing.Color.Transparent
        Me.LblCampo2.Location = New System.Drawing.Point(15, 71)
        Me.LblCampo2.Name = "LblCampo2"
        Me.LblCampo2.Size = New System.Drawing.Size(105, 47)
        Me.LblCampo2.TabIndex = 170
        Me.LblCampo2.Text = "Campo2:"
        Me.LblCampo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LblCampo2.Visible = False
        '
        'LblCampo1
        '
        Me.LblCampo1.BackColor = System.Drawing.Color.Transparent
        Me.LblCampo1.Location = New System.Drawing.Point(15, 19)
        Me.LblCampo1.Name = "LblCampo1"
        Me.LblCampo1.Size = New System.Drawing.Size(105, 21)
        Me.LblCampo1.TabIndex = 169
        Me.LblCampo1.Text = "Campo1:"
        Me.LblCampo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtCampo1
        '
        Me.TxtCampo1.Location = New System.Drawing.Point(119, 19)
        Me.TxtCampo1.MaxLength = 255
        Me.TxtCampo1.Multiline = True
        Me.TxtCampo1.Name = "TxtCampo1"
        Me.TxtCampo1.Size = New System.Drawing.Size(262, 46)
        Me.TxtCampo1.TabIndex = 171
        '
        'TxtCampo2
        '
        Me.TxtCampo2.Location = New System.Drawing.Point(119, 72)
        Me.TxtCampo2.MaxLength = 255
        Me.TxtCampo2.Multiline = True
        Me.TxtCampo2.Name = "TxtCampo2"
        Me.TxtCampo2.Size = New System.Drawing.Size(262, 46)
        Me.TxtCampo2.TabIndex = 172
        Me.TxtCampo2.Visible = False
        '
        'CmbCampo1
        '
        Me.CmbCampo1.DisplayMember = "Voce"
        Me.CmbCampo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCampo1.FormattingEnabled = True
        Me.CmbCampo1.Location = New System.Drawing.Point(119, 20)
        Me.CmbCampo1.Name = "CmbCampo1"
        Me.CmbCampo1.Size = New System.Drawing.Size(262, 21)
        Me.CmbCampo1.TabIndex = 173
        Me.CmbCampo1.ValueMember = "Voce"
        Me.CmbCampo1.Visible = False
        '
        'CmbCampo2
        '
        Me.CmbCampo2.DisplayMember = "Voce"
        Me.CmbCampo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCampo2.FormattingEnabled = True
        Me.CmbCampo2.Location = New System.Drawing.Point(119, 47)
        Me.CmbCampo2.Name = "CmbCampo2"
        Me.CmbCampo2.Size = New System.Drawing.Size(262, 21)
        Me.CmbCampo2.TabIndex = 174
        Me.CmbCampo2.ValueMember = "Voce"
        Me.CmbCampo2.Visible = False
        '
        'Err1
        '
        Me.Err1.ContainerControl = Me
        '
        'FrmTabellaAggiungiRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(410, 165)
        Me.Controls.Add(Me.CmbCampo2)
        Me.Controls.Add(Me.CmbCampo1)
        Me.Controls.Add(Me.TxtCampo2)
        Me.Controls.Add(Me.TxtCampo1)
        Me.Controls.Add(Me.LblCampo2)
        Me.Controls.Add(Me.LblCampo1)
        Me.Controls.Add(Me.TlsMenù)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTabellaAggiungiRecord"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aggiungi"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        CType(Me.Err1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnSalva As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblCampo2 As System.Windows.Forms.Label
    Friend WithEvents LblCampo1 As System.Windows.Forms.Label
    Friend WithEvents TxtCampo1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtCampo2 As System.Windows.Forms.TextBox
    Friend WithEvents CmbCampo1 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCampo2 As System.Windows.Forms.ComboBox
    Friend WithEvents Err1 As System.Windows.Forms.ErrorProvider
End Class
