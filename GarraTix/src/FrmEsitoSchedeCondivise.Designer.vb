<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEsitoSchedeCondivise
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
        Me.LblTotali = New System.Windows.Forms.Label
        Me.LstSchede = New System.Windows.Forms.ListView
        Me.ColTitolo = New System.Windows.Forms.ColumnHeader
        Me.ColAnno = New System.Windows.Forms.ColumnHeader
        Me.ColNazione = New System.Windows.Forms.ColumnHeader
        Me.ColSerie = New System.Windows.Forms.ColumnHeader
        Me.ColEsito = New System.Windows.Forms.ColumnHeader
        Me.ColUltimoInvio = New System.Windows.Forms.ColumnHeader
        Me.ColIdWeb = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'LblTotali
        '
        Me.LblTotali.BackColor = System.Drawing.Color.Transparent
        Me.LblTotali.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblTotali.Location = New System.Drawing.Point(0, 0)
        Me.LblTotali.Name = "LblTotali"
        Me.LblTotali.Size = New System.Drawing.Size(784, 28)
        Me.LblTotali.TabIndex = 0
        Me.LblTotali.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LstSchede
        '
        Me.LstSchede.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColTitolo, Me.ColAnno, Me.ColNazione, Me.ColSerie, Me.ColEsito, Me.ColUltimoInvio, Me.ColIdWeb})
        Me.LstSchede.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstSchede.FullRowSelect = True
        Me.LstSchede.Location = New System.Drawing.Point(0, 28)
        Me.LstSchede.Name = "LstSchede"
        Me.LstSchede.Size = New System.Drawing.Size(784, 434)
        Me.LstSchede.TabIndex = 1
        Me.LstSchede.UseCompatibleStateImageBehavior = False
        Me.LstSchede.View = System.Windows.Forms.View.Details
        '
        'ColTitolo
        '
        Me.ColTitolo.Text = "Titolo"
        Me.ColTitolo.Width = 220
        '
        'ColAnno
        '
        Me.ColAnno.Text = "Anno"
        Me.ColAnno.Width = 50
        '
        'ColNazione
        '
        Me.ColNazione.Text = "Nazione"
        Me.ColNazione.Width = 120
        '
        'ColSerie
        '
        Me.ColSerie.Text = "Serie"
        Me.ColSerie.Width = 140
        '
        'ColEsito
        '
        Me.ColEsito.Text = "Esito"
        Me.ColEsito.Width = 240
        '
        'ColUltimoInvio
        '
        Me.ColUltimoInvio.Text = "Ultimo invio"
        Me.ColUltimoInvio.Width = 110
        '
        'ColIdWeb
        '
        Me.ColIdWeb.Text = "N. sul server"
        Me.ColIdWeb.Width = 90
        '
        'FrmEsitoSchedeCondivise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 462)
        Me.Controls.Add(Me.LstSchede)
        Me.Controls.Add(Me.LblTotali)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmEsitoSchedeCondivise"
        Me.Text = "Esito schede condivise"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblTotali As System.Windows.Forms.Label
    Friend WithEvents LstSchede As System.Windows.Forms.ListView
    Friend WithEvents ColTitolo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAnno As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColNazione As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSerie As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColEsito As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColUltimoInvio As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColIdWeb As System.Windows.Forms.ColumnHeader
End Class
