' Stands in for the 10Tec iGrid.NET control (TenTec.Windows.iGridLib), which cannot be had here:
' a grid that draws its header and rows, scrolls, selects rows, sorts, fills from data and edits
' its cells in place, with the members the program's forms call.

Namespace TenTec.Windows.iGridLib

    Public Class iGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs)
        ''' <summary>Raised after the user sorted the rows by clicking a column header.</summary>
        Public Event AfterContentsSorted As EventHandler
        Public Event BeforeCommitEdit(sender As Object, e As iGBeforeCommitEditEventArgs)
        Public Event CellClick(sender As Object, e As iGCellClickEventArgs)
        Public Event CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs)
        ''' <summary>Raised while painting each cell whose style has CustomDrawFlags, after its background.</summary>
        Public Event CustomDrawCellBackground(sender As Object, e As iGCustomDrawCellEventArgs)
        Public Event SelectionChanged As EventHandler
        ''' <summary>Raised for each character typed into the edit box.</summary>
        Public Event TextBoxFilterChar(sender As Object, e As iGTextBoxFilterCharEventArgs)

        Public Property AutoHeightRowMode As iGAutoHeightRowMode
        Public Property AutoWidthColMode As iGAutoWidthColMode
        Public Property BackColorEvenRows As Color
        Public Property BackColorOddRows As Color
        Public Property BorderStyle As iGBorderStyle = iGBorderStyle.FixedSingle
        Public Property FocusRect As Boolean = True
        ''' <summary>No cell can be edited.</summary>
        Public Property [ReadOnly] As Boolean
        ''' <summary>The whole of a selected row is highlighted, not only its current cell.</summary>
        Public Property RowMode As Boolean
        Public Property SelCellsBackColor As Color = SystemColors.Highlight
        Public Property SelCellsBackColorNoFocus As Color = SystemColors.Control
        Public Property SelCellsForeColor As Color = SystemColors.HighlightText
        Public Property SelCellsForeColorNoFocus As Color = SystemColors.ControlText
        Public Property SelectionMode As iGSelectionMode
        Public Property ShowControlsInAllCells As Boolean
        ''' <summary>A click edits a cell; otherwise a double click or F2 does.</summary>
        Public Property SingleClickEdit As Boolean
        Public Property TreeCol As iGCol

        Public ReadOnly Property Cols As iGColCollection
        Public ReadOnly Property Rows As iGRowCollection
        Public ReadOnly Property Cells As iGCellCollection
        Public ReadOnly Property SelectedRows As iGSelectedRowCollection
        Public ReadOnly Property SortObject As iGSortObject
        Public ReadOnly Property Header As iGHeader
        Public ReadOnly Property DefaultCol As New iGColPattern
        Public ReadOnly Property DefaultRow As New iGRowPattern
        Public ReadOnly Property GridLines As New iGGridLines
        Public ReadOnly Property RowTextCol As New iGRowTextCol
        Public ReadOnly Property TreeLines As New iGTreeLines
        ''' <summary>The box that edits a cell's text.</summary>
        Public ReadOnly Property TextBox As TextBox = New EditBox

        Friend LinkManager As iGHyperlinkCellManager
        ''' <summary>
        ''' Only this vertical bar exists, so columns wider than the view are cut off at its right
        ''' edge, whereas iGrid also scrolls horizontally.
        ''' </summary>
        Private ReadOnly _vsb As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private _curRow As iGRow
        Private _curCol As Integer = -1
        Private _anchor As iGRow
        Private _editRow As iGRow
        Private _editCol As iGCol
        Private _editText As String
        Private _textEdit As Boolean
        Private _dropDown As Control
        Private _committing As Boolean
        Private _quiet As Boolean

        Private Shared ReadOnly NoCellStyle As New iGCellStyle(True)
        Private Shared ReadOnly NoHdrStyle As New iGColHdrStyle(True)

        ''' <summary>A text box that keeps Enter and Escape for the grid.</summary>
        Private Class EditBox
            Inherits TextBox

            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Return keyData = Keys.Enter OrElse keyData = Keys.Escape OrElse MyBase.IsInputKey(keyData)
            End Function
        End Class

        Private Structure Span
            Public Col As iGCol
            Public X As Integer
            Public W As Integer
        End Structure

        Public Sub New()
            Cols = New iGColCollection(Me)
            Rows = New iGRowCollection(Me)
            Cells = New iGCellCollection(Me)
            SelectedRows = New iGSelectedRowCollection(Me)
            SortObject = New iGSortObject(Me)
            Header = New iGHeader(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = SystemColors.Window
            TextBox.Visible = False
            TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
            AddHandler TextBox.KeyDown, AddressOf TextBox_KeyDown
            AddHandler TextBox.KeyPress, AddressOf TextBox_KeyPress
            AddHandler TextBox.Leave, AddressOf Editor_Leave
            AddHandler _vsb.ValueChanged, Sub()
                                              CommitEditCurCell()
                                              Invalidate()
                                          End Sub
            Controls.Add(_vsb)
            Controls.Add(TextBox)
        End Sub

        ''' <summary>The row of the current cell: the one last clicked, moved to or edited.</summary>
        Public ReadOnly Property CurRow As iGRow
            Get
                Return _curRow
            End Get
        End Property

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            Changed()
        End Sub

#Region "Data"

        Friend Shared Function AsView(dataSource As Object) As DataView
            Return If(TryCast(dataSource, DataView), New DataView(DirectCast(dataSource, DataTable)))
        End Function

        ''' <summary>
        ''' Replaces the rows with those of a DataTable or DataView: each data column fills the grid
        ''' column of the same key. A grid with no columns first gets one for each data column when
        ''' autoCreateCols is set; the columns a grid already has are kept as they are.
        ''' </summary>
        Public Sub FillWithData(dataSource As Object, autoCreateCols As Boolean)
            Dim view = AsView(dataSource)
            Dim table = view.Table
            If autoCreateCols AndAlso Cols.List.Count = 0 Then
                For Each dc As DataColumn In table.Columns
                    Cols.Add(New iGColPattern With {.Key = dc.ColumnName, .Text = dc.ColumnName})
                Next
            End If
            Dim map As New List(Of KeyValuePair(Of Integer, Integer))
            For i = 0 To table.Columns.Count - 1
                Dim col = Cols.Find(table.Columns(i).ColumnName)
                If col IsNot Nothing Then
                    col.DataType = table.Columns(i).DataType
                    map.Add(New KeyValuePair(Of Integer, Integer)(i, col.Index))
                End If
            Next
            Rows.Clear()
            _quiet = True
            Try
                For Each drv As DataRowView In view
                    Dim row = Rows.NewRow()
                    For Each m In map
                        row.CellAt(m.Value).Value = drv(m.Key)
                    Next
                Next
            Finally
                _quiet = False
            End Try
            Changed()
        End Sub

        ''' <summary>
        ''' Orders the rows by the SortObject's columns, leaving out those whose SortType is None.
        ''' Texts that read as numbers or dates (written with digits) compare as such; empty values come first.
        ''' </summary>
        Public Sub Sort()
            Dim items = SortObject.Items.FindAll(Function(i) i.ColIndex < Cols.List.Count AndAlso Cols.List(i.ColIndex).SortType <> iGSortType.None)
            If items.Count = 0 Then Return
            Dim order = Comparer(Of iGRow).Create(
                Function(a, b)
                    For Each it In items
                        Dim c = CompareValues(a.CellAt(it.ColIndex).Value, b.CellAt(it.ColIndex).Value)
                        If c <> 0 Then Return c * it.SortOrder
                    Next
                    Return 0
                End Function)
            Dim sorted = Rows.List.OrderBy(Function(r) r, order).ToList()
            Rows.List.Clear()
            Rows.List.AddRange(sorted)
            Rows.Renumber(0)
            Changed()
        End Sub

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim na = a Is Nothing OrElse a Is DBNull.Value, nb = b Is Nothing OrElse b Is DBNull.Value
            If na OrElse nb Then Return If(na, If(nb, 0, -1), 1)
            If a.GetType() Is b.GetType() AndAlso TypeOf a IsNot String AndAlso TypeOf a Is IComparable Then Return DirectCast(a, IComparable).CompareTo(b)
            Dim sa = Convert.ToString(a), sb = Convert.ToString(b)
            Dim da, db As Double
            If Double.TryParse(sa, da) AndAlso Double.TryParse(sb, db) Then Return da.CompareTo(db)
            Dim ta, tb As Date
            If Date.TryParse(sa, ta) AndAlso Date.TryParse(sb, tb) AndAlso Char.IsDigit(sa(0)) AndAlso Char.IsDigit(sb(0)) Then Return ta.CompareTo(tb)
            Return String.Compare(sa, sb, StringComparison.CurrentCultureIgnoreCase)
        End Function

        Public Sub PerformAction(action As iGActions)
            ' Only selection is carried out here: SelectAll and SelectAllCells select every
            ' selectable row, and any other action clears the selection, whereas iGrid performs
            ' the action it names.
            Dim all = action = iGActions.SelectAll OrElse action = iGActions.SelectAllCells
            If SelectRows(Function(r) all) Then RaiseSelectionChanged()
        End Sub

        ''' <summary>Selects the rows the test picks (unselectable rows stay out); true if anything changed.</summary>
        Private Function SelectRows(pick As Func(Of iGRow, Boolean)) As Boolean
            Dim changedAny = False
            For Each r In Rows.List
                Dim sel = pick(r) AndAlso r.CellSelectable <> iGBool.False
                If r.Selected <> sel Then
                    r.Selected = sel
                    changedAny = True
                End If
            Next
            Invalidate()
            Return changedAny
        End Function

        Friend Sub RaiseSelectionChanged()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Called for a row that leaves the grid.</summary>
        Friend Sub Forget(row As iGRow)
            If row Is _editRow Then EndEdit()
            If row Is _curRow Then _curRow = Nothing
            If row Is _anchor Then _anchor = Nothing
            row.IndexValue = -1
        End Sub

        Friend Sub AutoHeightRows()
            Dim spans = ColSpans()
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp)
                For Each row In Rows.List
                    Dim h = DefaultRow.Height
                    For Each s In spans
                        Dim st = StyleOf(s.Col)
                        Dim text = CellText(row.CellAt(s.Col.Index), st)
                        If text <> "" AndAlso ((st.TextFormatFlags And iGStringFormatFlags.WordWrap) <> 0 OrElse (st.TypeFlags And iGCellTypeFlags.TextMultiLine) <> 0) Then
                            Using sf = MakeFormat(st.TextAlign, st.TextFormatFlags, st.TypeFlags)
                                h = Math.Max(h, CInt(Math.Ceiling(g.MeasureString(text, If(st.Font, Font), Math.Max(1, s.W - 4), sf).Height)) + 4)
                            End Using
                        End If
                    Next
                    row.Height = h
                Next
            End Using
            Changed()
        End Sub

#End Region

#Region "Layout and painting"

        ''' <summary>Called when rows or columns changed: updates the scroll bar and repaints.</summary>
        Friend Sub Changed()
            UpdateScroll()
            Invalidate()
        End Sub

        Friend Sub CellChanged()
            If Not _quiet Then Invalidate()
        End Sub

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(Header.Visible, Header.Height, 0)
            End Get
        End Property

        Private ReadOnly Property ViewWidth As Integer
            Get
                Return ClientSize.Width - If(_vsb.Visible, _vsb.Width, 0)
            End Get
        End Property

        Private ReadOnly Property ScrollY As Integer
            Get
                Return If(_vsb.Visible, _vsb.Value, 0)
            End Get
        End Property

        Private Sub UpdateScroll()
            Dim total = 0
            For Each r In Rows.List
                total += r.Height
            Next
            Dim view = ClientSize.Height - HeaderHeight
            Dim need = view > 0 AndAlso total > view
            If need Then
                _vsb.Maximum = total - 1
                _vsb.LargeChange = view
                _vsb.SmallChange = Math.Max(1, DefaultRow.Height)
                If _vsb.Value > total - view Then _vsb.Value = total - view
            ElseIf _vsb.Value <> 0 Then
                _vsb.Value = 0
            End If
            _vsb.Visible = need
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            UpdateScroll()
        End Sub

        ''' <summary>The visible columns with their left edge and width; AutoResizeCols stretches them to the view.</summary>
        Private Function ColSpans() As List(Of Span)
            Dim spans As New List(Of Span)
            For Each c In Cols.List
                If c.Visible Then spans.Add(New Span With {.Col = c, .W = Math.Max(0, c.Width)})
            Next
            Dim total = spans.Sum(Function(s) s.W)
            Dim x = 0
            For i = 0 To spans.Count - 1
                Dim s = spans(i)
                If AutoResizeCols AndAlso total > 0 Then s.W = If(i = spans.Count - 1, ViewWidth - x, CInt(CLng(s.W) * ViewWidth \ total))
                s.X = x
                x += s.W
                spans(i) = s
            Next
            Return spans
        End Function

        Private _autoResizeCols As Boolean
        ''' <summary>The visible columns share the grid's width in proportion to their widths.</summary>
        Public Property AutoResizeCols As Boolean
            Get
                Return _autoResizeCols
            End Get
            Set(value As Boolean)
                _autoResizeCols = value
                Invalidate()
            End Set
        End Property

        Friend Function CellBounds(row As iGRow, col As iGCol, visiblePart As Boolean) As Rectangle
            If row.Index < 0 Then Return Rectangle.Empty
            Dim y = HeaderHeight - ScrollY
            For i = 0 To row.Index - 1
                y += Rows.List(i).Height
            Next
            For Each s In ColSpans()
                If s.Col Is col Then
                    Dim r As New Rectangle(s.X, y, s.W, row.Height)
                    If visiblePart Then r.Intersect(New Rectangle(0, HeaderHeight, ViewWidth, ClientSize.Height - HeaderHeight))
                    Return r
                End If
            Next
            Return Rectangle.Empty
        End Function

        Private Function HitCell(p As Point, ByRef row As iGRow, ByRef col As iGCol) As Boolean
            row = Nothing
            col = Nothing
            For Each s In ColSpans()
                If p.X >= s.X AndAlso p.X < s.X + s.W Then col = s.Col
            Next
            If p.Y < HeaderHeight OrElse p.X >= ViewWidth Then Return False
            Dim y = HeaderHeight - ScrollY
            For Each r In Rows.List
                If p.Y >= y AndAlso p.Y < y + r.Height Then
                    row = r
                    Exit For
                End If
                y += r.Height
            Next
            Return row IsNot Nothing AndAlso col IsNot Nothing
        End Function

        Private Function StyleOf(col As iGCol) As iGCellStyle
            Return If(If(col.CellStyle, DefaultCol.CellStyle), NoCellStyle)
        End Function

        ''' <summary>The text a cell shows: its value through the style's FormatString; values with no text form show none.</summary>
        Private Shared Function CellText(cell As iGCell, st As iGCellStyle) As String
            Dim v = cell.Value
            If v Is Nothing OrElse v Is DBNull.Value OrElse TypeOf v IsNot IConvertible Then Return ""
            If Not String.IsNullOrEmpty(st.FormatString) Then
                Try
                    Return String.Format(st.FormatString, v)
                Catch ex As FormatException
                End Try
            End If
            Return Convert.ToString(v)
        End Function

        Private Shared Function MakeFormat(align As iGContentAlignment, flags As iGStringFormatFlags, typeFlags As iGCellTypeFlags) As StringFormat
            Dim sf As New StringFormat(CType(flags And (iGStringFormatFlags.IncludeTrailingSpaces Or iGStringFormatFlags.NoWrap), StringFormatFlags))
            If (flags And iGStringFormatFlags.WordWrap) = 0 AndAlso (typeFlags And iGCellTypeFlags.TextMultiLine) = 0 Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            sf.Trimming = StringTrimming.EllipsisCharacter
            sf.LineAlignment = If(align = iGContentAlignment.TopLeft, StringAlignment.Near, StringAlignment.Center)
            sf.Alignment = If(align = iGContentAlignment.MiddleCenter, StringAlignment.Center, If(align = iGContentAlignment.MiddleRight, StringAlignment.Far, StringAlignment.Near))
            Return sf
        End Function

        Private Shared Function AlignRect(bounds As Rectangle, size As Size, align As iGContentAlignment) As Rectangle
            Dim x = bounds.X, y = bounds.Y + (bounds.Height - size.Height) \ 2
            If align = iGContentAlignment.MiddleCenter Then x += (bounds.Width - size.Width) \ 2
            If align = iGContentAlignment.MiddleRight Then x = bounds.Right - size.Width
            If align = iGContentAlignment.TopLeft Then y = bounds.Y
            Return New Rectangle(New Point(x, y), size)
        End Function

        Private Shared Sub DrawLine(g As Graphics, pen As iGPenStyle, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            If pen Is Nothing OrElse pen.PenWidth <= 0 Then Return
            Using p As New Pen(pen.PenColor, pen.PenWidth) With {.DashStyle = pen.Dash}
                g.DrawLine(p, x1, y1, x2, y2)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            _quiet = True
            Try
                Dim g = e.Graphics
                Dim spans = ColSpans()
                Dim hh = HeaderHeight
                g.SetClip(New Rectangle(0, hh, ViewWidth, ClientSize.Height - hh))
                Dim y = hh - ScrollY
                For i = 0 To Rows.List.Count - 1
                    If y >= ClientSize.Height Then Exit For
                    Dim row = Rows.List(i)
                    If y + row.Height > hh Then
                        For j = 0 To spans.Count - 1
                            DrawCell(g, row, spans(j).Col, New Rectangle(spans(j).X, y, spans(j).W, row.Height), j = spans.Count - 1)
                        Next
                    End If
                    y += row.Height
                Next
                g.ResetClip()
                If hh > 0 Then DrawHeader(g, spans, hh)
                If BorderStyle <> iGBorderStyle.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Finally
                _quiet = False
            End Try
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawCell(g As Graphics, row As iGRow, col As iGCol, r As Rectangle, lastCol As Boolean)
            Dim cell = row.CellAt(col.Index)
            Dim st = StyleOf(col)
            Dim sel = row.Selected AndAlso col.IncludeInSelect AndAlso (RowMode OrElse col.Index = _curCol)
            Dim back = If(Not row.BackColor.IsEmpty, row.BackColor, If(row.Index Mod 2 = 0, BackColorEvenRows, BackColorOddRows))
            Using b As New SolidBrush(If(back.IsEmpty, BackColor, back))
                g.FillRectangle(b, r)
            End Using
            If sel Then
                Using b As New SolidBrush(If(Focused, SelCellsBackColor, SelCellsBackColorNoFocus))
                    g.FillRectangle(b, r)
                End Using
            End If
            If st.CustomDrawFlags <> 0 Then RaiseEvent CustomDrawCellBackground(Me, New iGCustomDrawCellEventArgs(g, r, row.Index, col.Index))
            Dim inner = Rectangle.Inflate(r, -2, -1)
            If st.Type = iGCellType.Check Then
                Dim box = AlignRect(inner, New Size(13, 13), If(st.ImageAlign <> 0, st.ImageAlign, st.TextAlign))
                ControlPaint.DrawCheckBox(g, box, If(ToBool(cell.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            Else
                If st.ImageList IsNot Nothing AndAlso cell.ImageIndex >= 0 AndAlso cell.ImageIndex < st.ImageList.Images.Count Then
                    Dim img = st.ImageList.Images(cell.ImageIndex)
                    g.DrawImage(img, AlignRect(inner, img.Size, st.ImageAlign))
                End If
                Dim text = CellText(cell, st)
                If text <> "" Then
                    Dim fore = If(sel, If(Focused, SelCellsForeColor, SelCellsForeColorNoFocus), If(Not cell.ForeColor.IsEmpty, cell.ForeColor, If(Not st.ForeColor.IsEmpty, st.ForeColor, ForeColor)))
                    Dim font = If(st.Font, Me.Font)
                    Dim link = LinkManager IsNot Nothing AndAlso LinkManager.IsLink(cell)
                    If link Then font = New Font(font, font.Style Or FontStyle.Underline)
                    Using sf = MakeFormat(st.TextAlign, st.TextFormatFlags, st.TypeFlags), b As New SolidBrush(If(link AndAlso Not sel, Color.Blue, fore))
                        g.DrawString(text, font, b, inner, sf)
                    End Using
                    If link Then font.Dispose()
                End If
            End If
            DrawLine(g, If(row.Index = Rows.List.Count - 1, GridLines.HorizontalLastRow, GridLines.Horizontal), r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            DrawLine(g, If(lastCol, GridLines.VerticalLastCol, GridLines.Vertical), r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
            If FocusRect AndAlso Focused AndAlso Not RowMode AndAlso row Is _curRow AndAlso col.Index = _curCol Then ControlPaint.DrawFocusRectangle(g, r)
        End Sub

        Private Sub DrawHeader(g As Graphics, spans As List(Of Span), hh As Integer)
            g.FillRectangle(SystemBrushes.Control, 0, 0, ViewWidth, hh)
            For Each s In spans
                Dim r As New Rectangle(s.X, 0, s.W, hh)
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                Dim hs = If(If(s.Col.ColHdrStyle, DefaultCol.ColHdrStyle), NoHdrStyle)
                Dim textRect = Rectangle.Inflate(r, -3, 0)
                Dim item = SortObject.Items.Find(Function(it) it.ColIndex = s.Col.Index)
                If item IsNot Nothing AndAlso s.Col.SortType <> iGSortType.None AndAlso r.Width > 16 Then
                    Dim cx = r.Right - 8, cy = hh \ 2
                    Dim tri = If(item.SortOrder = iGSortOrder.Ascending,
                                 {New Point(cx - 4, cy + 2), New Point(cx + 4, cy + 2), New Point(cx, cy - 2)},
                                 {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
                    g.FillPolygon(SystemBrushes.ControlDark, tri)
                    textRect.Width -= 12
                End If
                Using sf = MakeFormat(If(hs.TextAlign = 0, iGContentAlignment.MiddleCenter, hs.TextAlign), hs.TextFormatFlags, 0),
                      b As New SolidBrush(If(hs.ForeColor.IsEmpty, SystemColors.ControlText, hs.ForeColor))
                    g.DrawString(Convert.ToString(s.Col.Text), If(hs.Font, Font), b, textRect, sf)
                End Using
            Next
        End Sub

        Private Shared Function ToBool(v As Object) As Boolean
            If v Is Nothing OrElse v Is DBNull.Value Then Return False
            Dim b As Boolean
            If TypeOf v Is String Then Return Boolean.TryParse(CStr(v), b) AndAlso b
            Return Convert.ToBoolean(v)
        End Function

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

#End Region

#Region "Mouse and keyboard"

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            CommitEditCurCell()
            Focus()
            Dim row As iGRow = Nothing, col As iGCol = Nothing
            ' A press on the header only sorts here; dragging a column's edge does not resize the
            ' column as it does in iGrid.
            If e.Y < HeaderHeight Then
                HitCell(e.Location, row, col)
                If e.Button = MouseButtons.Left AndAlso col IsNot Nothing Then HeaderSort(col)
                Return
            End If
            If Not HitCell(e.Location, row, col) OrElse row.CellSelectable = iGBool.False Then Return
            _curRow = row
            _curCol = col.Index
            Dim changedSel As Boolean
            If e.Button = MouseButtons.Right AndAlso row.Selected Then
                changedSel = False
            ElseIf SelectionMode = iGSelectionMode.MultiRange AndAlso (ModifierKeys And Keys.Control) <> 0 Then
                row.Selected = Not row.Selected
                _anchor = row
                changedSel = True
            ElseIf SelectionMode = iGSelectionMode.MultiRange AndAlso (ModifierKeys And Keys.Shift) <> 0 AndAlso _anchor IsNot Nothing Then
                Dim a = Math.Min(_anchor.Index, row.Index), b = Math.Max(_anchor.Index, row.Index)
                changedSel = SelectRows(Function(r) r.Index >= a AndAlso r.Index <= b)
            Else
                changedSel = SelectRows(Function(r) r Is row)
                _anchor = row
            End If
            Invalidate()
            If changedSel Then RaiseSelectionChanged()
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim row As iGRow = Nothing, col As iGCol = Nothing
            If e.Button <> MouseButtons.Left OrElse Not HitCell(e.Location, row, col) Then Return
            RaiseEvent CellClick(Me, New iGCellClickEventArgs(row.Index, col.Index))
            If row.Index < 0 OrElse row.CellSelectable = iGBool.False Then Return
            If StyleOf(col).Type = iGCellType.Check Then
                ToggleCheck(row, col)
            ElseIf SingleClickEdit Then
                BeginEdit(row, col)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim row As iGRow = Nothing, col As iGCol = Nothing
            If e.Button <> MouseButtons.Left OrElse Not HitCell(e.Location, row, col) Then Return
            RaiseEvent CellDoubleClick(Me, New iGCellDoubleClickEventArgs(row.Index, col.Index))
            If Not SingleClickEdit AndAlso row.Index >= 0 AndAlso row.CellSelectable <> iGBool.False Then BeginEdit(row, col)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If LinkManager Is Nothing Then Return
            Dim row As iGRow = Nothing, col As iGCol = Nothing
            Cursor = If(HitCell(e.Location, row, col) AndAlso LinkManager.IsLink(row.CellAt(col.Index)), Cursors.Hand, Cursors.Default)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If _vsb.Visible Then _vsb.Value = Math.Max(0, Math.Min(_vsb.Maximum - _vsb.LargeChange + 1, _vsb.Value - e.Delta \ 120 * 3 * _vsb.SmallChange))
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return keyData = Keys.Up OrElse keyData = Keys.Down OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Rows.Count = 0 Then Return
            ' Only Up, Down and F2 are handled here, so Left, Right, Page Up and Page Down, which
            ' move the current cell in iGrid, do nothing.
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                Dim i = If(_curRow Is Nothing, 0, Math.Max(0, Math.Min(Rows.Count - 1, _curRow.Index + If(e.KeyCode = Keys.Up, -1, 1))))
                Dim row = Rows.List(i)
                _curRow = row
                _anchor = row
                If SelectRows(Function(r) r Is row) Then RaiseSelectionChanged()
                ScrollTo(row)
            ElseIf e.KeyCode = Keys.F2 AndAlso _curRow IsNot Nothing AndAlso _curCol >= 0 Then
                BeginEdit(_curRow, Cols.List(_curCol))
            End If
        End Sub

        Private Sub ScrollTo(row As iGRow)
            If Not _vsb.Visible Then Return
            Dim top = 0
            For i = 0 To row.Index - 1
                top += Rows.List(i).Height
            Next
            Dim view = ClientSize.Height - HeaderHeight
            If top < _vsb.Value Then
                _vsb.Value = top
            ElseIf top + row.Height > _vsb.Value + view Then
                _vsb.Value = Math.Min(_vsb.Maximum - _vsb.LargeChange + 1, top + row.Height - view)
            End If
        End Sub

        ''' <summary>A header click sorts by that column, ascending, or descending if it already was; None columns do not sort.</summary>
        Private Sub HeaderSort(col As iGCol)
            If col.SortType = iGSortType.None Then Return
            Dim order = iGSortOrder.Ascending
            If SortObject.Count = 1 AndAlso SortObject(0).ColIndex = col.Index AndAlso SortObject(0).SortOrder = iGSortOrder.Ascending Then order = iGSortOrder.Descending
            SortObject.Clear()
            SortObject.Add(col.Index, order)
            Sort()
            RaiseEvent AfterContentsSorted(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "Editing"

        Private Function IsReadOnly(row As iGRow, col As iGCol) As Boolean
            Dim st = StyleOf(col)
            Return [ReadOnly] OrElse row.ReadOnly = iGBool.True OrElse st.ReadOnly = iGBool.True OrElse st.Enabled = iGBool.False
        End Function

        ''' <summary>
        ''' Edits a cell: a text box over it, and the style's drop-down under it; or, unless the
        ''' style's TypeFlags prefer a combo, the drop-down alone over the cell.
        ''' </summary>
        Private Sub BeginEdit(row As iGRow, col As iGCol)
            If _editRow IsNot Nothing OrElse IsReadOnly(row, col) Then Return
            Dim st = StyleOf(col)
            If st.Type = iGCellType.Check Then Return
            _editRow = row
            _editCol = col
            _curRow = row
            _curCol = col.Index
            ScrollTo(row)
            Dim r = CellBounds(row, col, False)
            Dim v = row.CellAt(col.Index).Value
            _editText = If(v Is Nothing OrElse v Is DBNull.Value, "", Convert.ToString(v))
            Dim dd = TryCast(st.DropDownControl, IiGDropDown)
            _textEdit = dd Is Nothing OrElse (st.TypeFlags And iGCellTypeFlags.ComboPreferred) <> 0
            If _textEdit Then
                TextBox.Multiline = (st.TypeFlags And iGCellTypeFlags.TextMultiLine) <> 0
                TextBox.Font = If(st.Font, Font)
                TextBox.Text = _editText
                TextBox.Bounds = Rectangle.Inflate(r, -1, -1)
                TextBox.Visible = True
                TextBox.BringToFront()
                TextBox.Focus()
                TextBox.SelectAll()
            End If
            If dd IsNot Nothing Then
                _dropDown = dd.CreateControl(v, AddressOf DropDownPicked)
                _dropDown.Width = Math.Max(_dropDown.Width, r.Width)
                Dim y = If(_textEdit, r.Bottom, r.Top)
                If y + _dropDown.Height > ClientSize.Height AndAlso r.Top - _dropDown.Height >= 0 Then y = If(_textEdit, r.Top, r.Bottom) - _dropDown.Height
                _dropDown.Location = New Point(Math.Max(0, Math.Min(r.X, ClientSize.Width - _dropDown.Width)), y)
                AddHandler _dropDown.Leave, AddressOf Editor_Leave
                AddHandler _dropDown.KeyDown, Sub(s, e) If e.KeyCode = Keys.Escape Then EndEdit()
                Controls.Add(_dropDown)
                _dropDown.BringToFront()
                If Not _textEdit Then _dropDown.Focus()
            End If
        End Sub

        Private Sub DropDownPicked(value As Object)
            If _editRow Is Nothing Then Return
            CommitValue(If(TypeOf value Is Date, CDate(value).ToShortDateString(), Convert.ToString(value)), value)
        End Sub

        Private Sub ToggleCheck(row As iGRow, col As iGCol)
            If IsReadOnly(row, col) Then Return
            _editRow = row
            _editCol = col
            CommitValue(Nothing, Not ToBool(row.CellAt(col.Index).Value))
        End Sub

        ''' <summary>
        ''' Commits the text being edited, if any. Unchanged text just closes the editor. Text that
        ''' does not convert to the cell's type (style ValueType, else the data column's, else the old
        ''' value's) is dropped. Returns False when the text was dropped or BeforeCommitEdit refused it.
        ''' </summary>
        Public Function CommitEditCurCell() As Boolean
            If _editRow Is Nothing OrElse _committing Then Return True
            If Not _textEdit OrElse TextBox.Text = _editText Then
                EndEdit()
                Return True
            End If
            Dim st = StyleOf(_editCol)
            Dim old = _editRow.CellAt(_editCol.Index).Value
            Dim t = If(st.ValueType, _editCol.DataType)
            If t Is Nothing AndAlso old IsNot Nothing AndAlso old IsNot DBNull.Value Then t = old.GetType()
            Dim text = TextBox.Text
            Dim value As Object = text
            If t IsNot Nothing AndAlso t IsNot GetType(String) AndAlso t IsNot GetType(Object) Then
                If text = "" Then
                    value = DBNull.Value
                Else
                    Try
                        value = Convert.ChangeType(text, t, Globalization.CultureInfo.CurrentCulture)
                    Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                        EndEdit()
                        Return False
                    End Try
                End If
            End If
            Return CommitValue(text, value)
        End Function

        ''' <summary>Asks BeforeCommitEdit, then stores the value and raises AfterCommitEdit unless it refused.</summary>
        Private Function CommitValue(text As String, value As Object) As Boolean
            Dim row = _editRow, col = _editCol
            _committing = True
            Try
                Dim e As New iGBeforeCommitEditEventArgs(row.Index, col.Index, text, value)
                RaiseEvent BeforeCommitEdit(Me, e)
                EndEdit()
                If e.Result <> iGEditResult.Proceed OrElse row.Index < 0 Then Return False
                row.CellAt(col.Index).Value = e.NewValue
                RaiseEvent AfterCommitEdit(Me, New iGAfterCommitEditEventArgs(row.Index, col.Index))
                Return True
            Finally
                _committing = False
                Invalidate()
            End Try
        End Function

        Private Sub EndEdit()
            If _editRow Is Nothing Then Return
            Dim hadFocus = TextBox.Focused OrElse (_dropDown IsNot Nothing AndAlso _dropDown.ContainsFocus)
            _editRow = Nothing
            _editCol = Nothing
            TextBox.Visible = False
            If _dropDown IsNot Nothing Then
                Dim dd = _dropDown
                _dropDown = Nothing
                Controls.Remove(dd)
                dd.Dispose()
            End If
            If hadFocus Then Focus()
            Invalidate()
        End Sub

        ''' <summary>Leaving the editor for anything but its own drop-down commits the edit.</summary>
        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(
                Sub()
                    If IsDisposed OrElse _editRow Is Nothing OrElse _committing OrElse TextBox.Focused OrElse (_dropDown IsNot Nothing AndAlso _dropDown.ContainsFocus) Then Return
                    CommitEditCurCell()
                End Sub))
        End Sub

        Private Sub TextBox_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not e.Shift Then
                e.SuppressKeyPress = True
                CommitEditCurCell()
            ElseIf e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                EndEdit()
            End If
        End Sub

        Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
            If Char.IsControl(e.KeyChar) Then Return
            Dim a As New iGTextBoxFilterCharEventArgs(e.KeyChar)
            RaiseEvent TextBoxFilterChar(Me, a)
            If a.Char = ChrW(0) Then
                e.Handled = True
            Else
                e.KeyChar = a.Char
            End If
        End Sub

#End Region

    End Class

End Namespace
