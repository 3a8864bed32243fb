' Loads the saved multi-outlet duct data for the current room into this form's inputs. It picks
' the room ID, sub-room ID and equipment type according to gintHinbanSw, queries tblDuctPipeMulti,
' and applies at most the first returned row. When that row's Hinban matches lblHinban, it fills
' in the outlet fields, loss coefficients, duct type codes, effective airflow, LH and grille
' count. On a mismatch or an empty result, it clears the size and airflow fields and the
' confirmation tag instead. mintNoti_On and mintRevSw record which of these outcomes happened.
Option Strict Off
Option Explicit On

Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form


    Sub ReadDuctPipeData()

        '制気口の仕様確認画面に表示されているデータの更新
        '----------------------------------------------------------------------------------------
        Dim intRoom As Integer = 0
        Dim intRoomSub As Integer = 0
        Dim intKikiType As Integer = 0
        Dim strDuctSyu As String = ""

        mintNoti_On = 0
        ' -1 means no row has been examined yet; it becomes 0 on a mismatch or empty result, and 1
        ' once a matching row is loaded.
        mintRevSw = -1
        ' Any other gintHinbanSw value leaves all three keys at 0, which is the same query as case
        ' 2.
        Select Case gintHinbanSw
            Case 0  '選択品番(通常)
                ' Case 0 takes the room and sub-room IDs from columns 10 and 39 of the current
                ' flexSelect row; case 1 reads only column 13 of flexOther and fixes the sub-room
                ' to 0.
                intRoom = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 10))
                intRoomSub = CIntSafty(frmMain.flexSelect.Item(frmMain.flexSelect.Row, 39))
                intKikiType = 0
            Case 1  'その他品番
                intRoom = CIntSafty(frmMain.flexOther.Item(frmMain.flexOther.Row, 13))
                intRoomSub = 0
                intKikiType = 1
            Case 2  'plaf未登録品
                intRoom = 0
                intRoomSub = 0
                intKikiType = 1
        End Select

        ' The loss coefficient boxes are blanked first, so values from a previous room do not
        ' remain when the hand-entry flags below are off or no matching row is found.
        txtZeta.Text = ""
        txtZeta.Tag = ""
        txtZetaA1.Text = ""
        txtZetaA1.Tag = ""
        txtZetaA2.Text = ""
        txtZetaA2.Tag = ""

        ' The three integer keys are concatenated into the query text; gdbRD is closed at the end
        ' whichever branch runs.
        gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & CStr(intRoom) & " AND RoomIDSub = " & CStr(intRoomSub)
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & CStr(intKikiType)
        gdbRD = gcmd.ExecuteReader


        If gdbRD.HasRows Then

            ' Because of the Exit Do after the first row, at most one record is applied; the loop
            ' reaches a later row only when the handler below ends without resuming.
            Do While gdbRD.Read

                'ダクト種類の取得
                On Error GoTo RtnZero   '2011/08/19
                ' A row saved for a different item number is not loaded; only the size and total
                ' airflow fields are cleared, and the airflow and branch boxes 0, 1, 4, 5, 8 and 9
                ' keep their text.
                If Trim(gdbRD.Item("Hinban").ToString) <> Trim(lblHinban.Text) Then

                    txtInput(2).Text = ""               '短辺
                    txtInput(3).Text = ""               '巾
                    txtInput(6).Text = ""               '短辺
                    txtInput(7).Text = ""               '巾
                    txtInput(10).Text = ""               '短辺
                    txtInput(11).Text = ""               '巾
                    txtInput(12).Text = ""               '風量
                    lblQ1.Text = ""
                    cmdQhi(mintMode).Tag = ""           '確認済みフラグのクリア(未確認)
                    mintNoti_On = 0
                    mintRevSw = 0

                Else

                    '局所損失係数
                    If mintZetaHandB1 = 1 Then
                        txtZeta.Text = CSngSafty(gdbRD.Item("zetaB1").ToString)
                        txtZeta.Tag = CSngSafty(gdbRD.Item("zetaB1").ToString)
                    End If
                    '制気口１
                    cboGril_0.Text = gdbRD.Item("HinbanA1").ToString
                    txtInput(0).Text = gdbRD.Item("Mas_0").ToString                  '風量
                    txtInput(1).Text = gdbRD.Item("P1_0").ToString                  '品番枝番
                    txtInput(2).Text = gdbRD.Item("Dlen_0").ToString             '短辺
                    txtInput(3).Text = gdbRD.Item("Dpos_0").ToString             '巾

                    ' chkZetaHandMulti runs before the mintZetaHandA1 test, so any change it makes
                    ' to that flag for this grille is seen there; the second outlet repeats this
                    ' order with index 2.
                    Call chkZetaHandMulti(Trim(cboGril_0.Text), 1)

                    ' 制気口１ 側面開口部損失係数  2009/02/05
                    If mintZetaHandA1 = 1 Then
                        txtZetaA1.Text = CSngSafty(gdbRD.Item("zetaA1").ToString)
                        txtZetaA1.Tag = CSngSafty(gdbRD.Item("zetaA1").ToString)
                    End If
                    mstrDuctSyu_0 = ""
                    ' Errors are ignored only while reading DuctCode_0, so a record without that
                    ' column falls back to Syu_0. The RtnZero handler is restored right
                    ' after.
                    On Error Resume Next
                    mstrDuctSyu_0 = gdbRD.Item("DuctCode_0").ToString    '追加した項目を使用する 2011/09/05
                    On Error GoTo RtnZero
                    If mstrDuctSyu_0 = "" Then
                        'データ登録後に追加した項目が存在しない場合、以下に行く。
                        strDuctSyu = gdbRD.Item("Syu_0").ToString
                        mstrDuctSyu_0 = GetDuctCodeNon(strDuctSyu)
                    End If

                    '更新 2012/02/29 ダクト種類でY1~Y3が選択された場合の処理
                    Select Case mstrDuctSyu_0
                        Case "Y1"
                            mstrDuctSyu_0 = "W0"
                        Case "Y0"
                            mstrDuctSyu_0 = "X2"
                        Case "Y2"
                            mstrDuctSyu_0 = "X3"
                        Case "Y3"
                            mstrDuctSyu_0 = "X4"
                    End Select

                    '制気口２
                    cboGril_1.Text = gdbRD.Item("HinbanA2").ToString
                    txtInput(4).Text = gdbRD.Item("Mas_1").ToString                  '風量
                    txtInput(5).Text = gdbRD.Item("P1_1").ToString                  '品番枝番
                    txtInput(6).Text = gdbRD.Item("Dlen_1").ToString             '短辺
                    txtInput(7).Text = gdbRD.Item("Dpos_1").ToString             '巾

                    Call chkZetaHandMulti(Trim(cboGril_1.Text), 2)


                    ' 制気口２ 側面開口部損失係数  2009/02/05
                    If mintZetaHandA2 = 1 Then
                        txtZetaA2.Text = CSngSafty(gdbRD.Item("zetaA2").ToString)
                        txtZetaA2.Tag = CSngSafty(gdbRD.Item("zetaA2").ToString)
                    End If
                    mstrDuctSyu_1 = ""
                    ' This uses the same fallback as the first outlet: if DuctCode_1 cannot be
                    ' read, mstrDuctSyu_1 stays empty and is rebuilt from Syu_1.
                    On Error Resume Next
                    mstrDuctSyu_1 = gdbRD.Item("DuctCode_1").ToString    '追加した項目を使用する 2011/09/05
                    On Error GoTo RtnZero
                    If mstrDuctSyu_1 = "" Then
                        'データ登録後に追加した項目が存在しない場合、以下に行く。
                        strDuctSyu = gdbRD.Item("Syu_1").ToString
                        mstrDuctSyu_1 = GetDuctCodeNon(strDuctSyu)
                    End If

                    '更新 2012/02/29 ダクト種類でY1~Y3が選択された場合の処理
                    Select Case mstrDuctSyu_1
                        Case "Y1"
                            mstrDuctSyu_1 = "W0"
                        Case "Y0"
                            mstrDuctSyu_1 = "X2"
                        Case "Y2"
                            mstrDuctSyu_1 = "X3"
                        Case "Y3"
                            mstrDuctSyu_1 = "X4"
                    End Select

                    '制気口３ 2011/09/05
                    txtInput(8).Text = gdbRD.Item("Mas_2").ToString                  '風量
                    txtInput(9).Text = gdbRD.Item("P1_2").ToString                  '品番枝番
                    txtInput(10).Text = gdbRD.Item("Dlen_2").ToString             '短辺
                    txtInput(11).Text = gdbRD.Item("Dpos_2").ToString             '巾
                    mstrDuctSyu_2 = ""
                    On Error Resume Next
                    mstrDuctSyu_2 = gdbRD.Item("DuctCode_2").ToString    '追加した項目を使用する 2011/09/05
                    On Error GoTo RtnZero
                    If mstrDuctSyu_2 = "" Then
                        'データ登録後に追加した項目が存在しない場合、以下に行く。
                        strDuctSyu = gdbRD.Item("Syu_2").ToString
                        mstrDuctSyu_2 = GetDuctCodeNon(strDuctSyu)
                    End If

                    '更新 2012/02/29 ダクト種類でY1~Y3が選択された場合の処理
                    Select Case mstrDuctSyu_2
                        Case "Y1"
                            mstrDuctSyu_2 = "W0"
                        Case "Y0"
                            mstrDuctSyu_2 = "X2"
                        Case "Y2"
                            mstrDuctSyu_2 = "X3"
                        Case "Y3"
                            mstrDuctSyu_2 = "X4"
                    End Select
                    '2011/09/29
                    txtInput(12).Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00")                  '風量
                    lblQ1.Text = Format(CSngSafty(gdbRD.Item("EffectQ").ToString), "0.00")

                    '2008/11/10 追加 辺1による条件追加
                    If Not IsDBNull(gdbRD.Item("LH")) Then
                        mintLH(mintMode) = gdbRD.Item("LH").ToString
                    Else
                        mintLH(mintMode) = -1
                    End If
                    ' This is an implicit string-to-number conversion; a non-numeric value raises
                    ' an error that goes to RtnZero.
                    mintGrilleCnt = gdbRD.Item("GrilleCnt").ToString

                    If chkNonUse.Visible = True Then    '2010.09.22 修正 induct
                        If mintGrilleCnt = 1 Then
                            '既に追加済みの場合
                            '制気口数が１かつ、In-Ductの場合、ゼロ排気にチェックを入れる
                            Tag = "ChkNon"
                            chkNonUse.Checked = True
                            Tag = ""
                        Else
                            '上記以外の場合              
                        End If
                    End If

                    ' Both flags reach 1 only on this path, after every field of the matching row
                    ' has been applied.
                    mintNoti_On = 1
                    mintRevSw = 1
                    txtRoom_0.Text = gdbRD.Item("RoomName_0").ToString
                    txtRoom_1.Text = gdbRD.Item("RoomName_1").ToString

                End If
                ' On Error GoTo 0 before Exit Do turns the handler off, so the code under RtnZero
                ' runs only when an error jumps there.
                On Error GoTo 0
                Exit Do
