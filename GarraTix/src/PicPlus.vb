' Hosts an editing surface, Pic, under a toolbar, TlsMenù, turning button clicks and typed values
' into calls on Pic and turning Pic's events back into toolbar state. The toolbar stays disabled
' from construction until Pic raises ImmagineImpostata. Rotation commands disable the toolbar and
' pump messages until Pic.IsBusy clears, so no second command starts mid-rotation. Pic's events
' refresh the zoom and angle boxes, the undo and redo buttons, the size label and the
' background-colour swatch.
Imports System.Drawing.Drawing2D

Public Class PicPlus
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fill colour of the swatch button; it starts white and changes only when Pic reports a new
    ''' background colour.
    ''' </summary>
    Dim BSfondoColore As New SolidBrush(Color.White)

    Public Sub New()
        InitializeComponent()
        ' Routes SfondoColoreCambiato to the same swatch-refresh handler.
        AddHandler Pic.SfondoColoreCambiato, AddressOf Pic_SfondoColoreCambiamento

        Pic.AllowDrop = True
        ' Kept off until Pic_ImmagineImpostata runs, so no tool can act before an image exists.
        TlsMenù.Enabled = False
        ' An empty menu suppresses the default right-click edit menu, so right-click offers no
        ' paste and characters reach the box through the KeyPress filters; both boxes share this
        ' one instance.
        TxtRotazioneLibera.TextBox.ContextMenu = New ContextMenu
        TxtZoom.TextBox.ContextMenu = TxtRotazioneLibera.TextBox.ContextMenu
    End Sub

    ''' <summary>
    ''' Calls the handlers directly because setting state from code raises no Click: the first makes
    ''' the pointer the only checked tool, the second resets Pic's tools.
    ''' </summary>
    Public Sub InitPuntatore()
        Strumenti_Click(BtnPuntatore, New EventArgs)
        BtnPuntatore_click(BtnPuntatore, New EventArgs)
    End Sub

#Region "Rotazione"

    ''' <summary>
    ''' Shared by all six tool buttons, making them act like radio buttons. The late-bound
    ''' sender.checked needs the sender to expose Checked, which each of these buttons does.
    ''' </summary>
    Private Sub Strumenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZoom.Click, _
        BtnGomma.Click, BtnPuntatore.Click, BtnMuovi.Click, BtnFreeRotate.Click, BtnAlign.Click
        BtnPuntatore.Checked = False
        BtnMuovi.Checked = False
        BtnGomma.Checked = False
        BtnZoom.Checked = False
        BtnFreeRotate.Checked = False
        BtnAlign.Checked = False

        sender.checked = True
    End Sub

    Private Sub BtnPuntatore_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPuntatore.Click
        Pic.ResetStrumenti(True)
    End Sub

    Private Sub BtnMuovi_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMuovi.Click
        Pic.Muovi()
    End Sub

    Private Sub BtnRuotaSx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRuotaSx.Click
        ' Disabling first and re-enabling only after IsBusy clears blocks re-entry, while DoEvents
        ' keeps the UI painting during the wait.
        TlsMenù.Enabled = False
        Pic.RuotaSx()
        Do While Pic.IsBusy
            Application.DoEvents()
        Loop
        TlsMenù.Enabled = True
    End Sub

    Private Sub BtnRuotaDx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRuotaDx.Click
        TlsMenù.Enabled = False
        Pic.RuotaDx()
        Do While Pic.IsBusy
            Application.DoEvents()
        Loop
        TlsMenù.Enabled = True
    End Sub


    Private Sub TxtRotazioneLibera_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtRotazioneLibera.KeyPress
        ' InStr returns 0 for a character outside the list. Digits, minus and backspace (Chr 8)
        ' pass; "a" gives InStr 0 and Asc 97, so it is swallowed.
        If InStr("1234567890" & Chr(8) & Chr(8) & "-", e.KeyChar) <= 0 AndAlso Asc(e.KeyChar) <> 8 Then e.Handled = True
    End Sub


    Private Sub TxtRotazioneLibera_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRotazioneLibera.KeyDown
        If e.KeyCode = Keys.Enter Then
            TlsMenù.Enabled = False
            ' Text such as "40000" passes IsNumeric but exceeds the Short range, so CShort throws;
            ' text such as "--" is not numeric and sends 0.
            If IsNumeric(TxtRotazioneLibera.Text) Then
                Pic.Ruota(CShort(TxtRotazioneLibera.Text))
            Else
                Pic.Ruota(0)
            End If
            Do While Pic.IsBusy
                Application.DoEvents()
            Loop
            TlsMenù.Enabled = True
        End If
    End Sub


    Private Sub TxtRotazioneLibera_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRotazioneLibera.Leave
        ' Unlike Enter, leaving the box applies the angle without disabling the toolbar or waiting
        ' for Pic.
        If IsNumeric(TxtRotazioneLibera.Text) Then
            Pic.Ruota(CShort(TxtRotazioneLibera.Text))
        Else
            Pic.Ruota(0)
        End If
    End Sub


#End Region

