' Stands in for the 10Tec iGrid.NET control (TenTec.Windows.iGridLib), which cannot be had here:
' the enums, styles, design patterns and event arguments that the program's forms use.

Namespace TenTec.Windows.iGridLib

    Public Enum iGActions
        SelectAll
        SelectAllCells
        DeselectAll
        ClearSelection
    End Enum

    Public Enum iGAutoHeightRowMode
        FixedMinHeight = 1
        All = 2
    End Enum

    Public Enum iGAutoWidthColMode
        SumWidth
        XCells
    End Enum

    Public Enum iGBool
        [False]
        [True]
    End Enum

    Public Enum iGBorderStyle
        None
        FixedSingle
        Flat
    End Enum

    Public Enum iGCellType
        Check = 2
    End Enum

    <Flags>
    Public Enum iGCellTypeFlags
        DropDown = 4
        ComboPreferred = 8
        TextMultiLine = 16
    End Enum

    Public Enum iGContentAlignment
        TopLeft = 1
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
    End Enum

    <Flags>
    Public Enum iGCustomDrawFlags
        Background = 1
        Foreground = 2
    End Enum

    ''' <summary>
    ''' What BeforeCommitEdit decides. The forms set 0 to refuse an edit and keep the old value, so
    ''' Cancel is 0; the grid starts every commit at Proceed.
    ''' </summary>
    Public Enum iGEditResult
        Cancel = 0
        RestoreOldText = 1
        Proceed = 2
    End Enum

    Public Enum iGGridLinesMode
        FirstColumnLeft = 1
    End Enum

    Public Enum iGSelectionMode
        One
        MultiRange
    End Enum

    Public Enum iGSortOrder
        Ascending = 1
        Descending = -1
    End Enum

    Public Enum iGSortType
        [Default]
        None
        Custom
        OutboundNumberAsString
    End Enum

    ''' <summary>
    ''' IncludeTrailingSpaces and NoWrap carry the System.Drawing.StringFormatFlags values; text
    ''' wraps only with WordWrap (or in a TextMultiLine cell).
    ''' </summary>
    <Flags>
    Public Enum iGStringFormatFlags
        IncludeTrailingSpaces = 2048
        NoWrap = 4096
        WordWrap = &H10000
    End Enum

    Public Class iGStyleBase
        Public Property TextAlign As iGContentAlignment
        Public Property TextFormatFlags As iGStringFormatFlags
        Public Property Font As Font
        Public Property ForeColor As Color
    End Class

    Public Class iGCellStyle
        Inherits iGStyleBase

        Public Sub New(isEmpty As Boolean)
        End Sub

        Public Property [ReadOnly] As iGBool
        Public Property Enabled As iGBool = iGBool.True
        Public Property CustomDrawFlags As iGCustomDrawFlags
        ''' <summary>An iGDropDownList or a DropDownCalendar, shown when the cell is edited.</summary>
        Public Property DropDownControl As Object
        Public Property FormatString As String
        Public Property ImageAlign As iGContentAlignment
        Public Property ImageList As ImageList
        Public Property Type As iGCellType
        Public Property TypeFlags As iGCellTypeFlags
        Public Property ValueType As System.Type
    End Class

    Public Class iGCellStyleDesign
        Inherits iGCellStyle

        Public Sub New()
            MyBase.New(False)
        End Sub
    End Class

    Public Class iGColHdrStyle
        Inherits iGStyleBase

        Public Sub New(isEmpty As Boolean)
        End Sub
    End Class

    Public Class iGColHdrStyleDesign
        Inherits iGColHdrStyle

        Public Sub New()
            MyBase.New(False)
        End Sub
    End Class

    Public Class iGColPattern
        Public Property AllowGrouping As Boolean = True
        Public Property AllowMoving As Boolean = True
        Public Property AllowSizing As Boolean = True
        Public Property CellStyle As iGCellStyle
        Public Property ColHdrStyle As iGColHdrStyle
        Public Property DefaultCellImageIndex As Integer = -1
        Public Property DefaultCellValue As Object
        Public Property IncludeInSelect As Boolean = True
        Public Property Key As String
        Public Property SortType As iGSortType
        Public Property Text As Object
        Public Property Visible As Boolean = True
        Public Property Width As Integer = 80
    End Class

    Public Class iGRowPattern
        Public Property Height As Integer = 20
        Public Property NormalCellHeight As Integer = 20
    End Class

    Public Class iGPenStyle
        Friend ReadOnly PenColor As Color
        Friend ReadOnly PenWidth As Integer
        Friend ReadOnly Dash As DashStyle

        Public Sub New(color As Color, width As Integer, dashStyle As DashStyle)
            PenColor = color
            PenWidth = width
            Dash = dashStyle
        End Sub
    End Class

    ''' <summary>A pen of width 0 draws no line.</summary>
    Public Class iGGridLines
        Public Property Horizontal As New iGPenStyle(SystemColors.ControlLight, 1, DashStyle.Solid)
        Public Property HorizontalLastRow As New iGPenStyle(SystemColors.ControlLight, 1, DashStyle.Solid)
        Public Property Vertical As New iGPenStyle(SystemColors.ControlLight, 1, DashStyle.Solid)
        Public Property VerticalLastCol As New iGPenStyle(SystemColors.ControlLight, 1, DashStyle.Solid)
        Public Property ExtendMode As iGGridLinesMode
    End Class

    Public Class iGTreeLines
        Public Property Color As Color
    End Class

    Public Class iGRowTextCol
        Public Property CellStyle As iGCellStyle
    End Class

    ''' <summary>The cell an event is about.</summary>
    Public MustInherit Class iGCellEventArgs
        Inherits EventArgs

        Friend Sub New(rowIndex As Integer, colIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColIndex = colIndex
        End Sub

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColIndex As Integer
    End Class

    Public Class iGBeforeCommitEditEventArgs
        Inherits iGCellEventArgs

        Friend Sub New(rowIndex As Integer, colIndex As Integer, newText As String, newValue As Object)
            MyBase.New(rowIndex, colIndex)
            Me.NewText = newText
            Me.NewValue = newValue
        End Sub

        ''' <summary>Nothing when a check cell is toggled.</summary>
        Public ReadOnly Property NewText As String
        Public ReadOnly Property NewValue As Object
        Public Property Result As iGEditResult = iGEditResult.Proceed
    End Class

    Public Class iGAfterCommitEditEventArgs
        Inherits iGCellEventArgs

        Friend Sub New(rowIndex As Integer, colIndex As Integer)
            MyBase.New(rowIndex, colIndex)
        End Sub
    End Class

    Public Class iGCellClickEventArgs
        Inherits iGCellEventArgs

        Friend Sub New(rowIndex As Integer, colIndex As Integer)
            MyBase.New(rowIndex, colIndex)
        End Sub
    End Class

    Public Class iGCellDoubleClickEventArgs
        Inherits iGCellEventArgs

        Friend Sub New(rowIndex As Integer, colIndex As Integer)
            MyBase.New(rowIndex, colIndex)
        End Sub
    End Class

    Public Class iGCustomDrawCellEventArgs
        Inherits iGCellEventArgs

        Friend Sub New(graphics As Graphics, bounds As Rectangle, rowIndex As Integer, colIndex As Integer)
            MyBase.New(rowIndex, colIndex)
            Me.Graphics = graphics
            Me.Bounds = bounds
        End Sub

        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
    End Class

    ''' <summary>Setting Char to Nothing (ChrW(0)) drops the typed character.</summary>
    Public Class iGTextBoxFilterCharEventArgs
        Inherits EventArgs

        Friend Sub New(c As Char)
            [Char] = c
        End Sub

        Public Property [Char] As Char
    End Class

End Namespace
