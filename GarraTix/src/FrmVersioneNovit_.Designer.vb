<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVersioneNovità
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVersioneNovità))
        Me.Rtf1 = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'Rtf1
        '
        Me.Rtf1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Rtf1.Location = New System.Drawing.Point(0, 0)
        Me.Rtf1.Name = "Rtf1"
        Me.Rtf1.ReadOnly = True
        Me.Rtf1.Size = New System.Drawing.Size(973, 555)
        Me.Rtf1.TabIndex = 0
        Me.Rtf1.Text = ""
        '
        'FrmVersioneNovità
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(973, 555)
        Me.Controls.Add(Me.Rtf1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVersioneNovità"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Novità versione "
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Rtf1 As System.Windows.Forms.RichTextBox
End Class