#Region "Zoom"

    Private Sub BtnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZoom.Click
        Pic.ZoomOn()
    End Sub

    Private Sub BtnZoomReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZoomReset.Click
        Pic.ResetZoom()
    End Sub

    Private Sub BtnZoomMeno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZoomMeno.Click
        Pic.ZoomOut()
        AbilitazionePulsantiZoom()
    End Sub


    Private Sub BtnZoomPiù_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZoomPiù.Click
        Pic.ZoomIn()
        AbilitazionePulsantiZoom()
    End Sub


    Private Sub TxtZoom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtZoom.KeyPress
        ' No minus here, so the zoom box only ever holds digits.
        If InStr("1234567890" & Chr(8) & Chr(8), e.KeyChar) <= 0 AndAlso Asc(e.KeyChar) <> 8 Then e.Handled = True
    End Sub

    Private Sub TxtZoom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtZoom.KeyUp
        ' p is never assigned, so Zoom always receives the point (0,0).
        Dim p As Point
        If e.KeyCode = Keys.Enter Then

            ' Clamps to 10–500: "5" becomes 10 and "800" becomes 500. An empty box gives Val 0 and
            ' becomes 10 before the next line converts the text.
            If Val(TxtZoom.Text) < 10 Then TxtZoom.Text = 10
            If TxtZoom.Text > 500 Then TxtZoom.Text = 500
            ' The percentage becomes a factor: 250 is sent as 2.5.
            Pic.Zoom(TxtZoom.Text / 100, p)
            AbilitazionePulsantiZoom()
        End If
    End Sub

    Private Sub AbilitazionePulsantiZoom()
        ' Uses the same 10 and 500 limits as the typed clamp; Int truncates, so a zoom of 0.1
        ' gives 10 and disables the minus button.
        BtnZoomMeno.Enabled = Int(Pic.GetLivelloCorrente.Zoom * 100) > 10
        BtnZoomPiù.Enabled = Int(Pic.GetLivelloCorrente.Zoom * 100) < 500
    End Sub

#End Region

#Region "Gomma"

    Private Sub BtnGomma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGomma.Click
        Pic.Gomma()
    End Sub
    Private Sub BrushSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrushSizeMedium.Click, BtnBrushSizeLarge.Click, BtnBrushSizeSmall.Click
        BtnBrushSizeSmall.Checked = False
        BtnBrushSizeMedium.Checked = False
        BtnBrushSizeLarge.Checked = False
        sender.checked = True
        ' Each size button stores its size in Tag, and the menu icon copies the chosen button's
        ' image.
        Pic.BrushSize(CShort(sender.tag))
        MnuBrushSize.Image = sender.image
    End Sub

#End Region

#Region "SfondoColore"

    Private Sub BtnSfondoColore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSfondoColore.Click
        Pic.ImpostaSfondoColore()
    End Sub

    Private Sub BtnSfondoColore_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BtnSfondoColore.Paint
        ' The swatch colour fills only the area being repainted.
        e.Graphics.FillRectangle(BSfondoColore, e.ClipRectangle)
        ' Drawing at Width-2 and Height-2 keeps the right and bottom border edges inside the button.
        e.Graphics.DrawRectangle(Pens.Black, 0, 0, BtnSfondoColore.Width - 2, BtnSfondoColore.Height - 2)
    End Sub

#End Region

    Private Sub BtnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUndo.Click
        Pic.Undo()
    End Sub

    Private Sub BtnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRedo.Click
        Pic.Redo()
    End Sub

    ''' <summary>
    ''' The one place that enables the toolbar after construction.
    ''' </summary>
    Private Sub Pic_ImmagineImpostata() Handles Pic.ImmagineImpostata
        TlsMenù.Enabled = True
    End Sub

    Private Sub Pic_ZoomCambiato(ByVal zoom As Short) Handles Pic.ZoomCambiato
        ' Echoing Pic's values keeps the boxes in step with changes made by the tools, not only
        ' with typed ones.
        TxtZoom.Text = zoom
    End Sub

    Private Sub Pic_RotazioneCambiata(ByVal rotazione As Short) Handles Pic.RotazioneCambiata
        TxtRotazioneLibera.Text = rotazione
    End Sub

    Private Sub Pic_PosizioneCambiata(ByVal Img As System.Drawing.Image, ByVal Posizione As Short, ByVal StatiNumero As Short) Handles Pic.PosizioneCambiata
        ' With 3 states, position 0 disables undo and position 2 gives 3 <= 2, disabling redo.
        BtnUndo.Enabled = Posizione > 0
        BtnRedo.Enabled = Posizione + 1 <= StatiNumero - 1
        ' The 300/resolution term rescales each axis to 300 dpi. A 150 dpi image counts each pixel
        ' twice. Mono reads no resolution back from a JPEG (0): such an image counts as 300 dpi.
        LblDimensioni.Text = Format(Img.Width * FattorePxToCm * (300 / IIf(Img.HorizontalResolution = 0, 300, Img.HorizontalResolution)), "n2") & " x " & Format(Img.Height * FattorePxToCm * (300 / IIf(Img.VerticalResolution = 0, 300, Img.VerticalResolution)), "n2")
    End Sub

    ''' <summary>
    ''' Invalidate forces BtnSfondoColore_Paint to redraw with the updated brush.
    ''' </summary>
    Private Sub Pic_SfondoColoreCambiamento(ByVal colore As Color) Handles Pic.SfondoColoreCambiamento
        BSfondoColore.Color = colore
        BtnSfondoColore.Invalidate()
    End Sub

    Private Sub BtnFreeRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFreeRotate.Click
        Pic.RotazioneLibera()
    End Sub

    Private Sub BtnAlign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAlign.Click
        Pic.Align()
    End Sub
End Class
