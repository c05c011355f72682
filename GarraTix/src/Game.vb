''' <summary>
''' Runs one quiz round on the given form. The constructor builds a quizOrdinaData for the level,
''' subscribes to its TempoScaduto event, and only then calls GeneraQuiz. When time runs out, the
''' handler adds the points to the score label with a count-up while a sound loops.
''' </summary>
Public Class Game

    Private _fQuiz As FrmQuiz
    Private _quiz As quizOrdinaData

    Public Sub New(ByRef fQuiz As FrmQuiz, ByVal Livello As Byte)
        _fQuiz = fQuiz
        _quiz = New quizOrdinaData(fQuiz, Livello)
        AddHandler _quiz.TempoScaduto, AddressOf TempoScaduto

        _quiz.GeneraQuiz()
    End Sub

    Private Sub TempoScaduto(ByVal Punteggio As Int16)

        ' BackgroundLoop repeats the sound until Audio.Stop is called at the end of this handler.
        My.Computer.Audio.Play(My.Application.Info.DirectoryPath & _
            "\QuizGame\sound\points.wav", AudioPlayMode.BackgroundLoop)

        Dim target As Object = Me._fQuiz.LblPunti.Tag + Punteggio
        ' Steps by 2; the exact target is set after the loop, so an odd score does not
        ' overshoot. DoEvents repaints each step.
        Do While Me._fQuiz.LblPunti.Tag < target
            Me._fQuiz.LblPunti.Tag += 2
            Me._fQuiz.LblPunti.Text = Format(Me._fQuiz.LblPunti.Tag, "n0") & " punti"
            Application.DoEvents()
        Loop
        Me._fQuiz.LblPunti.Tag = target
        Me._fQuiz.LblPunti.Text = Format(Me._fQuiz.LblPunti.Tag, "n0") & " punti"

        My.Computer.Audio.Stop()
    End Sub

#Region "Proprietà"
    Public ReadOnly Property Quiz() As quizOrdinaData
        Get
            Return Me._quiz
        End Get
    End Property
#End Region

End Class
