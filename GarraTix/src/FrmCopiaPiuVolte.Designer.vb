<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCopiaPiuVolte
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
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.TlsMenù = New System.Windows.Forms.ToolStrip()
        Me.BtnCopia = New System.Windows.Forms.ToolStripButton()
        Me.BtnChiudi = New System.Windows.Forms.ToolStripButton()
        Me.LblDataSalvataggio = New System.Windows.Forms.ToolStripLabel()
        Me.TxtValore = New System.Windows.Forms.MaskedTextBox()
        Me.TlsMenù.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblInfo
        '
        Me.LblInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblInfo.Location = New System.Drawing.Point(15, 10)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(328, 23)
        Me.LblInfo.TabIndex = 0
        Me.LblInfo.Text = "Inserisci quante volte copiare il francobollo (da 1 a 99):"
        Me.LblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TlsMenù
        '
        Me.TlsMenù.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TlsMenù.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TlsMenù.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnCopia, Me.BtnChiudi, Me.LblDataSalvataggio})
        Me.TlsMenù.Location = New System.Drawing.Point(12, 61)
        Me.TlsMenù.Name = "TlsMenù"
        Me.TlsMenù.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.TlsMenù.Size = New System.Drawing.Size(366, 25)
        Me.TlsMenù.TabIndex = 46
        Me.TlsMenù.Text = "ToolStrip1"
        '
        'BtnCopia
        '
        Me.BtnCopia.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCopia.Image = My.Resources.Resources.editcopy
        Me.BtnCopia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCopia.Name = "BtnCopia"
        Me.BtnCopia.Size = New System.Drawing.Size(58, 22)
        Me.BtnCopia.Text = "Copia"
        '
        'BtnChiudi
        '
        Me.BtnChiudi.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnChiudi.Image = My.Resources.Resources.exitIco1
        Me.BtnChiudi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(62, 22)
        Me.BtnChiudi.Text = "Chiudi"
        '
        'LblDataSalvataggio
        '
        Me.LblDataSalvataggio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDataSalvataggio.Name = "LblDataSalvataggio"
        Me.LblDataSalvataggio.Size = New System.Drawing.Size(0, 22)
        '
        'TxtValore
        '
        Me.TxtValore.Location = New System.Drawing.Point(341, 13)
        Me.TxtValore.Mask = "00"
        Me.TxtValore.Name = "TxtValore"
        Me.TxtValore.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.TxtValore.Size = New System.Drawing.Size(37, 21)
        Me.TxtValore.TabIndex = 48
        '
        'FrmCopiaPiuVolte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(390, 96)
        Me.ControlBox = False
        Me.Controls.Add(Me.TxtValore)
        Me.Controls.Add(Me.TlsMenù)
        Me.Controls.Add(Me.LblInfo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCopiaPiuVolte"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copia più volte"
        Me.TlsMenù.ResumeLayout(False)
        Me.TlsMenù.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnCopia As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnChiudi As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblDataSalvataggio As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TxtValore As System.Windows.Forms.MaskedTextBox
End Class
