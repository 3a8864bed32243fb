' On a tab click, optionally clears leadPlan to white, then, when the selected plan lies on the
' shown tab, replays its plan button click and focuses that button.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports EFanPlanPh04.basFanPlanning.CommonConst
Imports EFanPlanPh04.basFanPlanning

Partial Public Class frmPlanSet
    Inherits System.Windows.Forms.Form

    Private Sub tabSyurui_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabSyurui.Click
        Dim intTabNo As Short
        intTabNo = tabSyurui.SelectedIndex

        If gIni.intEcoMode = 0 Then
            ' Fill errors are ignored so the selection replay still runs.
            On Error Resume Next
            leadPlan.Fill(RGB(255, 255, 255))
            On Error GoTo 0
        End If

        ' E.g. plan 23: Int(2.3) - 1 = 1, the second tab.
        If VB.Int(mintSelectPlanNo / 10) - 1 = intTabNo Then
            Dim index As Short
            ' Stays 0 when none of the 18 entries match.
            Dim intOdr As Short = 0
            For index = 0 To 17
                If mintSelectPlanNo = mtblPlanNo(index) Then
                    intOdr = index
                    Exit For
                End If
            Next index
            cmdPlan_11_Click(cmdPlan(intOdr), New System.EventArgs())
            cmdPlan(intOdr).Focus()
        End If

    End Sub

End Class
