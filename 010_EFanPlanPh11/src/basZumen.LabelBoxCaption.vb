' Fills a grid with numbered part rows read from tblBuzaiK, builds the multi-line label caption
' for one room, sub-room and device type, and measures such captions. GetLabelBoxCaption also
' leaves the part number, room, notch, hood colour, duct size and legend symbol it found in module
' variables, for other code to read after the call. GetTextWidth and GetTextHeight size a box for
' a caption by splitting it on line feeds and scaling by a line height through m2b. All database
' access goes through the shared module-level commands and readers, and each reader is closed
' before the command is used again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen

    '---汎用-------------------

    '単位係数

    '要素削除用

    'ネック該当の種類

    'ﾌｰﾄﾞﾌｧﾝのｶﾗｰ
    'ﾌｰﾄﾞﾌｧﾝのｶﾗｰﾚｼﾞェﾝﾄﾞ

    Public Sub ReadDuctBuzaiData(ByRef flexTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim strKikiType As String
        Dim intKikiFlg As Short
        Dim intCount As Short
        Dim lngSyu As Object
        Dim lngRoomIDold As Short 'ROOM_ID

        intKikiFlg = 0
        intCount = 0

        ' Cuts the grid back to its header and one row, then inserts a blank row and removes the
        ' old one. New rows are inserted just above this blank row, so it stays last until the end
        ' of the method.
        flexTarget.Rows.Count = 2
        flexTarget.AddItem("", 1) : flexTarget.RemoveItem(2)

        lngRoomIDold = 0            'ROOMIDのOLD

        gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID<300 OR RoomID>=1000 ORDER BY RoomID,syu"
        gdbRD = gcmd.ExecuteReader()

        ' Rows come ordered by RoomID and then syu, so a room's syu 0 row comes before its other
        ' rows. For rooms below 1000 that row raises the count, and the rows after it share its
        ' number. For example, rooms 1 and 2 each with a syu 0 and a syu 3 row give the numbers 1,
        ' 1, 2, 2.
        Do While gdbRD.Read
            strKikiType = ""
            intKikiFlg = 0

            lngSyu = gdbRD.Item("syu")
            ' Each syu value picks a display type. Only the branches that leave intKikiFlg at 0
            ' produce grid rows, and any unlisted syu is skipped.
            If lngSyu = 0 Then
                strKikiType = "本体"
                '-------本体の場合のみカウント
                intCount = intCount + 1
                '--------------------
            ElseIf lngSyu = 1 Then
                strKikiType = "ﾀﾞｸﾄ"
                intKikiFlg = 1
            ElseIf lngSyu = 4 Then
                strKikiType = "ﾊﾟｲﾌﾟﾌｰﾄﾞ"
            ElseIf lngSyu = 10 OrElse lngSyu = 5 OrElse lngSyu = 12 Then
                strKikiType = "ｸﾞﾘﾙ"
            ElseIf lngSyu = 3 Then
                strKikiType = "分岐ﾁｬﾝﾊﾞｰ"
            ElseIf lngSyu = 2 Then
                strKikiType = "分岐Y管"
                '-------Y管ならT管Y管
                If IsTY(GetKikiFlg_N(CStr(gdbRD.Item("HinbanB")))) = 1 Then
                    strKikiType = "T管Y管"
                End If
                '------------
            ElseIf lngSyu = 13 Then
                strKikiType = "空清ﾕﾆｯﾄ"
            ElseIf lngSyu = 6 OrElse lngSyu = 7 OrElse lngSyu = 14 Then
                strKikiType = "ｽｲｯﾁ"
            ElseIf lngSyu = 8 Then
                strKikiType = "ﾊﾟｲﾌﾟ継手"
                intKikiFlg = 1
            ElseIf lngSyu = 9 Then
                strKikiType = "ｿﾌﾄﾃｰﾌﾟ"
                intKikiFlg = 1
            ElseIf lngSyu = 11 Then
                strKikiType = "ﾘﾝｸﾞﾌﾟﾚｰﾄ"
                intKikiFlg = 1
            ElseIf lngSyu = 12 Then
                strKikiType = "点検口"
                intKikiFlg = 1
            ElseIf lngSyu = 17 Then
                strKikiType = "ﾀﾞｸﾄｱﾀﾞﾌﾟﾀ"
                intKikiFlg = 1
            ElseIf lngSyu = 18 Then
                strKikiType = "遮蔽板"
                intKikiFlg = 1
            ElseIf lngSyu = 19 Then
                strKikiType = "吊金具"
                intKikiFlg = 1
            ElseIf lngSyu = 20 Then
                strKikiType = "化粧ﾊﾟﾈﾙ"
                intKikiFlg = 1
            ElseIf lngSyu = 21 Then
                strKikiType = "SAｷｬｯﾌﾟ"
                intKikiFlg = 1
            ElseIf lngSyu = 22 Then
                strKikiType = "ﾀﾞｸﾄｶﾊﾞｰ"
                intKikiFlg = 1
            ElseIf lngSyu = 23 Then
                strKikiType = "浴室用ﾜｲﾔｰﾄﾞﾘﾓｺﾝ"
                intKikiFlg = 1
            Else
                intKikiFlg = 1
            End If

            If intKikiFlg = 0 Then '本体は除く

                ' For rooms numbered 1000 or higher, the count also goes up each time the room
                ' differs from the last added row. A first row of room 1000 that is itself syu 0
                ' therefore raises the count twice.
                If CIntSafty(gdbRD.Item("RoomID").ToString) < 1000 Then
                Else
                    If lngRoomIDold <> CIntSafty(gdbRD.Item("RoomID").ToString) Then
                        intCount = intCount + 1
                    End If
                End If
                lngRoomIDold = CIntSafty(gdbRD.Item("RoomID").ToString)
                flexTarget.AddItem(CStr(gdbRD.Item("RoomID") & vbTab & intCount & vbTab & strKikiType & vbTab & gdbRD.Item("HinbanB")), flexTarget.Rows.Count - 1)

            End If

        Loop
        gdbRD.Close()

        ' The trailing blank row is removed only when something was counted. With a count of zero
        ' it stays in the grid.
        If intCount > 0 Then
            flexTarget.Rows.Count -= 1
        End If
    End Sub

    '指定された部屋番号・部屋サブ・機器タイプのラベル文字を返す
    Public Function GetLabelBoxCaption(ByRef lngRoomID As Integer, ByRef intRoomIDSub As Short, ByRef intKikiType As Short) As String
        Dim intKikiFlg As Short
        Dim strHinban As String
        Dim strHinmei As String
        Dim strHinmeiTmp As String
        Dim strPipe As String
        Dim strCaption As String
        Dim intA4 As Short
        Dim strHinbanTmp As String
        Dim intZumenID As Short
        Dim intZumenType As Short
        Dim strMainPN As String

        strHinban = ""
        GetLabelBoxCaption = ""

        '判定条件-----------------------------------------
        If L_W.PlanNo < 50 Then
            intZumenID = 9
        Else
            intZumenID = 10
        End If
        '-------------------------------------------------

        strHinbanTmp = ""
        strHinmei = ""
        strHinmeiTmp = ""
        ' With Option Strict Off, the number 0 becomes the string "0", so CDbl further down still
        ' works when no row was read.
        strPipe = 0
        intKikiFlg = 0
        intA4 = 0
        strHinban = ""

        gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & _
            intRoomIDSub & " AND KikiType=" & intKikiType & " order by RoomID,RoomIDSub"

        gdbRD = gcmd.ExecuteReader()

        ' When several rows match, each one overwrites the locals and module variables, so the
        ' last row read wins.
        Do While gdbRD.Read
            strHinbanTmp = GetHinban_P(gdbRD.Item("Hinban").ToString)
            strHinban = gdbRD.Item("Hinban").ToString
            strHinmei = gdbRD.Item("HinName").ToString
            strHinmeiTmp = gdbRD.Item("HinName").ToString
            strPipe = gdbRD.Item("daisu")
            intKikiFlg = gdbRD.Item("KikiFlg")

            '----------------追加 2003/02/15
            If gdbRD.Item("ZumenID") < intZumenID Then
                intA4 = 0
            Else
                intA4 = 1
            End If

            '機器タイプ　インクリメント位置を変更
            MintKikiType = gdbRD.Item("KikiType") + 1
            '品番変数にセットする
            MstrHinban = strHinbanTmp
            MintRoomID = gdbRD.Item("RoomID")
            MintRoomIDSub = gdbRD.Item("RoomIDSub")

            '------------------------------------------------------------
            'ネックの品番判定用に追加===========
            MintSelectNotch_Plan = CIntSafty(gdbRD.Item("SelectNotch").ToString)
            MstrNotchType_Plan = Trim(gdbRD.Item("NotchType").ToString)
            '-------------------------------

            'フードファンカラー識別文字
            '壁フードの時のみ識別を行う
            If IsKityou_Kabe_New(GetKikiFlg_N(strHinban)) = 1 Then
                ' The colour is looked up with the row's original KikiType, which is why one is
                ' subtracted again here.
                MstrHoodCLR_Plan = getHoodCLR(MstrHinban, MintRoomID, MintRoomIDSub, CShort(MintKikiType - 1))   'use 2007/12/04
            Else
                MstrHoodCLR_Plan = ""
            End If
            '-------------

        Loop
        gdbRD.Close()

        ' Uses the part number from the last row read. Each matching master row overwrites
        ' MintDsize, so the last Kokei read wins.
        strMainPN = GetMainPN(strHinbanTmp)

        gcmdMst.CommandText = "select * from MstHinS0New  WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("MainPN", strMainPN)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        Do While gdbRDMst.Read
            MintDsize = CIntSafty(gdbRDMst.Item("Kokei").ToString)

        Loop
        gdbRDMst.Close()

        intZumenType = 2

        MstrKigou = ""
        gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & _
        " AND ZumenType=" & intZumenType & _
        " AND KikiType=" & MintKikiType & _
        " AND Hinban=?"
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("Hinban", strHinbanTmp)
        gdbRD = gcmd.ExecuteReader
        gcmd.Parameters.Clear()

        ' MstrKigou takes the first symbol row that matches. It must match the stored notch
        ' selection when gintLegend_Notch_D is 1, and the stored hood colour when
        ' gintLegend_HoodCLR_D is 1. With neither flag set, the first row is taken. If nothing
        ' matches, it stays empty.
        If Not gdbRD.HasRows Then     '2006/04/21
        Else
            Do While gdbRD.Read
                If gintLegend_Notch_D = 1 Then
                    If CIntSafty(gdbRD.Item("SelectNotch").ToString) = MintSelectNotch_Plan Then
                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(gdbRD.Item("HoodCLR").ToString()) = MstrHoodCLR_Plan Then      'use 2007/12/04
                                '----------------------------
                                MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                                Exit Do
                            End If
                        Else
                            MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                            Exit Do
                        End If
                    End If
                Else
                    If gintLegend_HoodCLR_D = 1 Then
                        If Trim(gdbRD.Item("HoodCLR").ToString()) = MstrHoodCLR_Plan Then      'use 2007/12/04
                            '----------------------------
                            MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                            Exit Do
                        End If
                    Else
                        MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                        Exit Do
                    End If
                End If
            Loop
        End If
        gdbRD.Close()

        If Trim(strHinbanTmp) <> "" Then
            ' The name is built from the full part number, but the caption's first line shows the
            ' GetHinban_P form.
            strHinmei = SetHinmei_L(strHinban)
        End If

        strCaption = ""
        ' If no tblHinban row was found, the function returns an empty string. The module
        ' variables from the tblZukeiKigou lookup have still been set.
        If strHinbanTmp = "" Then
            Exit Function
        End If

        strCaption = strHinbanTmp & vbCrLf & strHinmei

        If intA4 = 1 Then
            If intKikiFlg = 30 Or intKikiFlg = 33 Or intKikiFlg = 34 Then
            Else
            End If
        End If

        '台数の為の改行追加
        If CDbl(strPipe) > 1 Then
            strCaption = strCaption & vbCrLf & " X" & CStr(strPipe) & vbCrLf
        Else
            strCaption = strCaption & vbCrLf
        End If

        GetLabelBoxCaption = strCaption

    End Function

    Public Function GetTextWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim intRet As Short
        Dim intLen As Integer
        Dim intI As Short
        Dim strBuff(-1) As String
        Dim lngTextLen As Integer

        intLen = 0
        ' The pieces split on vbLf keep any trailing vbCr. The loop stops before the last piece,
        ' which for a caption ending in a line break is the empty text after it.
        intRet = SplitStringByDelimiter(strStrings, strBuff, vbLf)
        lngTextLen = 0

        For intI = 0 To intRet - 2
            intLen = LenMbcs(strBuff(intI))
            lngTextLen = MaxLong(lngTextLen, intLen)
        Next intI
        ' Half the longest LenMbcs length, times the line height. For example, a longest length of
        ' 7 with height 10 gives 35. Storing into an Integer rounds a fractional result.
        lngTextLen = lngTextLen / 2 * lngHeight

        Return m2b(lngTextLen)

    End Function

    Public Function GetTextHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim intRet As Short
        Dim strBuff(-1) As String

        intRet = SplitStringByDelimiter(strStrings, strBuff, vbLf)

        ' One line height per piece except the last. For example, "A" & vbCrLf & "B" & vbCrLf
        ' splits into three pieces and gives two line heights.
        Return m2b((intRet - 1) * lngHeight)

    End Function

End Module
