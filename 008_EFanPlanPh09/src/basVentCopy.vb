' Copies and pastes vent arrow symbols on the drawing, using a holding collection and a flag that
' the three routines share. Vent_Copy takes a snapshot of the first selected figure in
' basZumen.mcolZukeis and puts it in mcolZukeisVentCopy. It sets gintCopyFlg to 1, shows the
' symbol and its direction on the main form's status bar, and tells the user to right-click where
' the copy should go. Vent_Paste runs only when the flag is 1 and the holding collection is not
' empty; it clones the held figure at the converted paste point in the current drawing.
' Vent_Kaizyo clears the holding collection, resets the status bar and sets the flag back to 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module basVentCopy
	
	''' <summary>
	''' Holds the snapshot taken by Vent_Copy. Each copy clears it before adding one figure, and
	''' Vent_Paste reads only its first item.
	''' </summary>
	Public mcolZukeisVentCopy As New Collection
	''' <summary>
	''' Set to 1 by a copy and to 0 by Vent_Kaizyo; Vent_Paste does nothing unless it is 1. A copy
	''' that finds nothing selected clears the collection but leaves this flag unchanged, so
	''' Vent_Paste also checks the count.
	''' </summary>
	Public gintCopyFlg As Short = 0
	
	''' <summary>
	''' Item positions on frmMain.stbMain. Label_Copy shows what is held, and cmdKaizyo is the
	''' cancel button that is shown after a copy.
	''' </summary>
	Public Enum stbMainIndex
		Label_0 = 0
		Label_1 = 1
		Dummy_0 = 2
		Label_Copy = 3
		Dummy_1 = 4
        cmdKaizyo = 5
    End Enum
	
	
	'********************************************************************************
	'*　機能      　：通気矢印シンボル選択後のコピー処理を行う
	'*　返り値　　：なし　
	'*　機能説明　：
	'********************************************************************************
    Public Sub Vent_Copy()
        Dim objZukeiTemp As Zukei = Nothing
        Dim objZukei As Zukei = Nothing
        Dim intCnt As Short = 0
        Dim intCnt1 As Short = 0
        Dim intSelFlg As Short = 0

        Dim strSymbolStr As String
        Dim strVentHoukou As String

        '-----------------------------------------------------
        '通気矢印シンボルコピー用コレクション初期化
        '-----------------------------------------------------
        Dim Count As Short = mcolZukeisVentCopy.Count()
        intCnt = 1
        Do While intCnt <= Count
            intCnt1 = intCnt
            mcolZukeisVentCopy.Remove(intCnt1)
            intCnt = intCnt + 1
        Loop

        '****************************************************************
        '選択されている矩形(アイテム)があるか
        '****************************************************************
        Dim Count_2 As Short = basZumen.mcolZukeis.Count()
        ' Only the first selected figure in collection order is copied; any later selected figures
        ' are ignored.
        intCnt = 1
        Do While intCnt <= Count_2

            objZukeiTemp = basZumen.mcolZukeis.Item(intCnt)
            If objZukeiTemp.blnSelect = True Then
                intSelFlg = 1
                Exit Do
            End If
            intCnt = intCnt + 1
        Loop
        ' With nothing selected, the routine returns before the flag or the status bar is touched,
        ' though the holding collection has already been cleared.
        If intSelFlg = 0 Then
            objZukeiTemp = Nothing
            Exit Sub

        End If
        objZukei = New Zukei
        '*****************************************************************
        ' コレクションに追加
        '*****************************************************************

        objZukei.intType = objZukeiTemp.intType         '図形タイプ
        ' lngValue3 and lngValue4 are not carried over into the snapshot.
        objZukei.lngValue1 = objZukeiTemp.lngValue1     '図形座標
        objZukei.lngValue2 = objZukeiTemp.lngValue2     '図形座標
        objZukei.lngValue5 = objZukeiTemp.lngValue5     '風量
        objZukei.lngValue6 = objZukeiTemp.lngValue6     '回転角度

        ' Size code and size percentage come from the current global vent size settings, not from
        ' the source figure.
        objZukei.lngValue7 = basZumen.gintSymbolVentSizeCode
        objZukei.lngValue8 = basZumen.gintSymbolVentSizePer

        objZukei.sngValue9 = objZukeiTemp.sngValue9
        objZukei.strStrings = objZukeiTemp.strStrings   '文字列
        objZukei.strColorCodeName = objZukeiTemp.strColorCodeName '2011/10/27 色分け追加

        objZukei.intZumenID = objZukeiTemp.intZumenID   '図面番号
        objZukei.Scale_S = objZukeiTemp.Scale_S '２０１４／８／２８

        mcolZukeisVentCopy.Add(objZukei)
        gintCopyFlg = 1

        '選択解除のためステータスラベルを変更する

        strSymbolStr = ""
        strVentHoukou = ""


        ' Types 14, 15 and 16 are the three vent symbols. Any other type leaves the name and the
        ' direction empty, so the label and the message show blank parts.
        Select Case objZukei.intType
            Case Is = 14
                strSymbolStr = "通気シンボル"
            Case Is = 15
                strSymbolStr = "通気可シンボル"

            Case Is = 16
                strSymbolStr = "通気不可シンボル"

        End Select

        Select Case objZukei.intType
            Case Is = 14
                ' The rotation angle chooses the arrow direction: 0 or -360 gives left, -90 or 270
                ' gives up, 90 or -270 gives down, and 180 or -180 gives right. Any angle not
                ' listed, for example 45, falls to the 45° text.
                Select Case objZukei.lngValue6

                    Case Is = -360
                        strVentHoukou = "左方向"
                    Case Is = 0
                        strVentHoukou = "左方向"
                    Case Is = -90
                        strVentHoukou = "上方向"
                    Case Is = 90
                        strVentHoukou = "下方向"
                    Case Is = -180
                        strVentHoukou = "右方向"
                    Case Is = 180
                        strVentHoukou = "右方向"
                    Case Is = -270
                        strVentHoukou = "下方向"
                    Case Is = 270
                        strVentHoukou = "上方向"
                    Case Else
                        strVentHoukou = "45°方向"
                End Select

            ' For types 15 and 16 only the axis is shown. 0, 180, -180 and -360 read as
            ' left-right, and 90, -90, 270 and -270 read as up-down.
            Case Is = 15, 16
                Select Case objZukei.lngValue6

                    Case Is = -360
                        strVentHoukou = "左右方向"
                    Case Is = 0
                        strVentHoukou = "左右方向"
                    Case Is = -90
                        strVentHoukou = "上下方向"
                    Case Is = 90
                        strVentHoukou = "上下方向"
                    Case Is = -180
                        strVentHoukou = "左右方向"
                    Case Is = 180
                        strVentHoukou = "左右方向"
                    Case Is = -270
                        strVentHoukou = "上下方向"
                    Case Is = 270
                        strVentHoukou = "上下方向"
                    Case Else
                        strVentHoukou = "45°方向"
                End Select
        End Select


        frmMain.stbMain.Items(stbMainIndex.Label_Copy).Text = "通気矢印シンボルコピー：" & _
                                                              strSymbolStr & "(" & strVentHoukou & ")"
        '2014/8/28
        frmMain.stbMain.Items(stbMainIndex.cmdKaizyo).Text = " ｺﾋﾟｰ解除 "

        '解除ボタン表示
        frmMain.stbMain.Items(stbMainIndex.cmdKaizyo).Visible = True '2014/8/28
        objZukei = Nothing
        objZukeiTemp = Nothing

        '//2010/07/27
        Dim strMSG As String = ""
        Dim Index As Short = 0
        ' leadMain is indexed from 0 while ZumenID counts from 1, so drawing 1 maps to control 0.
        Index = L_W.ZumenID - 1

        strMSG = "選択した「" & strSymbolStr & "(" & strVentHoukou & ")" & "」をコピーしました。" & _
                    vbCrLf & "貼り付ける場合は、貼付け位置で右クリックしてください。"

        MsgBox(strMSG, MsgBoxStyle.Information, "通気シンボルコピー")

        'For＿NextをEnumerator_nextへ変更 '2014/3/19
        For Each objZukeiTemp In basZumen.mcolZukeis
            If objZukeiTemp.blnSelect Then
                objZukeiTemp.blnSelect = False
                Exit For
            End If
        Next
        objZukeiTemp = Nothing


        ChangeMode(0)

        frmMain.leadMain(Index).ForceRepaint()


    End Sub

    ''' <summary>
    ''' Cancels a pending copy. Clearing the collection and setting the flag to 0 makes later calls
    ''' to Vent_Paste do nothing, and the status bar goes back to showing that nothing is held.
    ''' </summary>
    Public Sub Vent_Kaizyo()

        Dim objZukei As Zukei = Nothing
        Dim intCnt As Short = 0
        Dim intCnt1 As Short = 0

        '-----------------------------------------------------
        '通気矢印シンボルコピー用コレクション初期化
        '-----------------------------------------------------
        Dim Count As Short = mcolZukeisVentCopy.Count()
        intCnt = 1
        Do While intCnt <= Count
            intCnt1 = intCnt
            mcolZukeisVentCopy.Remove(intCnt1)
            intCnt = intCnt + 1
        Loop

        'ステータスラベルの表示を初期化
        frmMain.stbMain.Items(stbMainIndex.Label_Copy).Text = "通気矢印シンボルコピー：(なし)"

        'ボタンの表示切替
        frmMain.stbMain.Items(stbMainIndex.cmdKaizyo).Visible = False

        gintCopyFlg = 0

        objZukei = Nothing

    End Sub

    '********************************************************************************
    '*　機能      　：通気矢印シンボルのペースト処理を行う
    '*　引数　　　　：なし
    '*　返り値　　：なし　
    '*　機能説明　：
    '********************************************************************************
    Public Sub Vent_Paste()
        Dim intCnt1 As Short = 0
        '通気矢印シンボルのコピーが終了していてさらにクリックイベントが発生
        If gintCopyFlg = 1 Then
            '通気矢印シンボルのコレクションが空でない場合
            If mcolZukeisVentCopy.Count <> 0 Then
                'UNDO対応
                UndoFileSet()

                '図面インデックスの取得
                Dim Index As Short = L_W.ZumenID - 1
                Dim objZukei As Zukei = Nothing
                'For＿NextをEnumerator_nextへ変更 '2014/3/19
                For Each objZukei In basZumen.mcolZukeis
                    If objZukei.blnSelect = True Then
                        objZukei.blnSelect = False
                    End If
                Next
                Dim objTemp As Zukei = Nothing
                Dim strTemp() As String = {}
                Dim intCount As Short = 0
                Dim intCount2 As Short = 0
                Dim intDiffX As Short = 0
                Dim intDiffY As Short = 0
                Dim lngTemp1 As Short = 0
                Dim lngTemp2 As Short = 0
                Dim lngTemp3 As Integer = 0
                Dim lngTemp4 As Integer = 0

                'コピーした通気矢印シンボルを取得
                Dim CountCopy As Short = mcolZukeisVentCopy.Count()
                intCnt1 = 1
                ' The loop exits on its first pass, so only the first held figure is ever pasted.
                Do While intCnt1 <= CountCopy
                    objTemp = mcolZukeisVentCopy.Item(intCnt1)
                    Exit Do
                Loop
                Dim intX As Short
                Dim intY As Short
                ' The saved paste position is converted with c2bX/c2bY into the same coordinate
                ' space as lngValue1 and lngValue2.
                intX = basZumen.c2bX(basZumen.gintPaste_X)
                intY = basZumen.c2bY(basZumen.gintPaste_Y)

                'X軸座標の移動量
                intDiffX = intX - objTemp.lngValue1
                'Y軸座標の移動量
                intDiffY = intY - objTemp.lngValue2

                ' The clone's position is the held position plus the offset, which puts it exactly
                ' at the converted click point. For example, a figure held at (100, 200) with a
                ' click that converts to (150, 180) gives offsets of (50, -20) and a new position
                ' of (150, 180).
                Dim objZukei_2 As Zukei = Nothing
                objZukei_2 = New Zukei
                objZukei_2.intType = objTemp.intType
                objZukei_2.lngValue1 = objTemp.lngValue1
                objZukei_2.lngValue2 = objTemp.lngValue2
                objZukei_2.lngValue3 = objTemp.lngValue3
                objZukei_2.lngValue4 = objTemp.lngValue4
                objZukei_2.lngValue5 = objTemp.lngValue5
                objZukei_2.lngValue6 = objTemp.lngValue6
                objZukei_2.lngValue7 = objTemp.lngValue7
                objZukei_2.lngValue8 = objTemp.lngValue8
                objZukei_2.sngValue9 = objTemp.sngValue9
                objZukei_2.strStrings = objTemp.strStrings
                objZukei_2.strColorCodeName = objTemp.strColorCodeName
                objZukei_2.intZumenID = objTemp.intZumenID
                objZukei_2.Scale_S = objTemp.Scale_S

                'コピーした仮図形の座標移動
                objZukei_2.lngValue1 = objZukei_2.lngValue1 + intDiffX
                objZukei_2.lngValue2 = objZukei_2.lngValue2 + intDiffY
                'コレクションに追加するとき座標を変換する
                lngTemp1 = objZukei_2.lngValue1
                lngTemp2 = objZukei_2.lngValue2

                ' The clone belongs to the drawing shown now, whichever drawing the copy was taken
                ' from.
                objZukei_2.intZumenID = L_W.ZumenID  '図面ID

                ' As in Vent_Copy, the size settings are read from the globals again at paste
                ' time.
                objZukei_2.lngValue7 = basZumen.gintSymbolVentSizeCode
                objZukei_2.lngValue8 = basZumen.gintSymbolVentSizePer

                'ペーストした通気矢印シンボルのスケールを設定
                'mcolＺukeiからスケール取得資源節約'2014/3/19
                Dim dblScale As Single = 1
                ' The scale is taken from the first vent symbol (type 14, 15 or 16) already in the
                ' drawing; with none, the clone keeps 1. The clone is not in the collection yet,
                ' so it cannot match itself.
                For Each objZukei In basZumen.mcolZukeis
                    Select Case objZukei.intType
                        Case Is = 14, 15, 16
                            dblScale = objZukei.sngValue9
                            Exit For
                        Case Else
                            '合致しないときは何もしない
                    End Select
                Next
                objZukei_2.sngValue9 = dblScale

                'コピーした選択状態を選択に戻す
                objZukei_2.blnSelect = True

                ' The clone is added as selected so that the deselect loop below stops on it.
                basZumen.mcolZukeis.Add(objZukei_2)

                '選択を解除
                For Each objZukei In basZumen.mcolZukeis
                    If objZukei.blnSelect = True Then
                        objZukei.blnSelect = False
                        Exit For
                    End If
                Next

                '1つは選択しているはず
                Dim Count As Short = mcolSizeHandles.Count()
                ' Removing index 1 Count times empties mcolSizeHandles, because each removal
                ' shifts the remaining items down.
                intCnt1 = 1
                Do While intCnt1 <= Count
                    mcolSizeHandles.Remove(1)
                    intCnt1 = intCnt1 + 1
                Loop

                '必要に応じてサイズ調整ハンドルを作成
                Call objZukei.GetSizeHandles(mcolSizeHandles)

                With frmMain.leadMain(Index)

                    .ForceRepaint()

                End With

                ChangeMode(0)

            End If
        End If
    End Sub

End Module
