' Fills a grid with duct part rows read from tblBuzaiK, builds label captions for a room's part,
' and measures captions to size label boxes and plain text. ReadDuctBuzaiData and
' GetLabelBoxCaption both run queries through the shared gcmd and gdbRD command and reader, and
' close each reader before the next query is opened. GetLabelBoxCaption also leaves module-level
' fields set from the rows it read: part number, room IDs, kiki type, notch, hood colour, size and
' symbol. The width and height functions split text at line feeds, so they can measure the CR LF
' captions that GetLabelBoxCaption returns.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen


    ''' <summary>
    ''' Rebuilds flexTarget with one row per listed tblBuzaiK part, in the columns RoomID, running
    ''' number, name and HinbanB. Only syu values that leave bytFlg at 0 produce a row.
    ''' </summary>
    Public Sub ReadDuctBuzaiData(ByRef flexTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim MintSyu As Short
        Dim MintSyu_bk As Short
        Dim strHinmei As String
        Dim bytFlg As Short

        bytFlg = 0
        MintSyu = 0

        ' Cuts the grid to the header plus one row, inserts a fresh blank row 1 and removes the
        ' old one, leaving a single empty row that later rows are inserted above.
        With flexTarget
            .Rows.Count = 2
            .AddItem("", 1)
            .RemoveItem(2)

        End With

        MintSyu_bk = 0
        ' Ordering by RoomID keeps each room's rows together, which the RoomID change check below
        ' relies on.
        gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID<300 OR RoomID>=1000 ORDER BY RoomID,syu"
        gdbRD = gcmd.ExecuteReader()
        While gdbRD.Read = True
            strHinmei = ""
            bytFlg = 0
            Select Case gdbRD.Item("syu")
                Case 0
                    strHinmei = "本体"
                    ' Each syu 0 row advances the running number shown in the second column.
                    MintSyu = MintSyu + 1
                Case 1
                    strHinmei = "ﾀﾞｸﾄ"
                    bytFlg = 1
                Case 4
                    strHinmei = "ﾊﾟｲﾌﾟﾌｰﾄﾞ"

                Case 10, 5, 12
                    strHinmei = "ｸﾞﾘﾙ"
                Case 3
                    strHinmei = "分岐ﾁｬﾝﾊﾞｰ"
                Case 2
                    strHinmei = "分岐Y管"

                    ' For a Y pipe, the name becomes T管Y管 when IsTY returns 1 for the flag derived
                    ' from HinbanB.
                    If IsTY(GetKikiFlg_N(gdbRD.Item("HinbanB"))) = 1 Then
                        strHinmei = "T管Y管"
                    End If

                Case 13
                    strHinmei = "空清ﾕﾆｯﾄ"
                Case 6, 7, 14
                    strHinmei = "ｽｲｯﾁ"
                Case 8
                    strHinmei = "ﾊﾟｲﾌﾟ継手"
                    bytFlg = 1
                Case 9
                    strHinmei = "ｿﾌﾄﾃｰﾌﾟ"
                    bytFlg = 1
                Case 11
                    strHinmei = "ﾘﾝｸﾞﾌﾟﾚｰﾄ"
                    bytFlg = 1
                Case 12
                    strHinmei = "点検口"
                    bytFlg = 1
                Case 17
                    strHinmei = "ﾀﾞｸﾄｱﾀﾞﾌﾟﾀ"
                    bytFlg = 1
                Case 18
                    strHinmei = "遮蔽板"
                    bytFlg = 1
                Case 19
                    strHinmei = "吊金具"
                    bytFlg = 1
                Case 20
                    strHinmei = "化粧ﾊﾟﾈﾙ"
                    bytFlg = 1
                Case 21
                    strHinmei = "SAｷｬｯﾌﾟ"
                    bytFlg = 1
                Case 22
                    strHinmei = "ﾀﾞｸﾄｶﾊﾞｰ"
                    bytFlg = 1
                Case 23
                    strHinmei = "浴室用ﾜｲﾔｰﾄﾞﾘﾓｺﾝ"
                    bytFlg = 1
                Case Else
                    bytFlg = 1
            
            End Select


            ' For RoomID 1000 and above, the number also advances when the RoomID differs from
            ' that of the last added row. Example: rows (5, syu 0), (1000, syu 4), (1000, syu 3)
            ' get numbers 1, 2, 2.
            If bytFlg = 0 Then
                If CIntSafty(gdbRD.Item("RoomID").ToString) >= 1000 Then
                    If MintSyu_bk <> CIntSafty(gdbRD.Item("RoomID").ToString) Then MintSyu = MintSyu + 1
                End If
                ' MintSyu_bk is updated only for rows that are added, so skipped kinds do not
                ' count as a room change.
                MintSyu_bk = CIntSafty(gdbRD.Item("RoomID").ToString)
                ' Inserting at Rows.Count - 1 places each row above the trailing blank row, so the
                ' blank row stays last.
                flexTarget.AddItem(gdbRD.Item("RoomID") & vbTab & MintSyu & vbTab & strHinmei & vbTab & gdbRD.Item("HinbanB"), flexTarget.Rows.Count - 1)

            End If
        End While

        gdbRD.Close()

        ' The trailing blank row is removed only once a number has been assigned; if rows were
        ' added without one, the blank row stays.
        If MintSyu > 0 Then
            flexTarget.Rows.Count = flexTarget.Rows.Count - 1
        End If

    End Sub
    Public Function GetLabelBoxWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim arrSplittedString() As String = {}
        Dim intCount As Short
        Dim intRowIndex As Short
        Dim lngMaxLength As Integer

        intCount = SplitStringByDelimiter(strStrings, arrSplittedString, vbLf)

        lngMaxLength = 0

        ' The loop stops at intCount - 2, so the last split piece is never measured; a caption
        ' from GetLabelBoxCaption ends with CR LF, which makes that piece the part after the final
        ' line feed.
        For intRowIndex = 0 To intCount - 2
            lngMaxLength = MaxLong(lngMaxLength, LenMbcs(arrSplittedString(intRowIndex)))
        Next intRowIndex

        'GetFontHeight(objWindow)から得られる値を半分にして、
        '2byte文字の幅を求める(1Byte文字の幅の2倍)
        GetLabelBoxWidth = m2b(lngMaxLength / 2 * lngHeight + 4)

    End Function
    Public Function GetLabelBoxHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim arrSplittedString() As String = {}
        Dim intCount As Short

        intCount = SplitStringByDelimiter(strStrings, arrSplittedString, vbLf)

        ' Each line takes lngHeight + 2, plus 2 overall. Example: 3 split pieces and lngHeight 12
        ' give 2 * 14 + 2 = 30 before m2b.
        GetLabelBoxHeight = m2b((intCount - 1) * (lngHeight + 2) + 2)

    End Function

    ''' <summary>
    ''' Returns the caption for one room part (part number, name and, when above 1, the count), and
    ''' sets module fields the plan and shelf code read afterwards.
    ''' </summary>
    Public Function GetLabelBoxCaption(ByRef lngRoomID As Integer, ByRef intRoomIDSub As Short, ByRef intKikiType As Short) As String
        Dim strModelNumber As String
        Dim strMaker As String
        Dim strCaption As String
        Dim strHinmei As String
        Dim strMainPN As String
        Dim strModelNumber_N As String
        Dim intZumenPlan As Short
        Dim strDaisu As String
        Dim intZumenKikiFlg As Short
        Dim intKikiFlg As Short

        GetLabelBoxCaption = ""
        strCaption = ""
        ' Plans numbered below 50 treat ZumenID 9 and above as drawing parts, while the others
        ' start at 10.
        If L_W.PlanNo < 50 Then
            intZumenPlan = 9
        Else
            intZumenPlan = 10
        End If

        strModelNumber = ""
        strMaker = ""
        strHinmei = ""
        strDaisu = 0
        intKikiFlg = 0
        intZumenKikiFlg = 0
        strModelNumber_N = ""
        gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType & " order by RoomID,RoomIDSub"
        gdbRD = gcmd.ExecuteReader()
        ' When several rows match, every field ends up holding the last row's values.
        While gdbRD.Read = True
            strModelNumber_N = CStr(gdbRD.Item("Hinban").ToString)
            ' strModelNumber_N keeps the raw Hinban, and strModelNumber holds the GetHinban_P form
            ' that is used for the lookups and the caption.
            strModelNumber = GetHinban_P(strModelNumber_N)
            strModelNumber_N = gdbRD.Item("Hinban").ToString
            strMaker = gdbRD.Item("HinName").ToString
            strHinmei = gdbRD.Item("HinName").ToString
            strDaisu = gdbRD.Item("daisu")
            intKikiFlg = gdbRD.Item("KikiFlg")

            If gdbRD.Item("ZumenID") < intZumenPlan Then
                intZumenKikiFlg = 0
            Else
                intZumenKikiFlg = 1
            End If

            ' The kiki type is stored one higher than the column value; tblZukeiKigou is matched
            ' on this value, while getHoodCLR receives MintKikiType - 1, the original value.
            MintKikiType = gdbRD.Item("KikiType") + 1

            '棚・プランから呼ぶとき用に保存
            MstrHinban = strModelNumber
            MintRoomID = gdbRD.Item("RoomID")
            MintRoomIDSub = gdbRD.Item("RoomIDSub")


            MintSelectNotch_Plan = CIntSafty(gdbRD.Item("SelectNotch").ToString)
            MstrNotchType_Plan = Trim(gdbRD.Item("NotchType").ToString)

            '機器が厨房入力なら色を設定
            If IsKityou_Kabe_New(GetKikiFlg_N(strModelNumber_N)) = 1 Then
                MstrHoodCLR_Plan = getHoodCLR(MstrHinban, MintRoomID, MintRoomIDSub, MintKikiType - 1)
            Else
                MstrHoodCLR_Plan = ""
            End If
        End While

        gdbRD.Close()

        strMainPN = GetMainPN(strModelNumber)

        ' Doubling quotes keeps a quote in the part number from ending the SQL literal. The last
        ' matching row's Kokei becomes MintDsize.
        gcmdMst.CommandText = "select * from MstHinS0New  WHERE MainPN='" & Replace(strMainPN, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader()
        While gdbRDMst.Read = True
            MintDsize = CIntSafty(gdbRDMst.Item("Kokei").ToString)
        End While
        gdbRDMst.Close()



        Dim intRoomType As Short

        intRoomType = 2

        MstrKigou = ""
        gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & intRoomType & " AND KikiType=" & MintKikiType & " AND Hinban='" & Replace(strModelNumber, "'", "''") & "'"
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then
        Else
            'DB_RDは読み込み 記号処理
            While gdbRD.Read
                ' The first row passing the notch test (only when gintLegend_Notch_D = 1) and the
                ' hood colour test (only when gintLegend_HoodCLR_D = 1) gives MstrKigou. With
                ' neither flag set the first row wins; with no match MstrKigou stays empty.
                If gintLegend_Notch_D = 1 Then
                    If CIntSafty(gdbRD.Item("SelectNotch").ToString) = MintSelectNotch_Plan Then
                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(gdbRD.Item("HoodCLR").ToString) = MstrHoodCLR_Plan Then
                                MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                                Exit While
                            End If
                        Else
                            MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                            Exit While
                        End If
                    End If
                Else
                    If gintLegend_HoodCLR_D = 1 Then
                        If Trim(gdbRD.Item("HoodCLR").ToString) = MstrHoodCLR_Plan Then
                            MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                            Exit While
                        End If
                    Else
                        MstrKigou = Trim(gdbRD.Item("Kigou").ToString)
                        Exit While
                    End If
                End If
            End While
        End If
        gdbRD.Close()

        If Trim(strModelNumber) <> "" Then
            strHinmei = SetHinmei_L(strModelNumber_N)
        End If

        strCaption = ""
        ' No tblHinban row leaves strModelNumber empty, so the caption is empty.
        If strModelNumber = "" Then
        Else
            strCaption = strModelNumber & Chr(13) & Chr(10) & strHinmei

            If intZumenKikiFlg = 1 Then
                If intKikiFlg = 30 Or intKikiFlg = 33 Or intKikiFlg = 34 Then

                Else
                End If
            End If


            ' strDaisu is a string compared with a number, converted under Option Strict Off.
            ' Example: part ABC, name N, daisu 3 gives ABC, N, " X3" joined by CR LF with a
            ' trailing CR LF; daisu 1 gives ABC CR LF N CR LF.
            If strDaisu > 1 Then
                strCaption = strCaption & Chr(13) & Chr(10) & " X" & strDaisu & Chr(13) & Chr(10)
            Else
                strCaption = strCaption & Chr(13) & Chr(10)
            End If

        End If
        GetLabelBoxCaption = strCaption
    End Function

    ''' <summary>
    ''' Same measure as GetLabelBoxWidth without the padding of 4, so a longest line of 10 at
    ''' lngHeight 12 gives 60 before m2b.
    ''' </summary>
    Public Function GetTextWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim arrSplittedString() As String = {}
        Dim intCount As Short
        Dim intRowIndex As Short
        Dim lngMaxLength As Integer

        intCount = SplitStringByDelimiter(strStrings, arrSplittedString, vbLf)

        lngMaxLength = 0

        For intRowIndex = 0 To intCount - 2
            lngMaxLength = MaxLong(lngMaxLength, LenMbcs(arrSplittedString(intRowIndex)))
        Next intRowIndex

        'GetFontHeight(objWindow)から得られる値を半分にして、
        '2byte文字の幅を求める(1Byte文字の幅の2倍)
        GetTextWidth = m2b(lngMaxLength / 2 * lngHeight)

    End Function
    Public Function GetTextHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim arrSplittedString() As String = {}
        Dim intCount As Short

        intCount = SplitStringByDelimiter(strStrings, arrSplittedString, vbLf)

        ' Same measure as GetLabelBoxHeight without the 2 added per line and overall, so 3 pieces
        ' at lngHeight 12 give 24 instead of 30.
        GetTextHeight = m2b((intCount - 1) * lngHeight)

    End Function

End Module
