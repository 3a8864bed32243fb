' Declares symbol-drawing routines for the Zukei class, each of which only sets up local point and
' coordinate buffers and a size of 5, then returns without drawing. It also declares a hit test
' for the box symbol. The hit test scales lngValue5 and lngValue6 by sngValue9 and, when Scale_S
' is above 1, by Scale_S. It then restores both from saved copies before returning, so among the
' fields only sngValue9 can end up changed.
Option Strict Off
Option Explicit On

Partial Friend Class Zukei

    ''' <summary>
    ''' Buffers are sized for a four-point outline, and hdc is not read before the method returns.
    ''' </summary>
    Private Sub DrawKigou(ByRef hdc As Integer)
        Dim pts(3) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(3) As Double
        Dim dblY(3) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim sngSize As Single = 5
    End Sub

    Private Sub DrawKigouFan4(ByRef hdc As Integer)
        Dim pts(3) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(3) As Double
        Dim dblY(3) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim sngSize As Single = 5
    End Sub

    Private Sub DrawKigouBox(ByRef hdc As Integer)
        Dim pts(3) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(3) As Double
        Dim dblY(3) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim lngWidth, lngHeight As Integer
        Dim intIndex As Short = 0
        Dim strLabel As String = ""
        Dim sngSize As Single = 5
    End Sub

    Private Sub DrawKigouBox_Move(ByRef hdc As Integer)
        Dim pts(3) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(3) As Double
        Dim dblY(3) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim lngWidth, lngHeight As Integer
        Dim intIndex As Short = 0
        Dim strLabel As String = ""
        Dim sngSize As Single = 5
    End Sub

    ''' <summary>
    ''' strType is passed ByRef but is neither read nor changed, and the buffers here hold eight
    ''' points, as in DrawKigouFloorConnOld.
    ''' </summary>
    Private Sub DrawKigouFloorConn(ByRef hdc As Integer, ByRef strType As String)
        Dim pts(7) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(7) As Double
        Dim dblY(7) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim lngWidth As Integer
        Dim sngSize As Single = 5
    End Sub

    Private Sub DrawKigouFloorConnOld(ByRef hdc As Integer, ByRef strType As String)
        Dim pts(7) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(7) As Double
        Dim dblY(7) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim lngWidth As Integer
        Dim sngSize As Single = 5
    End Sub

    Private Sub DrawKigouMoveBox(ByRef hdc As Integer)
        Dim pts(3) As basZumen.POINTAPI
        Dim intLoop As Short
        Dim dblX(3) As Double
        Dim dblY(3) As Double
        Dim lngPx(1) As Integer
        Dim lngPy(1) As Integer
        Dim lngQx(2) As Integer
        Dim lngQy(2) As Integer
        Dim lngWidth, lngHeight As Integer
        Dim intIndex As Short = 0
        Dim strLabel As String = ""
        Dim sngSize As Single = 5
    End Sub

    Private Function HitTestBoxKigou(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        ' -----------------------------------------------------------
        ' 機能      :ボックス（記号用）を囲む四角形を作成し、クリック位置が
        '　　　　　：四角形内に含まれているかどうかを判断します
        '　　　　　：クリック位置が四角形内に含まれていればTrue
        '　　　　　：を返し、含まれていなければFalseを返します
        ' 返り値    :Boolean型
        ' 機能説明  :
        ' 備考      :
        ' -----------------------------------------------------------

        Dim lngX(1) As Integer
        Dim lngY(1) As Integer
        Dim lngX_H_Ori As Integer
        Dim lngY_H_Ori As Integer

        ' lngValue6 acts as the second size, as in GetSizeHandlesBoxYaji, and both originals are
        ' saved so the fields can be restored at the end.
        lngX_H_Ori = lngValue5
        lngY_H_Ori = lngValue6

        ' A zero sngValue9 is replaced by 1 and keeps that value after the call, since only the
        ' two sizes are restored. Example: a width of 40 with factor 1.5 becomes 60, and with
        ' Scale_S = 2 it becomes 120.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        Else
        End If

        ' The click coordinates are never compared with the scaled sizes, so the result is False
        ' for every click.
        HitTestBoxKigou = False

        ' Restoring here keeps repeated calls from compounding the scaling on the shared fields.
        lngValue5 = lngX_H_Ori
        lngValue6 = lngY_H_Ori

    End Function

End Class
