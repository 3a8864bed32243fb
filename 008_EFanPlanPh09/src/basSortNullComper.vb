' Supplies an IComparer for grid row sorting that orders one column's text and keeps rows with no
' value in it at the end. The form builds it in BeforeSort from the event's column and order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module basSortNullComper

    '==============================================================================
    ' NullComparerクラス
    '
    '  概要：
    '           グリッドコントロールの並び替え前イベントに記述して
    '           値の入っていないセルで並び替えした場合、
    '           Nullで始まる並び替えにする
    '
    '==============================================================================
    Public Class NullComparer
        Implements IComparer

        ''' <summary>
        ''' Captured from the sort event in the constructor and read on every comparison.
        ''' </summary>
        Private _flex As C1.Win.C1FlexGrid.C1FlexGrid
        Private _order As C1.Win.C1FlexGrid.SortFlags
        Private _col As Integer

        ' コンストラクタ
        Sub New(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
            _flex = flex
            _order = e.Order
            _col = e.Col
        End Sub

        ''' <summary>
        ''' Null checks run before the descending negation, so Nothing stays last in both orders:
        ''' ascending A, Nothing, B gives A, B, Nothing; descending gives B, A, Nothing.
        ''' </summary>
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim rowX As C1.Win.C1FlexGrid.Row = CType(x, C1.Win.C1FlexGrid.Row)
            Dim rowY As C1.Win.C1FlexGrid.Row = CType(y, C1.Win.C1FlexGrid.Row)
            Dim x1 As String = rowX(_col)
            Dim y1 As String = rowY(_col)

            If x1 = y1 Then Return 0
            If x1 Is Nothing Then Return 1 ' 空の値をどちらかに合わせる
            If y1 Is Nothing Then Return -1

            Dim ret As Integer = String.Compare(x1, y1)
            If (_order And C1.Win.C1FlexGrid.SortFlags.Descending) <> 0 Then
                ret = -ret
            End If

            Return ret
        End Function
    End Class
End Module
