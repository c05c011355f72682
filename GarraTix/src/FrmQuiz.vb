' Runs one quiz level: it builds a Game for the given level, picks a background, and plays looping
' background music through an IrrKlang engine. Each picture Pic1–Pic4 pairs with a label LblPicN,
' and a LightGray label marks the highlighted choice. Both mouse hover and the Left/Right keys
' move that highlight, and Space either advances through PicNext or clicks the highlighted picture
' through _objGame.Quiz. LblGrigia holds the keyboard choice and is shared by the mouse and key
' handlers. The volume controls set the music volume, and ImpostaColoreVolume recolours the three
' volume labels to match.
Imports IrrKlang


Public Class FrmQuiz
    Public _objGame As Game
    Private _engine As New ISoundEngine
    Private _music As ISound


    ''' <summary>
    ''' Livello 1, 2 and 3 select the LV2, LV3 and LV4 backgrounds, and any other value keeps the
    ''' designer background. The title shows Livello + 1, so Livello 2 gives "3° Livello".
    ''' </summary>
    Public Sub New(ByVal Livello As Byte)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _objGame = New Game(Me, Livello)
        Select Case Livello
            Case 1
                Me.BackgroundImage = My.Resources.LV2Sfondo
            Case 2
                Me.BackgroundImage = My.Resources.LV3Sfondo
            Case 3
                Me.BackgroundImage = My.Resources.LV4Sfondo
            Case Else
        End Select
        Me.LblTitolo.Text = (Livello + 1).ToString & "° Livello"
    End Sub
    ''' <summary>
    ''' Label last chosen with the arrow keys. Its name ends in a digit 1–4, and Right(name, 1) maps
    ''' it back to the matching PicN.
    ''' </summary>
    Dim LblGrigia As Label
    ''' <summary>
    ''' A real mouse event (e not Nothing) with a keyboard choice present first un-hovers that
    ''' choice. It passes Nothing for e so that PicMouseLeave only restores the label's colour.
    ''' Keyboard calls pass Nothing and instead reset all four labels to their Tag colour, or
    ''' Transparent when the Tag is empty.
    ''' </summary>
    Private Sub PicMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic1.MouseEnter, Pic2.MouseEnter, Pic3.MouseEnter, Pic4.MouseEnter
        If Not LblGrigia Is Nothing AndAlso e IsNot Nothing Then
            _objGame.Quiz.img_mouseLeave(Me.Controls.Find("Pic" & Microsoft.VisualBasic.Right(LblGrigia.Name, 1), True)(0), Nothing)
            PicMouseLeave(Me.Controls.Find("Pic" & Microsoft.VisualBasic.Right(LblGrigia.Name, 1), True)(0), Nothing)
        Else
            Me.LblPic1.BackColor = CType(IIf(Me.LblPic1.Tag Is Nothing, Color.Transparent, Me.LblPic1.Tag), Color)
            Me.LblPic2.BackColor = CType(IIf(Me.LblPic2.Tag Is Nothing, Color.Transparent, Me.LblPic2.Tag), Color)
            Me.LblPic3.BackColor = CType(IIf(Me.LblPic3.Tag Is Nothing, Color.Transparent, Me.LblPic3.Tag), Color)
            Me.LblPic4.BackColor = CType(IIf(Me.LblPic4.Tag Is Nothing, Color.Transparent, Me.LblPic4.Tag), Color)
        End If
        ' The sender "Pic3", for example, highlights "LblPic3".
        Me.Controls("Lbl" + sender.name).BackColor = Color.LightGray
    End Sub
    Private Sub PicMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic1.MouseLeave, Pic2.MouseLeave, Pic3.MouseLeave, Pic4.MouseLeave
        ' A colour stored in the label's Tag takes precedence over Transparent.
        Me.Controls("Lbl" + sender.name).BackColor = IIf(Me.Controls("Lbl" + sender.name).tag Is Nothing, Color.Transparent, Me.Controls("Lbl" + sender.name).tag)
        ' Only a genuine mouse leave also clears the keyboard choice's colour. Calls made from
        ' code pass Nothing and skip this step.
        If Not LblGrigia Is Nothing AndAlso e IsNot Nothing Then
            LblGrigia.BackColor = Color.Transparent

        End If
    End Sub

    Public ReadOnly Property ObjGame() As Game
        Get
            Return _objGame
        End Get
    End Property
    Private Sub FrmQuiz_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _engine.StopAllSounds()
    End Sub

    Private Sub FrmQuiz_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _engine.Dispose()
    End Sub

    Private Sub FrmQuiz_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        ' Only Space, Left and Right are acted on, and all other keys are ignored.
        If e.KeyCode = Keys.Space Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            If Not LblGrigia Is Nothing AndAlso (e.KeyCode = Keys.Right Or e.KeyCode = Keys.Left) Then
                PicMouseLeave(Me.Controls.Find("Pic" & Microsoft.VisualBasic.Right(LblGrigia.Name, 1), True)(0), Nothing)
            End If
            ' A label already LightGray, for example from mouse hover, becomes the starting point,
            ' so the keyboard continues from wherever the mouse left the highlight.
            If Me.LblPic1.BackColor = Color.LightGray Then
                LblGrigia = LblPic1
            ElseIf Me.LblPic2.BackColor = Color.LightGray Then
                LblGrigia = LblPic2
            ElseIf Me.LblPic3.BackColor = Color.LightGray Then
                LblGrigia = LblPic3
            ElseIf Me.LblPic4.BackColor = Color.LightGray Then
                LblGrigia = LblPic4
            End If


            ' Moves the choice with wrap-around: Right from LblPic4 goes to LblPic1, and Left from
            ' LblPic1 goes to LblPic4. Otherwise the name's last digit is shifted by one, so
            ' LblPic2 with Left gives "LblPic1".
            If Not LblGrigia Is Nothing Then
                If LblGrigia.Name = "LblPic4" AndAlso e.KeyCode = Keys.Right Then
                    LblGrigia = LblPic1
                ElseIf LblGrigia.Name = "LblPic1" AndAlso e.KeyCode = Keys.Left Then
                    LblGrigia = LblPic4
                Else
                    If e.KeyCode = Keys.Right Then
                        LblGrigia = Me.Controls.Find("LblPic" + (Microsoft.VisualBasic.Right(LblGrigia.Name, 1) + 1).ToString, True)(0)
                    End If
                    If e.KeyCode = Keys.Left Then
                        LblGrigia = Me.Controls.Find("LblPic" + (Microsoft.VisualBasic.Right(LblGrigia.Name, 1) - 1).ToString, True)(0)
                    End If
                End If
            Else
                ' With no choice yet, Right starts at LblPic1 and Left at LblPic4. Space alone
                ' leaves LblGrigia empty.
                If e.KeyCode = Keys.Right Then
                    LblGrigia = LblPic1
                End If
                If e.KeyCode = Keys.Left Then
                    LblGrigia = LblPic4
                End If

            End If
            ' Highlights the new choice in two places: through the Quiz hover handler and through
            ' this form's label colour.
            If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
                _objGame.Quiz.img_mouseEnter(Me.Controls.Find("Pic" & Microsoft.VisualBasic.Right(LblGrigia.Name, 1), True)(0), Nothing)
                PicMouseEnter(Me.Controls.Find("Pic" & Microsoft.VisualBasic.Right(LblGrigia.Name, 1), True)(0), Nothing)
            End If

            ' Space advances to the next series while PicNext is visible. Otherwise it clicks the
            ' highlighted picture, if there is one.
            If e.KeyCode = Keys.Space Then
                If PicNext.Visible Then
                    _objGame.Quiz.ProssimaSerie(PicNext, Nothing)
                ElseIf Not LblGrigia Is Nothing Then
                    _objGame.Quiz.img_Click(Me.Controls.Find("Pic" & Microsoft.VisualBasic.Right(LblGrigia.Name, 1), True)(0), Nothing)
                End If
            End If
        End If

    End Sub

    Private Sub FrmQuiz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets _music, which the volume handlers and ImpostaColoreVolume read, so those handlers
        ' depend on Load having run.
        _music = _engine.Play2D(My.Application.Info.DirectoryPath & "\QuizGame\sound\sfondo.mp3", True)
    End Sub


    Private Sub PicAudioOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicAudioOnOff.Click
        ' A Tag of 1 means audio on. A click flips the Tag between 1 and 0 and uses it as the
        ' volume, so turning audio back on gives volume 1, not the earlier level.
        Me.PicAudioOnOff.Image = CType(IIf(Me.PicAudioOnOff.Tag = 1, My.Resources.audiooff, My.Resources.audio), Image)
        Me.PicAudioOnOff.Tag = IIf(Me.PicAudioOnOff.Tag = 1, 0, 1)
        _music.Volume = CSng(Me.PicAudioOnOff.Tag)
        ImpostaColoreVolume()
    End Sub

    ''' <summary>
    ''' Picking any volume level also switches the audio icon back to on.
    ''' </summary>
    Private Sub LblVolume1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblVolume1.Click, LblVolume2.Click, LblVolume3.Click
        Me.PicAudioOnOff.Image = My.Resources.audio
        Me.PicAudioOnOff.Tag = 1
        ' Tags hold "0,2", "0,5" and "1". The comma is read as the decimal mark whatever the
        ' current culture.
        _music.Volume = Single.Parse(CStr(sender.tag).Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
        ImpostaColoreVolume()
    End Sub

    Private Sub LblVolume1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblVolume1.MouseEnter, LblVolume2.MouseEnter, LblVolume3.MouseEnter
        sender.backcolor = Color.LightGray
    End Sub

    Private Sub LblVolume1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblVolume1.MouseLeave, LblVolume2.MouseLeave, LblVolume3.MouseLeave
        ImpostaColoreVolume()
    End Sub
    ''' <summary>
    ''' Compares against the exact volumes the handlers set (0, 0.2, 0.5 and 1). For example, 0.5
    ''' lights the first two labels. Any other value leaves the colours unchanged. MouseLeave calls
    ''' this method to undo the grey hover colour.
    ''' </summary>
    Private Sub ImpostaColoreVolume()
        Dim x As Single = _music.Volume
        If x = 0 Then
            Me.LblVolume1.BackColor = Color.Gray
            Me.LblVolume2.BackColor = Color.Gray
            Me.LblVolume3.BackColor = Color.Gray
        ElseIf x = 0.2F Then
            Me.LblVolume1.BackColor = Color.OrangeRed
            Me.LblVolume2.BackColor = Color.Gray
            Me.LblVolume3.BackColor = Color.Gray
        ElseIf x = 0.5F Then
            Me.LblVolume1.BackColor = Color.OrangeRed
            Me.LblVolume2.BackColor = Color.OrangeRed
            Me.LblVolume3.BackColor = Color.Gray
        ElseIf x = 1 Then
            Me.LblVolume1.BackColor = Color.OrangeRed
            Me.LblVolume2.BackColor = Color.OrangeRed
            Me.LblVolume3.BackColor = Color.OrangeRed
        End If
    End Sub
End Class
