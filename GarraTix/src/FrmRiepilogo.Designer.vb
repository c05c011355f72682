<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRiepilogo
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
        Me.LblTitolo = New System.Windows.Forms.Label
        Me.LstSerie = New System.Windows.Forms.ListView
        Me.ColSerie = New System.Windows.Forms.ColumnHeader
        Me.ColPunti = New System.Windows.Forms.ColumnHeader
        Me.ColTempo = New System.Windows.Forms.ColumnHeader
        Me.LblTotale = New System.Windows.Forms.Label
        Me.LblHighscore = New System.Windows.Forms.Label
        Me.BtnChiudi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblTitolo
        '
        Me.LblTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LblTitolo.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitolo.Location = New System.Drawing.Point(12, 9)
        Me.LblTitolo.Name = "LblTitolo"
        Me.LblTitolo.Size = New System.Drawing.Size(360, 28)
        Me.LblTitolo.TabIndex = 0
        Me.LblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LstSerie
        '
        Me.LstSerie.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColSerie, Me.ColPunti, Me.ColTempo})
        Me.LstSerie.FullRowSelect = True
        Me.LstSerie.Location = New System.Drawing.Point(12, 44)
        Me.LstSerie.Name = "LstSerie"
        Me.LstSerie.Size = New System.Drawing.Size(360, 220)
        Me.LstSerie.TabIndex = 1
        Me.LstSerie.UseCompatibleStateImageBehavior = False
        Me.LstSerie.View = System.Windows.Forms.View.Details
        '
        'ColSerie
        '
        Me.ColSerie.Text = "Serie"
        Me.ColSerie.Width = 80
        '
        'ColPunti
        '
        Me.ColPunti.Text = "Punti"
        Me.ColPunti.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColPunti.Width = 120
        '
        'ColTempo
        '
        Me.ColTempo.Text = "Tempo"
        Me.ColTempo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColTempo.Width = 130
        '
        'LblTotale
        '
        Me.LblTotale.BackColor = System.Drawing.Color.Transparent
        Me.LblTotale.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotale.Location = New System.Drawing.Point(12, 271)
        Me.LblTotale.Name = "LblTotale"
        Me.LblTotale.Size = New System.Drawing.Size(360, 21)
        Me.LblTotale.TabIndex = 2
        Me.LblTotale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblHighscore
        '
        Me.LblHighscore.BackColor = System.Drawing.Color.Transparent
        Me.LblHighscore.Location = New System.Drawing.Point(12, 294)
        Me.LblHighscore.Name = "LblHighscore"
        Me.LblHighscore.Size = New System.Drawing.Size(360, 21)
        Me.LblHighscore.TabIndex = 3
        Me.LblHighscore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnChiudi
        '
        Me.BtnChiudi.Location = New System.Drawing.Point(285, 322)
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(87, 23)
        Me.BtnChiudi.TabIndex = 4
        Me.BtnChiudi.Text = "Chiudi"
        Me.BtnChiudi.UseVisualStyleBackColor = True
        '
        'FrmRiepilogo
        '
        Me.AcceptButton = Me.BtnChiudi
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Gray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(384, 357)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.LblHighscore)
        Me.Controls.Add(Me.LblTotale)
        Me.Controls.Add(Me.LstSerie)
        Me.Controls.Add(Me.LblTitolo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmRiepilogo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Machine"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblTitolo As System.Windows.Forms.Label
    Friend WithEvents LstSerie As System.Windows.Forms.ListView
    Friend WithEvents ColSerie As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColPunti As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColTempo As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblTotale As System.Windows.Forms.Label
    Friend WithEvents LblHighscore As System.Windows.Forms.Label
    Friend WithEvents BtnChiudi As System.Windows.Forms.Button
End Class