RtnZero:
                ' For these two error numbers, the handler continues at the statement after the
                ' one that failed. Any other error is passed to ErrMsg, and execution resumes only
                ' if ErrMsg returns True. Otherwise, error handling is switched off and the loop
                ' moves on to the next row.
                If Err.Number = -2147417851 Then
                    'コントロールの生成により対応　'実装済み
                    On Error GoTo RtnZero
                    Resume Next
                ElseIf Err.Number = 5 Then
                    Resume Next
                Else
                    If ErrMsg(Err.Number, "ReadDuctPipeData") = True Then
                        On Error GoTo RtnZero
                        Resume Next
                    End If
                End If
                On Error GoTo 0

            Loop

        Else

            ' With no rows for this room, the fields are cleared just as for a mismatched item
            ' number, and both flags end at 0.
            txtInput(2).Text = ""               '短辺
            txtInput(3).Text = ""               '巾
            txtInput(6).Text = ""               '短辺
            txtInput(7).Text = ""               '巾
            txtInput(10).Text = ""               '短辺
            txtInput(11).Text = ""               '巾
            txtInput(12).Text = ""               '風量
            lblQ1.Text = ""
            cmdQhi(mintMode).Tag = ""           '確認済みフラグのクリア(未確認)
            mintNoti_On = 0
            mintRevSw = 0

        End If
        ' Closing here covers the matched, mismatched and empty cases.
        gdbRD.Close()

    End Sub

End Class
