<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLicenza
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLicenza))
        Me.TxtLicenza = New System.Windows.Forms.TextBox
        Me.BtnAccetta = New System.Windows.Forms.Button
        Me.BtnNonAccetto = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TxtLicenza
        '
        Me.TxtLicenza.BackColor = System.Drawing.Color.White
        Me.TxtLicenza.Location = New System.Drawing.Point(15, 13)
        Me.TxtLicenza.Multiline = True
        Me.TxtLicenza.Name = "TxtLicenza"
        Me.TxtLicenza.ReadOnly = True
        Me.TxtLicenza.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtLicenza.Size = New System.Drawing.Size(609, 445)
        Me.TxtLicenza.TabIndex = 0
        Me.TxtLicenza.Text = resources.GetString("TxtLicenza.Text")
        '
        'BtnAccetta
        '
        Me.BtnAccetta.Location = New System.Drawing.Point(515, 464)
        Me.BtnAccetta.Name = "BtnAccetta"
        Me.BtnAccetta.Size = New System.Drawing.Size(109, 23)
        Me.BtnAccetta.TabIndex = 1
        Me.BtnAccetta.Text = "Accetto"
        Me.BtnAccetta.UseVisualStyleBackColor = True
        '
        'BtnNonAccetto
        '
        Me.BtnNonAccetto.Location = New System.Drawing.Point(400, 464)
        Me.BtnNonAccetto.Name = "BtnNonAccetto"
        Me.BtnNonAccetto.Size = New System.Drawing.Size(109, 23)
        Me.BtnNonAccetto.TabIndex = 2
        Me.BtnNonAccetto.Text = "Non accetto"
        Me.BtnNonAccetto.UseVisualStyleBackColor = True
        '
        'FrmLicenza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.FrancobollinoSetup.My.Resources.Resources.GradienteBlu
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(639, 500)
        Me.Controls.Add(Me.BtnNonAccetto)
        Me.Controls.Add(Me.BtnAccetta)
        Me.Controls.Add(Me.TxtLicenza)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLicenza"
        Me.Padding = New System.Windows.Forms.Padding(12, 10, 12, 10)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licenza d'uso 2.0"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtLicenza As System.Windows.Forms.TextBox
    Friend WithEvents BtnAccetta As System.Windows.Forms.Button
    Friend WithEvents BtnNonAccetto As System.Windows.Forms.Button
End Class
