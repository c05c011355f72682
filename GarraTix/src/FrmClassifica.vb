' Shows the leaderboard for one game level, fetched asynchronously from the web service WS.
' Picking a level in the combo maps its text to a zero-based index and calls CaricaClassifica.
' That method clears the grid and starts P012Async. WS_P012Completed then turns the returned XML
' into grid rows and re-enables the combo.
Imports System.Xml

Public Class FrmClassifica

    ''' <summary>
    ''' Zero-based level index sent to the service. It comes from the constructor and is overwritten
    ''' by the combo selection.
    ''' </summary>
    Private _livello As Byte

    Sub New(ByVal Livello As Byte)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _livello = Livello

        ' For example, Livello 0 shows "1° Livello", the same text the combo handler maps back to
        ' 0.
        CmbLivelli.Text = (Livello + 1).ToString & "° Livello"

    End Sub

    Private Sub FrmClassifica_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GrdClassifica.BackColorEvenRows = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(246, Byte), Integer))
        GrdClassifica.BackColorOddRows = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(251, Byte), Integer))

        ' Removing the handler before adding it keeps a repeated Load from registering it twice on
        ' WS.
        RemoveHandler WS.P012Completed, AddressOf Me.WS_P012Completed
        AddHandler WS.P012Completed, AddressOf Me.WS_P012Completed

    End Sub

    Private Sub CmbLivelli_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbLivelli.SelectedIndexChanged
        ' Any other text leaves _livello unchanged.
        Select Case CmbLivelli.Text
            Case Is = "1° Livello"
                _livello = 0
            Case Is = "2° Livello"
                _livello = 1
            Case Is = "3° Livello"
                _livello = 2
            Case Is = "4° Livello"
                _livello = 3
        End Select

        CaricaClassifica()

    End Sub

    Private Sub CaricaClassifica()
        CmbLivelli.Enabled = False
        LblControlloAggiornamenti.Visible = True

        GrdClassifica.Rows.Clear()

        ' Every row added afterwards shows the selected level text in the Livello column.
        GrdClassifica.Cols("Livello").DefaultCellValue = CmbLivelli.Text

        Try
            WS.P012Async(PwdWs, Ck, _livello, Guid.NewGuid)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub WS_P012Completed(ByVal sender As Object, ByVal e As GarraTix.WebReference.P012CompletedEventArgs)
        LblControlloAggiornamenti.Visible = False

        ' On an error or empty result the grid stays empty, and the combo is still re-enabled
        ' below.
        If e.Error Is Nothing AndAlso e.Result <> "" Then

            Try
                'Creo il documento XML a partire dal risultato della chiamata al WS
                Dim xmlDoc As New XmlDocument
                xmlDoc.XmlResolver = Nothing
                xmlDoc.LoadXml(e.Result)

                'Ciclo i nodi XML e li spalmo nella griglia
                For Each xmlNodo As Xml.XmlNode In xmlDoc.FirstChild
                    With GrdClassifica.Rows.Add()
                        .Cells("Posizione").Value = xmlNodo.Attributes("Posizione").Value
                        .Cells("Nick").Value = xmlNodo.Attributes("Nick").Value
                        ' The "T" date-time separator is replaced with a space so CDate can parse
                        ' the value; it is shown as day/month/year.
                        .Cells("Data").Value = Format(CDate(Replace(xmlNodo.Attributes("Data").Value, "T", " ")), "dd/MM/yyyy")
                        .Cells("Punti").Value = Format(CInt(xmlNodo.Attributes("Punti").Value), "n0")
                        ' For example, 3725 seconds shows as "01:02:05".
                        .Cells("TempoTotale").Value = TimeSpan.FromSeconds(CDbl(xmlNodo.Attributes("TempoTotale").Value)).ToString()
                    End With
                Next
            Catch ex As Exception
            End Try
        End If


        CmbLivelli.Enabled = True
    End Sub

End Class
