''' <summary>
''' Shows one bitmap at a chosen zoom, scrolled and centred, and edits it with tools switched on by
''' public methods: pan, click zoom, eraser, free rotation, align by a drawn line, background colour
''' pick and a crop frame. Eraser strokes, rotations and alignments each add a Stati, which writes
''' the image to a JPEG in PercorsoTmp; _posizione indexes that list, and Undo, Redo and new edits
''' all pass through ImpostaPosizione, which applies the state's zoom, recentres, rebinds the
''' eraser's Graphics and raises the change events. RicalcolaPunto turns mouse positions into image
''' pixels in _PMove from the zoom, the scroll (APX, APY) and the centring offset _Cl, and OnPaint
''' draws with the inverse transform. Each tool attaches its own MouseMove handler at mouse down and
''' removes it at mouse up, while the nested Crop follows this control's mouse, Paint and
''' AggiornaCrop events whenever it is active.
''' </summary>
Public Class PictureBoxPlus
    Inherits System.Windows.Forms.ScrollableControl

    ''' <summary>
    ''' Set by Ruota for the whole rotation, including its DoEvents calls, so outside code can tell
    ''' that a rotation is still running.
    ''' </summary>
    Public IsBusy As Boolean
    ''' <summary>
    ''' One undo step: the image is written to a JPEG named by _guid when the state is made, and its
    ''' zoom, corner, rotation and background colour are kept in memory beside that file.
    ''' </summary>
    Public Class Stati
        Private _guid As String = System.Guid.NewGuid.ToString
        Private _zoom As Single = 1
        Private _cornerLeft As Point
        Private _rotazione As Short
        Private _sfondoColore As Color
        ''' <summary>
        ''' Creates PercorsoTmp on first use, then saves Img at once, so later eraser strokes on the
        ''' same Bitmap do not reach this state's file. JPEG is lossy, so a reloaded state can
        ''' differ slightly from the pixels that were saved.
        ''' </summary>
        Public Sub New(ByRef Img As Bitmap, ByVal sfcolor As Color, ByVal z As Single, ByVal cl As Point, ByVal rot As Short)
            If Not IO.Directory.Exists(PercorsoTmp) Then
                IO.Directory.CreateDirectory(PercorsoTmp)
            End If
            Img.Save(IO.Path.Combine(PercorsoTmp, _guid & ".jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
            _sfondoColore = sfcolor
            _zoom = z
            _cornerLeft = cl
            _rotazione = rot
        End Sub
        Public Property Zoom() As Single
            Get
                Return _zoom
            End Get
            Set(ByVal value As Single)
                _zoom = value
            End Set
        End Property
        Public Property CornerLeft() As Point
            Get
                Return _cornerLeft
            End Get
            Set(ByVal value As Point)
                _cornerLeft = value
            End Set
        End Property
        Public Property Rotazione() As Short
            Get
                Return _rotazione
            End Get
            Set(ByVal value As Short)
                _rotazione = value
            End Set
        End Property
        Public Property SfondoColore() As Color
            Get
                Return _sfondoColore
            End Get
            Set(ByVal value As Color)
                _sfondoColore = value
            End Set
        End Property

        ''' <summary>
        ''' Loads a new Bitmap from this state's file on each call; Undo and Redo make it the
        ''' current image.
        ''' </summary>
        Function Img() As Bitmap
            Return Bitmap.FromFile(IO.Path.Combine(PercorsoTmp, _guid & ".jpg"))
        End Function
    End Class
    Partial Public Class Crop
        ''' <summary>
        ''' Crop frame in image pixels, relative to the image's corner; Paint adds _pbp._Cl to place
        ''' it. OffsetCrop, ImpostaPosizione and AggiornaRotazione clear it by setting it empty.
        ''' </summary>
        Private _rec As Rectangle
        ''' <summary>
        ''' The four handle squares, also in image pixels. Crop_Move takes the left and top limits
        ''' from handle 0, the right limit from handle 1 and the bottom limit from handle 3.
        ''' </summary>
        Private _anchorRec(3) As Rectangle
        Private _anchorRecTmp(3) As Rectangle
        Private WithEvents _pbp As PictureBoxPlus
        Private _p As New Pen(Brushes.LightBlue, 1)
        Private _attivo As Boolean = True
        ''' <summary>
        ''' A whole-frame drag keeps the pointer and all four handle positions from its start, so
        ''' each move is worked out from the start rather than from the previous move, and rounding
        ''' does not build up.
        ''' </summary>
        Private _spostamentoCrop As Boolean
        Private _puntoInizialeCropMove As Point
        Private _puntiInizialiCropMove(3) As Point
        Private diffX As Short
        Private diffY As Short
        Private XOff As Short
        Private YOff As Short
        ''' <summary>
        ''' Area the frame may move in and that Paint shades, in the units of the drawn frame, that
        ''' is image pixels with _Cl already added; this is why Crop_Move adds _pbp._Cl before
        ''' comparing.
        ''' </summary>
        Private Esterno As RectangleF
        Private myAggiornaCrop As DAggiornaCrop = New DAggiornaCrop(AddressOf _pbp_aggiornaCrop)
        Private myBrush As SolidBrush = New SolidBrush(Color.FromArgb(127, 100, 100, 100))
        Private _anchorPremuto As Rectangle
        Private _anchorPremutoIndice As Short
        ''' <summary>
        ''' The scroll and size subscriptions are made here; the mouse, Paint and AggiornaCrop
        ''' subscriptions are made by the Attivo setter, not here.
        ''' </summary>
        Public Sub New(ByVal Pbp As PictureBoxPlus)
            _pbp = Pbp
            _p.DashStyle = Drawing2D.DashStyle.Dot
            ' Rectangle is a structure, so Nothing sets each handle to Rectangle.Empty; an empty
            ' handle contains no point and is passed over by the hit test.
            _anchorRec(0) = Nothing
            _anchorRec(1) = Nothing
            _anchorRec(2) = Nothing
            _anchorRec(3) = Nothing

            _anchorRecTmp(0) = Nothing
            _anchorRecTmp(1) = Nothing
            _anchorRecTmp(2) = Nothing
            _anchorRecTmp(3) = Nothing

            ' Removing before adding keeps a single subscription if a Crop is made again for the
            ' same control; VB matches the new delegate to the subscribed one by target and
            ' method.
            RemoveHandler _pbp.AutoScrollPositionChanged, New AutoScrollPositionChangedEventHandler(AddressOf pbp_AutoScrollPositionChanged)
            RemoveHandler _pbp.SizeChanged, New EventHandler(AddressOf pbp_sizeChanged)
            AddHandler _pbp.AutoScrollPositionChanged, New AutoScrollPositionChangedEventHandler(AddressOf pbp_AutoScrollPositionChanged)
            AddHandler _pbp.SizeChanged, New EventHandler(AddressOf pbp_sizeChanged)

        End Sub
        ''' <summary>
        ''' Runs on the control's MouseDown, which OnMouseDown does not raise while no image is
        ''' loaded. RicalcolaPunto leaves the pointer in image pixels in _pbp._PMove.
        ''' </summary>
        Private Sub AnchorRec_mouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            _pbp.RicalcolaPunto(e.X, e.Y)
            Dim x As Short
            _anchorPremuto = Rectangle.Empty
            ' The first handle that contains the pointer wins, and x ends as its index, 0 to 3.
            For Each r As Rectangle In _anchorRec
                If r.Contains(_pbp._PMove.X, _pbp._PMove.Y) Then
                    _anchorPremuto = r
                    _anchorPremutoIndice = x
                    Exit For
                End If
                x += 1
            Next
            ' A press on a handle starts a resize through Anchor_Move; a press inside the frame
            ' starts a whole-frame move; a press anywhere else starts nothing.
            If Not _anchorPremuto.IsEmpty Then
                RemoveHandler _pbp.MouseMove, New MouseEventHandler(AddressOf Anchor_Move)
                AddHandler _pbp.MouseMove, New MouseEventHandler(AddressOf Anchor_Move)
            ElseIf _rec.Contains(_pbp._PMove.X, _pbp._PMove.Y) Then
                _puntoInizialeCropMove = _pbp._PMove
                _puntiInizialiCropMove(0) = _anchorRec(0).Location
                _puntiInizialiCropMove(1) = _anchorRec(1).Location
                _puntiInizialiCropMove(2) = _anchorRec(2).Location
                _puntiInizialiCropMove(3) = _anchorRec(3).Location
                _spostamentoCrop = True
                RemoveHandler _pbp.MouseMove, New MouseEventHandler(AddressOf Crop_Move)
                AddHandler _pbp.MouseMove, New MouseEventHandler(AddressOf Crop_Move)
            End If
        End Sub
        ''' <summary>
        ''' Moves all four handles by the pointer's travel since the press, pushes them back inside
        ''' Esterno, then has RicalcoloRettangoloCrop rebuild the frame from them.
        ''' </summary>
        Private Sub Crop_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            _pbp.RicalcolaPunto(e.X, e.Y)
            ' Start minus current, so a move right or down gives a negative diff and every new
            ' position is the start position minus diff.
            diffX = _puntoInizialeCropMove.X - _pbp._PMove.X
            diffY = _puntoInizialeCropMove.Y - _pbp._PMove.Y
            XOff = 0
            YOff = 0
            ' Example: Esterno.X 10, _Cl.X 20, handle 0 at X 5 at the press, pointer moved 30 left
            ' (diffX 30): 5 - 30 + 20 is -5, below 10, so XOff is 15 and the handle goes to 5 - 30
            ' + 15 = -10, which is exactly 10 once _Cl is added. Per axis only one side is
            ' corrected, left or top first.
            If _puntiInizialiCropMove(0).X - diffX + _pbp._Cl.X < Esterno.X Then
                XOff = Esterno.X - (_puntiInizialiCropMove(0).X - diffX + _pbp._Cl.X)
            ElseIf _puntiInizialiCropMove(1).X - diffX + _pbp._Cl.X + _anchorRec(1).Width > Esterno.X + Esterno.Width Then
                XOff = (Esterno.X + Esterno.Width) - (_puntiInizialiCropMove(1).X - diffX + _pbp._Cl.X + _anchorRec(1).Width)
            End If
            If _puntiInizialiCropMove(0).Y - diffY + _pbp._Cl.Y < Esterno.Y Then
                YOff = Esterno.Y - (_puntiInizialiCropMove(0).Y - diffY + _pbp._Cl.Y)
            ElseIf _puntiInizialiCropMove(3).Y - diffY + _pbp._Cl.Y + _anchorRec(3).Height > Esterno.Y + Esterno.Height Then
                YOff = (Esterno.Y + Esterno.Height) - (_puntiInizialiCropMove(3).Y - diffY + _pbp._Cl.Y + _anchorRec(3).Height)
            End If
            ' Every handle gets the same XOff and YOff, so the frame keeps its size while it is
            ' pushed back inside.
            _anchorRec(0).X = _puntiInizialiCropMove(0).X - diffX + XOff
            _anchorRec(0).Y = _puntiInizialiCropMove(0).Y - diffY + YOff

            _anchorRec(1).X = _puntiInizialiCropMove(1).X - diffX + XOff
            _anchorRec(1).Y = _puntiInizialiCropMove(1).Y - diffY + YOff

            _anchorRec(2).X = _puntiInizialiCropMove(2).X - diffX + XOff
            _anchorRec(2).Y = _puntiInizialiCropMove(2).Y - diffY + YOff

            _anchorRec(3).X = _puntiInizialiCropMove(3).X - diffX + XOff
            _anchorRec(3).Y = _puntiInizialiCropMove(3).Y - diffY + YOff
            RicalcoloRettangoloCrop()
        End Sub
        ''' <summary>
        ''' Detaches whichever move handler the press attached, sets the pen back to light blue and
        ''' repaints so the frame shows its resting look.
        ''' </summary>
        Private Sub AnchorRec_mouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            If _spostamentoCrop Then
                RemoveHandler _pbp.MouseMove, New MouseEventHandler(AddressOf Crop_Move)
                _spostamentoCrop = False
            End If
            If Not _anchorPremuto.IsEmpty Then
                RemoveHandler _pbp.MouseMove, New MouseEventHandler(AddressOf Anchor_Move)
            End If
            _p.Color = Color.LightBlue
            _pbp.Invalidate()
        End Sub
        ''' <summary>
        ''' Handler for the control's Paint event, raised from OnPaint after the Graphics has been
        ''' scaled by the zoom and moved by the scroll, so everything here is in image pixels and
        ''' only _Cl has to be added.
        ''' </summary>
        Private Sub Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
            Dim r As Rectangle
            r = _rec
            r.X = r.X + _pbp._Cl.X
            r.Y = r.Y + _pbp._Cl.Y
            e.Graphics.DrawRectangle(_p, r)

            ' The part of Esterno outside the frame is shaded with the half-transparent grey (an
            ' exclusion: libgdiplus's Xor loses rectangles that share an edge). The anchors are
            ' drawn afterwards so they stay on top.
            Dim Interno As New Rectangle(r.X, r.Y, _rec.Width, _rec.Height)
            Dim world As New Region(Esterno)
            world.Exclude(Interno)
            e.Graphics.FillRegion(myBrush, world)
            ' Handles are filled last, over the shading; empty handles draw nothing.
            For Each t As Rectangle In _anchorRec
                r = t
                r.X = r.X + _pbp._Cl.X
                r.Y = r.Y + _pbp._Cl.Y
                e.Graphics.FillRectangle(Brushes.Blue, r)
            Next
        End Sub
        ''' <summary>
        ''' Setting Rec neither moves the handles nor repaints; the handles and the frame are kept
        ''' separately.
        ''' </summary>
        Property Rec() As Rectangle
            Get
                Return _rec
            End Get
            Set(ByVal value As Rectangle)
                _rec = value
            End Set
        End Property
        ''' <summary>
        ''' True attaches the mouse down, mouse up, Paint and AggiornaCrop handlers, removing each
        ''' first so setting true twice does not double them; false detaches them, which hides the
        ''' frame and stops it following the mouse. The field starts true, but nothing is attached
        ''' until the setter runs.
        ''' </summary>
        Property Attivo() As Boolean
            Get
                Return _attivo
            End Get
            Set(ByVal value As Boolean)
                _attivo = value
                If value Then
                    RemoveHandler _pbp.MouseDown, New MouseEventHandler(AddressOf AnchorRec_mouseDown)
                    RemoveHandler _pbp.Paint, New PaintEventHandler(AddressOf Paint)
                    RemoveHandler _pbp.AggiornaCrop, New DAggiornaCrop(AddressOf _pbp_aggiornaCrop)
                    RemoveHandler _pbp.MouseUp, New MouseEventHandler(AddressOf AnchorRec_mouseUp)
                    AddHandler _pbp.MouseDown, New MouseEventHandler(AddressOf AnchorRec_mouseDown)
                    AddHandler _pbp.Paint, New PaintEventHandler(AddressOf Paint)
                    AddHandler _pbp.AggiornaCrop, New DAggiornaCrop(AddressOf _pbp_aggiornaCrop)
                    AddHandler _pbp.MouseUp, New MouseEventHandler(AddressOf AnchorRec_mouseUp)
                Else
                    RemoveHandler _pbp.MouseDown, New MouseEventHandler(AddressOf AnchorRec_mouseDown)
                    RemoveHandler _pbp.Paint, New PaintEventHandler(AddressOf Paint)
                    RemoveHandler _pbp.AggiornaCrop, New DAggiornaCrop(AddressOf _pbp_aggiornaCrop)
                    RemoveHandler _pbp.MouseUp, New MouseEventHandler(AddressOf AnchorRec_mouseUp)
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Timed highlight of one rectangle: OnPaint fills Rettangolo in translucent yellow while
    ''' Attivo is true, and the timer turns Attivo false when it fires; Pagina and IDABFR are kept
    ''' for the caller.
    ''' </summary>
    Public Class CHighLight
        Private _pagina As Short

        Private _IDABFR As Integer
        Private _attivo As Boolean = True
        ''' <summary>
        ''' Timer interval in milliseconds.
        ''' </summary>
        Private _durata As Short = 2000
        Friend WithEvents ObjTm As Timer
        Private _rettangolo As Rectangle
        Private _onOff As Boolean
        Sub New(ByVal Pagina As Short, ByVal IDABFR As Integer)
            ObjTm = New Timer
            _pagina = Pagina
            _IDABFR = IDABFR
            ObjTm.Interval = _durata
            ObjTm.Enabled = False
        End Sub
        ''' <summary>
        ''' Starts the countdown; the box is drawn even before this, because _attivo starts true.
        ''' </summary>
        Public Sub Attiva()
            ObjTm.Enabled = True
            ObjTm.Start()
        End Sub
        ''' <summary>
        ''' Fires once: it disables the timer, so _attivo becomes false and _onOff flips a single
        ''' time. With the repaint handler the HighLight setter adds, the yellow box goes two
        ''' seconds after Attiva.
        ''' </summary>
        Private Sub Tick() Handles ObjTm.Tick
            _onOff = Not _onOff
            ObjTm.Enabled = False
            _attivo = ObjTm.Enabled
        End Sub
        Public ReadOnly Property Attivo()
            Get
                Return _attivo
            End Get
        End Property
        Public Property Rettangolo() As Rectangle
            Get
                Return _rettangolo
            End Get
            Set(ByVal value As Rectangle)
                _rettangolo = value
            End Set
        End Property
        Public ReadOnly Property Pagina() As Short
            Get
                Return _pagina
            End Get
        End Property
        Public ReadOnly Property IDABFR() As Integer
            Get
                Return _IDABFR
            End Get
        End Property
        Public ReadOnly Property OnOff() As Boolean
            Get
                Return _onOff
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature of AggiornaCrop; Offset carries _offsetCrop.
    ''' </summary>
    Public Delegate Sub DAggiornaCrop(ByVal Offset As Short)
    Public Event ImmagineImpostata()
    Public Event SfondoColoreCambiamento(ByVal colore As System.Drawing.Color)
    Public Event SfondoColoreCambiato(ByVal colore As System.Drawing.Color)
    ''' <summary>
    ''' Zoom is a whole percentage; this control listens to the event itself (see the constructor).
    ''' </summary>
    Public Event ZoomCambiato(ByVal Zoom As Short)
    Public Event RotazioneCambiata(ByVal Rotazione As Short)
    ''' <summary>
    ''' Raised by ImpostaPosizione with the current image, the new index and the number of states,
    ''' enough for a caller to tell whether Undo (index above 0) or Redo (index below count minus 1)
    ''' can run.
    ''' </summary>
    Public Event PosizioneCambiata(ByVal Img As Image, ByVal Posizione As Short, ByVal StatiNumero As Short)
    ''' <summary>
    ''' Raised after the view changes (new position, rotation, OffsetCrop, pointer tool reset) so
    ''' the Crop can rebuild its frame.
    ''' </summary>
    Public Event AggiornaCrop As DAggiornaCrop
    Public Event DragPrima()
    Public Event DragDopo()
    ''' <summary>
    ''' Raised by this class after it moves the view in code, when panning, zooming or changing
    ''' position; the Crop listens to it.
    ''' </summary>
    Public Event AutoScrollPositionChanged()
    Private _cropAttivo As Boolean
    Private puntoInizialeMoveImmagine As Point
    Private offsetY, offsetX As Short
    Private _selezioneImmagine As Image
    Private _rettangoli As List(Of Rectangle)
    Public paginaCorrente As Integer
    Private _grc As Graphics
    Private _imgStati As List(Of Stati)
    Private _posizione As Integer
    Private _gommaOn As Boolean
    Private _startGomma As Boolean
    Private _impostaSfondoColore As Boolean
    Private _zoomOn As Boolean
    Private _zoomOut As Boolean
    Private _muoviOn As Boolean
    ''' <summary>
    ''' Made once in the constructor; CropAttivo and each tool switch it on or off through its
    ''' Attivo property.
    ''' </summary>
    Public TheCrop As Crop
    ''' <summary>
    ''' Corner buffer reused by DisegnaGomma for every eraser patch.
    ''' </summary>
    Private _Punti(3) As PointF
    Private _brushSize As Short
    Private _sfondoColoreSelezione As Color
    Private _pennelloGomma As SolidBrush
    ''' <summary>
    ''' Value sent with each AggiornaCrop; set through OffsetCrop.
    ''' </summary>
    Private _offsetCrop As Short
    Private _onSizeChangeResetZoom As Boolean
#Region "IMPORTAZIONE PDF"
    Private _picProgress As PictureBox
    Private _picPlus As PicPlus
    Private _hightLight As CHighLight
#End Region
    Private _dragOver As Boolean
    Private _lastDragX, _lastDragY As Short
    Private _dragPrima As Boolean
    Private _overGrafico As Boolean
    Public Property OverGrafico() As Boolean
        Get
            Return _overGrafico
        End Get
        Set(ByVal value As Boolean)
            _overGrafico = value
        End Set
    End Property
    ''' <summary>
    ''' _posizione starts at -1, meaning no state yet; Zoom and GetLivelloCorrente test for it.
    ''' </summary>
    Public Sub New()
        _imgStati = New List(Of Stati)
        _rettangoli = New List(Of Rectangle)
        _posizione = -1
        _pennelloGomma = New SolidBrush(Color.White)
        _brushSize = 3
        TheCrop = New Crop(Me)
        _picProgress = New PictureBox With {.Image = My.Resources.Resources.progressbar, .SizeMode = PictureBoxSizeMode.AutoSize, .Visible = False}
        ' Every ZoomCambiato raised here also runs myZoomCambiato, which sets _zoomCorrente from
        ' the rounded percentage; Zoom relies on this, as it never assigns _zoomCorrente itself.
        AddHandler Me.ZoomCambiato, AddressOf myZoomCambiato
    End Sub
    ''' <summary>
    ''' Drops the references and disposes the images and the progress picture when disposing
    ''' explicitly.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            TheCrop = Nothing
            If Not _selezioneImmagine Is Nothing Then _selezioneImmagine.Dispose()
            _selezioneImmagine = Nothing
            _rettangoli = Nothing
            If Not _grc Is Nothing Then
                _grc = Nothing
            End If
            _grc = Nothing
            _imgStati = Nothing
            _picProgress.Dispose()
            _picProgress = Nothing

            ' Mono disposes a container's children again while the container is disposing.
            If Not _picPlus.Disposing Then _picPlus.Dispose()
            _picPlus = Nothing
            _hightLight = Nothing
            If Not _imgCorrente Is Nothing Then _imgCorrente.Dispose()
            _imgCorrente = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' Attached to each ancestor's ParentChanged in turn, climbing until a Form is reached. sender
    ''' is late bound, so .Parent is resolved at run time.
    ''' </summary>
    Private Sub Container_ParentChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender.Parent Is Nothing Then
            Exit Sub
        End If
        ' The PicPlus ancestor hosts the progress picture; child index 0 puts it in front of its
        ' siblings.
        If TypeOf sender Is PicPlus Then
            _picPlus = sender
            _picPlus.Controls.Add(_picProgress)
            _picPlus.Controls.SetChildIndex(_picProgress, 0)
        End If
        ' KeyPreview lets the form see keys first, so Ctrl is noticed for the zoom tool wherever
        ' the focus is inside the form.
        If TypeOf sender.Parent Is Form Then
            CType(sender.Parent, Form).KeyPreview = True

            RemoveHandler CType(sender.Parent, Form).KeyDown, New KeyEventHandler(AddressOf Pic_KeyDown)
            RemoveHandler CType(sender.Parent, Form).KeyUp, New KeyEventHandler(AddressOf Pic_KeyUp)

            AddHandler CType(sender.Parent, Form).KeyDown, New KeyEventHandler(AddressOf Pic_KeyDown)
            AddHandler CType(sender.Parent, Form).KeyUp, New KeyEventHandler(AddressOf Pic_KeyUp)
        Else
            ' No form yet: listen to the next parent up, so the climb goes on when that control is
            ' placed.
            If Not CType(sender, Control).Parent Is Nothing Then
                RemoveHandler CType(sender, Control).Parent.ParentChanged, New EventHandler(AddressOf Container_ParentChanged)
                AddHandler CType(sender, Control).Parent.ParentChanged, New EventHandler(AddressOf Container_ParentChanged)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Starts the climb by listening to the immediate parent's ParentChanged; removing first keeps
    ''' one subscription when the parent changes again.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            RemoveHandler Me.Parent.ParentChanged, New EventHandler(AddressOf Container_ParentChanged)
            AddHandler Me.Parent.ParentChanged, New EventHandler(AddressOf Container_ParentChanged)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    ' The tools' cursors are made once: each GetHicon makes an icon handle that nothing frees, and
    ' a held key repeats KeyDown.
    Private Shared ReadOnly _cursoreZoomIn As New Cursor(My.Resources.Resources.ZoomIn.GetHicon)
    Private Shared ReadOnly _cursoreZoomOut As New Cursor(My.Resources.Resources.ZoomOut.GetHicon)
    Private Shared ReadOnly _cursoreMano As New Cursor(My.Resources.Resources.hand.GetHicon)
    Private Shared ReadOnly _cursoreManoChiusa As New Cursor(My.Resources.Resources.handClose.GetHicon)
    Private Shared ReadOnly _cursoreRotazione As New Cursor(My.Resources.Resources.Gest9.GetHicon)
    ''' <summary>
    ''' With the zoom tool on, Ctrl switches the next click to zoom out and shows that cursor; any
    ''' other key shows zoom in. MyBase.OnKeyDown raises this control's own KeyDown with the form's
    ''' arguments.
    ''' </summary>
    Private Sub Pic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If _zoomOn Then
            If e.Control Then
                Me.Cursor = _cursoreZoomOut
                _zoomOut = True
            Else
                Me.Cursor = _cursoreZoomIn
                _zoomOut = False
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub
    ''' <summary>
    ''' Releasing any key puts the zoom tool back to zoom in.
    ''' </summary>
    Private Sub Pic_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If _zoomOn Then
            Me.Cursor = _cursoreZoomIn
            _zoomOut = False
        End If
        MyBase.OnKeyUp(e)
    End Sub
    ''' <summary>
    ''' The handlers only set the cursor and _zoomOut, so a second subscription, for instance by the
    ''' parent climb as well, gives the same result.
    ''' </summary>
    Public Sub ImpostaFormParent(ByVal Frm As Form)
        AddHandler Frm.KeyDown, New KeyEventHandler(AddressOf Pic_KeyDown)
        AddHandler Frm.KeyUp, New KeyEventHandler(AddressOf Pic_KeyUp)
    End Sub
    ''' <summary>
    ''' Keeps the wanted crop state apart from TheCrop.Attivo: tools switch the crop off directly,
    ''' and ResetStrumenti(True) and the end of a colour pick restore it from this value.
    ''' </summary>
    Public Property CropAttivo() As Boolean
        Get
            Return _cropAttivo
        End Get
        Set(ByVal value As Boolean)
            _cropAttivo = value
            TheCrop.Attivo = value
        End Set
    End Property
    Private _imgCorrente As Bitmap
    ''' <summary>
    ''' Setting this only swaps the bitmap: it refreshes neither _grc, the scroll size nor the
    ''' states, which ImpostaPosizione does.
    ''' </summary>
    Public Property ImgCorrente() As Bitmap
        Get
            Return _imgCorrente
        End Get
        Set(ByVal value As Bitmap)
            _imgCorrente = value
        End Set
    End Property
    Private _lato As Short
    Private _szLato As Size
    Private _oldPoint As Point
    Private _oldPointScroll As Point
    Private _ascoltoColoreSelezione As Boolean
    ''' <summary>
    ''' With no image loaded the press is ignored and MouseDown is not raised, so the Crop sees
    ''' nothing either. Each active tool adds its own MouseMove handler here and OnMouseUp removes
    ''' it.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If _imgStati.Count = 0 Then
            Exit Sub
        End If
        RicalcolaPunto(e.X, e.Y)
        ' Pan keeps the press point in control pixels and the scroll at that moment;
        ' muoviImmagine_Move scrolls relative to both.
        If _muoviOn Then
            _oldPoint.X = e.X
            _oldPoint.Y = e.Y
            _oldPointScroll = Me.AutoScrollPosition
            puntoInizialeMoveImmagine = _PMove
            Me.Cursor = _cursoreManoChiusa
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf muoviImmagine_Move)

            AddHandler Me.MouseMove, New MouseEventHandler(AddressOf muoviImmagine_Move)
        End If
        If _gommaOn Then
            _startGomma = True
            ' The whole stroke, up to mouse up, is drawn onto _imgCorrente through _grc. The state
            ' is saved at mouse up, so its file holds the image after this stroke and Undo goes
            ' back to the one before it.
            DisegnaGomma(_PMove.X, _PMove.Y)
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf gomma_Move)

            AddHandler Me.MouseMove, New MouseEventHandler(AddressOf gomma_Move)
        End If
        If _zoomOn Then
            ' Each click steps 0.3: at zoom 1.0 a click gives 1.3, or 0.7 with Ctrl. Limits are
            ' 0.1 and 5, and a click already at a limit does nothing; Zoom tries to bring the
            ' clicked image pixel to the middle.
            _newZoom = _zoomCorrente + 0.3 * IIf(_zoomOut, -1, 1)

            If _newZoom < 0.1 Then _newZoom = 0.1
            If _newZoom > 5 Then _newZoom = 5
            If _newZoom = _zoomCorrente Then Exit Sub
            Zoom(_newZoom, _PMove)
        End If
        If _statoRotazioneLibera Then
            ' Image centre in the units of e divided by zoom: image pixels plus the scroll and _Cl
            ' shifts. Multiplying and then dividing by the zoom cancels, leaving half the width
            ' and height.
            _puntoCentrale.X = _Cl.X + APX + _imgCorrente.Width * _zoomCorrente / 2 / _zoomCorrente
            _puntoCentrale.Y = _Cl.Y + APY + _imgCorrente.Height * _zoomCorrente / 2 / _zoomCorrente
            ' Angle of the pointer around the centre at the press; rotazioneLibera_Move measures
            ' the turn from here.
            _vettore1 = Math.Atan2(e.Y / _zoomCorrente - _puntoCentrale.Y, (e.X / _zoomCorrente - _puntoCentrale.X))
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf rotazioneLibera_Move)
            AddHandler Me.MouseMove, New MouseEventHandler(AddressOf rotazioneLibera_Move)
        End If
        If _statoAlign Then
            _startAlign = True

            ' Records the image before aligning as a new state; the rotation at mouse up adds
            ' another, so one Undo gives this copy back. A click without a drag still leaves this
            ' state.
            AddStato(_zoomCorrente, _imgStati(_posizione).SfondoColore)
            _puntoAlignFirst = _PMove
            _rotationFreeCurrent = 0
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf align_Move)
            AddHandler Me.MouseMove, New MouseEventHandler(AddressOf align_Move)
        End If
        MyBase.OnMouseDown(e)
    End Sub
    ''' <summary>
    ''' Ends whatever the press started; ignored, like the press, while no image is loaded.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If _imgStati.Count = 0 Then
            Exit Sub
        End If
        If _muoviOn Then
            Me.Cursor = _cursoreMano
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf muoviImmagine_Move)
        End If
        ' The stroke is already in _imgCorrente, so the state saved here holds it, and any redo
        ' states after the current position are dropped.
        If _startGomma Then
            _startGomma = False
            AddStato(_zoomCorrente, _imgStati(_posizione).SfondoColore)
            Me.Invalidate()
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf gomma_Move)
        End If
        ' Commits the sampled colour to the current state without adding one, hands it to the
        ' eraser, restores the crop and goes back to the eraser if that was the tool before the
        ' pick.
        If _impostaSfondoColore Then
            _impostaSfondoColore = False
            _ascoltoColoreSelezione = False
            _imgStati(_posizione).SfondoColore = _sfondoColoreSelezione
            _pennelloGomma.Color = _sfondoColoreSelezione
            RaiseEvent SfondoColoreCambiato(_sfondoColoreSelezione)
            Me.Cursor = Cursors.Default
            TheCrop.Attivo = CropAttivo
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf sfondoColoreSelezione_Move)
            If _oldStrumentoGomma Then
                Gomma()
            End If
        End If

        If _statoRotazioneLibera Then
            ' The angle is read and zeroed before rotating, so the repaints that AggiornaRotazione
            ' lets through with DoEvents do not draw the preview turn on top of the already
            ' rotated image.
            Dim tmpRotX As Double = _rotationFreeCurrent
            _rotationFreeCurrent = 0
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf rotazioneLibera_Move)
            AggiornaRotazione(tmpRotX)
            Me.Invalidate()
        End If
        If _statoAlign Then
            _startAlign = False
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf align_Move)
            ' Line more vertical than horizontal: the points end ordered by X and a base of 90
            ' degrees is chosen, or -90 when the left point is also the lower one.
            If Math.Abs(_puntoAlignFirst.X - _PMove.X) < Math.Abs(_puntoAlignFirst.Y - _PMove.Y) Then
                _p1Align.X = _PMove.Y
                _p1Align.Y = _PMove.X
                _p2Align.X = _puntoAlignFirst.Y
                _p2Align.Y = _puntoAlignFirst.X
                If _puntoAlignFirst.X > _PMove.X Then
                    _p1Align = _PMove
                    _p2Align = _puntoAlignFirst
                Else
                    _p1Align = _puntoAlignFirst
                    _p2Align = _PMove
                End If
                If _p1Align.X < _p2Align.X AndAlso _p1Align.Y > _p2Align.Y Then
                    _rotationFreeCurrent = -90
                Else
                    _rotationFreeCurrent = 90
                End If
            Else
                ' Line more horizontal, or no movement at all: the points are ordered by X and
                ' there is no base angle.
                If _puntoAlignFirst.X > _PMove.X Then
                    _p1Align = _PMove
                    _p2Align = _puntoAlignFirst
                Else
                    _p1Align = _puntoAlignFirst
                    _p2Align = _PMove
                End If
            End If
            ' The slope from Obj.RadianToDegree is subtracted unless the line is exactly level or
            ' upright. Example: (0,0) to (100,10) gives -5.71 degrees; the steep (0,100) to (10,0)
            ' gives -90 + 84.29 = -5.71. An exactly vertical line keeps the base 90 alone, and a
            ' click without a drag leaves 0, so nothing rotates.
            If _puntoAlignFirst.X - _PMove.X <> 0 AndAlso _puntoAlignFirst.Y - _PMove.Y <> 0 Then
                _rotationFreeCurrent = _rotationFreeCurrent + (-1) * Obj.RadianToDegree(Math.Atan2((_p2Align.Y - _p1Align.Y), (_p2Align.X - _p1Align.X)))
            End If
            If _rotationFreeCurrent <> 0 Then
                AggiornaRotazione(_rotationFreeCurrent)
                Me.Invalidate()
            End If
        End If
        MyBase.OnMouseUp(e)
    End Sub
    ''' <summary>
    ''' Divides by the zoom, then removes the centring offset and the scroll, both already in image
    ''' pixels. Example: zoom 2, X 300, _Cl.X 50, APX -20 gives 150 - 50 + 20 = 120. The result is
    ''' rounded into _PMove, the point every tool and the Crop read.
    ''' </summary>
    Private Sub RicalcolaPunto(ByRef X As Int32, ByRef y As Int32)
        _PMove.X = (X / _zoomCorrente) - _Cl.X - APX
        _PMove.Y = (y / _zoomCorrente) - _Cl.Y - APY
    End Sub
    ''' <summary>
    ''' Scroll position divided by the zoom; AutoScrollPosition is zero or negative, so these are
    ''' too. Scrolled 200 pixels at zoom 2 gives -100.
    ''' </summary>
    Private APX, APY As Double
    ''' <summary>
    ''' Runs on Scroll and again at the start of each paint that draws the image, so the values also
    ''' follow scroll and zoom changes made in code.
    ''' </summary>
    Public Sub AutoScrollPositionChange() Handles Me.Scroll
        APX = Me.AutoScrollPosition.X / _zoomCorrente
        APY = Me.AutoScrollPosition.Y / _zoomCorrente
    End Sub
    ''' <summary>
    ''' Image corner in image pixels, non-zero on an axis only when the zoomed image is small enough
    ''' to be centred there; CalcolaOffset writes it.
    ''' </summary>
    Private _Cl As Point
    Private _zoomCorrente As Single
    Private pul, pur, pbr, pbl As Point
    Private brushSizeRicalcolato As Short
    ''' <summary>
    ''' _zoomCorrente is rebuilt from the whole percentage, so a zoom of 0.456 becomes 0.46 once the
    ''' event has run. brushSizeRicalcolato keeps the eraser the same size on screen: size 3 at zoom
    ''' 0.5 is 6 image pixels.
    ''' </summary>
    Private Sub myZoomCambiato(ByVal zoom As Short)
        _zoomCorrente = zoom / 100
        brushSizeRicalcolato = _brushSize / IIf(_zoomCorrente = 0, 1, _zoomCorrente)
    End Sub
    Private _PMove As Point
    Private _newZoom As Single
    ''' <summary>
    ''' Each move stamps one more eraser patch into the image and repaints; the state is saved at
    ''' mouse up.
    ''' </summary>
    Private Sub gomma_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RicalcolaPunto(e.X, e.Y)
        DisegnaGomma(_PMove.X, _PMove.Y)
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Only the preview angle changes here; OnPaint turns the drawing, and the image itself is
    ''' rotated at mouse up.
    ''' </summary>
    Private Sub rotazioneLibera_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        _rotationFreeCurrent = Obj.RadianToDegree(Math.Atan2(e.Y / _zoomCorrente - _puntoCentrale.Y, (e.X / _zoomCorrente - _puntoCentrale.X)) - _vettore1)
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Refreshes _PMove so OnPaint can draw the line from the press point to the pointer.
    ''' </summary>
    Private Sub align_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RicalcolaPunto(e.X, e.Y)
        Me.Invalidate()
    End Sub
    Private Sub sfondoColoreSelezione_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        RicalcolaPunto(e.X, e.Y)
        'prelevo il colore dal pixel in questione
        If _PMove.X >= 0 AndAlso _PMove.X < ImgCorrente.Width AndAlso _PMove.Y >= 0 AndAlso _PMove.Y < ImgCorrente.Height Then
            ' Inside the image the pixel under the pointer is sampled; outside it the state's
            ' current background is kept.
            _sfondoColoreSelezione = ImgCorrente.GetPixel(_PMove.X, _PMove.Y)
        Else
            _sfondoColoreSelezione = _imgStati(_posizione).SfondoColore
        End If
        ' SfondoColoreCambiamento is the live preview; SfondoColoreCambiato follows at mouse up
        ' when the choice is kept, or at mouse leave when it is cancelled.
        RaiseEvent SfondoColoreCambiamento(_sfondoColoreSelezione)
    End Sub
    Private Sub muoviImmagine_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' AutoScrollPosition reads back negative but is set with positive values, hence the sign
        ' flip. Example: scrolled 100 at the press, pointer moved from 300 to 250 gives 100 + 50 =
        ' 150, so dragging left scrolls right and the image follows the hand.
        Me.AutoScrollPosition = New System.Drawing.Point(-_oldPointScroll.X + _oldPoint.X - e.X, -_oldPointScroll.Y + _oldPoint.Y - e.Y)
        RaiseEvent AutoScrollPositionChanged()
        Me.Invalidate()
    End Sub
    Private Sub AddStato(ByVal Zoom As Single, ByVal ColoreSfondo As Color)
        ' A new state after an Undo first drops every later state. Example: five states at
        ' position 2 removes indexes 3 and 4, and the new state becomes index 3.
        If _posizione + 1 <= _imgStati.Count - 1 Then _imgStati.RemoveRange(_posizione + 1, (_imgStati.Count - 1) - _posizione)
        ' The state's file is written now from the current bitmap; its rotation is recorded as 0
        ' and its corner comes from CalcolaOffset at the given zoom.
        _imgStati.Add(New Stati(_imgCorrente, ColoreSfondo, Zoom, CalcolaOffset(_imgCorrente, Zoom), 0))
        ImpostaPosizione(_imgStati.Count - 1)
    End Sub
    ''' <summary>
    ''' Starts a fresh history with a white background. Zoom is a factor, so 1 shows pixels one to
    ''' one; 0 or less fits the image to the control.
    ''' </summary>
    Public Sub ImpostaImmagine(ByVal img As Bitmap, Optional ByVal Zoom As Double = 0)
        _selezioneImmagine = Nothing
        _rettangoli.Clear()
        _imgStati.Clear()
        _pennelloGomma.Color = Color.White
        _imgCorrente = img
        If Zoom > 0 Then
            AddStato(Zoom, Color.White)
        Else
            AddStato(getResetZoom(img) / 100, Color.White)
            RaiseEvent AutoScrollPositionChanged()
        End If
        RaiseEvent ImmagineImpostata()
    End Sub
    ''' <summary>
    ''' Makes a state current and ties _grc to the bitmap now in _imgCorrente, so the eraser draws
    ''' on the right image. Undo, Redo, ImpostaImmagine and AggiornaRotazione each reach this after
    ''' replacing _imgCorrente.
    ''' </summary>
    Private Sub ImpostaPosizione(ByVal pos As Short)
        _posizione = pos
        _zoomCorrente = _imgStati(_posizione).Zoom
        ' Adding 0.5 before CInt rounds the scroll size up at halves: a 1001-pixel side at zoom
        ' 0.5 gives 501.
        AutoScrollMinSize = New Size(CInt(ImgCorrente.Width * _zoomCorrente + 0.5), CInt(ImgCorrente.Height * _zoomCorrente + 0.5))
        _imgStati(_posizione).CornerLeft = CalcolaOffset()
        TheCrop.Rec = Rectangle.Empty

        Me.Invalidate()
        _grc = Graphics.FromImage(ImgCorrente)
        _pennelloGomma.Color = _imgStati(_posizione).SfondoColore
        ' The events go out after all fields are set, with AggiornaCrop last so the Crop rebuilds
        ' against the final zoom and offset; ZoomCambiato also rounds _zoomCorrente to the
        ' percentage.
        RaiseEvent ZoomCambiato(CShort(Math.Round(_zoomCorrente * 100, 0)))
        RaiseEvent RotazioneCambiata(_imgStati(_posizione).Rotazione)
        RaiseEvent SfondoColoreCambiato(_imgStati(_posizione).SfondoColore)
        RaiseEvent PosizioneCambiata(ImgCorrente, _posizione, _imgStati.Count)
        RaiseEvent AutoScrollPositionChanged()
        RaiseEvent AggiornaCrop(_offsetCrop)
    End Sub
    ''' <summary>
    ''' Without arguments it uses the current image and zoom. Each axis whose zoomed size fits,
    ''' allowing a scroll bar's size while one shows, gets half the free space divided by the zoom.
    ''' Example: width 800, image 400 at zoom 1.5 is 600 wide, so _Cl.X is 200 / 2 / 1.5, rounded to
    ''' 67. It writes _Cl as well as returning it, even when another image is passed.
    ''' </summary>
    Private Function CalcolaOffset(Optional ByVal Img As Image = Nothing, Optional ByVal Zoom As Single = 0) As Point
        Dim xBox As New Size(0, 0)
        If Img Is Nothing Then
            Img = ImgCorrente
            Zoom = _zoomCorrente
        End If
        xBox.Height = CInt(Img.Height * Zoom)
        xBox.Width = CInt(Img.Width * Zoom)
        _Cl.X = 0
        _Cl.Y = 0
        If xBox.Width - IIf(Me.HorizontalScroll.Visible, SystemInformation.VerticalScrollBarWidth, 0) <= Me.Width Then _Cl.X = (Me.Width - xBox.Width) / 2 / IIf(Zoom = 0, 1, Zoom)
        If xBox.Height - IIf(Me.VerticalScroll.Visible, SystemInformation.HorizontalScrollBarHeight, 0) <= Me.Height Then _Cl.Y = (Me.Height - xBox.Height) / 2 / IIf(Zoom = 0, 1, Zoom)
        Return _Cl
    End Function
    ''' <summary>
    ''' Fit zoom as a whole percentage: the smaller of the height and width ratios, each truncated.
    ''' Example: control 800 by 600, image 1600 by 900 gives 66 and 50, so 50. Returns 0 when no
    ''' image is given and no state exists.
    ''' </summary>
    Private Function getResetZoom(Optional ByVal Img As Image = Nothing) As Double
        If Img Is Nothing Then
            If _posizione = -1 Then
                Return 0
            End If
            Img = ImgCorrente
        End If

        Dim xy As Double = Math.Truncate(Me.Size.Height / Img.Height * 100)
        Dim xx As Double = Math.Truncate(Me.Size.Width / Img.Width * 100)
        Return IIf(xy > xx, xx, xy)
    End Function
    ''' <summary>
    ''' Shows the progress picture, turns the image, then records the result as a new state at the
    ''' fit zoom with a white background.
    ''' </summary>
    Private Sub AggiornaRotazione(ByVal Rotazione As Single)
        VisualizzaAttesa()
        ' libgdiplus corrupts memory turning in place a 24-bit image that a Graphics has drawn on.
        If _imgCorrente.PixelFormat = Imaging.PixelFormat.Format24bppRgb Then _imgCorrente = New Bitmap(_imgCorrente)
        ' Exactly 90 and -90 use the in-place RotateFlip; any other angle, 180 or 30 included,
        ' goes to Obj.RotateImage, whose result replaces _imgCorrente.
        If Rotazione = 90 Then
            _imgCorrente.RotateFlip(RotateFlipType.Rotate90FlipNone)
        ElseIf Rotazione = -90 Then
            _imgCorrente.RotateFlip(RotateFlipType.Rotate270FlipNone)
        Else
            ' DoEvents lets the progress picture paint around the longer rotation; other queued
            ' events can run too, while IsBusy is true when called through Ruota.
            System.Windows.Forms.Application.DoEvents()
            _imgCorrente = Obj.RotateImage(_imgCorrente, Rotazione)
            System.Windows.Forms.Application.DoEvents()
        End If
        AddStato(getResetZoom(_imgCorrente) / 100, Color.White)
        TheCrop.Rec = Rectangle.Empty
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent AggiornaCrop(_offsetCrop)
        NascondiAttesa()
    End Sub
    ''' <summary>
    ''' Fills with the background brush a closed curve through the corners of a square of half-side
    ''' brushSizeRicalcolato around the point, giving a rounded patch drawn straight into
    ''' _imgCorrente through _grc.
    ''' </summary>
    Private Sub DisegnaGomma(ByRef X As Int16, ByRef Y As Int16)
        _Punti(0).X = CShort(X - brushSizeRicalcolato)
        _Punti(0).Y = CShort(Y - brushSizeRicalcolato)
        _Punti(1).X = CShort(X + brushSizeRicalcolato)
        _Punti(1).Y = CShort(Y - brushSizeRicalcolato)
        _Punti(2).X = CShort(X + brushSizeRicalcolato)
        _Punti(2).Y = CShort(Y + brushSizeRicalcolato)
        _Punti(3).X = CShort(X - brushSizeRicalcolato)
        _Punti(3).Y = CShort(Y + brushSizeRicalcolato)
        _grc.FillClosedCurve(_pennelloGomma, _Punti)
    End Sub
    ''' <summary>
    ''' Centres the progress picture in the PicPlus host found by the parent climb.
    ''' </summary>
    Private Sub VisualizzaAttesa()
        _picProgress.Visible = True

        _picProgress.Left = (_picPlus.Width - _picProgress.Width) / 2
        _picProgress.Top = (_picPlus.Height - _picProgress.Height) / 2
    End Sub
    Private Sub NascondiAttesa()
        _picProgress.Visible = False
    End Sub
    ''' <summary>
    ''' Takes a fresh copy of the earlier state's image from its file and makes that state current.
    ''' An earlier state must exist: at position 0 the index -1 is out of range.
    ''' </summary>
    Public Sub Undo()
        _imgCorrente = CType(_imgStati(_posizione - 1).Img, Bitmap)
        ImpostaPosizione(_posizione - 1)
    End Sub
    ''' <summary>
    ''' Same as Undo one step forward; a later state must exist.
    ''' </summary>
    Public Sub Redo()
        _imgCorrente = CType(_imgStati(_posizione + 1).Img, Bitmap)
        ImpostaPosizione(_posizione + 1)
    End Sub
    ''' <summary>
    ''' Steps the recorded rotation back by 90. With Rotazione 0, as AddStato records it, this is
    ''' Ruota(-90); from -300 the value 390 reaches 360 and gives Ruota(-30).
    ''' </summary>
    Public Sub RuotaSx()
        Dim xx As Short = Math.Abs(_imgStati(_posizione).Rotazione - 90)
        If xx >= 360 Then
            Ruota((xx - 360) * -1)
        Else
            Ruota(_imgStati(_posizione).Rotazione - 90)
        End If
    End Sub
    ''' <summary>
    ''' With Rotazione 0 this is Ruota(90); from 300 it gives Ruota(30).
    ''' </summary>
    Public Sub RuotaDx()
        Dim xx As Short = _imgStati(_posizione).Rotazione + 90
        If xx >= 360 Then
            Ruota(xx - 360)
        Else
            Ruota(_imgStati(_posizione).Rotazione + 90)
        End If
    End Sub
    ''' <summary>
    ''' The angle goes straight to AggiornaRotazione, which takes the RotateFlip path only for
    ''' exactly 90 and -90.
    ''' </summary>
    Public Sub Ruota(ByVal Angolo As Short)
        IsBusy = True
        AggiornaRotazione(Angolo)
        IsBusy = False
    End Sub
    ''' <summary>
    ''' Zoom tool: each later click zooms around the clicked pixel, and holding Ctrl turns it into
    ''' zoom out.
    ''' </summary>
    Public Sub ZoomOn()
        ResetStrumenti(False)
        _zoomOn = True
        TheCrop.Attivo = False
        Me.Cursor = _cursoreZoomIn
    End Sub
    ''' <summary>
    ''' Fits the image to the control; with no state getResetZoom returns 0 and Zoom exits.
    ''' </summary>
    Public Sub ResetZoom()
        Me.Zoom(getResetZoom() / 100)
    End Sub
    ''' <summary>
    ''' Steps by 0.1 up to 10 here and down to 0.1 in ZoomOut; the click tool stops at 5 instead.
    ''' </summary>
    Public Sub ZoomIn()
        If _zoomCorrente + 0.1 > 10 Then
            Me.Zoom(10)
        Else
            Me.Zoom(_zoomCorrente + 0.1)
        End If
    End Sub
    Public Sub ZoomOut()
        If _zoomCorrente - 0.1 <= 0.1 Then
            Me.Zoom(0.1)
        Else
            Me.Zoom(_zoomCorrente - 0.1)
        End If
    End Sub
    Private _oldStrumentoGomma As Boolean
    ''' <summary>
    ''' Applies a zoom factor to the current state. With P, an image pixel, above 0 on both axes the
    ''' scroll is set to bring P to the middle of the view; otherwise the view is centred.
    ''' _zoomCorrente changes through ZoomCambiato, not here.
    ''' </summary>
    Public Sub Zoom(ByVal value As Single, Optional ByVal P As Point = Nothing)
        If _posizione = -1 Then
            Exit Sub
        End If
        ' Zero and negative values become 0.00001, so the divisions by value below do not see 0.
        If value < 0 OrElse value < 0.00001 Then value = 0.00001
        AutoScrollMinSize = New Size(CInt(ImgCorrente.Width * value), CInt(ImgCorrente.Height * value))
        If P.X > 0 AndAlso P.Y > 0 Then
            Dim WidthDispVisibili As Double = Me.Width / value
            Dim HeightDispVisibili As Double = Me.Height / value
            Dim ImmagWidthNascosti As Double = AutoScrollMinSize.Width - Me.Width
            Dim ImmagHeightNascosti As Double = AutoScrollMinSize.Height - Me.Height
            Dim ImgWidthVisibili As Double = ImgCorrente.Width - WidthDispVisibili
            Dim ImgHeightVisibili As Double = ImgCorrente.Height - HeightDispVisibili

            Dim PHeight As Double = HeightDispVisibili / 2
            Dim PWidth As Double = WidthDispVisibili / 2
            Dim PFaradayWidth As Double = (P.X - PWidth)
            Dim PFaradayHeight As Double = (P.Y - PHeight)
            ' Example: image 1000 wide, control 500, value 2: 250 image pixels show, 1500 scroll
            ' pixels are hidden, and P.X 600 gives 1500 * (600 - 125) / (1000 - 250) = 950; at 950
            ' scroll pixels the view starts at image pixel 475, so 600 sits in its middle.
            Dim PercX As Double = (ImmagWidthNascosti * PFaradayWidth) / ImgWidthVisibili
            Dim PercY As Double = (ImmagHeightNascosti * PFaradayHeight) / ImgHeightVisibili
            Me.AutoScrollPosition = New Point(PercX, PercY)
        Else
            ' No point: half of the hidden extent on each axis, which centres the view.
            Me.AutoScrollPosition = New Point((AutoScrollMinSize.Width - Me.Width + IIf(HorizontalScroll.Visible, SystemInformation.VerticalScrollBarWidth, 0)) / 2, (AutoScrollMinSize.Height - Me.Height + IIf(VerticalScroll.Visible, SystemInformation.HorizontalScrollBarHeight, 0)) / 2)
        End If

        _imgStati(_posizione).Zoom = value
        RaiseEvent ZoomCambiato(CShort(Math.Round(value * 100, 0)))
        _imgStati(_posizione).CornerLeft = CalcolaOffset()
        RaiseEvent AutoScrollPositionChanged()
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Clears every tool flag. From the pointer button the crop is restored from CropAttivo and
    ''' told to rebuild; the cursor goes back to the default either way.
    ''' </summary>
    Public Sub ResetStrumenti(ByVal DaClickSuPuntatore As Boolean)
        _zoomOn = False
        _muoviOn = False
        _gommaOn = False
        _startGomma = False
        _statoRotazioneLibera = False
        _statoAlign = False
        _startAlign = False
        If DaClickSuPuntatore Then
            TheCrop.Attivo = CropAttivo
            RaiseEvent AggiornaCrop(_offsetCrop)
            Me.Invalidate()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Colour pick: _oldStrumentoGomma remembers whether the eraser was on, so mouse up can return
    ''' to it. Sampling starts with the first mouse move.
    ''' </summary>
    Public Sub ImpostaSfondoColore()
        _oldStrumentoGomma = _gommaOn
        ResetStrumenti(False)
        Me.Cursor = Cursors.Cross
        _impostaSfondoColore = True
        TheCrop.Attivo = False
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Attaches the sampler once per pick; _ascoltoColoreSelezione keeps later moves from
        ' adding it again. The base call has already raised MouseMove, so sampling begins with the
        ' next move.
        If _impostaSfondoColore AndAlso Not _ascoltoColoreSelezione Then
            _ascoltoColoreSelezione = True
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf sfondoColoreSelezione_Move)
            AddHandler Me.MouseMove, New MouseEventHandler(AddressOf sfondoColoreSelezione_Move)
        End If
    End Sub
    ''' <summary>
    ''' Leaving the control during a pick cancels it: the eraser and listeners get back the state's
    ''' background, and a message box tells the user.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If _imgStati.Count = 0 Then
            Exit Sub
        End If
        If _impostaSfondoColore Then
            _impostaSfondoColore = False
            _ascoltoColoreSelezione = False
            _pennelloGomma.Color = SfondoColore()
            Me.Cursor = Cursors.Default
            RaiseEvent SfondoColoreCambiato(SfondoColore())
            RemoveHandler Me.MouseMove, New MouseEventHandler(AddressOf sfondoColoreSelezione_Move)
            MessageBox.Show("Selezione colore di sfondo annullata!")
        End If
        MyBase.OnMouseLeave(e)
    End Sub
    ''' <summary>
    ''' Pan tool: pressing and dragging scrolls the view.
    ''' </summary>
    Public Sub Muovi()
        ResetStrumenti(False)
        _muoviOn = True
        Me.Cursor = _cursoreMano
        TheCrop.Attivo = False
    End Sub
    Private _statoRotazioneLibera As Boolean
    Private _noRotateFree As Boolean
    ''' <summary>
    ''' Free rotation: a drag previews the turn and the release applies it.
    ''' </summary>
    Public Sub RotazioneLibera()
        ResetStrumenti(False)
        _statoRotazioneLibera = True
        Me.Cursor = _cursoreRotazione
        TheCrop.Attivo = False
    End Sub
    Private _statoAlign As Boolean
    Private _startAlign As Boolean
    Private _puntoAlignFirst As Point
    Private _p1Align As Point
    Private _p2Align As Point
    Private _puntoCentrale As Point
    Private _rotationFreeCurrent As Double
    Private _vettore1 As Double
    Private _puntiDrag() As Point
    Private _noDrawLineDragDrop As Boolean
    ''' <summary>
    ''' Align: the user drags along a line in the image; on release the image is turned by the angle
    ''' worked out in OnMouseUp.
    ''' </summary>
    Public Sub Align()
        ResetStrumenti(False)
        _puntoAlignFirst = Point.Empty
        _statoAlign = True
        Me.Cursor = Cursors.Cross
        TheCrop.Attivo = False
    End Sub
    ''' <summary>
    ''' Picks the cursor image for brush size 3, 4 or 10; any other size keeps the small one.
    ''' </summary>
    Public Sub Gomma()
        ResetStrumenti(False)
        Dim curImg As Bitmap = My.Resources.Resources.small
        Select Case _brushSize
            Case 3
                curImg = My.Resources.Resources.small
            Case 4
                curImg = My.Resources.Resources.medium
            Case 10
                curImg = My.Resources.Resources.Large
        End Select
        Me.Cursor = New Cursor(curImg.GetHicon)
        _gommaOn = True
        TheCrop.Attivo = False
    End Sub
    ''' <summary>
    ''' Recomputes the brush in image pixels for the current zoom and, while the eraser is on,
    ''' refreshes its cursor.
    ''' </summary>
    Public Sub BrushSize(ByVal Dimensione As Short)
        _brushSize = Dimensione
        brushSizeRicalcolato = _brushSize / IIf(_zoomCorrente = 0, 1, _zoomCorrente)
        If _gommaOn Then
            Gomma()
        End If
    End Sub
    ''' <summary>
    ''' Nothing while no image is loaded.
    ''' </summary>
    Public Function GetLivelloCorrente() As Stati
        If _posizione = -1 Then
            Return Nothing
        End If
        Return _imgStati(_posizione)
    End Function
    ''' <summary>
    ''' Needs a current state; with _posizione -1 the index is out of range.
    ''' </summary>
    Public Function SfondoColore() As Color
        Return _imgStati(_posizione).SfondoColore
    End Function
    ''' <summary>
    ''' The caller's list itself is kept, so later changes to it show at the next paint. Rectangles
    ''' are in image pixels; OnPaint adds _Cl.
    ''' </summary>
    Public Sub ImpostaSelezione(ByVal Rect As List(Of Rectangle))
        _rettangoli = Rect
        Me.Invalidate()
    End Sub
    Public Sub PulisciSelezione()
        _rettangoli.Clear()
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Image drawn inside each selection rectangle; nothing is repainted until something else
    ''' invalidates.
    ''' </summary>
    Public Sub ImpostaSelezioneImmagine(ByVal Img As Image)
        _selezioneImmagine = Img
    End Sub
    ''' <summary>
    ''' When true, a size change also fits the zoom to the new size.
    ''' </summary>
    Public Property onSizeChangeResetZoom() As Boolean
        Get
            Return _onSizeChangeResetZoom
        End Get
        Set(ByVal value As Boolean)
            _onSizeChangeResetZoom = value
        End Set
    End Property
    Private oldHeight, oldWidth As Short
    ''' <summary>
    ''' Acts only when a state exists and the size really differs from the last one seen; the
    ''' _imgStati test covers calls made while the list is not there, before it is created or after
    ''' Dispose.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        If Not _imgStati Is Nothing Then

            If _posizione >= 0 AndAlso (Not Me.Height = oldHeight Or Not Me.Width = oldWidth) Then
                _imgStati(_posizione).CornerLeft = CalcolaOffset()
                If _onSizeChangeResetZoom Then
                    ResetZoom()
                End If
                Me.Invalidate()
            End If
        End If
        oldHeight = Me.Height
        oldWidth = Me.Width
        MyBase.OnSizeChanged(e)
    End Sub
    ''' <summary>
    ''' Draws in image pixels: the Graphics is scaled by the zoom and moved by the scroll, and is
    ''' left so for the Paint subscribers (the crop frame, the album's selection).
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Nothing is drawn until a state and an image exist, but MyBase.OnPaint still raises Paint
        ' at the end.
        If _posizione >= 0 AndAlso _imgCorrente IsNot Nothing Then
            AutoScrollPositionChange()
            Dim g As Graphics = e.Graphics
            ' Scaling and then translating makes image pixel p land at (p + AP) times the zoom in
            ' the control, the inverse of RicalcolaPunto.
            g.ScaleTransform(_zoomCorrente, _zoomCorrente)
            g.TranslateTransform(APX, APY)
            ' The saved state lets the preview rotation apply to the image alone.
            Dim stato As Drawing2D.GraphicsState = g.Save
            If _statoRotazioneLibera AndAlso _rotationFreeCurrent <> 0 Then
                Dim m As New Drawing2D.Matrix
                ' The free rotation preview turns about the image centre, in image pixels.
                m.RotateAt(_rotationFreeCurrent, New PointF(_Cl.X + _imgCorrente.Width / 2, _Cl.Y + _imgCorrente.Height / 2))
                g.MultiplyTransform(m)
            End If
            g.DrawImage(_imgCorrente, _Cl.X, _Cl.Y, _imgCorrente.Width, _imgCorrente.Height)
            g.Restore(stato)
            ' Width 2 divided by the zoom stays 2 control pixels at any zoom.
            Dim p As New Pen(Color.Red, 2 / _zoomCorrente)
            For Each r As Rectangle In _rettangoli
                r.Offset(_Cl)
                If _selezioneImmagine IsNot Nothing Then g.DrawImage(_selezioneImmagine, r)
                g.DrawRectangle(p, r)
            Next
            ' The highlight shows until its timer fires; an empty rectangle is skipped.
            If _hightLight IsNot Nothing AndAlso _hightLight.Attivo AndAlso Not _hightLight.Rettangolo.IsEmpty Then
                Dim r As Rectangle = _hightLight.Rettangolo
                r.Offset(_Cl)
                g.FillRectangle(New SolidBrush(Color.FromArgb(100, Color.Yellow)), r)
                g.DrawRectangle(p, r)
            End If
            If _startAlign Then g.DrawLine(p, _puntoAlignFirst.X + _Cl.X, _puntoAlignFirst.Y + _Cl.Y, _PMove.X + _Cl.X, _PMove.Y + _Cl.Y)
            ' Drop marker: a 4-pixel blue line on the left or right edge of the first selection
            ' rectangle, side chosen in OnDragOver.
            If _dragOver AndAlso _rettangoli.Count > 0 Then
                Dim r As Rectangle = _rettangoli(0)
                r.Offset(_Cl)
                Dim x As Integer = IIf(_dragPrima, r.Left, r.Right)
                g.DrawLine(New Pen(Color.Blue, 4 / _zoomCorrente), x, r.Top, x, r.Bottom)
            End If
        End If
        ' Paint subscribers, the Crop among them, receive the Graphics with the zoom and scroll
        ' transform still applied.
        MyBase.OnPaint(e)
    End Sub
    ''' <summary>
    ''' Setting clears the crop frame and raises AggiornaCrop with the new value.
    ''' </summary>
    Public Property OffsetCrop() As Short
        Get
            Return _offsetCrop
        End Get
        Set(ByVal value As Short)
            _offsetCrop = value
            TheCrop.Rec = Rectangle.Empty
            RaiseEvent AggiornaCrop(_offsetCrop)
        End Set
    End Property
    Public Property HighLight() As CHighLight
        Get
            Return _hightLight
        End Get
        Set(ByVal value As CHighLight)
            _hightLight = value
            ' Each non-Nothing assignment adds a repaint handler to that highlight's timer, so its
            ' box disappears once the tick ends it.
            If value IsNot Nothing Then AddHandler value.ObjTm.Tick, Sub() Me.Invalidate()
        End Set
    End Property
    Public ReadOnly Property IsDragOver() As Boolean
        Get
            Return _dragOver
        End Get
    End Property
    Protected Overrides Sub OnDragOver(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        ' Drag positions are screen coordinates; after PointToClient they become image pixels with
        ' the scroll removed but not _Cl, which the test below subtracts. Example: first rectangle
        ' at X 100, width 60, has its middle at 130, so a pointer at image pixel 120 marks before.
        Dim xy = Me.PointToClient(New Point(drgevent.X, drgevent.Y))
        _lastDragX = (xy.X / _zoomCorrente) - APX
        _lastDragY = (xy.Y / _zoomCorrente) - APY
        ' Dropped on the left half of the stamp under the pointer, the new stamps go before it.
        If _rettangoli.Count > 0 Then _dragPrima = _lastDragX - _Cl.X < _rettangoli(0).X + _rettangoli(0).Width / 2
        ' A synthetic move runs OnMouseMove, so MouseMove subscribers also follow the pointer
        ' while dragging.
        OnMouseMove(New System.Windows.Forms.MouseEventArgs(MouseButtons.None, 0, xy.X, xy.Y, 0))
        ' Drops are accepted only while paginaCorrente is above 0; _dragOver then turns on the
        ' marker in OnPaint.
        If paginaCorrente > 0 Then
            drgevent.Effect = DragDropEffects.Move
            _dragOver = True
        Else
            drgevent.Effect = DragDropEffects.None
            _dragOver = False
        End If
        MyBase.OnDragOver(drgevent)
    End Sub
    Protected Overrides Sub OnDragLeave(ByVal e As System.EventArgs)
        _dragOver = False
        Me.Invalidate()
        MyBase.OnDragLeave(e)
    End Sub
    ''' <summary>
    ''' Raises DragPrima or DragDopo from the side recorded by the last drag-over; the drop itself
    ''' is left to the subscribers.
    ''' </summary>
    Protected Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        _dragOver = False
        Me.Cursor = Cursors.Default
        If _dragPrima Then
            RaiseEvent DragPrima()
        Else
            RaiseEvent DragDopo()
        End If
        MyBase.OnDragDrop(drgevent)
    End Sub

End Class
