''' <summary>
''' Progress window for a new install or an update; it closes itself when done.
''' </summary>
Public Class FrmAvanzamento
    Private _isAggiornamento As Boolean

    Public Sub New(ByVal IsAggiornamento As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _isAggiornamento = IsAggiornamento
    End Sub

    Private Sub FrmAvanzamento_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim vDir As String
        If _isAggiornamento Then
            Me.Text = "Avanzamento aggiornamento"
            Me.PnlImg.BackgroundImage = My.Resources.update_tool
            Me.LblImg.Text = "Aggiornamento"
            Me.PnlImg.BackColor = Color.LightGreen
            '---MODIFICA DATABASE IN BASE ALLE SP
            If System.IO.Directory.Exists(PercorsoSetup & "Data\SP\") Then
                ' GetFiles returns files in no guaranteed order: the packs are applied in name order.
                For Each vDir In System.IO.Directory.GetFiles(PercorsoSetup & "Data\SP\", "*.spf").OrderBy(Function(f) f)
                    ApplicaSP(Me.Pb1, Me.LblInfo, vDir)
                Next
            End If
            '---LANCIO PROGRA APPENA AGGIORNATO
            If System.IO.File.Exists(PercorsoSetup & "Data\Programma\Setup.exe") Then
                If MessageBox.Show("Aggiornamento completato. Vuoi lanciare Francobollino adesso ?", _
                     "Avviso", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    Shell("""" & (PercorsoSetup & "Data\Programma\Setup.exe").Replace("\", IO.Path.DirectorySeparatorChar) & """")
                End If
            End If
        Else
            Me.LblInfo.Text = "Preparazione installazione in corso..."
            ' Closed first because an open connection can keep database files locked during
            ' deletion.
            If OleConn IsNot Nothing Then OleConn.Close()
            Me.Pb1.Maximum = GetTotalFile(PercorsoBase)
            ' A count of zero means there is nothing to delete.
            If Me.Pb1.Maximum > 0 Then
                Me.Pb1.Value = 0
                Me.LblInfo.Text = "Cancellazione file in corso..."
                DeleteDirectory(PercorsoBase, Me.Pb1)
            End If

            Me.Pb1.Maximum = GetTotalFile(PercorsoSetup & "Data\Francobollino")
            Me.Pb1.Value = 0
            Me.LblInfo.Text = "Copia dei file in corso..."
            CopyDirectory(PercorsoSetup & "Data\Francobollino", PercorsoBase, Me.Pb1)
            ' The quotes keep a path with spaces as one command; Shell returns without waiting.
            ' Mono starts an exe named with "\" but gives it a wrong folder: the system's separators.
            Shell("""" & (PercorsoSetup & "Data\Programma\Setup.exe").Replace("\", IO.Path.DirectorySeparatorChar) & """")
        End If
        Me.Close()
    End Sub
End Class
