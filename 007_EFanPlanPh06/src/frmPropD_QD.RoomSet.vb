' Builds the room choices for this form from frmMain's room lists and keeps cboRoom and
' lstRoomIDNew index-aligned, so each entry's ID sits at the same position as its name. The source
' lists depend on the kind chosen in cboKobetu and on MintKobetu. Room_Set then keeps only rooms
' on the floor chosen in cboFloor. The file also stores the chosen SW part number and moves focus
' on Enter.
Imports EFanPlanPh06.basFPGrid
Imports EFanPlanPh06.basFormat
Partial Public Class frmPropD_QD
    Inherits System.Windows.Forms.Form

    'SW品番

    '部材の行（マスタ先頭の行から定数を決定してください。）
    Private Enum BuzaiRowIndex
        ''' <summary>
        ''' Rows are counted from 1, so Buzai_2 to Buzai_5 take the values 2 to 5.
        ''' </summary>
        Buzai_1 = 1    '部材1
        Buzai_2        '部材2
        Buzai_3        '部材3
        Buzai_4        '部材4
        Buzai_5        '部材5
    End Enum
    '量記号の行（マスタ先頭の行から定数を決定してください。）
    Private Enum InQRowIndex
        ''' <summary>
        ''' Also counted from 1: Q0 = 1, QY = 2, Q1 = 3.
        ''' </summary>
        Q0 = 1
        QY
        Q1
    End Enum
    ''' <summary>
    ''' Zero-based positions, from RASA = 0 through Y = 11.
    ''' </summary>
    Public Enum SetuzokuIndex
        RASA = 0
        SubNo
        Dsize
        AiteDsize
        Kaizyo
        NonUse
        BuzaiSubNo
        AiteID
        AiteSubNo
        AiteKigou
        X
        Y
    End Enum

    ''' <summary>
    ''' Both lists are cleared first. Every later add or remove changes cboRoom and lstRoomIDNew
    ''' together, so their indexes stay matched.
    ''' </summary>
    Private Sub Room_Set()
        Dim i As Short = 0
        Dim Area, j, k As Short
        Dim RoomName As String = ""
        k = 0
        Dim spstr As String() = New String() {}
        Area = mintAreaNo
        lstRoomIDNew.Items.Clear()
        cboRoom.Items.Clear()
        ' For these three kinds, rooms from frmMain.lstRoom1 and from every area are offered, and
        ' free text entry stays enabled.
        If cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Then

            lstRoom0.Items.Add(" （直接入力）")
            lstRoomID0.Items.Add(0)
            lstRoomIDNew.Items.Add(0)

            cboRoom.Items.Add(" （直接入力）")
            For i = 0 To frmMain.lstRoom1.Items.Count - 1
                cboRoom.Items.Add(frmMain.lstRoom1.Items.Item(i).ToString())
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items.Item(i).ToString())
            Next
            ' Area is reused as the loop counter here. This overwrites the mintAreaNo value only
            ' inside this branch.
            For Area = 1 To gintMaxAreaNo
                ' This loop starts at index 1, so the first item of each area list is not copied.
                For i = 1 To frmMain.lstRoom0(Area - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(Area - 1).Items.Item(i).ToString())
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(Area - 1).Items.Item(i).ToString())
                Next
            Next
            txtRoom.Enabled = True
        Else
            If MintKobetu = 0 Then
                If lstRoom0.Items.Count = 0 Then
                    lstRoom0.Items.Add(" （直接入力）")
                    lstRoomID0.Items.Add(0)
                    lstRoomIDNew.Items.Add(0)
                    cboRoom.Items.Add(" （直接入力）")
                End If

                ' Only the current area is read. Area - 1 turns the 1-based area number into an
                ' array index.
                For i = 0 To frmMain.lstRoom0(Area - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(Area - 1).Items.Item(i).ToString())
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(Area - 1).Items.Item(i).ToString())

                Next
                ' This case arises when no direct-input entry was added and the area list was
                ' empty. Adding the entry keeps both lists from being empty.
                If lstRoomIDNew.Items.Count = 0 Then
                    lstRoom0.Items.Add(" （直接入力）")
                    lstRoomID0.Items.Add(0)
                    lstRoomIDNew.Items.Add(0)

                    cboRoom.Items.Add(" （直接入力）")
                End If


                txtRoom.Enabled = True

            End If

            If MintKobetu = 1 Then
                For i = 0 To frmMain.lstRoom1.Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom1.Items.Item(i).ToString())
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items.Item(i).ToString())
                Next
                ' Free text entry is turned off while MintKobetu is 1.
                txtRoom.Enabled = False
                If lstRoom1.Items.Count > 0 Then
                    cboRoom.SelectedIndex = 0
                End If
            End If
        End If


        ' The loop walks backwards so that RemoveAt does not shift indexes not yet checked. For
        ' example, a room named "3F Office" splits to "3F" and is kept only if cboFloor.Text is
        ' "3F".
        For i = cboRoom.Items.Count - 1 To 0 Step -1
            RoomName = CStr(cboRoom.Items(i))

            spstr = RoomName.Split(" "c)
            If spstr(0) <> cboFloor.Text Then
                ' When MintKobetu is 0, index 0 is kept whatever its floor.
                If i = 0 And MintKobetu = 0 Then
                Else
                    cboRoom.Items.RemoveAt(i)
                    lstRoomIDNew.Items.RemoveAt(i)
                End If

            End If
        Next
    End Sub
    Private Sub cboSW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSW.SelectedIndexChanged
        'SW品番の記憶
        If Me.Tag = "" Then
            ' The choice is remembered only while the form's Tag is empty.
            mstrSWHinban = cboSW.Items.Item(cboSW.SelectedIndex)
        End If

    End Sub

    Private Sub txtKeitou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKeitou.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Pressing Enter in the system field moves on to the floor choice.
                cboFloor.Focus()
        End Select
    End Sub


End Class
