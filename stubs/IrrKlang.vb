' Stand-in for the irrKlang sound engine (native, Windows only). It plays nothing: it only keeps
' what the quiz sets on its sounds.
Namespace Global.IrrKlang

    Public Class ISound
        Public Property Volume As Single = 1
    End Class

    Public Class ISoundEngine
        Public Function Play2D(ByVal soundFilename As String, ByVal playLooped As Boolean) As ISound
            Return New ISound
        End Function

        Public Sub StopAllSounds()
        End Sub

        Public Sub Dispose()
        End Sub
    End Class

End Namespace
