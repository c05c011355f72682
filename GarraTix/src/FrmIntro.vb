''' <summary>
''' Shows the stored highscore for each of four levels and lets the player start a level or open its
''' leaderboard. Level pictures and leaderboard labels share handlers that read the clicked
''' control's Tag to pick the level. Starting a level shows a loading indicator and waits until the
''' new quiz reports ready. It then closes this form and shows the quiz as a child of FrmMain.
''' </summary>
Public Class FrmIntro
    Private _dtID As DataTable

    ''' <summary>
    ''' A label is updated only when exactly one row has the matching Tipo, otherwise it keeps its
    ''' designer text; GL0 feeds level 1 and GL3 feeds level 4, and "n0" drops decimals and adds
    ''' group separators.
    ''' </summary>
    Private Sub FrmIntro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Visualizza highscores
        If Dbl.DtVoci.Select("Tipo = 'GL0'").Length = 1 Then LblLevel1Hs.Text = "Highscore " & Format(CInt(Dbl.DtVoci.Select("Tipo = 'GL0'")(0)("Voce")), "n0")
        If Dbl.DtVoci.Select("Tipo = 'GL1'").Length = 1 Then LblLevel2Hs.Text = "Highscore " & Format(CInt(Dbl.DtVoci.Select("Tipo = 'GL1'")(0)("Voce")), "n0")
        If Dbl.DtVoci.Select("Tipo = 'GL2'").Length = 1 Then LblLevel3Hs.Text = "Highscore " & Format(CInt(Dbl.DtVoci.Select("Tipo = 'GL2'")(0)("Voce")), "n0")
        If Dbl.DtVoci.Select("Tipo = 'GL3'").Length = 1 Then LblLevel4Hs.Text = "Highscore " & Format(CInt(Dbl.DtVoci.Select("Tipo = 'GL3'")(0)("Voce")), "n0")

    End Sub
    Private Sub PicLevel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLevel1.Click, PicLevel2.Click, PicLevel3.Click, PicLevel4.Click

        PicProgress.Visible = True
        LblLoad.Visible = True 'Carica bomboniera, attende che i francobolli si caricano. Quando pronto va nella nuova schermata e nasconde la bomboniera
        ' Lets the indicator paint before the quiz form is built.
        Application.DoEvents()

        Punteggi(7) += 1

        Dim FrmNew As New FrmQuiz(sender.tag)
        ' Polls readiness while still pumping messages, so the window stays responsive.
        While Not FrmNew.ObjGame.Quiz.IsReady : Application.DoEvents() : End While
        Me.Close()

        FrmNew.MdiParent = FrmMain
        FrmNew.Show()

    End Sub
    Private Sub LblTop100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblTop1001.Click, LblTop1002.Click, LblTop1003.Click, LblTop1004.Click

        ' Shown modally, so this form stays open underneath.
        Dim FrmNew As New FrmClassifica(sender.tag)
        FrmNew.ShowDialog()

    End Sub
    Private Sub PicLevelMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLevel1.MouseEnter, PicLevel2.MouseEnter, PicLevel3.MouseEnter, PicLevel4.MouseEnter, LblTop1001.MouseEnter, LblTop1002.MouseEnter, LblTop1003.MouseEnter, LblTop1004.MouseEnter

        ' Late-bound on sender, so it works for both pictures and labels.
        sender.forecolor = Color.White

    End Sub
    Private Sub PicLevelMouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PicLevel1.MouseLeave, PicLevel2.MouseLeave, PicLevel3.MouseLeave, PicLevel4.MouseLeave, LblTop1001.MouseLeave, LblTop1002.MouseLeave, LblTop1003.MouseLeave, LblTop1004.MouseLeave

        sender.forecolor = Color.Black

    End Sub


End Class
