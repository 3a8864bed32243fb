' Handles the symbol-paste button in one of two ways. If range selection is active, it leaves that
' mode: it removes type-44 figures from the shared figure collection, clears every other figure's
' selection, resets the range buttons and repaints the current drawing. Otherwise it reads the
' selected room row's part number and turns it into a ShapeNo through GetMainPN, GetKikiFlg_N and
' tblKikiFlg. It then calls basZumen.PasteSymbol once per unit count, followed by optional
' attached-symbol and side-face passes whose labels come from tblZukeiKigou. Each extra pass saves
' basZumen's MintKikiType, MstrKigou and MstrHinban beforehand, restores them afterward and zeroes
' the paste counters.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
	'UPGRADE_NOTE: TalsaZa.LEAD が leadMain にアップグレードされました。新しいコードについては、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。

Private Sub cmdSymbolPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSymbolPaste.Click

    Dim i As Short
    ' Index into the leadMain control array for the current drawing, which is ZumenID minus 1; for
    ' example, ZumenID 3 repaints leadMain(2).
    Dim n4 As Short = basFanPlanning.L_W.ZumenID - 1
    Dim intDaisu As Short
    Dim intTmpKikiType As Integer
    Dim n2 As Short
    Dim intMKikouSideFmno As Short
    Dim intSelectCount As Short
    Dim mintLinkRate As Short
    Dim intChkCnt As Short
    Dim EKikiFlg_N As Integer
    Dim intKikiCnt As Short
    Dim intZypeFuke_S As Short
    Dim intErr As Short
    Dim strBaseHinban As String
    Dim strHinban_INI As String
    Dim strHinban As String
    Dim strHinban1 As String
    Dim strHinban2 As String
    Dim strKikiCount$
    Dim MainPN As String
    Dim strKikiCountType As String
    Dim strShapeNo As String
    Dim strKighi As String
    'UPGRADEWARNING: オブジェクト objZukei をユーザー定義型に解決できませんでした。 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"' をクリックしてください。
    Dim objZukei As Zukei
    Dim n As Short
    Dim intZypeFukeLng As Short
    Dim n5 As Short
    Dim strTmpKigou As String
    Dim n3 As Short
    Dim intZypeFuke_L As Short

    ' Mode 1 means range selection is active, so this click ends that mode instead of pasting
    ' anything.
    If basZumen.mcintRangeMode = 1 Then

        '範囲選択中だったら

        basZumen.mcintRangeMode = 0

        ' Walks backward so that Remove(i) does not shift items not yet visited; a forward walk
        ' would skip the item after each one removed.
        For i = basZumen.mcolZukeis.Count To 1 Step -1

            objZukei = basZumen.mcolZukeis.Item(i)

            ' Figures of type 44 are removed from the collection, while all other figures only
            ' lose their selection flag.
            If objZukei.intType = 44 Then

                basZumen.mcolZukeis.Remove(i)

                objZukei = Nothing

            Else

                If objZukei.blnSelect = True Then
                    objZukei.blnSelect = False
                End If

            End If

            objZukei = Nothing

        Next

        basZumen.mcintRangeMode = 0

        '範囲選択のボタンを消す
        For i = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1

            ' Resets the background of each range button from index 0 to the next-to-last index
            ' back to the fixed OLE color.
            cmdMoveZukeiAll(i).BackColor = System.Drawing.ColorTranslator.FromOle(14737632)
        Next
        basZumen.ChangeMode(0)

        '貼付モード終了処理

        'UPGRADE_WARNING: オブジェクト leadMain() のデフォルト プロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6B35FFD2-A135-4FC8-A3B5-89A6351EE83E"' をクリックしてください。
        leadMain(n4).ForceRepaint()
    Else
        '範囲選択中でない場合

        If flexRoomEdit2.Rows.Count = 1 Then Exit Sub

		'まず、全てリセット
		strHinban = ""
		strKighi = ""
		EKikiFlg_N = 0
		MainPN = strHinban
        ' Column 29 holds the part number. If it is empty, MainPN stays empty and EKikiFlg_N stays
        ' 0 for the lookup below.
        strHinban = Trim(flexRoomEdit2.Item(flexRoomEdit2.Row, 29))
        If Not strHinban = "" Then
            MainPN = GetMainPN(strHinban)
            EKikiFlg_N = GetKikiFlg_N(MainPN)
        End If

        strShapeNo = ""
        ' Only the first matching row is read. With no row, strShapeNo stays empty, which maps to
        ' intErr 0 and exits.
        gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & EKikiFlg_N & " order by KikiFlg_N"
        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = False Then
            strShapeNo = ""
        Else
            gdbRDMst.Read()
            strShapeNo = gdbRDMst.Item("ShapeNo").ToString
        End If


        gdbRDMst.Close()

        intErr = 0

        ' Maps the shape code to the symbol type code passed to PasteSymbol; for example, "Q1"
        ' gives 5 and "S2" gives 921. Any code not listed keeps 0.
        Select Case strShapeNo

            Case "T1", "T2", "T21", "T22", "T23", "T3", "T32", "T33", "T4", "T5"
                intErr = 99
            Case "T6"
                intErr = 91
            Case "K1", "K2", "K3", "K4"
                intErr = 2
            Case "Q1"
                intErr = 5
            Case "Q2"
                intErr = 4
            Case "Q3"
                intErr = 96
            Case "S1", "S3"
                intErr = 1
            Case "S2"
                intErr = 921
            Case "N1"
                intErr = 912
        End Select

        ' When IsHeyaKan returns 1, code 91 overrides the shape mapping, even when no shape
        ' matched, so the paste still goes ahead.
        If IsHeyaKan(EKikiFlg_N) = 1 Then intErr = 91


        ' Exits before any basZumen paste state is touched.
        If intErr = 0 Then Exit Sub

        ' The symbol flag and the three counters are set on basZumen before each PasteSymbol call
        ' and are zeroed again after each pass.
        basZumen.MintKikiSymbol = 1

        basZumen.MintKikiSymbolCnt = 0
        basZumen.MintKikiSymbolHonCnt = 0
        basZumen.MintKikiSymbolHonMax = 0

        basZumen.MintKikiTypeHon = intErr

        intDaisu = 1
        intKikiCnt = 0

        intTmpKikiType = 0
        intChkCnt = 0

        ' If column 11 is True, the queries on tblHinban and tblBuzai select KikiType 1 rows;
        ' otherwise they select KikiType 0 rows.
        If flexRoomEdit2.Item(flexRoomEdit2.Row, 11) = True Then
            intKikiCnt = 1
        Else
            intKikiCnt = 0
        End If

		'台数取得
        gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CLngSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, flexRoomTextMatrixIndex.RoomID)) & " AND RoomIDSub=" & CIntSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, flexRoomTextMatrixIndex.RoomIDSub)) & " AND KikiType=" & intKikiCnt & " order by RoomID,RoomIDSub"
		gdbRD = gcmd.ExecuteReader()
        ' Each row overwrites all three values, so the last row returned wins. With no rows,
        ' intDaisu stays 1 and the other two stay 0.
        Do Until gdbRD.Read = False
            intDaisu = gdbRD("daisu")

            intTmpKikiType = gdbRD("DuctSw2")
            intChkCnt = gdbRD("KikiFlg")

		Loop 


        gdbRD.Close()

        basZumen.MintKikiSymbolHonMax = intDaisu

        ' Pastes one main symbol per unit. For example, with daisu 3 there are three
        ' PasteSymbol(intErr) calls, seeing HonCnt 1, 2, 3 and SymbolCnt 0, 1, 2.
        For i = 1 To intDaisu
            basZumen.MintKikiSymbolHonCnt = basZumen.MintKikiSymbolHonCnt + 1
            basZumen.PasteSymbol(intErr)
            basZumen.MintKikiSymbolCnt = basZumen.MintKikiSymbolCnt + 1
            basZumen.MintKikiTypeHon = intErr
        Next
        ' Zeroes the counters so the following passes start from a clean count.
        basZumen.MintKikiSymbolCnt = 0
        basZumen.MintKikiSymbolHonCnt = 0
        basZumen.MintKikiSymbolHonMax = 0

        n2 = 0

		' Chooses the attached-symbol code. For example, K3 with DuctSw2 2 gives 7, while K3 with
		' DuctSw2 0 leaves 0 and skips the pass.
		Select Case strShapeNo

            Case "T1"
                n2 = 7 '長方形ダクト用
            Case "T2", "T21", "T22", "T23", "T3", "T32", "T33", "T4"
                n2 = 6
            Case "Q3"
                n2 = 95
            Case "T5"
                n2 = 6
            Case "K3", "S3"
                If intTmpKikiType = 1 Or intTmpKikiType = 2 Then
                    n2 = 7
                End If
            Case "K4"
                If intTmpKikiType = 1 Or intTmpKikiType = 2 Then
                    n2 = 6
                End If
        End Select

        intZypeFuke_S = 0
        strKikiCountType = ""
        'UPGRADE_WARNING: オブジェクト strKikiCount$ に値を設定する前に、値を初期化する必要があります。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BC91315-4064-46DD-B8C7-2298FFB72A4D"' をクリックしてください。
        strKikiCount$ = ""

        If n2 > 0 Then
            ' Saves basZumen's current type, label and part number; the same values are restored
            ' after the loop.
            intZypeFuke_S = basZumen.MintKikiType
            strKikiCountType = basZumen.MstrKigou
            strKikiCount$ = basZumen.MstrHinban
            intZypeFukeLng = 0
            intZypeFukeLng = 2
            n = 0
            ' Code 7 looks up labels under KikiType 4, and every other code under KikiType 3.
            If n2 = 7 Then
                n = 4
            Else
                n = 3
            End If

            basZumen.MstrHinban = ""

            ' The last row's HinbanB wins. With no row, MstrHinban stays empty and the label
            ' lookup matches Hinban ''.
            gcmd.CommandText = "SELECT * from tblBuzai  WHERE RoomID=" & basZumen.MintRoomID & " AND RoomIDSub=" & basZumen.MintRoomIDSub & " AND Syu=1 AND KikiType=" & intKikiCnt
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
            Else
                Do Until gdbRD.Read = False
                    basZumen.MstrHinban = Trim(gdbRD("HinbanB").ToString)
                Loop
            End If
            gdbRD.Close()

            basZumen.MstrKigou = ""
            ' ZumenType here is always 2. Single quotes in the part number are doubled before it
            ' is placed in the query.
            gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intZypeFukeLng & " AND KikiType=" & n & " AND Hinban='" & Replace(basZumen.MstrHinban, "'", "''") & "'"
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
            Else
                Do Until gdbRD.Read = False
                    basZumen.MstrKigou = Trim(gdbRD("Kigou").ToString)
                Loop
            End If
            gdbRD.Close()

            basZumen.MintKikiType = n
            basZumen.MintKikiSymbolHonMax = intDaisu

            ' Keeps the first lookup's type and label so that T5 can restore them for each later
            ' unit after switching to type 4.
            n5 = basZumen.MintKikiType

            strTmpKigou = basZumen.MstrKigou
            For i = 1 To intDaisu
                basZumen.MintKikiSymbolHonCnt = basZumen.MintKikiSymbolHonCnt + 1
                basZumen.MintKikiSymbolCnt = 1
                basZumen.MintKikiTypeHon = intErr

                ' For T5, units after the first need this restore because the previous unit left
                ' KikiType 4 and its label in basZumen.
                If strShapeNo = "T5" Then
                    If i > 1 Then
                        basZumen.MintKikiType = n5
                        basZumen.MstrKigou = strTmpKigou
                    End If
                End If

                basZumen.PasteSymbol(n2)

                ' T5 pastes two symbols per unit: first code 6 with the KikiType 3 label, then
                ' code 7 with SymbolCnt 2 and the KikiType 4 label.
                If strShapeNo = "T5" Then
                    n2 = 7
                    n = 4
                    basZumen.MstrKigou = ""

                    gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intZypeFukeLng & " AND KikiType=" & n & " AND Hinban='" & Replace(basZumen.MstrHinban, "'", "''") & "'"
                    gdbRD = gcmd.ExecuteReader()
                    If gdbRD.HasRows = False Then
                    Else
                        Do Until gdbRD.Read = False
                            basZumen.MstrKigou = Trim(gdbRD("Kigou").ToString)
                        Loop
                    End If
                    gdbRD.Close()

                    basZumen.MintKikiType = n


                    '２つ目もつける
                    basZumen.MintKikiSymbolCnt = 2
                    basZumen.MintKikiTypeHon = intErr
                    basZumen.PasteSymbol(n2)

                    ' Puts code 6 and KikiType 3 back so the next unit's first paste uses them
                    ' again.
                    n2 = 6
                    n = 3

                End If

            Next

            basZumen.MintKikiSymbolCnt = 0
            basZumen.MintKikiSymbolHonCnt = 0
            basZumen.MintKikiSymbolHonMax = 0
            ' Restores the type, label and part number that basZumen held before this pass.
            basZumen.MintKikiType = intZypeFuke_S
            basZumen.MstrKigou = strKikiCountType
            basZumen.MstrHinban = strKikiCount$
        End If

        intSelectCount = 0
        intMKikouSideFmno = 0
        mintLinkRate = 0

        ' Repeats the part-number lookup so that MainPN is current for the tblHinban-independent
        ' query below.
        strHinban = Trim(flexRoomEdit2.Item(flexRoomEdit2.Row, 29))
        If Not strHinban = "" Then
            MainPN = GetMainPN(strHinban)
            EKikiFlg_N = GetKikiFlg_N(MainPN)
        End If

        strBaseHinban = ""
        strHinban1 = ""
        strHinban2 = ""
        strHinban_INI = ""


        ' GHinban and GHinban_INI from the last matching row serve as fallback part numbers for
        ' the side-face symbols.
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN ='" & Replace(MainPN, "'", "''") & "'"

        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = False Then

        Else
            Do Until gdbRDMst.Read = False

                strBaseHinban = gdbRDMst("GHinban").ToString
                strHinban_INI = gdbRDMst("GHinban_INI").ToString
            Loop
        End If

        gdbRDMst.Close()

        ' Sets the side-face count for the T2x and T3x shapes. mintLinkRate is 0 in every branch,
        ' so below n3 becomes 3 and MintKikiType becomes 21.
        Select Case strShapeNo
            Case "T21"
                intMKikouSideFmno = 2
                mintLinkRate = 0
            Case "T22"
                intMKikouSideFmno = 1
                mintLinkRate = 0
            Case "T23"
                intMKikouSideFmno = 2
                mintLinkRate = 0
            Case "T32"
                intMKikouSideFmno = 1
                mintLinkRate = 0
            Case "T33"
                intMKikouSideFmno = 2
                mintLinkRate = 0

        End Select

        '複数のグリルがある場合
        If strShapeNo = "T21" And intTmpKikiType = 1 Then
            gcmd.CommandText = "select * from tblDuctPipeMulti  WHERE RoomID=" & CLngSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, flexRoomTextMatrixIndex.RoomID)) & " AND RoomIDSub=" & CIntSafty(flexRoomEdit2.Item(flexRoomEdit2.Row, flexRoomTextMatrixIndex.RoomIDSub)) & " Order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
            Else
                Do Until gdbRD.Read = False
                    strHinban1 = gdbRD("HinbanA1").ToString
                    strHinban2 = gdbRD("HinbanA2").ToString
                    '複数のグリルがある場合
                    If strShapeNo = "T21" Then
                        intMKikouSideFmno = CIntSafty(gdbRD("grilleCnt").ToString)
                    End If
                Loop
            End If
            gdbRD.Close()
        End If

        If intMKikouSideFmno > 0 Then

            n3 = 0
            intZypeFuke_S = basZumen.MintKikiType
            strKikiCountType = basZumen.MstrKigou
            strKikiCount$ = basZumen.MstrHinban

            intZypeFuke_L = 0
            intZypeFuke_L = 2

            If mintLinkRate = 1 Then
                n3 = 4
            Else
                n3 = 3
            End If

            ' The first face's part number falls back in this order: HinbanA1, then GHinban, then
            ' GHinban_INI.
            If strHinban1 = "" Then
                basZumen.MstrHinban = strBaseHinban
                If strBaseHinban = "" Then
                    basZumen.MstrHinban = strHinban_INI
                End If
            Else
                basZumen.MstrHinban = strHinban1
            End If

            basZumen.MstrKigou = ""

            gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intZypeFuke_L & " AND KikiType=" & n3 & " AND Hinban='" & Replace(basZumen.MstrHinban, "'", "''") & "'"

            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
            Else
                Do Until gdbRD.Read = False
                    basZumen.MstrKigou = Trim(gdbRD("Kigou").ToString)
                Loop
            End If
            gdbRD.Close()

            If mintLinkRate = 0 Then
                basZumen.MintKikiType = 21
            Else
                basZumen.MintKikiType = 20
            End If

            basZumen.MintKikiSymbolHonMax = intDaisu

            For i = 1 To intDaisu
                basZumen.MintKikiSymbolHonCnt = basZumen.MintKikiSymbolHonCnt + 1
                basZumen.MintKikiSymbolCnt = 1
                basZumen.MintKikiTypeHon = intErr
                ' The code passed here is MintKikiType itself, so with mintLinkRate 0 each unit
                ' pastes code 21 with SymbolCnt 1.
                basZumen.PasteSymbol(basZumen.MintKikiType)
            Next

            basZumen.MintKikiSymbolHonCnt = 0
            basZumen.MintKikiSymbolHonMax = 0
            ' The second face uses HinbanA2, falling back to GHinban only. A count above 2 still
            ' produces only these two faces.
            If intMKikouSideFmno > 1 Then
                '2面目も付ける
                If strHinban2 = "" Then
                    basZumen.MstrHinban = strBaseHinban
                Else
                    basZumen.MstrHinban = strHinban2
                End If
                basZumen.MstrKigou = ""

                gcmd.CommandText = "SELECT * from tblZukeiKigou  WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intZypeFuke_L & " AND KikiType=" & n3 & " AND Hinban='" & Replace(basZumen.MstrHinban, "'", "''") & "'"

                gdbRD = gcmd.ExecuteReader()
                If gdbRD.HasRows = False Then
                Else
                    Do Until gdbRD.Read = False
                        basZumen.MstrKigou = Trim(gdbRD("Kigou").ToString)
                    Loop
                End If
                gdbRD.Close()

                basZumen.MintKikiSymbolHonMax = intDaisu

                For i = 1 To intDaisu
                    basZumen.MintKikiSymbolHonCnt = basZumen.MintKikiSymbolHonCnt + 1
                    basZumen.MintKikiSymbolCnt = 2
                    basZumen.MintKikiTypeHon = intErr
                    basZumen.PasteSymbol(basZumen.MintKikiType)
                Next
            End If

            ' Restores the basZumen state saved before the side-face passes.
            basZumen.MintKikiType = intZypeFuke_S
            basZumen.MstrKigou = strKikiCountType
            basZumen.MstrHinban = strKikiCount
        End If
        ' Refreshes the symbol legend on every path that got past the intErr check.
        basZumen.SetHanreiKigouDisp()
    End If

End Sub

End Class
