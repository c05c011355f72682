' Stands in for the 10Tec iGrid.NET control (TenTec.Windows.iGridLib), which cannot be had here:
' the drop-downs a cell style can hold (a list filled from data, a date picker) and the manager that
' turns cells into links.

Namespace TenTec.Windows.iGridLib

    ''' <summary>What a cell style's DropDownControl can be: it makes the control shown under the edited cell.</summary>
    Friend Interface IiGDropDown
        Function CreateControl(value As Object, pick As Action(Of Object)) As Control
    End Interface

    ''' <summary>A list of texts to pick a cell's value from.</summary>
    Public Class iGDropDownList
        Implements IiGDropDown

        Private ReadOnly _items As New List(Of Object)

        ''' <summary>Makes the list as wide as its longest text rather than the cell.</summary>
        Public Property AutoWidth As Boolean
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property SelItemBackColor As Color
        Public Property SelItemForeColor As Color

        ''' <summary>Fills the list with the textMember column of a DataView or DataTable, in its order.</summary>
        Public Sub FillWithData(dataSource As Object, textMember As String)
            _items.Clear()
            For Each drv As DataRowView In iGrid.AsView(dataSource)
                _items.Add(drv(textMember))
            Next
        End Sub

        Private Function CreateControl(value As Object, pick As Action(Of Object)) As Control Implements IiGDropDown.CreateControl
            Dim lb As New ListBox
            lb.Items.AddRange(_items.ToArray())
            If Not BackColor.IsEmpty Then lb.BackColor = BackColor
            If Not ForeColor.IsEmpty Then lb.ForeColor = ForeColor
            lb.SelectedIndex = _items.IndexOf(value)
            lb.Height = Math.Min(10, Math.Max(1, _items.Count)) * lb.ItemHeight + 4
            If AutoWidth Then
                For Each item In _items
                    lb.Width = Math.Max(lb.Width, TextRenderer.MeasureText(Convert.ToString(item), lb.Font).Width + SystemInformation.VerticalScrollBarWidth + 8)
                Next
            Else
                lb.Width = 0
            End If
            AddHandler lb.MouseClick, Sub() If lb.SelectedIndex >= 0 Then pick(lb.SelectedItem)
            AddHandler lb.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter AndAlso lb.SelectedIndex >= 0 Then pick(lb.SelectedItem)
            Return lb
        End Function
    End Class

    ''' <summary>A date picker for a cell's date: Enter, or a day picked from its calendar, sets it.</summary>
    Public Class DropDownCalendar
        Implements IiGDropDown

        Private Function CreateControl(value As Object, pick As Action(Of Object)) As Control Implements IiGDropDown.CreateControl
            Dim dtp As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
            If TypeOf value Is Date Then dtp.Value = CDate(value)
            AddHandler dtp.CloseUp, Sub() pick(dtp.Value.Date)
            AddHandler dtp.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then pick(dtp.Value.Date)
            Return dtp
        End Function
    End Class

    ''' <summary>
    ''' Attached to a grid, shows the cells that CellIsLink calls links as links and raises
    ''' CellLinkClick when one is clicked.
    ''' </summary>
    Public Class iGHyperlinkCellManager

        Public Class iGHCMCellIsLinkEventArgs
            Inherits EventArgs

            Friend Sub New(cell As iGCell)
                Me.Cell = cell
            End Sub

            Public ReadOnly Property Cell As iGCell
            Public Property IsLink As Boolean
        End Class

        Public Class iGHCMCellLinkClickEventArgs
            Inherits EventArgs

            Friend Sub New(cell As iGCell)
                Me.Cell = cell
            End Sub

            Public ReadOnly Property Cell As iGCell
        End Class

        Public Event CellIsLink(sender As Object, e As iGHCMCellIsLinkEventArgs)
        Public Event CellLinkClick(sender As Object, e As iGHCMCellLinkClickEventArgs)

        Private _grid As iGrid

        Public Sub Attach(grid As iGrid)
            _grid = grid
            grid.LinkManager = Me
            AddHandler grid.CellClick, AddressOf Grid_CellClick
            grid.Invalidate()
        End Sub

        Friend Function IsLink(cell As iGCell) As Boolean
            Dim e As New iGHCMCellIsLinkEventArgs(cell)
            RaiseEvent CellIsLink(Me, e)
            Return e.IsLink
        End Function

        Private Sub Grid_CellClick(sender As Object, e As iGCellClickEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= _grid.Rows.Count Then Return
            Dim cell = _grid.Cells(e.RowIndex, e.ColIndex)
            If IsLink(cell) Then RaiseEvent CellLinkClick(Me, New iGHCMCellLinkClickEventArgs(cell))
        End Sub
    End Class

End Namespace
