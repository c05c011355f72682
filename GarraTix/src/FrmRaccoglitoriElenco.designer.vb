<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRaccoglitoriElenco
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRaccoglitoriElenco))
        Me.UcRV = New GarraTix.UcRaccoglitoreVisualizzatore
        Me.SuspendLayout()
        '
        'UcRV
        '
        Me.UcRV.AllowDrop = True
        Me.UcRV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcRV.Location = New System.Drawing.Point(0, 0)
        Me.UcRV.Name = "UcRV"
        Me.UcRV.Size = New System.Drawing.Size(801, 562)
        Me.UcRV.TabIndex = 0
        '
        'FrmRaccoglitoriElenco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(801, 562)
        Me.Controls.Add(Me.UcRV)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmRaccoglitoriElenco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco Raccoglitori"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcRV As GarraTix.UcRaccoglitoreVisualizzatore
End Class
