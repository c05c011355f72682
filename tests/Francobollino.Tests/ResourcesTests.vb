' The resources both programs read (My.Resources and each window's .resx) are there, so their
' windows are built under Mono. GDI+ runs under Xvfb.
Public Class ResourcesTests

    Private Shared Sub OgniImmagine(programma As Type, modulo As String)
        For Each p In programma.Assembly.GetType(modulo).GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
            If p.PropertyType Is GetType(Bitmap) Then Assert.True(p.GetValue(Nothing) IsNot Nothing, p.Name)
        Next
    End Sub

    <Fact>
    Sub Installatore_FinestreConLeLoroRisorse()
        OgniImmagine(GetType(FrancobollinoSetup.FrmMain), "FrancobollinoSetup.My.Resources.Resources")
        Using f As New FrancobollinoSetup.FrmLicenza
            Assert.NotEmpty(f.TxtLicenza.Text)
        End Using
        Using f As New FrancobollinoSetup.FrmMain, a As New FrancobollinoSetup.FrmAvanzamento(False)
        End Using
    End Sub

    <Fact>
    Sub Programma_FinestreConLeLoroRisorse()
        OgniImmagine(GetType(GarraTix.FrmMain), "GarraTix.My.Resources.Resources")
        Using f As New GarraTix.FrmSincronizzazione
            ' The tri-state tree shows its check states by image index 1 to 3.
            Assert.Equal(4, f.StateImageList.Images.Count)
        End Using
        For Each f As Form In {New GarraTix.FrmMain, New GarraTix.FrmInizio, New GarraTix.FrmXRayC, New GarraTix.FrmXRaySettings,
                               New GarraTix.FrmTop100, New GarraTix.FrmGame, New GarraTix.FrmMessaggi, New GarraTix.FrmTrasferimento,
                               New GarraTix.FrmVersioneNovità, New GarraTix.FrmEsportaImmagini(New List(Of Image))}
            f.Dispose()
        Next
    End Sub
End Class
