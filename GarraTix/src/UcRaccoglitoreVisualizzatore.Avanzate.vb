' Lets the pointer tool select photo rectangles on the page image by click, Ctrl+click or a rubber
' band, and drag the selection to a new place. Mouse coordinates are turned into unzoomed image
' coordinates relative to the current layer's corner, the space in which each record's rectangle
' lives. Pic_mouseDown either starts a rubber band (Pic_mouseMove then rebuilds the selection) or
' starts a drag by building a cursor from the selected photos. Pic_mouseUp writes the dropped
' positions to the database and the page table. _selezionati and _selezionatiR are parallel lists:
' every add, remove or clear touches both, and Pic_paint draws from _selezionatiR.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Public Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    Partial Public Class Avanzate

        ''' <summary>
        ''' Frees the icon handle made by Bitmap.GetHicon for the drag cursor; the Cursor object
        ''' does not free that handle.
        ''' </summary>
        Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Boolean
        ''' <summary>
        ''' Handle behind the drag cursor, or IntPtr.Zero when no drag is active; Pic_mouseUp frees
        ''' it and sets it back to zero.
        ''' </summary>
        Private _hIconCursore As IntPtr
        ''' <summary>
        ''' Cursor built on _hIconCursore for the length of one drag; disposed in Pic_mouseUp.
        ''' </summary>
        Private _cursoreTrascinamento As Cursor

        ''' <summary>
        ''' With the pointer tool and the left button, decides between three actions: starting a
        ''' rubber band, toggling one photo with Ctrl, or starting a drag of the current selection.
        ''' Only rectangles that have a row in DtRaccoglitoriPagine count as a hit.
        ''' </summary>
        Private Sub Pic_mouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            ' The move tool pans the picture, so selection handling is skipped.
            If _objPic.BtnMuovi.Checked Then Return ' Ok
            Dim premutoFoto As Boolean = False
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso _objPic.BtnPuntatore.Checked Then
                _cl = _objPic.Pic.GetLivelloCorrente.CornerLeft
                ' Mouse to image coordinates: with e.X=300, zoom 2, corner X 20 and
                ' AutoScrollPosition.X -100 (negative when scrolled), (150-20)+50 = 180.
                _puntoIniziale.X = (e.X / _zoom - _cl.X) - _objPic.Pic.AutoScrollPosition.X / _zoom
                _puntoIniziale.Y = (e.Y / _zoom - _cl.Y) - _objPic.Pic.AutoScrollPosition.Y / _zoom
                Dim recPremuto As record = Nothing
                Dim recDaAggiungere As record = Nothing
                ' When rectangles overlap, a later hit overwrites the flags and records set by an
                ' earlier one.
                For Each r As record In _rettangoli
                    If r.Rettangolo.Contains(_puntoIniziale) Then
                        If _container.DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString).Length > 0 Then
                            premutoFoto = True
                            Dim rR = _container.DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)
                            ' A click without Ctrl on an unselected photo leaves premutoFoto
                            ' False. The old selection is then cleared below and the photo is
                            ' added as the only one; with Ctrl it is added to the existing
                            ' selection.
                            If Not _selezionati.Contains(r) Then
                                premutoFoto = _ctrlOn
                                recDaAggiungere = r
                            Else
                                ' Ctrl on an already selected photo marks it for removal; without
                                ' Ctrl that photo becomes the handle for dragging the whole
                                ' selection.
                                If _ctrlOn Then
                                    recPremuto = r
                                End If
                            End If
                        End If
                    End If
                Next
                ' A click on empty space, or on a new photo without Ctrl, starts a rubber band;
                ' without Ctrl the old selection is dropped first.
                If Not premutoFoto Then
                    _premuto = True
                    _objPic.Pic.PulisciSelezione()
                    If Not _ctrlOn Then
                        _selezionati.Clear()
                        _selezionatiR.Clear()
                    End If
                End If
                If _selezionati.Count > 0 Then
                    ' A drag starts only when an already selected photo is pressed without Ctrl.
                    If premutoFoto AndAlso Not _ctrlOn Then
                        _container.ConservaSelezione()
                        Spostamento = True

                        ' The table is used only to sort the edges and find the bounding box of
                        ' the selection.
                        Dim dt As New DataTable
                        dt.Columns.Add("X", GetType(Integer))
                        dt.Columns.Add("Y", GetType(Integer))
                        dt.Columns.Add("XW", GetType(Integer))
                        dt.Columns.Add("YH", GetType(Integer))

                        For Each r As record In _selezionati
                            dt.Rows.Add(r.Rettangolo.X, r.Rettangolo.Y, r.Rettangolo.X + r.Rettangolo.Width, r.Rettangolo.Y + r.Rettangolo.Height)
                        Next

                        ' Example: rectangles (10,20,50,40) and (100,30,60,60) give minX 10, minY
                        ' 20, maxX 160, maxY 90, so a 150x70 bitmap.
                        Dim minX As Integer = CInt(dt.Select("", "X")(0)("X"))
                        Dim minY As Integer = CInt(dt.Select("", "Y")(0)("Y"))
                        Dim maxX As Integer = CInt(dt.Select("", "XW desc")(0)("XW"))
                        Dim maxY As Integer = CInt(dt.Select("", "YH desc")(0)("YH"))
                        Dim b As New Bitmap(maxX - minX, maxY - minY)
                        Dim g As Graphics = Graphics.FromImage(b)

                        For Each r As record In _selezionati
                            ' Each selected record's rectangle is rewritten relative to the
                            ' bounding box ((0,0) and (90,10) in the example). Pic_mouseUp relies
                            ' on this when it adds the drop point.
                            r.Rettangolo = New Rectangle(r.Rettangolo.X - minX, r.Rettangolo.Y - minY, r.Rettangolo.Width, r.Rettangolo.Height)
                            g.DrawImage(_container.GetImg(r.IdArchivioBasiFotoRaccoglitore), r.Rettangolo.X, r.Rettangolo.Y, r.Rettangolo.Width, r.Rettangolo.Height)
                        Next
                        g.Dispose()

                        ' The cursor image is scaled by the zoom so it matches the size of the
                        ' photos on screen.
                        _bmCursore = Obj.ResizeimageClassico(b, CShort(b.Width * _zoom), CShort(b.Height * _zoom))
                        _puntoCorrente.X = (e.X / _zoom - _cl.X) - _objPic.Pic.AutoScrollPosition.X / _zoom
                        _puntoCorrente.Y = (e.Y / _zoom - _cl.Y) - _objPic.Pic.AutoScrollPosition.Y / _zoom
                        Dim xY As Integer = Control.MousePosition.Y
                        Dim xX As Integer = Control.MousePosition.X
                        ' Center of the bounding box in image coordinates; dx and dy are how far
                        ' the pressed point lies from it.
                        Dim xx1 As Short = CInt(minX + b.Width / 2)
                        Dim yy1 As Short = CInt(minY + b.Height / 2)
                        Dim dx As Short = xx1 - _puntoCorrente.X
                        Dim dy As Short = yy1 - _puntoCorrente.Y
                        ' Moves the screen pointer by that distance, scaled back to screen pixels,
                        ' so the pointer sits on the group's center. Pic_mouseUp undoes this by
                        ' subtracting half the bitmap.
                        Dim p As New Point(CInt(xX + (dx * _zoom)), CInt(xY + (dy * _zoom)))
                        Cursor.Position = p
                        _locSpostamentoIniziale = Cursor.Position

                        ' GetHicon creates a native handle that must later be passed to
                        ' DestroyIcon; it is kept in _hIconCursore for that.
                        _hIconCursore = _bmCursore.GetHicon
                        _cursoreTrascinamento = New Cursor(_hIconCursore)
                        _objPic.Cursor = _cursoreTrascinamento

                        ' The previous clip is saved so Pic_mouseUp can restore it.
                        _oldClip = Cursor.Clip
                        ' The clip starts half a cursor bitmap in from the page corner and spans
                        ' the zoomed page less one bitmap. This keeps the pointer, which sits at
                        ' the group's center, from carrying the image past the page edges.
                        Dim p1 As Point = _objPic.PointToScreen(New Point(_cl.X * _zoom + _objPic.Pic.AutoScrollPosition.X / _zoom + _bmCursore.Width / 2, (_cl.Y * _zoom + _objPic.Pic.AutoScrollPosition.Y / _zoom) + 28 + _bmCursore.Height / 2))
                        Dim s As New Size(CInt(_objPic.Pic.imgCorrente.Width * _zoom - _bmCursore.Width), CInt(_objPic.Pic.imgCorrente.Height * _zoom - _bmCursore.Height))
                        ' When the picture is scrolled, the clip is measured from the visible
                        ' picture box instead of the page, less a scrollbar if the other direction
                        ' is scrolled too.
                        If _objPic.Pic.AutoScrollPosition.Y <> CInt(0) Then
                            Dim tmp As Point = p1
                            p1.Y = _objPic.Pic.Location.Y + b.Height * _zoom / 2
                            p1 = _objPic.PointToScreen(p1)
                            p1.X = tmp.X
                            s.Height = CInt(_objPic.Pic.Height - (b.Height * _zoom) - IIf(_objPic.Pic.AutoScrollPosition.X <> 0, SystemInformation.HorizontalScrollBarHeight, 0))
                        End If
                        If _objPic.Pic.AutoScrollPosition.X <> 0 Then
                            Dim tmp As Point = p1
                            p1.X = _objPic.Pic.Location.X + b.Width * _zoom / 2
                            p1 = _objPic.PointToScreen(p1)
                            p1.Y = tmp.Y
                            s.Width = CInt(_objPic.Pic.Width - (b.Width * _zoom) - IIf(_objPic.Pic.AutoScrollPosition.Y <> 0, SystemInformation.VerticalScrollBarWidth, 0))
                        End If

                        Dim rClip As New Rectangle(p1, s)
                        Cursor.Clip = rClip
                        ' The resize helper may return the same bitmap; it is disposed only when a
                        ' separate cursor bitmap was made.
                        If _bmCursore IsNot b Then b.Dispose()
                    End If
                End If
                ' During a drag the selection is left unchanged; otherwise the pending add or
                ' remove is applied and the alignment buttons are refreshed to match it.
                If Not Spostamento Then
                    If recDaAggiungere IsNot Nothing Then
                        _selezionati.Add(recDaAggiungere)
                        _selezionatiR.Add(recDaAggiungere.Rettangolo)
                    End If
                    If recPremuto IsNot Nothing Then
                        _selezionati.Remove(recPremuto)
                        _selezionatiR.Remove(recPremuto.Rettangolo)
                    End If
                    _container.AbilitazionePulsantiAllineamenti()
                    _objPic.Pic.Invalidate()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Rubber band: while the button is held with no drag and no Ctrl, the selection is rebuilt
        ''' on each move from the rectangles the band touches.
        ''' </summary>
        Private Sub Pic_mouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            If _objPic.BtnMuovi.Checked Then Return ' Ok
            If Not Spostamento AndAlso _premuto AndAlso Not _ctrlOn Then
                _puntoCorrente.X = (e.X / _zoom - _cl.X) - _objPic.Pic.AutoScrollPosition.X / _zoom
                _puntoCorrente.Y = (e.Y / _zoom - _cl.Y) - _objPic.Pic.AutoScrollPosition.Y / _zoom

                _recSelezione.Width = Math.Abs(_puntoCorrente.X - _puntoIniziale.X)
                _recSelezione.Height = Math.Abs(_puntoCorrente.Y - _puntoIniziale.Y)
                ' A zero width or height leaves the previous band and selection unchanged.
                If _recSelezione.Width = 0 Or _recSelezione.Height = 0 Then Return
                ' Picks the top-left corner of the band whichever way the mouse was dragged; the
                ' down-right case keeps the starting point.
                _puntoTmp = _puntoIniziale
                If _puntoCorrente.X < _puntoIniziale.X AndAlso _puntoCorrente.Y < _puntoIniziale.Y Then
                    _puntoTmp = _puntoCorrente
                End If
                If _puntoCorrente.X < _puntoIniziale.X AndAlso _puntoCorrente.Y > _puntoIniziale.Y Then
                    _puntoTmp.X = _puntoCorrente.X
                    _puntoTmp.Y = _puntoIniziale.Y
                End If
                If _puntoCorrente.X > _puntoIniziale.X AndAlso _puntoCorrente.Y < _puntoIniziale.Y Then
                    _puntoTmp.X = _puntoIniziale.X
                    _puntoTmp.Y = _puntoCorrente.Y
                End If
                ' _recSelezione is kept in drawing coordinates (plus the layer corner) so
                ' Pic_paint can draw it as is; _tmpRec moves it back to record space for the hit
                ' test.
                _puntoTmp.X += _cl.X
                _puntoTmp.Y += _cl.Y
                _recSelezione.Location = _puntoTmp

                ' The selection is replaced, not added to, so rectangles the band leaves are
                ' dropped again.
                _selezionati.Clear()
                _selezionatiR.Clear()

                _tmpRec = _recSelezione
                _tmpRec.X -= _cl.X
                _tmpRec.Y -= _cl.Y
                For Each r As record In _rettangoli
                    If _tmpRec.IntersectsWith(r.Rettangolo) Then
                        Dim rrr = _container.DtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)
                        _selezionati.Add(r)
                        _selezionatiR.Add(r.Rettangolo)
                    End If
                Next
                _container.AbilitazionePulsantiAllineamenti()
                _objPic.Pic.Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Ends a rubber band, or ends a drag by storing each moved photo's page and offset and
        ''' then restoring the cursor, clip and selection.
        ''' </summary>
        Private Sub Pic_mouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            If _objPic.BtnMuovi.Checked Then Return ' Ok
            _premuto = False
            _objPic.Pic.Invalidate()
            If Spostamento Then
                _puntoCorrente.X = (e.X / _zoom - _cl.X) - _objPic.Pic.AutoScrollPosition.X / _zoom
                _puntoCorrente.Y = (e.Y / _zoom - _cl.Y) - _objPic.Pic.AutoScrollPosition.Y / _zoom
                ' Subtracting half the cursor bitmap, in image units, gives the new top-left
                ' corner of the group, since the pointer was placed at its center.
                _puntoCorrente.X -= _bmCursore.Width / _zoom / 2
                _puntoCorrente.Y -= _bmCursore.Height / _zoom / 2
                For Each r As record In _selezionati
                    ' A drop point of exactly (0,0) is treated as no move, and nothing is written.
                    If _puntoCorrente.X <> 0 Or _puntoCorrente.Y <> 0 Then
                        Dim nuovaPagina As Integer
                        ' The image holds two facing pages. A photo whose center lies past half
                        ' the image width goes to page Bs.Position-1, otherwise to Bs.Position-2;
                        ' for example width 2000, position 5, center 1200 gives page 4.
                        If (_puntoCorrente.X + r.Rettangolo.X) + r.Rettangolo.Width / 2 > _objPic.Pic.imgCorrente.Width / 2 Then
                            nuovaPagina = _container.Bs.Position - 1
                        Else
                            nuovaPagina = _container.Bs.Position - 2
                        End If
                        Dim nuovaX = _puntoCorrente.X + r.Rettangolo.X
                        Dim nuovaY = _puntoCorrente.Y + r.Rettangolo.Y
                        ' The database and the in-memory row are both updated so the redraw below
                        ' shows the new positions without reloading.
                        Dbl.ExecuteCmd("Update ArchivioBasiFotoRaccoglitori set Pagina = " & nuovaPagina.ToString & ", OffX = " & nuovaX.ToString & ", OffY = " & nuovaY.ToString & " where ID = " & r.IdArchivioBasiFotoRaccoglitore.ToString, False)
                        With _container._dtRaccoglitoriPagine.Select("IdArchivioBasiFotoRaccoglitore = " & r.IdArchivioBasiFotoRaccoglitore.ToString)(0)
                            .Item("Pagina") = nuovaPagina
                            .Item("OffX") = nuovaX
                            .Item("OffY") = nuovaY
                        End With
                    End If
                Next
                _objPic.Cursor = Cursors.Default
                If _cursoreTrascinamento IsNot Nothing Then
                    _cursoreTrascinamento.Dispose()
                    _cursoreTrascinamento = Nothing
                End If
                If _hIconCursore <> IntPtr.Zero Then
                    ' Without user32 (Mono) the handle stays.
                    Try
                        DestroyIcon(_hIconCursore)
                    Catch ex As Exception
                    End Try
                    _hIconCursore = IntPtr.Zero
                End If
                ' The clip saved when the drag started is put back, so the pointer can leave the
                ' page again.
                Cursor.Clip = _oldClip
                Spostamento = False
                ' The page is redrawn, then the selection saved by ConservaSelezione when the drag
                ' began is restored.
                _container.DisegnaPagina(_container.Bs.Position, Nothing, True, False)
                _container.RipristinaSelezionatiOld()
            End If
            ' Clears the band so the next paint draws no stale rectangle.
            _recSelezione = New Rectangle
        End Sub

        ''' <summary>
        ''' Draws an outline around each selected rectangle, shifted by the layer corner, plus the
        ''' rubber band while the button is held.
        ''' </summary>
        Private Sub Pic_paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
            If _selezionatiR.Count > 0 Then
                _cl = _objPic.Pic.GetLivelloCorrente.CornerLeft
                For Each r As Rectangle In _selezionatiR
                    e.Graphics.DrawRectangle(_p, New Rectangle(r.X + _cl.X, r.Y + _cl.Y, r.Width, r.Height))
                Next
            End If
            If _premuto Then
                If _recSelezione.Width > 0 AndAlso _recSelezione.Height > 0 Then
                    e.Graphics.DrawRectangle(_p, _recSelezione)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Replaces the selection with the photos whose page row has no IdIntestazione.
        ''' </summary>
        Public Sub SelezionaSconosciuti()
            Me.PulisciSelezione()
            For Each rR As DataRow In _container.DtRaccoglitoriPagine.Select("IdIntestazione is null")
                For Each r As record In _rettangoli
                    If r.IdArchivioBasiFotoRaccoglitore = rR("IdArchivioBasiFotoRaccoglitore") Then
                        _selezionati.Add(r)
                        _selezionatiR.Add(r.Rettangolo)
                    End If
                Next
            Next
            _container.Pp.Pic.Invalidate()
        End Sub

        ''' <summary>
        ''' Replaces the selection with every rectangle of the page.
        ''' </summary>
        Public Sub SelezionaTutti()
            Me.PulisciSelezione()
            For Each r As record In _rettangoli
                _selezionati.Add(r)
                _selezionatiR.Add(r.Rettangolo)
            Next
            _container.Pp.Pic.Invalidate()
        End Sub

        Public Sub PulisciSelezione()
            _selezionati.Clear()
            _selezionatiR.Clear()
            _container.Pp.Pic.Invalidate()
        End Sub

        ''' <summary>
        ''' Setting a new list leaves the current selection lists as they are.
        ''' </summary>
        Public Property Rettangoli As List(Of record)
            Set(value As List(Of record))
                _rettangoli = value
            End Set
            Get
                Return _rettangoli
            End Get
        End Property

        Public ReadOnly Property Premuto As Boolean
            Get
                Return _premuto
            End Get
        End Property

        ''' <summary>
        ''' Returns the live list, so changes made by callers affect the selection and the next
        ''' paint.
        ''' </summary>
        Public ReadOnly Property Selezionati As List(Of record)
            Get
                Return _selezionati
            End Get
        End Property

        Public ReadOnly Property SelezionatiR As List(Of Rectangle)
            Get
                Return _selezionatiR
            End Get
        End Property

        Public ReadOnly Property DtZoom As DataTable
            Get
                Return _dtZoom
            End Get
        End Property
    End Class

End Class

''' <summary>
''' One photo placed on a page: its rectangle in image coordinates relative to the layer corner plus
''' its identifiers. Only the rectangle and IdArchivioBasiFotoRaccoglitore can change after
''' construction.
''' </summary>
Public Class record
    Private _rettangolo As Rectangle
    Private _idArchivioBasiFotoRaccoglitore As Integer
    Private _idArchivioBasiFoto As Integer
    Private _pagina As Integer
    Private _utente As String

    ''' <summary>
    ''' Pagina defaults to 0 and Utente to an empty string when omitted.
    ''' </summary>
    Public Sub New(varRettangolo As Rectangle, idArchivioBasiFotoRaccoglitore As Integer, idArchivioBasiFoto As Integer, Optional Pagina As Integer = 0, Optional Utente As String = "")
        _rettangolo = varRettangolo
        _idArchivioBasiFotoRaccoglitore = idArchivioBasiFotoRaccoglitore
        _idArchivioBasiFoto = idArchivioBasiFoto
        _pagina = Pagina
        _utente = Utente
    End Sub

    ''' <summary>
    ''' Writable because a drag rewrites it relative to the group's bounding box.
    ''' </summary>
    Public Property Rettangolo() As Rectangle
        Get
            Return _rettangolo
        End Get
        Set(value As Rectangle)
            _rettangolo = value
        End Set
    End Property
    Public Property IdArchivioBasiFotoRaccoglitore() As Integer
        Get
            Return _idArchivioBasiFotoRaccoglitore
        End Get
        Set(value As Integer)
            _idArchivioBasiFotoRaccoglitore = value
        End Set
    End Property

    Public ReadOnly Property Utente As String
        Get
            Return _utente
        End Get
    End Property

    Public ReadOnly Property IdArchivioBasiFoto As Integer
        Get
            Return _idArchivioBasiFoto
        End Get
    End Property

    Public ReadOnly Property Pagina As Integer
        Get
            Return _pagina
        End Get
    End Property
End Class
