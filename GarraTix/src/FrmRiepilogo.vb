''' <summary>
''' End-of-game summary of the Time Machine quiz: the points and time of each series played, the
''' totals and the level's highscore as saved in Voci (GL0 to GL3).
''' </summary>
Public Class FrmRiepilogo

    Public Sub New(ByVal Punteggi As List(Of Punteggio), ByVal Livello As Byte)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Livello is zero-based, so 0 shows "1° Livello", as in FrmClassifica.
        LblTitolo.Text = "Riepilogo " & (Livello + 1).ToString & "° Livello"

        Dim punti As Integer
        Dim millisecondi As Double
        For i As Integer = 0 To Punteggi.Count - 1
            Dim Itm As ListViewItem = LstSerie.Items.Add((i + 1).ToString)
            Itm.SubItems.Add(Format(Punteggi(i).Punti, "n0"))
            Itm.SubItems.Add(TimeSpan.FromSeconds(Math.Round(Punteggi(i).Millisecondi / 1000)).ToString)
            punti += Punteggi(i).Punti
            millisecondi += Punteggi(i).Millisecondi
        Next
        LblTotale.Text = "Totale: " & Format(punti, "n0") & " punti in " & TimeSpan.FromSeconds(Math.Round(millisecondi / 1000)).ToString
        If Dbl.DtVoci.Select("Tipo = 'GL" & Livello.ToString & "'").Length = 1 Then
            LblHighscore.Text = "Highscore del livello: " & Format(CInt(Replace(Dbl.DtVoci.Select("Tipo = 'GL" & Livello.ToString & "'")(0)("Voce"), ".", "")), "n0")
        Else
            LblHighscore.Text = "Highscore del livello: non classificato"
        End If

    End Sub

    Private Sub BtnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChiudi.Click
        Me.Close()
    End Sub
End Class
