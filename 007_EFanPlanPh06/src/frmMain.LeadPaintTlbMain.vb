' Routes events from the four drawing controls and from the toolbar buttons of the main form to
' shared handlers. Mouse-up, paint and rubber-band events from any of leadMain_0 to leadMain_3 go
' to the same LEAD_ routines. Those routines therefore serve whichever drawing raised the event.
' Every toolbar click ends in ZukeiMenuSelect, with one exception. Delete first checks flexPoint
' for parts connected to the selected body, and may remove them all through Hontai_Buzai_Delete
' instead.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Zumen"
    Private Sub leadMain_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles leadMain_0.MouseUpEvent, leadMain_1.MouseUpEvent, leadMain_2.MouseUpEvent, leadMain_3.MouseUpEvent

        Dim ZumenNo As Short = L_W.ZumenID - 1

        Call LEAD_MouseUp(eventArgs.button, eventArgs.shift, eventArgs.x, eventArgs.y)

    End Sub


    Private Sub leadMain_PaintEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles leadMain_0.PaintEvent, leadMain_1.PaintEvent, leadMain_2.PaintEvent, leadMain_3.PaintEvent

        Call LEAD_Paint()

    End Sub

    Private Sub leadMain_RubberBand(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles leadMain_0.RubberBand, leadMain_1.RubberBand, leadMain_2.RubberBand, leadMain_3.RubberBand

        Call LEAD_RubberBand()

    End Sub


#End Region

#Region "Buttons"

    Private Sub tlbMain_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignSource.Click, AlignAll.Click, SelectNow.Click, Zoom.Click, SelectNext.Click, Delete.Click, Undo.Click, RotateL.Click, RotateR.Click, RotateL45.Click, RotateR45.Click

        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        Dim intl1 As Short
        Dim Zk As Zukei = Nothing
        Dim strT() As String = {}
        Dim intl0 As Short = 0
        Dim Ryo As Short = 0
        Dim intl3 As Short = 0
        Dim intl4 As Short = 0
        Dim StringValue As String = ""

        Select Case Button.Name

            Case "Delete"
                ' The loop stops at the first selected shape. If none is selected, Zk is left at
                ' the last item, which is why the next test checks blnSelect again.
                For Each Zk In mcolZukeis
                    If Zk.blnSelect = True Then Exit For
                Next Zk

                If Zk IsNot Nothing AndAlso Zk.blnSelect = True Then
                    intl1 = SplitStringByDelimiter(Zk.strStrings, strT, ",")
                    ' Field 1 of the comma-separated shape data gives the kind. Only kinds D, V
                    ' and v supply an ID from field 6. Other kinds leave intl0 at 0 and skip the
                    ' connection check.
                    Select Case strT(1)
                        Case "D", "V", "v"
                            intl0 = CShort(strT(6))
                    End Select
                End If

                Zk = Nothing
                If intl0 > 0 Then
                    intl3 = flexPoint.FindRow(CStr(intl0), 1, 0, False, True, False)
                    If intl3 <> -1 Then
                        With flexPoint
                            For intl4 = intl3 To .Rows.Count - 1
                                ' Rows from the first match onward whose column 0 equals the ID
                                ' are checked. An AiteID other than 0 or 9999 marks a connected
                                ' part and ends the scan.
                                If .Item(intl4, 0) = intl0 Then
                                    If CIntSafty(.Item(intl4, PointIndex.AiteID)) <> 0 And CIntSafty(.Item(intl4, PointIndex.AiteID)) <> 9999 Then Ryo = 1 : Exit For
                                End If
                            Next intl4
                        End With
                    End If
                End If

                If Ryo = 1 Then
                    StringValue = "削除する本体に接続されている部材があります。" & vbCrLf & _
                                    "本体削除と同時に 接続されている部材も全て削除しますか？"
                    ' Asks whether to delete the connected parts along with the body, with No as
                    ' the default button. Answering No falls through to the ordinary menu action
                    ' below.
                    If MsgBox(StringValue, _
                       MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
                       "本体削除の確認") = MsgBoxResult.Yes Then
                        MintKikiSymbol = 0
                        Hontai_Buzai_Delete(intl0)
                        Exit Sub
                    End If

                End If

        End Select

        ' MintKikiSymbol is cleared on this path as well as on the connected-delete path.
        MintKikiSymbol = 0

        ZukeiMenuSelect(Button)

    End Sub


#End Region


End Class
