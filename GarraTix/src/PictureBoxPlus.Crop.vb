Partial Public Class PictureBoxPlus
    Partial Public Class Crop
        ''' <summary>
        ''' Rebuilds the frame when it has been cleared: the whole image inset by Offset pixels on
        ''' every side. A frame the user has set is kept. Then Esterno and the four anchors (0 top
        ''' left, 1 top right, 2 bottom right, 3 bottom left, inside the frame's corners and about 8
        ''' screen pixels wide at any zoom) follow the frame. All in image pixels.
        ''' </summary>
        Private Sub _pbp_aggiornaCrop(ByVal Offset As Short)
            If _pbp.ImgCorrente Is Nothing OrElse _pbp._zoomCorrente <= 0 Then Exit Sub
            If _rec.IsEmpty Then
                _rec = New Rectangle(Offset, Offset, Math.Max(_pbp.ImgCorrente.Width - Offset * 2, 1), Math.Max(_pbp.ImgCorrente.Height - Offset * 2, 1))
            End If
            Esterno = New RectangleF(_pbp._Cl.X, _pbp._Cl.Y, _pbp.ImgCorrente.Width, _pbp.ImgCorrente.Height)
            Dim lato As Integer = Math.Max(CInt(8 / _pbp._zoomCorrente), 1)
            _anchorRec(0) = New Rectangle(_rec.Left, _rec.Top, lato, lato)
            _anchorRec(1) = New Rectangle(_rec.Right - lato, _rec.Top, lato, lato)
            _anchorRec(2) = New Rectangle(_rec.Right - lato, _rec.Bottom - lato, lato, lato)
            _anchorRec(3) = New Rectangle(_rec.Left, _rec.Bottom - lato, lato, lato)
            _pbp.Invalidate()
        End Sub
        ''' <summary>
        ''' Scrolling and zooming move the image's corner (_Cl) and change the anchors' size.
        ''' </summary>
        Private Sub pbp_AutoScrollPositionChanged()
            _pbp_aggiornaCrop(_pbp.OffsetCrop)
        End Sub
        Private Sub pbp_sizeChanged(ByVal sender As Object, ByVal e As EventArgs)
            _pbp_aggiornaCrop(_pbp.OffsetCrop)
        End Sub
        ''' <summary>
        ''' Moves the two sides that meet at the pressed anchor to the pointer, kept inside the
        ''' image and at least two anchors away from the opposite sides.
        ''' </summary>
        Private Sub Anchor_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            _pbp.RicalcolaPunto(e.X, e.Y)
            Dim minimo As Integer = _anchorPremuto.Width * 2
            Dim x As Integer = Math.Min(Math.Max(_pbp._PMove.X, 0), _pbp.ImgCorrente.Width)
            Dim y As Integer = Math.Min(Math.Max(_pbp._PMove.Y, 0), _pbp.ImgCorrente.Height)
            Dim l As Integer = _rec.Left, t As Integer = _rec.Top, r As Integer = _rec.Right, b As Integer = _rec.Bottom
            If _anchorPremutoIndice = 0 OrElse _anchorPremutoIndice = 3 Then l = Math.Min(x, r - minimo) Else r = Math.Max(x, l + minimo)
            If _anchorPremutoIndice = 0 OrElse _anchorPremutoIndice = 1 Then t = Math.Min(y, b - minimo) Else b = Math.Max(y, t + minimo)
            _rec = Rectangle.FromLTRB(l, t, r, b)
            _p.Color = Color.Blue
            _pbp_aggiornaCrop(_pbp.OffsetCrop)
        End Sub
        ''' <summary>
        ''' The frame follows the anchors after they have been dragged together (Crop_Move).
        ''' </summary>
        Private Sub RicalcoloRettangoloCrop()
            _rec = Rectangle.FromLTRB(_anchorRec(0).Left, _anchorRec(0).Top, _anchorRec(2).Right, _anchorRec(2).Bottom)
            _p.Color = Color.Blue
            _pbp.Invalidate()
        End Sub
    End Class
End Class
