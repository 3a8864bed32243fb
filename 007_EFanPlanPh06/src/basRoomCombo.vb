Option Strict Off
Option Explicit On

''' <summary>
''' Shared by the property dialogs: the room choice of their Room_Set (the rooms frmMain.RoomNameSet
''' listed, IDs in step in lstRoomIDNew) and the box preview of their DispImage.
''' </summary>
Module basRoomCombo

    ''' <summary>
    ''' 個別 (intKobetu 1): the individual rooms; otherwise the rooms of shared area intAreaNo (all
    ''' areas when it is 0) after a direct-entry item. Rooms of another floor than strFloor are left
    ''' out when strFloor is given.
    ''' </summary>
    Public Sub SetRoomCombo(ByVal cboRoom As System.Windows.Forms.ComboBox, ByVal lstRoomIDNew As System.Windows.Forms.ListBox, _
                            ByVal intKobetu As Short, ByVal intAreaNo As Short, ByVal strFloor As String)
        Dim i As Short
        Dim intArea As Short

        cboRoom.Items.Clear()
        lstRoomIDNew.Items.Clear()
        If intKobetu = 1 Then
            For i = 0 To frmMain.lstRoom1.Items.Count - 1
                If strFloor = "" OrElse CStr(frmMain.lstFloor1.Items.Item(i)) = strFloor Then
                    cboRoom.Items.Add(frmMain.lstRoom1.Items.Item(i).ToString)
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items.Item(i).ToString)
                End If
            Next i
        Else
            For intArea = 1 To 6
                If intAreaNo <> 0 And intArea <> intAreaNo Then Continue For
                For i = 0 To frmMain.lstRoom0(intArea - 1).Items.Count - 1
                    If CStr(frmMain.lstRoomID0(intArea - 1).Items.Item(i)) = "0" Then
                        If cboRoom.Items.Count = 0 Then
                            cboRoom.Items.Add(frmMain.lstRoom0(intArea - 1).Items.Item(i).ToString)
                            lstRoomIDNew.Items.Add(0)
                        End If
                    ElseIf strFloor = "" OrElse CStr(frmMain.lstFloor0(intArea - 1).Items.Item(i)) = strFloor Then
                        cboRoom.Items.Add(frmMain.lstRoom0(intArea - 1).Items.Item(i).ToString)
                        lstRoomIDNew.Items.Add(frmMain.lstRoomID0(intArea - 1).Items.Item(i).ToString)
                    End If
                Next i
            Next intArea
        End If
    End Sub

    ''' <summary>
    ''' Preview of a box-shaped part: its outline scaled into the picture box, with the size written in.
    ''' </summary>
    Public Sub DrawBoxPreview(ByVal picTarget As System.Windows.Forms.PictureBox, ByVal intLength As Integer, ByVal intWidth As Integer)
        Dim bmp As New System.Drawing.Bitmap(Math.Max(picTarget.Width, 1), Math.Max(picTarget.Height, 1))
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
        Dim sngScale As Single
        Dim w As Single
        Dim h As Single
        g.Clear(System.Drawing.Color.White)
        If intLength > 0 And intWidth > 0 Then
            sngScale = Math.Min((bmp.Width - 20) / intLength, (bmp.Height - 20) / intWidth)
            w = intLength * sngScale
            h = intWidth * sngScale
            g.DrawRectangle(System.Drawing.Pens.Black, (bmp.Width - w) / 2, (bmp.Height - h) / 2, w, h)
            g.DrawString(intLength & " × " & intWidth, System.Windows.Forms.Control.DefaultFont, System.Drawing.Brushes.Black, 2, 2)
        End If
        g.Dispose()
        picTarget.Image = bmp
    End Sub

    ''' <summary>
    ''' A room chosen in cboRoom: a listed room ("階 部屋") gives txtRoom its name and lbl6.Tag its ID (lstRoomIDNew in
    ''' step with the list); the direct-entry item of the shared areas (index 0) frees txtRoom for a typed name.
    ''' </summary>
    Public Sub RoomComboChosen(ByVal cboRoom As System.Windows.Forms.ComboBox, ByVal lstRoomIDNew As System.Windows.Forms.ListBox, _
                               ByVal txtRoom As System.Windows.Forms.TextBox, ByVal lbl6 As System.Windows.Forms.Label, ByVal intKobetu As Short)
        If intKobetu = 0 And cboRoom.SelectedIndex = 0 Then
            lbl6.Tag = 0
            txtRoom.Enabled = True
            Exit Sub
        End If
        txtRoom.Text = Mid(cboRoom.Text, InStr(cboRoom.Text, " ") + 1)
        lbl6.Tag = lstRoomIDNew.Items(cboRoom.SelectedIndex)
        txtRoom.Enabled = False
    End Sub

    ''' <summary>A room name typed into cboRoom replaces the direct-entry item of the shared areas.</summary>
    Public Sub RoomComboTyped(ByVal cboRoom As System.Windows.Forms.ComboBox, ByVal txtRoom As System.Windows.Forms.TextBox, ByVal intKobetu As Short)
        If cboRoom.Items.Count = 0 Then Exit Sub
        If intKobetu = 0 And cboRoom.SelectedIndex <= 0 Then
            cboRoom.Items(0) = cboRoom.Text
            txtRoom.Text = cboRoom.Text
        End If
    End Sub

    ''' <summary>換気対応区分 chosen: index 0 個別 (area 0, apply 2), index n 共用n (area n, apply n + 50).</summary>
    Public Sub KobetuChosen(ByVal intIndex As Short, ByRef MintKobetu As Short, ByRef mintAreaNo As Short, ByRef mintApplyKbn As Short)
        If intIndex = 0 Then
            MintKobetu = 1
            mintAreaNo = 0
            mintApplyKbn = 2
        Else
            MintKobetu = 0
            mintAreaNo = intIndex
            mintApplyKbn = intIndex + 50
        End If
    End Sub

End Module
