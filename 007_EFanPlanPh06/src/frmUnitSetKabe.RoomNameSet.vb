' Fills this form's drop-wall and individual-setting lists from frmMain's room grid. RoomNameSet
' clears six lists, then copies each qualifying row's room name, floor and room ID into parallel
' lists, also appending the ID to lstRoomIDNew.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System

Partial Public Class frmUnitSetKabe
    Inherits System.Windows.Forms.Form

    '部屋名称の設定
    Private Sub RoomNameSet()
        Dim i As Short
        Dim j As Short

        Dim Ctypects As Short
        Dim strTmp As String
        Dim w As Short
        Dim Count As Short
        Dim TotalSroomID As Short
        Dim SroomID As Short

        Ctypects = 0
        j = 0
        strTmp = ""
        w = 0
        Count = 0

        '処理開始前にリストのクリア
        lstFloor0.Items.Clear() '下がり壁部位
        lstRoom0.Items.Clear() '下がり壁部分
        lstRoomID0.Items.Clear() '下がり壁部屋ID
        lstFloor1.Items.Clear() '個別設定部位
        lstRoom1.Items.Clear() '個別設定部分
        lstRoomID1.Items.Clear() '個別設定部屋ID

        '全体設定リストへの登録処理(下がり壁)
        TotalSroomID = 0
        ' Starts at row 1, skipping the grid's header row.
        For i = 1 To frmMain.flexRoom.Rows.Count - 1
            If frmMain.flexRoom(i, 3) = "全体" Then

            Else
                If frmMain.flexRoom(i, 30) = 1 Then
                    '欄間にチェックが入っている時登録しない
                Else
                    ' Each match adds one item to all three lists, so equal indices describe the
                    ' same room; column 2 is read as an integer, so 60 qualifies but 50 does not.
                    If frmMain.flexRoom(i, 3) = "" _
                        Or frmMain.flexRoom(i, 3) = "全体" _
                        Or CIntSafty(frmMain.flexRoom(i, 2).ToString()) > 50 Then
                        '下がり壁で登録
                        lstRoom0.Items.Add(frmMain.flexRoom(i, 5))
                        lstFloor0.Items.Add(frmMain.flexRoom(i, 1))
                        lstRoomID0.Items.Add(frmMain.flexRoom(i, 22))
                        lstRoomIDNew.Items.Add(frmMain.flexRoom(i, 22))
                    End If
                    ' This is a separate If, so a "個別" row with column 2 over 50 lands in both
                    ' sets.
                    If frmMain.flexRoom(i, 3) = "個別" Then
                        '個別設定のリスト登録
                        lstRoom1.Items.Add(frmMain.flexRoom(i, 5))
                        lstFloor1.Items.Add(frmMain.flexRoom(i, 1))
                        lstRoomID1.Items.Add(frmMain.flexRoom(i, 22))
                        lstRoomIDNew.Items.Add(frmMain.flexRoom(i, 22))
                    End If
                End If
            End If
        Next i
    End Sub

End Class
