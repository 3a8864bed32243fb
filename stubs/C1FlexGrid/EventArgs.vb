' Stand-in for the C1FlexGrid grid control (not the vendor's code): the event arguments and handler types
' of the grid events the parts handle. Row and Col count the fixed rows and columns, as the grid does.
Namespace C1.Win.C1FlexGrid

    Public Delegate Sub RowColEventHandler(ByVal sender As Object, ByVal e As RowColEventArgs)
    Public Delegate Sub RangeEventHandler(ByVal sender As Object, ByVal e As RangeEventArgs)
    Public Delegate Sub SortColEventHandler(ByVal sender As Object, ByVal e As SortColEventArgs)
    Public Delegate Sub ValidateEditEventHandler(ByVal sender As Object, ByVal e As ValidateEditEventArgs)
    Public Delegate Sub KeyEditEventHandler(ByVal sender As Object, ByVal e As KeyEditEventArgs)
    Public Delegate Sub KeyPressEditEventHandler(ByVal sender As Object, ByVal e As KeyPressEditEventArgs)
    Public Delegate Sub ToolTipEventHandler(ByVal sender As Object, ByVal e As ToolTipEventArgs)

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean

        Public Sub New(ByVal oldRange As CellRange, ByVal newRange As CellRange)
            Me.OldRange = oldRange
            Me.NewRange = newRange
        End Sub
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Col As Integer
        Public Property Order As SortFlags
        Public Property Cancel As Boolean

        Public Sub New(ByVal col As Integer, ByVal order As SortFlags)
            Me.Col = col
            Me.Order = order
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    ' A key pressed down in the cell editor (KeyCode, Shift, Control, Alt, Handled come from KeyEventArgs).
    Public Class KeyEditEventArgs
        Inherits KeyEventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal keyData As Keys)
            MyBase.New(keyData)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ' A character typed in the cell editor (KeyChar, Handled come from KeyPressEventArgs).
    Public Class KeyPressEditEventArgs
        Inherits KeyPressEventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer

        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal keyChar As Char)
            MyBase.New(keyChar)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    ' Asks for the tip shown while the vertical scroll box is dragged (ScrollFlags.ShowScrollTips).
    Public Class ToolTipEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property ToolTipText As String

        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal text As String)
            Me.Row = row
            Me.Col = col
            ToolTipText = text
        End Sub
    End Class

End Namespace
