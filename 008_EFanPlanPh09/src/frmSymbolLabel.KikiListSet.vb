' Rebuilds the equipment list grid flexKikiList from the room-edit grid on frmMain and from
' several database tables. It first adds one base row for each room-edit entry that has a usable
' label caption, and records that entry's room IDs, type, flag and quantity in parallel arrays
' indexed by shtCnt. Later passes walk those arrays to append hood, grille, switch and duct rows,
' each tagged in column 24 with the same group number as its base row. The method then normalizes
' and merges duplicate codes, removes zero-quantity rows, and fills names, figure types and symbol
' codes. It assigns memo letters, highlights repeats and computes sort-key columns 25 to 32, then
' sorts and shows the grid. The grid stays hidden during the rebuild, and every reader opened on
' gcmd or gcmdMst is closed before the next query on that command.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form

#Region "機器一覧＝ついか"
    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are frmMain.flexRoomEdit1, the tables
    ''' read through gcmd and gcmdMst, and the gintLegend_* switches. Its output is the content,
    ''' styling and order of flexKikiList. Column 24 holds a group number shared by a base row and
    ''' every part row derived from the same room-edit entry, and that number later becomes the
    ''' hundreds part of sort key 30.
    ''' </summary>
    Private Sub KikiList_Set()
        Dim i As Short, j As Short
        Dim shtFound As Short
        Dim strCaption As String
        Dim strName As String
        Dim strNo As String
        Dim strHinban As String
        Dim strTan As String
        Dim strHinbanB As String
        Dim lngDaisu As Integer     'Long→Integer
        Dim intLineCount As Short
        Dim strLine() As String = New String(-1) {}
        Dim lngZumenID As Integer   'Long→Integer
        Dim shtZumenType1 As Short
        Dim shtZumenType2 As Short
        Dim shtRoomNo As Short
        Dim shtRow As Short
        ' These arrays run in parallel: slot k describes the k-th base row added, and shtCnt is
        ' the next free slot. Indices 0 to 300 give room for 301 base entries, and the part passes
        ' read only slots 0 to shtCnt - 1.
        Dim shtRoomID(300) As Short
        Dim shtRoomIDSub_Buzai(300) As Short
        Dim lngKikiFlg_N_Buzai(300) As Integer
        Dim shtKikiType_Buzai(300) As Integer
        Dim shtDaisu_Buzai(300) As Integer      'Long→Integer
        Dim shtCnt As Short
        Dim lngKikiFlg_N As Integer

        ' Setting Rows.Count to 1 drops all data rows but keeps the fixed header row, so every
        ' loop below starts at row 1. Hiding the grid until after the final sort keeps the many
        ' row additions from being drawn one by one.
        flexKikiList.Rows.Count = 1
        flexKikiList.Visible = False

        For i = 0 To 300
            shtRoomID(i) = 0
            shtDaisu_Buzai(i) = 0
        Next

        Dim strMainPN As String
        Dim strDuctCode As String
        Dim strDecision As String
        Dim shtDaisu As Short
        Dim strMemo As String
        Dim strCode As String
        Dim shtCnt3 As Short
        Dim shtSelectNotch As Short
        Dim shtSame As Short
        Dim strHoodCLRBase As String
        Dim strSort As String

        Dim shtHoodRoomID As Short
        Dim shtHoodRoomIDSub As Short
        Dim strHoodHinban As String
        Dim shtHoodKikiType As Short
        Dim strHoodCLR As String
        Dim strHinbanTemp As String
        Dim intNotch As Short
        Dim strMainPN_D As String

        'ベース機器
        For i = 1 To frmMain.flexRoomEdit1.Rows.Count - 1
            ' Columns 22 and 23 of the room-edit row are the keys used in every later
            ' RoomID/RoomIDSub query. Column 11 being True selects KikiType 1, otherwise 0, and
            ' this value plus one is stored in column 18 of the new row.
            lngZumenID = CLngSafty(frmMain.flexRoomEdit1(i, 22))
            shtZumenType1 = CIntSafty(frmMain.flexRoomEdit1(i, 23))
            If frmMain.flexRoomEdit1(i, 11) = True Then
                shtZumenType2 = 1
            Else
                shtZumenType2 = 0
            End If

            ' An empty caption jumps to Flex_Next before any grid row or array slot is created, so
            ' array slots stay aligned one-to-one with added base rows.
            strCaption = GetLabelBoxCaption(lngZumenID, shtZumenType1, shtZumenType2)
            If strCaption = "" Then GoTo Flex_Next

            '表示
            intLineCount = SplitStringByDelimiter(strCaption, strLine, vbCrLf)
            strName = frmMain.flexRoomEdit1(i, 4)
            strNo = frmMain.flexRoomEdit1(i, 5)
            strHinban = strLine(1)
            lngDaisu = 0
            shtRoomNo = CShort(frmMain.flexRoomEdit1(i, 1))
            strTan = strLine(0)
            ' Entries whose code is blank or "#" are skipped in the same way as empty captions,
            ' again before anything is added.
            If strTan = "" Or strTan = "#" Then GoTo Flex_Next

            If strLine(2) = "" Then
                strHinbanB = "  " & "1"
            Else
                strHinbanB = "  " & Mid(strLine(2), 3, strLine(2).Length - 2)
            End If

            flexKikiList.Rows.Count += 1
            flexKikiList(flexKikiList.Rows.Count - 1, 9) = strName
            flexKikiList(flexKikiList.Rows.Count - 1, 10) = strNo
            flexKikiList(flexKikiList.Rows.Count - 1, 11) = strTan
            flexKikiList(flexKikiList.Rows.Count - 1, 12) = strHinban
            flexKikiList(flexKikiList.Rows.Count - 1, 13) = strHinbanB
            ' Base rows keep zero in column 14, while column 13 carries the displayed quantity
            ' that the merge and delete passes test.
            flexKikiList(flexKikiList.Rows.Count - 1, 14) = lngDaisu
            flexKikiList(flexKikiList.Rows.Count - 1, 17) = shtRoomNo
            flexKikiList(flexKikiList.Rows.Count - 1, 18) = shtZumenType2 + 1
            flexKikiList(flexKikiList.Rows.Count - 1, 21) = frmMain.flexRoomEdit1(i, 18)
            flexKikiList(flexKikiList.Rows.Count - 1, 22) = "D"
            flexKikiList(flexKikiList.Rows.Count - 1, 23) = ""
            ' shtCnt is incremented only after this row is finished, so the first base row gets
            ' group 1. That matches the i + 1 used by the part rows built from array slot 0.
            flexKikiList(flexKikiList.Rows.Count - 1, 24) = shtCnt + 1
            flexKikiList(flexKikiList.Rows.Count - 1, 33) = frmMain.flexRoomEdit1(i, 30)
            flexKikiList(flexKikiList.Rows.Count - 1, 34) = frmMain.flexRoomEdit1(i, 31)
            ' Column 23 mirrors column 34, which is copied from room-edit column 31. When that
            ' value is blank, both columns are filled below with a derived value.
            flexKikiList(flexKikiList.Rows.Count - 1, 23) = flexKikiList(flexKikiList.Rows.Count - 1, 34)
            If Trim(flexKikiList(flexKikiList.Rows.Count - 1, 34)) = "" Then
                ' The derived value comes from GetNotiPipe. For KikiType 1 entries it is replaced
                ' by "---" when the first tbl_Hontai row for the unit's MainPN_D has a nonzero
                ' notch or notchtype. For example, notch 0 and notchtype 2 give intNotch 1 and
                ' therefore "---"; no matching row keeps the GetNotiPipe value.
                strHinbanTemp = ""
                strHinbanTemp = GetNotiPipe(CLngSafty(lngZumenID), CLngSafty(shtZumenType1))

                If shtZumenType2 = 1 Then
                    intNotch = 0
                    strMainPN_D = GetMainPN_D(strTan)
                    ' Doubling apostrophes keeps a quote inside the code from ending the SQL
                    ' string literal; the same Replace pattern is used for the other text keys
                    ' below.
                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN = '" & Replace(strMainPN_D, "'", "''") & "' order by MainPN"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                        intNotch = 0
                    Else
                        intNotch = 1
                        ' Only the first row returned is inspected, because Exit Do leaves the
                        ' loop after it.
                        Do While gdbRDMst.Read
                            If CIntSafty(gdbRDMst.Item("notch").ToString) = 0 And CIntSafty(gdbRDMst.Item("notchtype").ToString) = 0 Then
                                intNotch = 0
                            Else
                                intNotch = 1
                            End If
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()
                    If intNotch = 1 Then
                        strHinbanTemp = "---"
                    End If
                End If

                flexKikiList(flexKikiList.Rows.Count - 1, 34) = strHinbanTemp
                flexKikiList(flexKikiList.Rows.Count - 1, 23) = strHinbanTemp
            End If

            'ここで”HoodCLR”の取得
            shtHoodRoomID = frmMain.flexRoomEdit1(i, 22)
            shtHoodRoomIDSub = frmMain.flexRoomEdit1(i, 23)
            strHoodHinban = strTan
            shtHoodKikiType = shtZumenType2
            strHoodCLR = ""
            If IsKityou_Kabe_New(GetKikiFlg_N(strHoodHinban)) = 1 Then
                strHoodCLR = getHoodCLR(strHoodHinban, shtHoodRoomID, shtHoodRoomIDSub, shtHoodKikiType)
                flexKikiList(flexKikiList.Rows.Count - 1, 36) = strHoodCLR
            End If
            ' Column 35 defaults to the base code. Each tblHinban row for the same RoomID,
            ' RoomIDSub and KikiType overwrites it, so the last row read wins.
            flexKikiList(flexKikiList.Rows.Count - 1, 35) = flexKikiList(flexKikiList.Rows.Count - 1, 11)

            gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CIntSafty(frmMain.flexRoomEdit1(i, 22)) & " AND RoomIDSub=" & CIntSafty(frmMain.flexRoomEdit1(i, 23)) & " AND KikiType=" & shtZumenType2 & " order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                flexKikiList(flexKikiList.Rows.Count - 1, 35) = gdbRD.Item("Hinban").ToString
            Loop
            gdbRD.Close()

            'ここでリストに種別をセットする
            shtRoomID(shtCnt) = frmMain.flexRoomEdit1(i, 22) 'ZumenID
            shtRoomIDSub_Buzai(shtCnt) = frmMain.flexRoomEdit1(i, 23) 'ZumenType
            lngKikiFlg_N_Buzai(shtCnt) = GetKikiFlg_N(strTan)
            lngKikiFlg_N_Buzai(shtCnt) = GetKikiFlg_N(flexKikiList(flexKikiList.Rows.Count - 1, 35)) '品番追加されていた場合
            shtKikiType_Buzai(shtCnt) = shtZumenType2
            ' The base quantity parsed from the "  n" text is kept for the hood pairing test
            ' below.
            shtDaisu_Buzai(shtCnt) = CIntSafty(strHinbanB)
            shtCnt = shtCnt + 1

Flex_Next:
        Next
        ' Lets the message loop process pending events once after the base pass, before the part
        ' passes run their queries.
        Application.DoEvents()

        'フード
        Dim shtDaisuTotal As Short
        ' Hood pass: each tblBuzai row with Syu=1 for a recorded entry becomes a row with its
        ' HinbanB and Daisu. GetInOut on the entry's flag selects the row kind: 1 gives a supply
        ' hood with type 4 and class "E", 3 gives a supply/exhaust hood with type 3 and class "F",
        ' and any other value gives an exhaust hood with type 3 and class "F".
        For i = 0 To shtCnt - 1
            gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " AND KikiType=" & shtKikiType_Buzai(i) & " AND Syu=1" & " ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                flexKikiList.Rows.Count += 1
                shtRow = flexKikiList.Rows.Count - 1
                flexKikiList(shtRow, 11) = gdbRD.Item("HinbanB").ToString
                flexKikiList(shtRow, 13) = gdbRD.Item("Daisu").ToString
                Select Case GetInOut(lngKikiFlg_N_Buzai(i))
                    Case 1
                        shtZumenType2 = 4
                        flexKikiList(shtRow, 23) = "給気ﾌｰﾄﾞ"
                        flexKikiList(shtRow, 22) = "E"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolHoodSp
                    Case 3
                        shtZumenType2 = 3
                        flexKikiList(shtRow, 23) = "給排ﾌｰﾄﾞ"
                        flexKikiList(shtRow, 22) = "F"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolFan8
                    Case Else
                        shtZumenType2 = 3
                        flexKikiList(shtRow, 23) = "排気ﾌｰﾄﾞ"
                        flexKikiList(shtRow, 22) = "F"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolHoodEx
                End Select
                flexKikiList(shtRow, 18) = shtZumenType2
                ' The check box in column 7 follows the hood legend switch. The grille, switch and
                ' duct rows below use the same pattern with gintLegend_grille, gintLegend_switch
                ' and gintLegend_duct.
                If gintLegend_hood = 1 Then
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                Else
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                End If
                flexKikiList(shtRow, 24) = i + 1

                '一部は対になる給気ﾌｰﾄﾞと排気ﾌｰﾄﾞを作成
                shtDaisuTotal = shtDaisu_Buzai(i)
                If (IsKityou_Ten(lngKikiFlg_N_Buzai(i)) = 1 Or IsKityou_Kabe(lngKikiFlg_N_Buzai(i)) = 1) And CIntSafty(gdbRD.Item("Daisu").ToString) = shtDaisuTotal * 2 Then
                    If IsKityou_Kabe_New(lngKikiFlg_N_Buzai(i)) = 1 Then
                        '給、排は出さない
                    Else
                        shtZumenType2 = 4
                        flexKikiList(shtRow, 23) = "給気ﾌｰﾄﾞ"
                        flexKikiList(shtRow, 22) = "E"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolHoodSp
                        flexKikiList(shtRow, 13) = shtDaisuTotal
                        flexKikiList(shtRow, 18) = shtZumenType2

                        flexKikiList.Rows.Count += 1
                        shtRow = flexKikiList.Rows.Count - 1
                        flexKikiList(shtRow, 11) = gdbRD.Item("HinbanB").ToString
                        shtZumenType2 = 3
                        flexKikiList(shtRow, 23) = "排気ﾌｰﾄﾞ"
                        flexKikiList(shtRow, 22) = "F"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolHoodEx
                        flexKikiList(shtRow, 13) = shtDaisuTotal
                        flexKikiList(shtRow, 18) = shtZumenType2
                        If gintLegend_hood = 1 Then
                            flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                        Else
                            flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                        End If
                        flexKikiList(shtRow, 24) = i + 1
                    End If
                End If
            Loop
            gdbRD.Close()
        Next

        'ケーシング
        strMainPN = ""
        ' Grille pass: for each entry, the first tblHinban Hinban gives the MainPN. The first
        ' MstHinS0New row for that MainPN then supplies GHinban, the count GNum, the wind value
        ' (where "SA" selects the supply labels), GHinban_INI and the grille quantity. With no
        ' master row these keep their empty or zero defaults, and no grille row is added.
        For i = 0 To shtCnt - 1
            strTan = ""

            gcmd.CommandText = "select * from tblHinban WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " AND KikiType=" & shtKikiType_Buzai(i) & " ORDER BY RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                strTan = gdbRD.Item("Hinban").ToString
                Exit Do
            Loop
            gdbRD.Close()
            strMainPN = GetMainPN(strTan)
            lngKikiFlg_N = shtKikiType_Buzai(i)

            Dim strGHin As String = ""
            Dim strHinbanA1 As String = ""
            Dim strHinbanA2 As String = ""
            Dim intGHin As Short = 0
            Dim intWind As Short = 0
            Dim strGHin_ini As String = ""
            Dim intGrille As Short = 0
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(strMainPN, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then GoTo Kiki_Next

            Do While gdbRDMst.Read

                strGHin = gdbRDMst.Item("GHinban").ToString
                intGHin = CIntSafty(gdbRDMst.Item("GNum").ToString)
                If gdbRDMst.Item("wind").ToString = "SA" Then
                    intWind = 1
                Else
                    intWind = 0
                End If
                strGHin_ini = gdbRDMst.Item("GHinban_INI").ToString
                intGrille = CIntSafty(gdbRDMst.Item("grille").ToString)

                Exit Do
            Loop

Kiki_Next:
            gdbRDMst.Close()

            ' The ShapeNo read here for the MainPN's flag matters only when it is "T21". In that
            ' case the grille count comes from tblDuctPipeMulti instead of GNum.
            lngKikiFlg_N = GetKikiFlg_N(strMainPN)
            Dim stShape As String = ""
            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & lngKikiFlg_N & " order by KikiFlg_N"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                stShape = ""
                GoTo Flex_Last
            End If

            gdbRDMst.Read()
            stShape = gdbRDMst.Item("ShapeNo").ToString
Flex_Last:
            gdbRDMst.Close()

            ' With a positive count, one grille row uses HinbanA1 from the first tblDuctPipeMulti
            ' row, or GHinban when that is blank. A count above 1 adds a second row using HinbanA2
            ' or the same fallback. Each row has quantity 1, so a count of 3 still yields only two
            ' rows.
            If intGHin > 0 Then
                gcmd.CommandText = "select * from tblDuctPipeMulti  WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " Order by RoomID,RoomIDSub"
                gdbRD = gcmd.ExecuteReader
                ' When tblDuctPipeMulti has no row, both A codes stay empty and the GHinban
                ' fallback applies to each grille row.
                If gdbRD.HasRows = False Then GoTo Kiki_Next2

                Do While gdbRD.Read
                    strHinbanA1 = gdbRD.Item("HinbanA1").ToString
                    strHinbanA2 = gdbRD.Item("HinbanA2").ToString
                    If stShape = "T21" Then
                        intGHin = CIntSafty(gdbRD.Item("grilleCnt").ToString)
                    End If
                    Exit Do
                Loop

Kiki_Next2:
                gdbRD.Close()

                If strHinbanA1 = "" Then strHinbanA1 = strGHin

                flexKikiList.Rows.Count += 1
                shtRow = flexKikiList.Rows.Count - 1
                flexKikiList(shtRow, 11) = strHinbanA1
                flexKikiList(shtRow, 13) = 1
                If intWind = 1 Then
                    shtZumenType2 = 4
                    flexKikiList(shtRow, 23) = "給気ｸﾞﾘﾙ"
                    flexKikiList(shtRow, 22) = "A"
                    flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolAirOut2
                Else
                    shtZumenType2 = 3
                    flexKikiList(shtRow, 23) = "排気ｸﾞﾘﾙ"
                    flexKikiList(shtRow, 22) = "A"
                    flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolAirIn2
                End If
                flexKikiList(shtRow, 18) = shtZumenType2
                If gintLegend_grille = 1 Then
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                Else
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                End If
                flexKikiList(shtRow, 24) = i + 1

                If intGHin > 1 Then
                    If strHinbanA2 = "" Then strHinbanA2 = strGHin

                    flexKikiList.Rows.Count += 1
                    shtRow = flexKikiList.Rows.Count - 1
                    flexKikiList(shtRow, 11) = strHinbanA2
                    flexKikiList(shtRow, 13) = 1

                    If intWind = 1 Then
                        shtZumenType2 = 4
                        flexKikiList(shtRow, 23) = "給気ｸﾞﾘﾙ"
                        flexKikiList(shtRow, 22) = "A"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolAirOut2
                    Else
                        shtZumenType2 = 3
                        flexKikiList(shtRow, 23) = "排気ｸﾞﾘﾙ"
                        flexKikiList(shtRow, 22) = "A"
                        flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolAirIn2
                    End If
                    flexKikiList(shtRow, 18) = shtZumenType2
                    If gintLegend_grille = 1 Then
                        flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                    End If
                    flexKikiList(shtRow, 24) = i + 1
                End If

            Else

                ' With a count of zero or less, a single row is added only when GHinban is blank
                ' and GHinban_INI is not. That row uses GHinban_INI as its code and the grille
                ' column as its quantity.
                If Trim(strGHin) = "" Then
                    If Trim(strGHin_ini) <> "" Then
                        flexKikiList.Rows.Count += 1
                        shtRow = flexKikiList.Rows.Count - 1
                        flexKikiList(shtRow, 11) = strGHin_ini
                        flexKikiList(shtRow, 13) = intGrille
                        If intWind = 1 Then
                            shtZumenType2 = 4
                            flexKikiList(shtRow, 23) = "給気ｸﾞﾘﾙ"
                            flexKikiList(shtRow, 22) = "A"
                            flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolAirOut2
                        Else
                            shtZumenType2 = 3
                            flexKikiList(shtRow, 23) = "排気ｸﾞﾘﾙ"
                            flexKikiList(shtRow, 22) = "A"
                            flexKikiList(shtRow, 19) = Zukei.ZukeiType.zktSymbolAirIn2
                        End If
                        flexKikiList(shtRow, 18) = shtZumenType2
                        If gintLegend_grille = 1 Then
                            flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                        Else
                            flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                        End If
                        flexKikiList(shtRow, 24) = i + 1
                    End If
                End If

            End If
        Next

        'スイッチ
        For i = 0 To shtCnt - 1
            ' Switch pass: every tblBuzai row with Syu=2 for an entry becomes a row of class "SW"
            ' and type 5, carrying its HinbanB and Daisu.
            gcmd.CommandText = "select * from tblBuzai WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " AND KikiType=" & shtKikiType_Buzai(i) & " AND Syu=2" & " ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read

                flexKikiList.Rows.Count += 1
                shtRow = flexKikiList.Rows.Count - 1
                flexKikiList(shtRow, 11) = gdbRD.Item("HinbanB").ToString
                flexKikiList(shtRow, 13) = gdbRD.Item("Daisu").ToString
                flexKikiList(shtRow, 22) = "SW"
                shtZumenType2 = 5
                flexKikiList(shtRow, 23) = "ｽｲｯﾁ"
                flexKikiList(shtRow, 18) = shtZumenType2
                If gintLegend_switch = 1 Then
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                Else
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                End If
                flexKikiList(shtRow, 24) = i + 1

            Loop
            gdbRD.Close()

        Next

        'ダクト
        Dim intDuctSw2 As Integer
        Dim strEda As String
        Dim strDuct1 As String
        Dim strDuct0 As String
        Dim shtDuctCodeSet As Short
        ' Duct pass: a nonempty DuctCode in tblKikiFlg for the entry's flag adds one duct row
        ' using that code as both class and text. When the first tblHinban row has DuctSw2 equal
        ' to 1, or IsSizen_Ten is 1 for the flag, branch codes are also read and can add further
        ' duct rows.
        strDuctCode = ""
        For i = 0 To shtCnt - 1
            strDuctCode = ""
            gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & lngKikiFlg_N_Buzai(i) & " ORDER BY KikiFlg_N"
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read
                strDuctCode = gdbRDMst.Item("DuctCode").ToString
                Exit Do
            Loop
            gdbRDMst.Close()

            If strDuctCode <> "" Then
                flexKikiList.Rows.Count += 1
                shtRow = flexKikiList.Rows.Count - 1
                flexKikiList(shtRow, 11) = ""
                flexKikiList(shtRow, 13) = 1
                flexKikiList(shtRow, 22) = strDuctCode
                flexKikiList(shtRow, 11) = flexKikiList(shtRow, 22)
                shtZumenType2 = 5
                flexKikiList(shtRow, 23) = "ﾀﾞｸﾄ"
                flexKikiList(shtRow, 18) = shtZumenType2
                If gintLegend_duct = 1 Then
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                Else
                    flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                End If
                flexKikiList(shtRow, 11) = strDuctCode
                flexKikiList(shtRow, 24) = i + 1
            End If

            intDuctSw2 = 0
            strEda = ""
            strDuct1 = ""
            strDuct0 = ""
            shtDuctCodeSet = 0

            gcmd.CommandText = "select * from tblHinban WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " AND KikiType=" & shtKikiType_Buzai(i) & " ORDER BY RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                intDuctSw2 = CIntSafty(gdbRD.Item("DuctSw2").ToString)
                Exit Do
            Loop
            gdbRD.Close()

            If IsSizen_Ten(lngKikiFlg_N_Buzai(i)) = 1 Then
                intDuctSw2 = 1
            End If
            'ダクト出力使用
            If intDuctSw2 = 1 Then

                strEda = ""
                strDuct1 = ""
                strDuct0 = ""

                ' The branch code starts as tblDuctPipe's Syu and is replaced by that row's
                ' DuctCode when it is nonempty, so a code chosen earlier takes precedence over the
                ' default one.
                gcmd.CommandText = "select * from tblDuctPipe WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " ORDER BY RoomID,RoomIDSub"

                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read
                    strEda = gdbRD.Item("Syu").ToString
                    '選択されているダクトコードの変更を防止する
                    On Error Resume Next
                    If gdbRD.Item("DuctCode").ToString <> "" Then
                        strEda = gdbRD.Item("DuctCode").ToString
                        shtDuctCodeSet = 1
                    End If
                    On Error GoTo 0
                    Exit Do
                Loop

                gdbRD.Close()

                ' Only when tblDuctPipe gives no code does tblDuctPipeMulti supply three codes
                ' from Syu_2, Syu_0 and Syu_1. All three are replaced by their DuctCode_ columns
                ' when DuctCode_2 is nonempty.
                If strEda = "" Then

                    gcmd.CommandText = "select * from tblDuctPipeMulti WHERE RoomID=" & shtRoomID(i) & " AND RoomIDSub=" & shtRoomIDSub_Buzai(i) & " ORDER BY RoomID,RoomIDSub"
                    gdbRD = gcmd.ExecuteReader
                    Do While gdbRD.Read
                        strEda = gdbRD.Item("Syu_2").ToString
                        strDuct0 = gdbRD.Item("Syu_0").ToString
                        strDuct1 = gdbRD.Item("Syu_1").ToString
                        '選択されているダクトコードの変更を防止する
                        On Error Resume Next
                        If gdbRD.Item("DuctCode_2").ToString <> "" Then
                            strEda = gdbRD.Item("DuctCode_2").ToString
                            strDuct0 = gdbRD.Item("DuctCode_0").ToString
                            strDuct1 = gdbRD.Item("DuctCode_1").ToString
                            shtDuctCodeSet = 1
                        End If
                        On Error GoTo 0
                        Exit Do
                    Loop

                    gdbRD.Close()

                End If

                ' When a DuctCode row was already added for this entry, shtRow still points at it,
                ' so the branch code overwrites that row's columns 22 and 11 instead of adding
                ' another. Otherwise a new duct row is created first and then receives the branch
                ' code.
                If strEda <> "" Then
                    If strDuctCode = "" Then
                        flexKikiList.Rows.Count += 1
                        shtRow = flexKikiList.Rows.Count - 1
                        flexKikiList(shtRow, 11) = ""
                        flexKikiList(shtRow, 13) = 1
                        flexKikiList(shtRow, 22) = strDuctCode
                        flexKikiList(shtRow, 11) = flexKikiList(shtRow, 22)
                        shtZumenType2 = 5
                        flexKikiList(shtRow, 23) = "ﾀﾞｸﾄ"
                        flexKikiList(shtRow, 18) = shtZumenType2
                        If gintLegend_duct = 1 Then
                            flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                        Else
                            flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                        End If
                        flexKikiList(shtRow, 24) = i + 1
                    End If
                    flexKikiList(shtRow, 22) = strEda
                    flexKikiList(shtRow, 11) = strEda
                End If

                ' The Syu_0 and Syu_1 codes each add their own duct row with quantity 1, tagged
                ' with the entry's group number.
                If strDuct0 <> "" Then
                    flexKikiList.Rows.Count += 1
                    shtRow = flexKikiList.Rows.Count - 1
                    flexKikiList(shtRow, 11) = ""
                    flexKikiList(shtRow, 13) = 1
                    flexKikiList(shtRow, 22) = strDuct0
                    flexKikiList(shtRow, 11) = flexKikiList(shtRow, 22)
                    shtZumenType2 = 5
                    flexKikiList(shtRow, 23) = "ﾀﾞｸﾄ"
                    flexKikiList(shtRow, 18) = shtZumenType2
                    If gintLegend_duct = 1 Then
                        flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                    End If
                    flexKikiList(shtRow, 11) = strDuct0
                    flexKikiList(shtRow, 24) = i + 1
                End If

                If strDuct1 <> "" Then
                    flexKikiList.Rows.Count += 1
                    shtRow = flexKikiList.Rows.Count - 1
                    flexKikiList(shtRow, 11) = ""
                    flexKikiList(shtRow, 13) = 1
                    flexKikiList(shtRow, 22) = strDuct1
                    flexKikiList(shtRow, 11) = flexKikiList(shtRow, 22)
                    shtZumenType2 = 5
                    flexKikiList(shtRow, 23) = "ﾀﾞｸﾄ"
                    flexKikiList(shtRow, 18) = shtZumenType2
                    If gintLegend_duct = 1 Then
                        flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(shtRow, 7, CheckEnum.Unchecked)
                    End If
                    flexKikiList(shtRow, 11) = strDuct1
                    flexKikiList(shtRow, 24) = i + 1
                End If
            End If
        Next

        strDecision = ""
        shtDaisu = 0
        'ダクトコードの統一
        For i = 1 To flexKikiList.Rows.Count - 1
            If flexKikiList(i, 23) = "ﾀﾞｸﾄ" Then
                strTan = flexKikiList(i, 11)
                If strTan = "D1" Then strTan = "D0"
                If strTan = "F1" Then strTan = "F0"
                If strTan = "N1" Then strTan = "N0"
                If strTan = "S1" Then strTan = "S0"
                flexKikiList(i, 11) = strTan
                flexKikiList(i, 22) = strTan
                If strTan = "" Then
                    flexKikiList(i, 13) = 0
                End If
            End If
        Next

        '同じ品番の台数をまとめる
        For i = 1 To flexKikiList.Rows.Count - 1
            If flexKikiList(i, 22) = "D" Then Continue For
            strTan = flexKikiList(i, 11)
            strDecision = flexKikiList(i, 22)
            shtDaisu = flexKikiList(i, 13)
            For j = i + 1 To flexKikiList.Rows.Count - 1
                If flexKikiList(j, 11) = strTan And flexKikiList(j, 22) = strDecision Then
                    shtDaisu = shtDaisu + flexKikiList(j, 13)
                    flexKikiList(j, 13) = 0
                End If
            Next
            flexKikiList(i, 13) = shtDaisu
        Next

        '台数0の行を削除
        For i = flexKikiList.Rows.Count - 1 To 1 Step -1
            If flexKikiList(i, 13) = 0 Then
                flexKikiList.Rows.Remove(i)
            End If
        Next

        '部材の名称
        For i = 1 To flexKikiList.Rows.Count - 1
            If flexKikiList(i, 22) = "D" Then Continue For
            strCaption = GetLabelBoxCaptionForDuctBuzai(flexKikiList(i, 11))
            intLineCount = SplitStringByDelimiter(strCaption, strLine, vbCrLf)
            strHinban = strLine(1)
            flexKikiList(i, 12) = strHinban
        Next

        'ダクトの名称
        For i = 1 To flexKikiList.Rows.Count - 1
            ' For duct rows, the class code in column 22 chooses the text written into column 11.
            ' Y1, Y0, Y2 and Y3 are first remapped to other codes; C0, C1, C2 and B1 get fixed
            ' text. Any other code uses the DuctSyu name from SetCodeFiguretoName, keeping only
            ' element 0 after splitting on "(現地手配品)", "(FY)" and "(VB)" in turn.
            If flexKikiList(i, 23) = "ﾀﾞｸﾄ" Then
                strDuctCode = flexKikiList(i, 11)
                strDuctCode = flexKikiList(i, 22)
                Select Case strDuctCode
                    Case "Y1"
                        strDuctCode = "W0"
                    Case "Y0"
                        strDuctCode = "X2"
                    Case "Y2"
                        strDuctCode = "X3"
                    Case "Y3"
                        strDuctCode = "X4"
                End Select
                Select Case strDuctCode
                    Case "C0"
                        strHinban = "排気ダクト"
                    Case "C1"
                        strHinban = "給気ダクト"
                    Case "C2"
                        strHinban = "ダクト(その他)"
                    Case "B1"
                        strHinban = "ダクト(φ" & strDuctCode & ")"
                    Case Else
                        strHinban = SetCodeFiguretoName("DuctSyu", strDuctCode)
                        intLineCount = SplitStringByDelimiter(strHinban, strLine, "(現地手配品)")
                        strHinban = strLine(0)
                        intLineCount = SplitStringByDelimiter(strHinban, strLine, "(FY)")
                        strHinban = strLine(0)
                        intLineCount = SplitStringByDelimiter(strHinban, strLine, "(VB)")
                        strHinban = strLine(0)
                End Select
                flexKikiList(i, 11) = strHinban
            End If
        Next

        Dim shtZukeiType As Short
        Dim strHinbanD As String
        Dim strShapeNo As String
        Dim shtNotchCnt As Short

        '検索
        For i = 1 To flexKikiList.Rows.Count - 1
            ' Search pass for base rows: it sets the legend check, colours KikiType 2 rows green,
            ' derives a figure type from the flag's ShapeNo, and looks up the symbol code for
            ' column 8.
            If flexKikiList(i, 22) = "D" Then
                strTan = Trim(flexKikiList(i, 11))
                ' Column 21, copied from room-edit column 18, must be below 8 for the fan legend
                ' switch to tick the row; otherwise the row is left unticked.
                If flexKikiList(i, 21) < 8 Then
                    If gintLegend_fan = 1 Then
                        flexKikiList.SetCellCheck(i, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(i, 7, CheckEnum.Unchecked)
                    End If
                Else
                    flexKikiList.SetCellCheck(i, 7, CheckEnum.Unchecked)
                End If

                If flexKikiList(i, 18) = 2 Then
                    Dim newStyle As CellStyle = flexKikiList.Styles.Add("Green")
                    newStyle.ForeColor = Color.Green
                    Dim cr As CellRange = flexKikiList.GetCellRange(i, 11, i, 13)
                    cr.Style = newStyle
                End If

                shtRoomNo = flexKikiList(i, 17)
                If strTan <> "" Then
                    lngKikiFlg_N = GetKikiFlg_N(strTan)
                End If

                ' A code in column 35 takes priority over column 11 for the flag, because its
                ' GetKikiFlg_N result is assigned last.
                strHinbanD = flexKikiList(i, 35)
                If strHinbanD <> "" Then
                    lngKikiFlg_N = GetKikiFlg_N(strHinbanD)
                End If

                shtZukeiType = 1
                strShapeNo = ""
                gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & lngKikiFlg_N & " order by KikiFlg_N"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows = False Then
                    strShapeNo = ""
                Else
                    gdbRDMst.Read()
                    strShapeNo = gdbRDMst.Item("ShapeNo").ToString
                End If
                gdbRDMst.Close()

                ' Listed ShapeNo values map to fixed figure type codes, while unlisted or missing
                ' shapes give 0. IsHeyaKan equal to 1 then overrides the result with 23.
                shtZukeiType = 0
                Select Case strShapeNo
                    Case "T1"
                        shtZukeiType = 19
                    Case "T2"
                        shtZukeiType = 19
                    Case "T21"
                        shtZukeiType = 19
                    Case "T22"
                        shtZukeiType = 19
                    Case "T23"
                        shtZukeiType = 19
                    Case "T3"
                        shtZukeiType = 19
                    Case "T32"
                        shtZukeiType = 19
                    Case "T33"
                        shtZukeiType = 19
                    Case "T4"
                        shtZukeiType = 19
                    Case "T5"
                        shtZukeiType = 19
                    Case "T6"
                        shtZukeiType = 23
                    Case "K1"
                        shtZukeiType = 6
                    Case "K2"
                        shtZukeiType = 6
                    Case "K3"
                        shtZukeiType = 6
                    Case "K4"
                        shtZukeiType = 6
                    Case "Q1"
                        shtZukeiType = 9
                    Case "Q2"
                        shtZukeiType = 8
                    Case "Q3"
                        shtZukeiType = 22
                    Case "S1"
                        shtZukeiType = 5
                    Case "S3"
                        shtZukeiType = 5
                    Case "S2"
                        shtZukeiType = 921 '"バックドラフトダンパー"
                    Case "N1"
                        shtZukeiType = 51 '"丸ダクト"
                End Select
                If IsHeyaKan(lngKikiFlg_N) = 1 Then '"前室換"
                    shtZukeiType = 23
                End If
                flexKikiList(i, 19) = shtZukeiType

                shtNotchCnt = 1
                ' The tblZukeiKigou query uses ZumenType 1, L_W.ZumenID, the row's KikiType from
                ' column 18 and its code. The first matching Kigou is stored in column 8, with two
                ' extra conditions: when gintLegend_Notch_D is 1, SelectNotch must equal column
                ' 33, and when gintLegend_HoodCLR_D is 1, HoodCLR must equal column 36. With both
                ' switches on, a row with a matching SelectNotch but a different HoodCLR is passed
                ' over. The form fields set here keep the last row's values after the method
                ' returns.
                MintSelectNotch_Plan = CIntSafty(flexKikiList(i, 33))
                MstrHoodCLR_Plan = Trim(flexKikiList(i, 36))

                gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & shtNotchCnt & " AND KikiType=" & flexKikiList(i, 18) & " AND Hinban='" & Replace(strTan, "'", "''") & "'"
                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then GoTo GET_KIKI_NEXT

                Do While gdbRD.Read

                    If gintLegend_Notch_D = 1 Then
                        If CIntSafty(gdbRD.Item("SelectNotch").ToString) = MintSelectNotch_Plan Then
                            If gintLegend_HoodCLR_D = 1 Then
                                If Trim(gdbRD.Item("HoodCLR").ToString) = MstrHoodCLR_Plan Then
                                    flexKikiList(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                    Exit Do
                                End If
                            Else
                                flexKikiList(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                Exit Do
                            End If
                        End If
                    Else

                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(gdbRD.Item("HoodCLR").ToString) = MstrHoodCLR_Plan Then
                                flexKikiList(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                                Exit Do
                            End If
                        Else
                            flexKikiList(i, 8) = Trim(gdbRD.Item("Kigou").ToString)
                            Exit Do
                        End If

                    End If
                Loop
GET_KIKI_NEXT:
                gdbRD.Close()
            End If
        Next

        shtSelectNotch = 0
        ' Memo codes are taken by position from this 52-letter string, with uppercase letters
        ' first.
        strMemo = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

        ' shtFound becomes 1 when any row already has a symbol code in column 8. That choice
        ' decides between numbering from A and filling in only the unused letters.
        For i = 1 To flexKikiList.Rows.Count - 1
            If Trim(flexKikiList(i, 8)) <> "" Then
                shtFound = 1
                Exit For
            End If
        Next

        'メモコード付加
        If shtFound = 0 Then
            shtCnt3 = 1
            For i = 1 To flexKikiList.Rows.Count - 1
                Select Case flexKikiList(i, 22)
                    Case "D", "E", "F", "A"
                        If Trim(flexKikiList(i, 8)) = "" Then
                            strCode = AnsiMidB(strMemo, shtCnt3, 1) 'その行のメモコードを入力
                            strTan = flexKikiList(i, 11)
                            flexKikiList(i, 8) = strCode 'そのメモコードをリストにセット
                            shtZumenType2 = flexKikiList(i, 18)  'その時使用されているＮｏを記録する
                            shtSelectNotch = CIntSafty(flexKikiList(i, 33))

                            '---------------------------------------------------------------同じ品番を全て同じコードにする
                            For j = i + 1 To flexKikiList.Rows.Count - 1
                                If flexKikiList(j, 11) = strTan Then     '同じ品番の場合
                                    If flexKikiList(j, 18) = shtZumenType2 Then '同じＮｏの場合
                                        If gintLegend_Notch_D = 1 Then
                                            If CIntSafty(flexKikiList(j, 33)) = shtSelectNotch Then
                                                flexKikiList(j, 8) = strCode        '同じコードを付加
                                            End If
                                        Else
                                            flexKikiList(j, 8) = strCode        '同じコードを付加
                                        End If
                                    End If
                                End If
                            Next
                            '---------------------------------------------------------------

                            shtCnt3 = shtCnt3 + 1
                            If shtCnt3 > 52 Then Exit For
                        End If
                End Select
            Next
        Else

            'メモコード欄がある場合
            Dim blnMemoFree(60) As Short
            Dim strMemoCode As String
            Dim strPos As String
            Dim shtFree As Short
            'まず既存のコードを調べ・・・
            For i = 1 To flexKikiList.Rows.Count - 1
                If Trim(flexKikiList(i, 8)) <> "" Then
                    strMemoCode = Trim(flexKikiList(i, 8))
                    ' InStr gives the 1-based start of the first match, so "C" marks index 2 and a
                    ' code "AB" marks only "A".
                    strPos = InStr(strMemo, strMemoCode)
                    If strPos > 0 Then
                        blnMemoFree(strPos - 1) = 1
                    End If
                End If
            Next
            For i = 1 To flexKikiList.Rows.Count - 1
                Select Case flexKikiList(i, 22)
                    Case "D", "E", "F", "A"
                        If Trim(flexKikiList(i, 8)) = "" Then
                            shtCnt3 = 0
                            For shtFree = 0 To 51
                                If blnMemoFree(shtFree) = 0 Then
                                    shtCnt3 = shtFree + 1
                                    blnMemoFree(shtFree) = 1
                                    Exit For
                                End If
                            Next
                            If shtCnt3 > 0 Then
                                strCode = AnsiMidB(strMemo, shtCnt3, 1) 'その行のメモコードを入力
                                strTan = flexKikiList(i, 11)
                                flexKikiList(i, 8) = strCode 'そのメモコードをリストにセット
                                shtZumenType2 = flexKikiList(i, 18)  'その時使用されているＮｏを記録する
                                shtSelectNotch = CIntSafty(flexKikiList(i, 33))
                                '---------------------------------------------------------------同じ品番を全て同じコードにする
                                For j = i + 1 To flexKikiList.Rows.Count - 1
                                    If flexKikiList(j, 11) = strTan Then     '同じ品番の場合
                                        If flexKikiList(j, 18) = shtZumenType2 Then '同じＮｏの場合
                                            If gintLegend_Notch_D = 1 Then
                                                If CIntSafty(flexKikiList(j, 33)) = shtSelectNotch Then
                                                    flexKikiList(j, 8) = strCode        '同じコードを付加
                                                End If
                                            Else
                                                flexKikiList(j, 8) = strCode        '同じコードを付加
                                            End If
                                        End If
                                    End If
                                Next
                                '---------------------------------------------------------------
                            End If
                        End If
                End Select
            Next
        End If

        '同じ品番の重複チェック
        shtSame = 0
        strHoodCLRBase = ""
        For i = 1 To flexKikiList.Rows.Count - 1
            strTan = flexKikiList(i, 11)
            shtZumenType2 = flexKikiList(i, 18)
            shtSelectNotch = CIntSafty(flexKikiList(i, 33))
            strHoodCLRBase = Trim(flexKikiList(i, 36))
            For j = i + 1 To flexKikiList.Rows.Count - 1
                If flexKikiList(j, 11) = strTan Then
                    If flexKikiList(j, 18) = shtZumenType2 Then
                        shtSame = 0
                        If gintLegend_Notch_D = 1 Then
                            If CIntSafty(flexKikiList(j, 33)) = shtSelectNotch Then
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(flexKikiList(j, 36)) = strHoodCLRBase Then
                                        shtSame = 1
                                    End If
                                Else
                                    shtSame = 1
                                End If
                            End If
                        Else

                            If gintLegend_HoodCLR_D = 1 Then
                                If Trim(flexKikiList(j, 36)) = strHoodCLRBase Then
                                    shtSame = 1
                                End If
                            Else
                                shtSame = 1
                            End If

                        End If

                        If shtSame = 1 Then
                            Dim newStyle As CellStyle = flexKikiList.Styles.Add("Magenta")
                            newStyle.ForeColor = Color.Magenta
                            'カラー文字
                            Dim cr As CellRange = flexKikiList.GetCellRange(j, 11, j, 13)
                            cr.Style = newStyle

                            flexKikiList(j, 20) = 1
                        End If
                    End If
                End If
            Next
        Next

        'ソート順を付け足す
        Dim shtNoBetu As Short = 0
        Dim shtNoBetu2 As Short = 0
        Dim shtNumbering As Short = 0
        ' Sort keys: column 25 keeps the current row order, and column 26 puts types 1 and 2
        ' before all other rows. Column 27 splits those base types further, with IsSonota moving
        ' type 2 rows to 3. Column 28 is a category for the row kind, column 29 a text key, and
        ' column 30 the group number times 100 plus the category.
        For i = 1 To flexKikiList.Rows.Count - 1
            flexKikiList(i, 25) = i

            Select Case CIntSafty(flexKikiList(i, 18))
                Case 1, 2
                    flexKikiList(i, 26) = 1
                Case Else
                    flexKikiList(i, 26) = 2
            End Select

            Select Case CIntSafty(flexKikiList(i, 18))
                Case 1
                    flexKikiList(i, 27) = 1
                Case 2
                    flexKikiList(i, 27) = 2
                    lngKikiFlg_N = GetKikiFlg_N(flexKikiList(i, 11))
                    If IsSonota(lngKikiFlg_N) = 1 Then
                        flexKikiList(i, 27) = 3
                    End If
                Case Else
                    flexKikiList(i, 27) = 4
            End Select

            Select Case CIntSafty(flexKikiList(i, 18))
                Case 1, 2
                    flexKikiList(i, 28) = 0
                ' Types 3, 330 to 339, 34 and 31 are split into grilles and other rows by the
                ' label text in column 23. The type 4 family does the same, except that class "J"
                ' gets category 5.
                Case 3, 330 To 339, 34, 31
                    If InStr(flexKikiList(i, 23), "ｸﾞﾘﾙ") > 0 Then
                        flexKikiList(i, 28) = 1   'ｸﾞﾘﾙ
                    Else
                        flexKikiList(i, 28) = 3   'ｸﾞﾘﾙでない
                    End If
                Case 4, 430 To 439, 44, 41
                    If flexKikiList(i, 22) = "J" Then
                        flexKikiList(i, 28) = 5
                    Else
                        If InStr(flexKikiList(i, 23), "ｸﾞﾘﾙ") > 0 Then
                            flexKikiList(i, 28) = 2   'ｸﾞﾘﾙ
                        Else
                            flexKikiList(i, 28) = 4   'ｸﾞﾘﾙでない
                        End If
                    End If
                Case 5
                    If flexKikiList(i, 22) = "SW" Then
                        flexKikiList(i, 28) = 6     'スイッチ(単品)
                    Else
                        flexKikiList(i, 28) = 10     'スイッチ(部品)
                    End If
                Case 6
                    flexKikiList(i, 28) = 7
                Case 7
                    flexKikiList(i, 28) = 8
                Case 9
                    flexKikiList(i, 28) = 9
                Case Else
                    flexKikiList(i, 28) = 11     'その他
            End Select

            ' Categories 10 and 11 get nine Z characters as their text key so they sort after
            ' ordinary codes in text order; all other rows use the code in column 11.
            Select Case CIntSafty(flexKikiList(i, 28))
                Case 10, 11
                    flexKikiList(i, 29) = "ZZZZZZZZZ"
                Case Else 'それ以外の場合、品番をセットする
                    flexKikiList(i, 29) = flexKikiList(i, 11)
            End Select

            ' For example, group 2 with category 3 gives 203. A row with group 0 gets 50000 plus
            ' its category, which places it after every grouped row, since groups stop at 301.
            If flexKikiList(i, 24) = 0 Then
                flexKikiList(i, 30) = 50000 + flexKikiList(i, 28)
            Else
                flexKikiList(i, 30) = flexKikiList(i, 24) * 100 + flexKikiList(i, 28)
            End If

            ' Columns 31 and 32 rank rows by air direction. For types 1 and 2, GetInOut returning
            ' 1 gives 3 and 2, returning 2 gives 2 and 3, and returning 3 gives 1 and 1; any other
            ' result leaves both columns unset. Types 11 and 21 get 3 and 2, and all other types
            ' get 9 and 9.
            Select Case CIntSafty(flexKikiList(i, 18))
                Case 1, 2
                    Select Case GetInOut(GetKikiFlg_N(flexKikiList(i, 11)))
                        Case 0 '吸排気
                            Dim sngEffectQ0 As Single = 0
                            Dim sngEffectQ1 As Single = 0
                            ' For intake/exhaust units, the first tblHinban row with this Hinban
                            ' decides the ranking. Both EffectQ0 and EffectQ1 positive give 1 and
                            ' 1, only EffectQ0 gives 2 and 3, only EffectQ1 gives 3 and 2, and
                            ' neither gives 8 and 8.
                            gcmd.CommandText = "select * from tblHinban WHERE Hinban='" & Replace(CStr(flexKikiList(i, 11)), "'", "''") & "'" & " ORDER BY ZumenID,RoomID,RoomIDSub"
                            gdbRD = gcmd.ExecuteReader()
                            Do While gdbRD.Read
                                sngEffectQ0 = CSngSafty(gdbRD.Item("EffectQ0").ToString)
                                sngEffectQ1 = CSngSafty(gdbRD.Item("EffectQ1").ToString)
                                Exit Do
                            Loop
                            gdbRD.Close()

                            If sngEffectQ0 > 0 And sngEffectQ1 > 0 Then
                                flexKikiList(i, 31) = 1
                                flexKikiList(i, 32) = 1
                            ElseIf sngEffectQ0 > 0 Then
                                flexKikiList(i, 31) = 2
                                flexKikiList(i, 32) = 3
                            ElseIf sngEffectQ1 > 0 Then
                                flexKikiList(i, 31) = 3
                                flexKikiList(i, 32) = 2
                            Else
                                flexKikiList(i, 31) = 8
                                flexKikiList(i, 32) = 8
                            End If
                        Case 1 '給気
                            flexKikiList(i, 31) = 3
                            flexKikiList(i, 32) = 2
                        Case 2 '排気
                            flexKikiList(i, 31) = 2
                            flexKikiList(i, 32) = 3
                        Case 3 '部品
                            flexKikiList(i, 31) = 1
                            flexKikiList(i, 32) = 1
                    End Select
                Case 11, 21
                    flexKikiList(i, 31) = 3
                    flexKikiList(i, 32) = 2
                Case Else
                    flexKikiList(i, 31) = 9
                    flexKikiList(i, 32) = 9
            End Select

        Next


        '再ソート
        strSort = ""
        ReadSortData(strSort)

        flexKikiList_Sort(strSort)
        flexKikiList.Visible = True

    End Sub
#End Region

End Class
