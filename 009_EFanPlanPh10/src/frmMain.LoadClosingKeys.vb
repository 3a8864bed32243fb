' Handles the main form's lifetime and keyboard input for a drawing editor. On load it sets the
' working directory, applies a startup mode to the settings object gIni and restores the saved
' window position. On close it runs a copy-sheet dialog, saves window state and settings, closes
' the other open forms and then the open database connections. Key handling forwards shortcut keys
' to the toolbar click handler and nudges selected shapes in mcolZukeis by a step built from
' m2b(1), kept inside the bitmap of the current leadMain control, which is then repainted. The
' shared flag gblnLineSw is raised while Shift is held, by both the form's and the four drawing
' controls' key handlers, and lowered on release.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms.Form
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------
    '機能      : フォーム終了処理
    '
    '返り値    : 
    '
    '機能説明  : 
    '
    '備考      : 最終更新：10/31/2005
    '------------------------------------------------------------------------------------
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing runs in this order: an early return while an upload is flagged, a copy-sheet
        ' dialog that can cancel the close, window-state saving keyed by the assembly name,
        ' settings writes, closing every other open form, and then closing the database
        ' connections. Errors in the last two steps are ignored.
        Dim frmEco_01 As Form
        Dim intDlgRtn As Integer
        Dim blnCancel As Boolean
        Dim CloseReason As CloseReason

        ' The incoming cancel flag is kept here and written back at the end, so the cleanup steps
        ' do not change whether the close goes ahead. Only the dialog's cancel path sets e.Cancel
        ' to True.
        blnCancel = e.Cancel
        CloseReason = e.CloseReason

        'アップロード中の場合、終了しない
        If mintUploadStart = 1 Then
            ' With mintUploadStart at 1 the handler returns before the dialog, the settings save
            ' and the connection closes, and e.Cancel is left as it arrived.
            Exit Sub
        End If

        'コピーシートSTART
        intDlgRtn = frmCopy.ShowDialog()
        ' Cancel in frmCopy keeps the main form open and skips all saving and cleanup. Any other
        ' dialog result carries on with the close.
        If intDlgRtn = DialogResult.Cancel Then
            e.Cancel = True
            Exit Sub
        End If
        '初期化
        L_WInit()
        '2009/11/11 面図編集 Mod
        Select Case My.Application.Info.AssemblyName
            ' Each case lists two spellings of the same assembly name, and either one selects the
            ' branch. For these phases the last window state in gintWindowState is stored per
            ' phase. Position and size are saved only when that state is Normal, so a maximized or
            ' minimized window keeps the bounds saved earlier.
            Case "EFanPlanPh01", "EFANPlANPH01"
                'ウィンドウデータを保存
                gIni.WinState_01 = gintWindowState
                If gIni.WinState_01 = System.Windows.Forms.FormWindowState.Normal Then
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                    gIni.lngLeft = CInt(Me.Left)
                    gIni.lngTop = CInt(Me.Top)
                    gIni.lngWidth = CInt(Me.Width)
                    gIni.lngHeight = CInt(Me.Height)
                Else
                    ' Both branches store Normal in intWindowState, so a maximized or minimized
                    ' state survives only in the per-phase WinState field.
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                End If
            Case "EFanPlanPh04", "EFANPlANPH04"
                'ウィンドウデータを保存
                gIni.WinState_04 = gintWindowState
                If gIni.WinState_04 = System.Windows.Forms.FormWindowState.Normal Then
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                    gIni.lngLeft = CInt(Me.Left)
                    gIni.lngTop = CInt(Me.Top)
                    gIni.lngWidth = CInt(Me.Width)
                    gIni.lngHeight = CInt(Me.Height)
                Else
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                End If
            Case "EFanPlanPh06", "EFANPlANPH06"
                'ウィンドウデータを保存
                gIni.WinState_06 = gintWindowState
                If gIni.WinState_06 = System.Windows.Forms.FormWindowState.Normal Then
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                    gIni.lngLeft = CInt(Me.Left)
                    gIni.lngTop = CInt(Me.Top)
                    gIni.lngWidth = CInt(Me.Width)
                    gIni.lngHeight = CInt(Me.Height)
                Else
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                End If
            Case "EFanPlanPh09", "EFANPlANPH09"
                'ウィンドウデータを保存
                gIni.WinState_09 = gintWindowState
                If gIni.WinState_09 = System.Windows.Forms.FormWindowState.Normal Then
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                    gIni.lngLeft = CInt(Me.Left)
                    gIni.lngTop = CInt(Me.Top)
                    gIni.lngWidth = CInt(Me.Width)
                    gIni.lngHeight = CInt(Me.Height)
                Else
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                End If
                '2009/11/11 Mod End
            Case "EFanPlanPh10", "EFANPlANPH10"
                'ウィンドウデータを保存
                gIni.WinState_10 = gintWindowState
                If gIni.WinState_10 = System.Windows.Forms.FormWindowState.Normal Then
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                    gIni.lngLeft = CInt(Me.Left)
                    gIni.lngTop = CInt(Me.Top)
                    gIni.lngWidth = CInt(Me.Width)
                    gIni.lngHeight = CInt(Me.Height)
                Else
                    gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                End If
            ' Any other assembly name has no per-phase state field. The current bounds are
            ' therefore always saved with a Normal state, even when the window is maximized or
            ' minimized.
            Case Else
                'ウィンドウデータを保存
                gIni.intWindowState = System.Windows.Forms.FormWindowState.Normal
                gIni.lngLeft = CInt(Me.Left)
                gIni.lngTop = CInt(Me.Top)
                gIni.lngWidth = CInt(Me.Width)
                gIni.lngHeight = CInt(Me.Height)
        End Select

        'ini書き込み
        gIni.WriteSettings()
        ' Both settings objects are written before the forms and connections are closed, so the
        ' window data is already saved if a later cleanup step fails.
        L_W.WriteSettings()

        ' From here to On Error GoTo 0, a failing Close or Dispose is skipped and the next
        ' statement runs, so one failing form or connection does not stop the rest of the cleanup.
        On Error Resume Next
        '開いているフォーム全てを閉じる
        For Each frmEco_01 In New System.Collections.ArrayList(My.Application.OpenForms)
            If frmEco_01.Name <> Me.Name Then
                frmEco_01.Close()
            End If
        Next

        'mdbを閉じる
        If gcnDatabase.State = ConnectionState.Open Then
            'ADOCコマンドオブジェクトの破棄
            gcmd.Dispose()
            'データベース切断
            gcnDatabase.Close()
        End If
        ' The command object gcmd is disposed before gcnDatabase is closed. Each connection is
        ' closed only when its State is Open, and one already closed is left alone.
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoPESDatabase.Close()
        End If
        '資産検索用 2011/06/11
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoSPDatabase.Close()
        End If
        ' Restores default error handling for the final assignment.
        On Error GoTo 0

        e.Cancel = blnCancel
    End Sub
    '------------------------------------------------------------------------------------
    '機能      : 共通キーイベント処理
    '
    '返り値    : 
    '
    '機能説明  : 共通イベント処理を記述
    '
    '備考      : 最終更新：
    '------------------------------------------------------------------------------------
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' In mode 2, Delete, N, L, R and F2 run the matching toolbar button when it is enabled.
        ' Shift raises gblnLineSw. In phases 6, 9, 12 and 13, W, Z, A, S and the number-pad keys
        ' 8, 2, 4 and 6 move the selected shapes. KeyCode is a local copy, so zeroing it affects
        ' only the checks in this method.
        Dim KeyCode As Short
        Dim Shift As Short
        Dim idx As Short
        Dim fltUnit As Single
        Dim typ As String

        Dim udtZukei As Zukei
        Dim ZukeiType As Short

        KeyCode = e.KeyCode
        ' The modifier bits of KeyData sit above the key code, so dividing by &H10000 gives 1 for
        ' Shift, 2 for Ctrl and 4 for Alt. The values add up when several are held, so Ctrl+Shift
        ' gives 3.
        Shift = e.KeyData \ &H10000
        ' ZumenID is one-based, and idx is the zero-based index of the drawing control that is
        ' repainted at the end.
        idx = L_W.ZumenID - 1

        '資産計上シートの場合のキー操作
        If mintCurrentMode = 2 Then
            ' Each shortcut goes through tlbMain_ButtonClick with the toolbar item as sender, so
            ' it takes the same path as a click, and only when that item is enabled.
            Select Case KeyCode
                Case Keys.Delete
                    'レイアウト図の際にすべて削除できるように変更2005BC
                    If tlbMain.Items("Delete").Enabled = True Then
                        Call tlbMain_ButtonClick(tlbMain.Items("Delete"), New System.EventArgs)
                        KeyCode = 0
                    End If
                Case Keys.N
                    If tlbMain.Items("SelectNext").Enabled = True Then
                        Call tlbMain_ButtonClick(tlbMain.Items("SelectNext"), New System.EventArgs)
                        KeyCode = 0
                    End If
                Case Keys.L
                    If tlbMain.Items("RotateL").Enabled = True Then
                        ' gblnLotateSw is True only when exactly Shift or exactly Ctrl is held (a
                        ' Shift value of 1 or 2). A plain key, Alt, or Ctrl+Shift (3) gives False.
                        ' The flag is set before the click so the rotate handler sees the new
                        ' value.
                        If ((Shift = 1) Or (Shift = 2)) Then
                            gblnLotateSw = True
                        Else
                            gblnLotateSw = False
                        End If
                        Call tlbMain_ButtonClick(tlbMain.Items("RotateL"), New System.EventArgs)
                        KeyCode = 0
                    End If
                Case Keys.R
                    If tlbMain.Items("RotateR").Enabled = True Then
                        If ((Shift = 1) Or (Shift = 2)) Then
                            gblnLotateSw = True
                        Else
                            gblnLotateSw = False
                        End If
                        Call tlbMain_ButtonClick(tlbMain.Items("RotateR"), New System.EventArgs)
                        KeyCode = 0
                    End If
                Case Keys.F2
                    If tlbMain.Items("TextEdit").Enabled = True Then
                        Call tlbMain_ButtonClick(tlbMain.Items("TextEdit"), New System.EventArgs)
                        KeyCode = 0
                    End If
            End Select
        End If


        '線を垂直・水平にする
        Select Case KeyCode
            ' Raises gblnLineSw while Shift is down; frmMain_KeyUp and the leadMain key-up handler
            ' lower it again.
            Case Keys.ShiftKey
                gblnLineSw = True
            Case Else
        End Select
        ' Cleared so that an empty mcolZukeis leaves it Nothing after the search loop below.
        udtZukei = Nothing
        ' Shape moving runs only for L_W phase numbers 6, 9, 12 and 13, and within those only in
        ' mode 2.
        If L_W.PhaseNo = 6 Or L_W.PhaseNo = 9 Or L_W.PhaseNo = 12 Or L_W.PhaseNo = 13 Then
            '2011/07/29 マーク添付時逆の動作に
            If Shift = 2 And KeyCode = Keys.Z Then
                KeyCode = 0
            End If
            Select Case KeyCode
                Case Keys.A, Keys.S, Keys.W, Keys.Z, Keys.NumPad2, Keys.NumPad4, Keys.NumPad6, Keys.NumPad8  '2004e 追加キーW,Z
                    '記号が選択されているか？
                    If mintCurrentMode = 2 Then
                        ' The loop stops at the first selected shape. If none is selected, the
                        ' loop ends on the last element, whose blnSelect is False. The check below
                        ' therefore returns in that case as well as for an empty collection.
                        For Each udtZukei In mcolZukeis
                            '選択図チェック
                            If udtZukei.blnSelect = True Then Exit For
                        Next
                        If udtZukei Is Nothing OrElse udtZukei.blnSelect = False Then Exit Sub

                        ' Any modifier gives a step 20 times larger: m2b(1) * 10 instead of m2b(1)
                        ' * 0.5.
                        If Shift > 0 Then
                            fltUnit = 10
                        Else
                            fltUnit = 0.5
                        End If

                        ' The first selected shape's intType decides how the move is done. Types
                        ' in the first list move one point (lngValue1, lngValue2) and then the
                        ' other selected shapes. Types 17 and 25 move two points together. Any
                        ' other type moves nothing but still consumes the key.
                        Select Case udtZukei.intType
                            Case 0, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 14, 15, 16, 18, 19, 20, 21, 22, 23, 26, 27, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 47, 54
                                '1操作1要素UP　の要素か？ 20050902
                                Select Case KeyCode - Keys.A
                                    Case 22, 39    'S W 上寄せ（上辺は固定）
                                        udtZukei.lngValue2 -= m2b(1) * fltUnit
                                    Case 25, 33    'D Z 下寄せ（下辺は固定）
                                        udtZukei.lngValue2 += m2b(1) * fltUnit
                                    Case 0, 35    'A X 左寄せ（左辺は固定）
                                        udtZukei.lngValue1 -= m2b(1) * fltUnit
                                    Case 18, 37     'F R 右寄せ（右辺は固定）
                                        udtZukei.lngValue1 += m2b(1) * fltUnit
                                End Select

                                ' A move that takes a coordinate below 0 or beyond the bitmap's
                                ' width or height is undone by one step, keeping the point inside
                                ' the current drawing. For example, if one step is 5 and lngValue1
                                ' is 3, pressing A gives -2, so 5 is added back and the value
                                ' returns to 3.
                                If udtZukei.lngValue1 < 0 Then
                                    udtZukei.lngValue1 += m2b(1) * fltUnit
                                End If

                                If udtZukei.lngValue2 < 0 Then
                                    udtZukei.lngValue2 += m2b(1) * fltUnit
                                End If
                                If udtZukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                    udtZukei.lngValue1 -= m2b(1) * fltUnit
                                End If
                                If udtZukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                    udtZukei.lngValue2 -= m2b(1) * fltUnit
                                End If
                                ' The first shape's type and text are kept to decide which of the
                                ' other selected shapes also move.
                                ZukeiType = udtZukei.intType
                                typ = udtZukei.strStrings
                                '1操作1要素UP この範囲内は面図のグループ図形の操作をする
                                udtZukei = Nothing
                                ' This second pass visits every selected shape. A shape whose type
                                ' differs from the first one's gets the same move and bounds
                                ' check, so a mixed selection moves together. Shapes sharing the
                                ' first one's type are not moved here, which keeps the first shape
                                ' from moving twice.
                                For Each udtZukei In mcolZukeis
                                    If udtZukei.blnSelect = True Then
                                        ''''''''''''''2004/to/06 Renovate from here
                                        '1操作1要素UP　の要素か？ 20050902
                                        If udtZukei.intType <> ZukeiType Then
                                            Select Case KeyCode - Keys.A
                                                Case 22, 39
                                                    udtZukei.lngValue2 -= m2b(1) * fltUnit
                                                Case 25, 33
                                                    udtZukei.lngValue2 += m2b(1) * fltUnit
                                                Case 0, 35
                                                    udtZukei.lngValue1 -= m2b(1) * fltUnit
                                                Case 18, 37
                                                    udtZukei.lngValue1 += m2b(1) * fltUnit
                                            End Select

                                            If udtZukei.lngValue1 < 0 Then
                                                udtZukei.lngValue1 += m2b(1) * fltUnit
                                            End If

                                            If udtZukei.lngValue2 < 0 Then
                                                udtZukei.lngValue2 += m2b(1) * fltUnit
                                            End If
                                            If udtZukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                                udtZukei.lngValue1 -= m2b(1) * fltUnit
                                            End If
                                            If udtZukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                                udtZukei.lngValue2 -= m2b(1) * fltUnit
                                            End If
                                            '先頭部長・末尾部長 2004/11/22
                                            If udtZukei.intType = 43 Or udtZukei.intType = 25 Then
                                                If ((udtZukei.lngGroopNo > 0) And (udtZukei.lngGroopNo < 400)) Or (udtZukei.lngGroopNo = 1000) Then
                                                    '1操作1要素UP　の要素か？ 20050902
                                                    Select Case KeyCode - Keys.A
                                                        Case 22, 39
                                                            udtZukei.lngValue4 -= m2b(1) * fltUnit
                                                            udtZukei.lngValue6 -= m2b(1) * fltUnit
                                                        Case 25, 33
                                                            udtZukei.lngValue4 += m2b(1) * fltUnit
                                                            udtZukei.lngValue6 += m2b(1) * fltUnit
                                                        Case 0, 35
                                                            udtZukei.lngValue3 -= m2b(1) * fltUnit
                                                            udtZukei.lngValue5 -= m2b(1) * fltUnit
                                                        Case 18, 37
                                                            udtZukei.lngValue3 += m2b(1) * fltUnit
                                                            udtZukei.lngValue5 += m2b(1) * fltUnit
                                                    End Select
                                                End If
                                            End If

                                        ElseIf udtZukei.intType = 26 Then
                                            If udtZukei.strStrings <> typ Then   '風量文字は影響しないように
                                                Select Case KeyCode - Keys.A
                                                    Case 22, 39
                                                        udtZukei.lngValue2 -= m2b(1) * fltUnit
                                                    Case 25, 33
                                                        udtZukei.lngValue2 += m2b(1) * fltUnit
                                                    Case 0, 35
                                                        udtZukei.lngValue1 -= m2b(1) * fltUnit
                                                    Case 18, 37
                                                        udtZukei.lngValue1 += m2b(1) * fltUnit
                                                End Select

                                                '文字部 2005/1/8
                                                If udtZukei.lngValue1 < 0 Then
                                                    udtZukei.lngValue1 += m2b(1) * fltUnit
                                                End If

                                                If udtZukei.lngValue2 < 0 Then
                                                    udtZukei.lngValue2 += m2b(1) * fltUnit
                                                End If
                                                If udtZukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                                    udtZukei.lngValue1 -= m2b(1) * fltUnit
                                                End If
                                                If udtZukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                                    udtZukei.lngValue2 -= m2b(1) * fltUnit
                                                End If
                                                ' Clearing the loop variable does not affect the For
                                                ' Each enumeration, which still moves on to the next
                                                ' shape.
                                                udtZukei = Nothing
                                            End If
                                        End If
                                    End If
                                Next
                                '''''''''''''2004/to/06 Renovate to here
                                KeyCode = 0
                                ''''''''''''''Renovate until here
                            Case 17, 25
                                ''''''''''''''Renovate from here
                                Select Case KeyCode - Keys.A
                                    ' For a two-point shape, both points move by the same step. If
                                    ' either point leaves the bitmap, both are moved back, so the
                                    ' shape keeps its length and direction. Only the bound in the
                                    ' direction of travel is checked, and only the first selected
                                    ' shape moves in this case.
                                    Case 22, 39 'S W 上寄せ（上辺は固定）
                                        udtZukei.lngValue2 -= (m2b(1) * fltUnit)
                                        udtZukei.lngValue4 -= (m2b(1) * fltUnit)
                                        If udtZukei.lngValue2 < 0 Or udtZukei.lngValue4 < 0 Then
                                            udtZukei.lngValue2 += (m2b(1) * fltUnit)
                                            udtZukei.lngValue4 += (m2b(1) * fltUnit)
                                        End If
                                    Case 25, 33 'D Z 下寄せ（下辺は固定）
                                        udtZukei.lngValue2 += (m2b(1) * fltUnit)
                                        udtZukei.lngValue4 += (m2b(1) * fltUnit)
                                        If udtZukei.lngValue2 > leadMain(L_W.ZumenID - 1).BitmapHeight Or udtZukei.lngValue4 > leadMain(L_W.ZumenID - 1).BitmapHeight Then
                                            udtZukei.lngValue2 -= (m2b(1) * fltUnit)
                                            udtZukei.lngValue4 -= (m2b(1) * fltUnit)
                                        End If
                                    Case 0, 35 'A X 左寄せ（左辺は固定）
                                        udtZukei.lngValue1 -= (m2b(1) * fltUnit)
                                        udtZukei.lngValue3 -= (m2b(1) * fltUnit)
                                        If udtZukei.lngValue1 < 0 Or udtZukei.lngValue3 < 0 Then
                                            udtZukei.lngValue1 += (m2b(1) * fltUnit)
                                            udtZukei.lngValue3 += (m2b(1) * fltUnit)
                                        End If
                                    Case 18, 37 'F R 右寄せ（右辺は固定）
                                        udtZukei.lngValue1 += (m2b(1) * fltUnit)
                                        udtZukei.lngValue3 += (m2b(1) * fltUnit)
                                        If udtZukei.lngValue1 > leadMain(L_W.ZumenID - 1).BitmapWidth Or udtZukei.lngValue3 > leadMain(L_W.ZumenID - 1).BitmapWidth Then
                                            udtZukei.lngValue1 -= (m2b(1) * fltUnit)
                                            udtZukei.lngValue3 -= (m2b(1) * fltUnit)
                                        End If
                                End Select
                                udtZukei = Nothing
                                KeyCode = 0
                                ''''''''''''''Renovate until here
                            Case Else
                                udtZukei = Nothing
                                KeyCode = 0
                        End Select
                        ' Repaints the drawing control at idx after any of the three cases so the
                        ' new positions appear.
                        leadMain(idx).ForceRepaint()
                    End If
            End Select
        End If
    End Sub
    '------------------------------------------------------------------------------------
    '機能      : キーアップイベント
    '
    '返り値    : 
    '
    '機能説明  : 
    '
    '備考      :
    '------------------------------------------------------------------------------------
    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Lowers gblnLineSw when Shift is released, ending the mode raised by the key-down
        ' handlers. Other keys are ignored, and the computed Shift value is not read.
        Dim KeyCode As Short
        Dim Shift As Short


        KeyCode = e.KeyCode
        Shift = e.KeyData \ &H10000


        '線を垂直・水平にする解除
        Select Case KeyCode
            Case Keys.ShiftKey
                If gblnLineSw = True Then
                    gblnLineSw = False
                End If
            Case Else
        End Select


    End Sub
    '------------------------------------------------------------------------------------
    '機能      : フォームロード
    '
    '返り値    : 
    '
    '機能説明  : 
    '
    '備考      : 最終更新  08/31/2005
    '------------------------------------------------------------------------------------
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Switches the current drive and directory to the application folder, so relative file
        ' paths resolve there.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        '(CYCLE) URL存在チェック
        If CheckExecute() = False Then
            Me.Close()
            End
        End If

        ' A MescMode of "119", "2" or "3" forces intEcoMode to 1 and sets intCustomer and
        ' intEigyou. Both are 0 for "119", intCustomer is 1 for "2", and intEigyou is 1 for "3".
        ' Any other value, including empty, leaves the loaded settings unchanged.
        If gMesc.MescMode <> "" Then
            If gMesc.MescMode = "119" Then
                'エコ平面図作成へ
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then
                'お客様用配置図（資産図）
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
                'システム用配置図（資産図）
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If
        End If

        ' Tag is set to "Initialize" before InitiailizeControl runs.
        Me.Tag = "Initialize"
        InitiailizeControl()

        ' The saved state is applied before the position. For the five phase assemblies,
        ' FormClosing always stores that state as Normal.
        Me.WindowState = gIni.intWindowState

        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft

        ' When the window comes up maximized, the stored Top and Left are replaced by 0 so the
        ' form sits at the screen origin.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.Top = 0
            Me.Left = 0
        End If

        ' The maximize box is enabled whichever eco mode is set.
        If gIni.intEcoMode = 0 Then
            Me.MaximizeBox = True
        Else
            Me.MaximizeBox = True
        End If
        cmdComment.Visible = True
    End Sub
    '------------------------------------------------------------------------------------
    '機能      : メインフォーム　キーイベントＤＯＷＮ処理
    '
    '返り値    : 
    '
    '機能説明  : 
    '
    '備考      :
    '------------------------------------------------------------------------------------
    Private Sub leadMain_0_KeyDownEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_KeyDownEvent) Handles leadMain_0.KeyDownEvent, leadMain_1.KeyDownEvent, leadMain_2.KeyDownEvent, leadMain_3.KeyDownEvent
        ' Applies the form's Shift handling to key presses received by any of the four drawing
        ' controls leadMain_0 to leadMain_3. gblnLineSw is thus raised by Shift whether the key
        ' event reaches the form or one of these controls.
        Dim KeyCode As Short
        KeyCode = e.keyCode

        '線を垂直・水平にする
        Select Case KeyCode
            Case Keys.ShiftKey
                gblnLineSw = True
            Case Else
        End Select
    End Sub
    '------------------------------------------------------------------------------------
    '機能      : メインフォーム　キーイベントＵＰ処理
    '
    '返り値    : 
    '
    '機能説明  : 
    '
    '備考      :
    '------------------------------------------------------------------------------------
    Private Sub leadMain_0_KeyUpEvent(ByVal sender As Object, ByVal e As AxTalsaZa._DLeadEvents_KeyUpEvent) Handles leadMain_0.KeyUpEvent, leadMain_1.KeyUpEvent, leadMain_2.KeyUpEvent, leadMain_3.KeyUpEvent
        ' Lowers gblnLineSw when Shift is released over any of the four drawing controls, matching
        ' leadMain_0_KeyDownEvent.
        Dim KeyCode As Short
        KeyCode = e.keyCode

        '線を垂直・水平にする解除
        Select Case KeyCode
            Case Keys.ShiftKey
                If gblnLineSw = True Then
                    gblnLineSw = False
                End If
            Case Else
        End Select
    End Sub


End Class
