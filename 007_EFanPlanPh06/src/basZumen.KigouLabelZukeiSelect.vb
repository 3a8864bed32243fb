Option Strict Off
Option Explicit On

Partial Module basZumen

    ' Per connection point of a symbol: 1 = the point is closed (no duct; flexPoint gets 9999/"Z").
    Public gintCon_OnOff(20) As Short

    ' The drawing scale the symbol labels of Zukei.DrawKigou* read (ZumenArea.Zoom); set in SetDuctPenSize.
    Structure ZumenAreaRatio
        Dim Zoom As Single
    End Structure
    Public ZumenArea As ZumenAreaRatio

    ''' <summary>
    ''' The gate of the symbol labels (Zukei.DrawKigou*): here the labels follow 表示設定 (IsKigouDraw).
    ''' </summary>
    Public Function IsKigouLabelDraw(ByVal strStrings As String) As Short
        IsKigouLabelDraw = IsKigouDraw(strStrings)
    End Function

    ''' <summary>
    ''' Selects the shapes of one part (field 6 of strStrings is its part ID) on the plan, clears the
    ''' other selections and repaints the active drawing.
    ''' </summary>
    Public Sub ZukeiSelectMode(ByVal lngBuzaiID As Integer)
        Dim objZukei As Zukei
        Dim strPart() As String = {}
        ChangeMode(CShort(0))
        For Each objZukei In mcolZukeis
            objZukei.blnSelect = False
            If SplitStringByDelimiter(objZukei.strStrings, strPart, ",") > 6 Then
                If CLngSafty(strPart(6)) = lngBuzaiID And lngBuzaiID <> 0 Then objZukei.blnSelect = True
            End If
        Next
        ' then select mode: the tools (削除, 回転...) follow the picked shapes, as frmUnitSet's pick does
        If mcolZukeis.Cast(Of Zukei).Any(Function(z) z.blnSelect) Then ChangeMode(CShort(2))
        frmMain.leadMain(frmMain.TabControl.SelectedIndex).ForceRepaint()
    End Sub

End Module
