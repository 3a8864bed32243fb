' Swaps the drawing of the active drawing tab through an external helper program and then moves
' every stored shape so that it keeps its place on the new image. The handler writes the current
' drawing state to a request file, starts the helper, and reads the helper's answer back from the
' same path. Unless the helper answers -9, it updates the grid and the size fields and redraws a
' single lime rectangle. When the plan number is 80, it also shifts the placed symbols and the
' point table by the returned offset. For plan sheets 1 and 2 it resizes the frame and image
' shapes, repositions the other shapes, reports what changed and locks the tab.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All four buttons share this handler, and sender is never read. The tab that is worked on
    ''' comes only from L_W.ZumenID, so that value must already point at the intended tab when a
    ''' button is clicked.
    ''' </summary>
    Private Sub cmdRev_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev_0.Click, cmdRev_1.Click, cmdRev_2.Click, cmdRev_3.Click
        Dim intZumenID As Short
        Dim i As Short
        Dim strSubFileName As String
        Dim strSubLine() As String
        Dim fno As Short
        Dim strEXEName As String
        Dim sngSrcWidth As Single
        Dim lngZoomID As Integer
        Dim lngOldBaseX As Integer
        Dim lngOldBaseY As Integer
        Dim lngOldWidth As Integer
        Dim lngOldHeight As Integer
        Dim lngPointDistance As Integer
        Dim sngDstWidth As Single
        Dim lngNewImageWidth As Integer
        Dim lngNewImageHeight As Integer
        Dim lngSelectWidth As Integer
        Dim lngSelectHeight As Integer
        Dim lngDstWidth As Integer
        Dim lngDstHeight As Integer
        Dim lngMoveX As Integer
        Dim lngMoveY As Integer
        Dim sngRatio As Single
        Dim lngOrgMoveX As Integer
        Dim lngOrgMoveY As Integer
        Dim lngNewWidth As Integer
        Dim lngNewHeight As Integer
        Dim lngImageWidth As Integer
        Dim lngImageHeight As Integer
        Dim sngOldScaleFactor As Single
        Dim intRow As Short
        Dim intCnt As Short
        Dim objZukei As Zukei
        Dim strMsg As String
        Dim intMsg() As Short

        ' L_W.ZumenID counts from 1, while the control arrays and leadMain count from 0. For
        ' example, drawing 2 uses index 1 for every control lookup, and the stored-data routines
        ' further down get the 1-based value.
        intZumenID = L_W.ZumenID - 1

        ' Nothing can be swapped until a drawing has been loaded. A blank or whitespace-only file
        ' name stops the method before any file is written.
        If Trim(txtFileName(intZumenID).Text) = "" Then
            MsgBox("図面が設定されていません。" & vbCrLf & "「図面読込」で図面を読み込んでください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Exit Sub
        End If

        ' The zoom is forced to scale type 2 first, and toolbar item 1 is the matching button. The
        ' Src/Dst ratio read next therefore belongs to that zoom level and not to whatever zoom
        ' the user had set.
        gIni.intScaleType = 2

        'ズーム率をzlnOrgに設定（画面上は「等倍」ボタン）
        ZoomAlign(tlbMain.Items(gIni.intScaleType - 1))

        'Srcを転写元としてDstに転送すると実寸になる係数を取得する
        sngOldScaleFactor = leadMain(intZumenID).SrcWidth / leadMain(intZumenID).DstWidth

        ' When the form is maximized, the ratio is taken again with the form in its normal state,
        ' and the form is then maximized again. The value passed on is therefore the one for the
        ' normal window size.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            'Srcを転写元としてDstに転送すると実寸になる係数を取得する
            sngOldScaleFactor = leadMain(intZumenID).SrcWidth / leadMain(intZumenID).DstWidth
            Me.WindowState = FormWindowState.Maximized
        End If

        ' Twenty-three slots, indexes 0 to 22, one for each answer line the read loop below can
        ' accept.
        ReDim strSubLine(22)

        ' The same fixed path carries both the request and the answer. The helper has to read this
        ' file and write its answer back to the same name.
        strSubFileName = gIni.strUserFolder & "\SUB02.DAT"

        'サブルーチンに引き渡すデータを作成
        'subFileNameのファイルが存在していればkillする
        If My.Computer.FileSystem.FileExists(strSubFileName) Then
            ' A file left over from an earlier run is removed, so the helper never sees stale data
            ' appended to or mixed with the new request.
            Kill(strSubFileName)
        End If

        'subFileNameのファイルをOpenする
        fno = FreeFile()
        ' Output mode creates the file. Other processes are locked out of it until FileClose
        ' releases it, which must happen before the helper starts.
        FileOpen(fno, strSubFileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

        'subFileNameのファイルへ書込む
        PrintLine(fno, Trim(L_W.KanriNo))
        ' Str puts a leading space before positive numbers, and Trim removes it. The value sent is
        ' the 0-based tab index, not L_W.ZumenID.
        PrintLine(fno, Trim(Str(intZumenID)))
        PrintLine(fno, Trim(txtFileName(intZumenID).Text))
        PrintLine(fno, gIni.strWorkFolder & "\" & Trim(L_W.KanriNo))
        ' An empty line holds the Lead position, and the "Rev" line that follows tells the helper
        ' which operation is asked for.
        PrintLine(fno, "") 'Lead
        PrintLine(fno, "Rev")
        PrintLine(fno, Trim(txtScaleFactor(intZumenID).Text))
        ' Grid columns 3 and 4 are sent here as they stand. After a successful swap, these same
        ' two columns are overwritten with the scaled image width and height.
        PrintLine(fno, CLngSafty(flexZumen(3, intZumenID).Value)) '底面積
        PrintLine(fno, CLngSafty(flexZumen(4, intZumenID).Value)) '外周長
        PrintLine(fno, Trim(txtSelectWidth(intZumenID).Text))
        PrintLine(fno, Trim(txtSelectHeight(intZumenID).Text))
        PrintLine(fno, Trim(txtRealWidth(intZumenID).Text))
        PrintLine(fno, Trim(txtRealHeight(intZumenID).Text))
        ' CStr formats the Single using the current culture's decimal separator, and the helper
        ' has to parse it the same way.
        PrintLine(fno, CStr(sngOldScaleFactor))

        '70 ファイルをクローズする
        FileClose(fno)

        '90 サブルーチンを起動する
        strEXEName = "CaltaLia.exe"
        ' The code reopens the request file at once to read the answer. It therefore relies on the
        ' helper having finished and rewritten the file by the time ExeStart returns.
        ExeStart(strEXEName)

        '110 ドライブを再設定する（念のため）
        ChDrive(My.Application.Info.DirectoryPath)
        '120 フォルダを再設定する（念のため）
        ChDir(My.Application.Info.DirectoryPath)

        ' Every value the answer can supply is reset to 0 first. Any answer line that is missing,
        ' because the file ends early, leaves its value at zero.
        sngSrcWidth = 0
        lngZoomID = 0
        lngOldBaseX = 0
        lngOldBaseY = 0
        lngOldWidth = 0
        lngOldHeight = 0
        lngPointDistance = 0
        sngDstWidth = 0
        lngNewImageWidth = 0
        lngNewImageHeight = 0
        lngSelectWidth = 0
        lngSelectHeight = 0
        lngDstWidth = 0
        lngDstHeight = 0
        lngMoveX = 0
        lngMoveY = 0
        sngRatio = 0
        lngOrgMoveX = 0
        lngOrgMoveY = 0
        ' These two start from the current bitmap size, but the frame-resizing loop below reads
        ' the bitmap size again before using it.
        lngNewWidth = CInt(leadMain(intZumenID).BitmapWidth)
        lngNewHeight = CInt(leadMain(intZumenID).BitmapHeight)
        lngImageWidth = 0
        lngImageHeight = 0

        ' From here to the end of the method, a statement that fails is skipped and the next
        ' one runs. An answer file that cannot be opened ends the method before anything is
        ' changed.
        On Error Resume Next

        '130 取り込みファイルをオープンする
        fno = FreeFile()
        ' The answer is read from the same path the request was written to.
        FileOpen(fno, strSubFileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)
        If Err.Number <> 0 Then Exit Sub

        '170 取り込みファイルから結果ファイル名を読み込む
        For i = 0 To 22
            ' Reading stops at end of file. A short answer fills only the first lines, and the
            ' values after them keep their reset values.
            If Not EOF(fno) Then
                strSubLine(i) = LineInput(fno)
                Select Case i
                    Case 0
                        'リターンコードが-9の場合
                        If Trim(strSubLine(i)) = "-9" Then
                            ' An answer whose first line is -9 is treated as a cancel. The loop
                            ' stops before any control is touched, and the method then leaves
                            ' without deleting the answer file.
                            intRow = -9
                            '取りあえず「キャンセル」ボタンが押された時にリターンコードを-9にセットするようにする
                            Exit For
                        End If
                        ' Any other first line counts as success, so the cancel check after the
                        ' loop lets the method go on.
                        intRow = 0
                    Case 1 '管理No
                    Case 2 '図面ID
                    Case 3 'オリジナルファイル名
                        txtFileName(intZumenID).Text = strSubLine(i)
                    Case 4 'コピーファイル名
                        txtFileName(intZumenID).Text = strSubLine(i)
                        txtFileName(intZumenID).SelectionStart = Len(txtFileName(intZumenID).Text)
                        ' The changed-name handler is called directly because setting Text in code
                        ' is not relied on to start the per-index logic.
                        Call txtFileName_Changed(intZumenID)
                        cmdDelete(intZumenID).Tag = ""
                    Case 5 'Lead
                    Case 6 '転写画像倍率
                        ' Source width sent back by the helper. It becomes the divisor of the
                        ' display ratio below.
                        sngSrcWidth = CSngSafty(strSubLine(i))
                    Case 7 'ズームID
                        lngZoomID = CLngSafty(strSubLine(i))
                    Case 8 'ベースX
                        lngOldBaseX = CLngSafty(strSubLine(i))
                    Case 9 'ベースY
                        lngOldBaseY = CLngSafty(strSubLine(i))
                    Case 10
                        lngOldWidth = CLngSafty(strSubLine(i))
                    Case 11
                        lngOldHeight = CLngSafty(strSubLine(i))
                    Case 12
                        lngPointDistance = CLngSafty(strSubLine(i))
                    Case 13
                        ' The helper's scale factor replaces the one computed before the call.
                        ' From here on, the move offsets and the frame resizing use the returned
                        ' value.
                        sngOldScaleFactor = CSngSafty(strSubLine(i))
                    Case 14
                        sngDstWidth = CSngSafty(strSubLine(i))
                    Case 15
                        lngNewImageWidth = CLngSafty(strSubLine(i))
                    Case 16
                        lngNewImageHeight = CLngSafty(strSubLine(i))
                    Case 17 '選択幅
                        lngSelectWidth = CLngSafty(strSubLine(i))
                    Case 18 '選択高さ
                        lngSelectHeight = CLngSafty(strSubLine(i))
                    Case 19 '実寸幅
                        lngDstWidth = CLngSafty(strSubLine(i))
                    Case 20 '実寸高さ
                        lngDstHeight = CLngSafty(strSubLine(i))
                    Case 21
                        ' The raw offset is kept in lngOrgMoveX for the sheet shapes, and the
                        ' scaled one is used for the plan symbols. Assigning a Single to an
                        ' Integer rounds half to even, so 15 * 1.5 = 22.5 becomes 22.
                        lngMoveX = CLngSafty(strSubLine(i))
                        lngOrgMoveX = lngMoveX
                        lngMoveX = lngMoveX * sngOldScaleFactor
                    Case 22
                        ' The Y offset follows the same steps as X and is scaled by the same
                        ' factor.
                        lngMoveY = CLngSafty(strSubLine(i))
                        lngOrgMoveY = lngMoveY
                        lngMoveY = lngMoveY * sngOldScaleFactor
                End Select
            Else
                Exit For
            End If
        Next i

        'ファイルを閉じる
        FileClose(fno)

        ' On a cancel, the method ends here, leaving the drawing, the grid and the shapes as they
        ' were.
        If intRow = -9 Then Exit Sub

        'サブルーチンが読んだファイルを削除
        If My.Computer.FileSystem.FileExists(strSubFileName) Then
            ' The answer has been consumed, so the file is removed and the next run starts with no
            ' leftover file.
            Kill(strSubFileName)
        End If

        sngRatio = sngDstWidth / sngSrcWidth

        ' Image size, selection size and real size in columns 3 to 6 and the text boxes are all
        ' scaled by the same ratio. For example, a 4000 pixel wide image at 0.5 gives 2000.
        flexZumen(3, intZumenID).Value = CLngSafty(lngNewImageWidth * sngRatio)
        flexZumen(4, intZumenID).Value = CLngSafty(lngNewImageHeight * sngRatio)
        flexZumen(5, intZumenID).Value = CLngSafty(lngSelectWidth * sngRatio)
        flexZumen(6, intZumenID).Value = CLngSafty(lngSelectHeight * sngRatio)
        txtSelectWidth(intZumenID).Text = CLngSafty(lngSelectWidth * sngRatio)
        txtSelectHeight(intZumenID).Text = CLngSafty(lngSelectHeight * sngRatio)
        ' The real width and height are stored as the helper returned them, with no scaling.
        txtRealWidth(intZumenID).Text = lngDstWidth
        txtRealHeight(intZumenID).Text = lngDstHeight

        intCnt = 0
        ' The loop bound is taken once, before the loop starts, so removing the first item Count
        ' times empties the 1-based collection.
        For intCnt = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next intCnt

        ' After the swap, the collection holds exactly one shape: a type 1 rectangle sized to the
        ' scaled image, with its selection size in values 5 and 6.
        objZukei = New Zukei
        objZukei.intType = 1 '長方形
        objZukei.lngValue1 = lngNewImageWidth * sngRatio
        objZukei.lngValue2 = lngNewImageHeight * sngRatio
        objZukei.lngValue5 = lngSelectWidth * sngRatio
        objZukei.lngValue6 = lngSelectHeight * sngRatio
        ' The colour is stored as an OLE colour integer in lngValue3.
        objZukei.lngValue3 = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime)
        mcolZukeis.Add(objZukei)
        objZukei = Nothing

        ' The view is repainted so the new rectangle shows before the symbol adjustment, which can
        ' take time, begins.
        leadMain(intZumenID).ForceRepaint()

        strMsg = ""

        ' Slot 0 records that plan symbols moved, and slots 1 and 2 record that shapes on plan
        ' sheets 1 and 2 were touched. These flags decide the final message and whether the tab is
        ' locked.
        ReDim intMsg(3)
        For intCnt = 0 To 2
            intMsg(intCnt) = 0
        Next intCnt

        strMsg = "図面が差替えられました。" & vbCrLf & vbCrLf & _
                        "引き続き、配置済みのシンボル位置を調整します。" & vbCrLf & _
                        "終了まで時間が掛かる場合があります。"
        ' Tells the user the drawing has been swapped and that placed symbols will now be
        ' adjusted, which may take a while.
        MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "図面差し替え")

        ' Only plan number 80 moves the placed symbols and the point table. Other plan numbers go
        ' straight on to the two plan sheets.
        If L_W.PlanNo = 80 Then
            Dim strZukeiType As String
            Dim strZukeiString As String
            Dim intPos As Short

            ' Automatic repainting is switched off while many shapes change and is switched back
            ' on once they have been saved.
            leadMain(L_W.ZumenID - 1).AutoRepaint = False

            For intCnt = 1 To mcolZukeis.Count
                mcolZukeis.Remove(1)
            Next
            ' DoEvents lets the UI handle pending messages before the stored symbols are loaded.
            System.Windows.Forms.Application.DoEvents()

            'プランシート配置済みのシンボル位置情報を読込む
            Call ReadZukeiDataD(L_W.ZumenID, 0, False, mcolZukeis)

            strZukeiType = ""
            strZukeiString = ""
            intPos = 0

            ' Only shapes on this drawing are moved. The name chosen from the type number is
            ' tested only against "zktBezier", which is type 43.
            For Each objZukei In mcolZukeis
                If objZukei.intZumenID = L_W.ZumenID Then
                    strZukeiType = ""
                    Select Case objZukei.intType
                        Case 0
                            strZukeiType = "zktBox"
                        Case 1
                        Case 2
                        Case 3
                        Case 4
                        Case 5
                            strZukeiType = "zktSymbolFan"
                        Case 6
                            strZukeiType = "zktSymbolFan2"
                        Case 7
                            strZukeiType = "zktSymbolFan3"
                        Case 8
                            strZukeiType = "zktSymbolFan4"
                        Case 9
                            strZukeiType = "zktSymbolFan5"
                        Case 10
                            strZukeiType = "zktSymbolFan6"
                        Case 11
                            strZukeiType = "zktSymbolFan7"
                        Case 12
                            strZukeiType = "zktSymbolFan8"
                        Case 13
                            strZukeiType = "zktSymbolFan9"
                        Case 14
                            strZukeiType = "zktSymbolVent0"
                        Case 15
                            strZukeiType = "zktSymbolVent1"
                        Case 16
                            strZukeiType = "zktSymbolVent2"
                        Case 17
                            strZukeiType = "zktLabel"
                        Case 18
                            strZukeiType = "zktPicture"
                        Case 19
                            strZukeiType = "zktFillBox"
                        Case 20
                            strZukeiType = "zktFillBoxRange"
                        Case 21
                            strZukeiType = "zktFillBoxNetu"
                        Case 22
                            strZukeiType = "zktFillBoxQhi"
                        Case 23
                        Case 24
                            strZukeiType = "zktBoxNonArea"
                        Case 25
                            strZukeiType = "zktLine"
                        Case 26
                            strZukeiType = "zktText"
                        Case 27
                            strZukeiType = "zktSymbolMainUnit"
                        Case 28
                            strZukeiType = "zktSymbolMainUnit2"
                        Case 29
                            strZukeiType = "zktSymbolHoodSp"
                        Case 30
                            strZukeiType = "zktSymbolHoodEx"
                        Case 31
                            strZukeiType = "zktSymbolVentBox"
                        Case 32
                            strZukeiType = "zktSymbolYKan"
                        Case 33
                            strZukeiType = "zktSymbolChanber"
                        Case 34
                            strZukeiType = "zktSymbolFloorConnO"
                        Case 35
                            strZukeiType = "zktSymbolFloorConnI"
                        Case 36
                            strZukeiType = "zktSymbolAirOut"
                        Case 37
                            strZukeiType = "zktSymbolAirIn"
                        Case 38
                            strZukeiType = "zktSymbolAirOut2"
                        Case 39
                            strZukeiType = "zktSymbolAirIn2"
                        Case 40
                            strZukeiType = "zktSymbolAirOut3"
                        Case 41
                            strZukeiType = "zktSymbolAirIn3"
                        Case 42
                            strZukeiType = "zktSymbolJUnit"
                        Case 43
                            strZukeiType = "zktBezier"
                        Case 44
                        Case 45
                        Case 46
                            strZukeiType = "zktBezier3"
                        Case 47
                            strZukeiType = "zktFillBoxGril"
                        Case 48
                            strZukeiType = "zktSymbolKKan"
                        Case 49
                            strZukeiType = "zktSymbolDuctConn"
                        Case 50
                            strZukeiType = "zktSymbolDamper"
                        Case 51
                            strZukeiType = "zktSymbolNano"
                        Case 52
                        Case 53
                        Case 54
                            strZukeiType = "zktSymbolTYKan"
                        Case 55
                            strZukeiType = "zktSymbolAirOutVHS"
                        Case 56
                            strZukeiType = "zktSymbolAirInVHS"
                        Case 57
                            strZukeiType = "zktSymbolAirInKitch"
                        Case 58
                            strZukeiType = "zktSymbolSensor"
                        Case 59
                            strZukeiType = "zktSymbolSBox"
                        Case 60
                            strZukeiType = "zktSymbolOutdoorUnit"
                        Case 61
                            strZukeiType = "zktSymbolRoofUnit"
                        Case 62
                            strZukeiType = "zktSymbolFloorConnV"
                        Case 63
                            strZukeiType = "zktSymbolPACUnit"

                    End Select

                    ' A stored scale of 0 becomes 1, and this value is part of what the update
                    ' call saves.
                    If objZukei.sngValue9 = 0 Then objZukei.sngValue9 = 1
                    strZukeiString = objZukei.strStrings
                    intPos = InStr(strZukeiString, "'")
                    If intPos > 0 Then
                        strZukeiString = AnsiLeftB(strZukeiString, intPos) & "'" & AnsiMidB(strZukeiString, intPos + 1, Len(strZukeiString))
                    End If

                    ' The anchor moves against the scaled offset. For example, x 500 with lngMoveX
                    ' 22 becomes 478.
                    objZukei.lngValue1 = objZukei.lngValue1 - lngMoveX
                    objZukei.lngValue2 = objZukei.lngValue2 - lngMoveY

                    ' A type 43 shape keeps two more points in values 3 to 6, and they take the
                    ' same shift, so the curve keeps its shape.
                    If strZukeiType = "zktBezier" Then
                        objZukei.lngValue3 = objZukei.lngValue3 - lngMoveX
                        objZukei.lngValue4 = objZukei.lngValue4 - lngMoveY
                        objZukei.lngValue5 = objZukei.lngValue5 - lngMoveX
                        objZukei.lngValue6 = objZukei.lngValue6 - lngMoveY
                    End If
                    ' The flag is set as soon as any shape on this drawing has been moved.
                    intMsg(0) = 1

                End If
            Next

            ' Writes the moved symbols back to storage. The collection is then emptied for the
            ' next stage.
            Call UpdateZukeiDataD(0)

            For intCnt = 1 To mcolZukeis.Count
                mcolZukeis.Remove(1)
            Next

            leadMain(L_W.ZumenID - 1).AutoRepaint = True

            'flexBuzai のクリア
            With flexBuzai
                ' Both grids are cut back to a single fixed header row with the column counts the
                ' read routines fill, 34 for parts and 13 for points.
                .Rows.Count = 1
                .Cols.Count = 34
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With

            'flexPoint のクリア
            With flexPoint
                .Rows.Count = 1
                .Cols.Count = 13
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With

            System.Windows.Forms.Application.DoEvents()

            '図面構成部材テーブルの取得
            If ReadBuzaiData(flexBuzai) = False Then
                ' If the parts table cannot be read, the method ends here. Symbols are already
                ' saved by then, but the point table is not moved and no final message appears.
                Exit Sub
            End If
            System.Windows.Forms.Application.DoEvents()

            '図面ポイント座標テーブルの取得
            If ReadPointData(flexPoint) = False Then
                Exit Sub
            End If

            Dim intZumenIDB As Short
            intZumenIDB = L_W.ZumenID
            ' Room for 501 point ids. The variable i, reused from the answer loop, is reset to 0
            ' and counts how many ids are filled.
            Dim intPointID(500) As Short

            i = 0
            For intCnt = 1 To flexBuzai.Rows.Count - 1
                If flexBuzai.Item(intCnt, 0) = intZumenIDB Then
                    ' CShort is needed because IndexOf compares boxed values by type as well as
                    ' value, so an Integer would never match the Short entries. Only the first i
                    ' slots are searched. For example, part rows with point ids 7, 7 and 9 leave
                    ' {7, 9} and i = 2.
                    If Array.IndexOf(intPointID, CShort(flexBuzai.Item(intCnt, 2)), 0, i) < 0 Then
                        intPointID(i) = flexBuzai.Item(intCnt, 2)
                        i = i + 1
                    End If
                End If
            Next

            Dim intIndex3 As Short
            intIndex3 = 0
            ' Every point row whose id was collected takes the same scaled move in columns 3
            ' and 4. Each id is collected only once.
            For intCnt = 0 To i - 1
                For intIndex3 = 1 To flexPoint.Rows.Count - 1
                    If flexPoint.Item(intIndex3, 0) = intPointID(intCnt) Then
                        flexPoint.Item(intIndex3, 3) = flexPoint.Item(intIndex3, 3) - lngMoveX
                        flexPoint.Item(intIndex3, 4) = flexPoint.Item(intIndex3, 4) - lngMoveY
                    End If
                Next
            Next

            '図面ポイント座標テーブルのアップデート
            UpdatePointData(flexPoint)

        End If

        Dim intSumPnt As Short
        Dim intSumPnt2 As Short
        Dim intSumPnt3 As Short
        Dim lngPlanLeft As Integer
        Dim lngPlanTop As Integer
        Dim lngPlanWidth As Integer
        Dim lngPlanHeight As Integer
        Dim lngNextDiffX As Integer
        Dim lngNextDiffY As Integer
        Dim lngTmp5 As Integer
        Dim lngTmp6 As Integer
        Dim lngTmp7 As Integer
        Dim lngTmp8 As Integer
        Dim lngTmp1A As Integer
        Dim lngTmp2A As Integer
        Dim sngTmp9 As Single
        Dim lngTmp1 As Integer
        Dim lngTmp2 As Integer
        Dim lngTmp3 As Integer
        Dim lngTmp4 As Integer
        Dim sngHenkei As Single
        Dim lngNewWidth2 As Integer
        Dim lngNewHeight2 As Integer
        Dim lngNextWidth As Integer
        Dim lngNextHeight As Integer
        Dim sngMoveWidth As Single
        Dim sngMoveHeight As Single
        Dim lngDistVal As Integer
        Dim lngDistVal2 As Integer
        Dim intCnt3 As Short
        Dim intMsg2 As Short
        Dim sngEnlargeHeight As Single
        Dim sngWGetainaps As Single
        Dim sngHGetainaps As Single

        intSumPnt = 0
        intSumPnt2 = 0
        intSumPnt3 = 0

        lngTmp5 = 0
        lngTmp6 = 0
        lngTmp7 = 0
        lngTmp8 = 0
        lngTmp1A = 0
        lngTmp2A = 0
        sngTmp9 = 0

        lngTmp1 = 0
        lngTmp2 = 0
        lngTmp3 = 0
        lngTmp4 = 0
        sngHenkei = 0

        lngImageWidth = 0
        lngImageHeight = 0
        lngNewWidth = 0
        lngNewHeight = 0
        lngNewWidth2 = 0
        lngNewHeight2 = 0
        lngNextWidth = 0
        lngNextHeight = 0
        sngMoveWidth = 0
        sngMoveHeight = 0

        lngDistVal = 0
        lngDistVal2 = 0

        intCnt3 = 0

        ' Each pass loads, adjusts and saves one plan sheet. Sheets 1 and 2 match slots 1 and 2 of
        ' intMsg and the two sheet lines in the final message.
        For intCnt3 = 1 To 2
            Call ReadZukeiData(L_W.ZumenID, intCnt3, False, mcolZukeisEdit2Area)

            If mcolZukeisEdit2Area.Count > 0 Then
                For Each objZukei In mcolZukeisEdit2Area
                    ' On type 53 shapes, value 24 in lngValue7 is changed to 25 before any other
                    ' step, and this change is saved along with the moves.
                    If objZukei.intType = 53 Then
                        Select Case objZukei.lngValue7
                            Case 24
                                ' 黄色
                                objZukei.lngValue7 = 25
                        End Select
                    End If
                Next

                lngTmp5 = 0
                lngTmp6 = 0
                lngTmp7 = 0
                lngTmp8 = 0
                lngTmp1A = 0
                lngTmp2A = 0
                sngTmp9 = 0

                ' Only the first type 45 frame is used. Its old displayed size, image size and
                ' scaled size are captured before anything is changed.
                For Each objZukei In mcolZukeisEdit2Area

                    Select Case objZukei.intType
                        Case 45 '枠図形
                            lngTmp5 = objZukei.lngValue1
                            lngTmp6 = objZukei.lngValue2
                            lngTmp7 = objZukei.lngValue3
                            lngTmp8 = objZukei.lngValue4
                            lngTmp1A = objZukei.lngValue5
                            lngTmp2A = objZukei.lngValue6
                            sngTmp9 = objZukei.sngValue9

                            ' If the frame's displayed size is larger than its image size in
                            ' either direction, the displayed size is worked out again from the
                            ' scale factor. For example, with values 3000 over 2000 and a factor
                            ' of 1.2, lngTmp5 becomes 2400.
                            If ((lngTmp5 / lngTmp7) > 1 Or (lngTmp6 / lngTmp8) > 1) Then  '補正拡大率の場合
                                lngTmp5 = lngTmp7 * sngOldScaleFactor
                                lngTmp6 = lngTmp8 * sngOldScaleFactor
                                sngTmp9 = lngTmp1A / lngTmp5
                            End If

                            Exit For

                    End Select

                Next

                ' Ratio of the frame's scaled width to its displayed width, for example 1200 /
                ' 2400 = 0.5. It is computed even when there is no frame, but only the frame
                ' branch below uses it.
                sngHenkei = lngTmp1A / lngTmp5

                lngTmp1 = 0
                lngTmp2 = 0
                lngTmp3 = 0
                lngTmp4 = 0

                For Each objZukei In mcolZukeisEdit2Area

                    Select Case objZukei.intType
                        Case 4 '画像
                            ' The first type 4 image supplies the plan rectangle, its position and
                            ' its old size. These values are taken before the image is resized
                            ' further down.
                            lngTmp1 = objZukei.lngValue1
                            lngTmp2 = objZukei.lngValue2
                            lngTmp3 = objZukei.lngValue5
                            lngTmp4 = objZukei.lngValue6

                            Exit For

                    End Select

                Next

                lngImageWidth = 0
                lngImageHeight = 0

                lngNewWidth = CInt(leadMain(L_W.ZumenID - 1).BitmapWidth)
                lngNewHeight = CInt(leadMain(L_W.ZumenID - 1).BitmapHeight)

                lngNewWidth2 = 0
                lngNewHeight2 = 0

                ' The new bitmap size is stored in two sets of variables. lngNew* is multiplied by
                ' the frame scale, while lngNext* goes into the frame unchanged.
                lngNextWidth = CInt(leadMain(L_W.ZumenID - 1).BitmapWidth)
                lngNextHeight = CInt(leadMain(L_W.ZumenID - 1).BitmapHeight)

                ' A sheet with no frame is left alone. Nothing is changed or saved for it, but its
                ' collection is still emptied below.
                If (lngTmp5 = 0) Or (lngTmp6 = 0) Then
                    '枠図形が無い場合
                Else
                    '枠図形が有る場合はそれに合わせる

                    '旧画像の縮尺を求めてそれを新画像に合わせる
                    sngMoveWidth = lngTmp5 / lngTmp7
                    ' The old frame scale is applied to the new bitmap. For example, 2400 / 2000 =
                    ' 1.2, so a new width of 2500 gives a frame width of 3000.
                    sngMoveHeight = lngTmp6 / lngTmp8

                    '新画像の幅と高さをcharの何倍かを求めて、それをcharのサイズに倍率を掛けて画像のサイズに戻す
                    lngNewWidth2 = lngNewWidth * sngMoveWidth
                    lngNewHeight2 = lngNewHeight * sngMoveHeight

                    For Each objZukei In mcolZukeisEdit2Area
                        If objZukei.intType = 45 Then
                            ' The frame takes the scaled new size, the raw bitmap size and the
                            ' scaled size times sngHenkei. With the example numbers, 3000 * 0.5 =
                            ' 1500.
                            objZukei.lngValue1 = lngNewWidth2
                            objZukei.lngValue2 = lngNewHeight2
                            objZukei.lngValue3 = lngNextWidth
                            objZukei.lngValue4 = lngNextHeight
                            objZukei.lngValue5 = lngNewWidth2 * sngHenkei
                            objZukei.lngValue6 = lngNewHeight2 * sngHenkei
                            Exit For
                        End If
                    Next

                    For Each objZukei In mcolZukeisEdit2Area
                        If objZukei.intType = 4 Then
                            'イメージのサイズをセットする
                            objZukei.lngValue5 = lngNewWidth2 * sngHenkei
                            objZukei.lngValue6 = lngNewHeight2 * sngHenkei
                            Exit For
                        End If
                    Next

                    lngNextDiffX = lngOrgMoveX
                    lngNextDiffY = lngOrgMoveY

                    If L_W.PlanNo < 80 Then '80以降コーナーポイントを画像origin(0,0)の座標へsngOldScaleFactor = 1
                        ' The raw offset is converted with the returned scale factor and the
                        ' current Src/Dst ratio. For example, 100 * 1.5 / 2 = 75.
                        lngNextDiffX = lngOrgMoveX * sngOldScaleFactor / (leadMain(intZumenID).SrcWidth / leadMain(intZumenID).DstWidth)
                        lngNextDiffY = lngOrgMoveY * sngOldScaleFactor / (leadMain(intZumenID).SrcWidth / leadMain(intZumenID).DstWidth)
                    Else
                        lngNextDiffX = lngOrgMoveX * sngOldScaleFactor / (leadMain(intZumenID).SrcWidth / leadMain(intZumenID).DstWidth)
                        lngNextDiffY = lngOrgMoveY * sngOldScaleFactor / (leadMain(intZumenID).SrcWidth / leadMain(intZumenID).DstWidth)
                    End If

                    ' The plan rectangle uses the image's old position and size, so shapes are
                    ' measured against where the image sat before the swap.
                    lngPlanLeft = lngTmp1          '追加 画像情報
                    lngPlanTop = lngTmp2           '追加 画像情報
                    lngPlanWidth = lngTmp3         '追加 画像情報
                    lngPlanHeight = lngTmp4        '追加 画像情報

                    lngDistVal = 0
                    lngDistVal2 = 0
                    sngEnlargeHeight = 0

                    For Each objZukei In mcolZukeisEdit2Area
                        ' Every shape except the image, type 18 and the frame is repositioned.
                        ' Meeting any such shape sets this sheet's flag, even if the checks below
                        ' leave it where it is.
                        If Not objZukei.intType = 4 And Not objZukei.intType = 18 And Not objZukei.intType = 45 Then

                            intMsg(intCnt3) = 1

                            ' The shape's own scale is saved here and put back at the end of its
                            ' pass. In between, the frame ratio is used instead, so only the
                            ' coordinates are changed for good.
                            sngEnlargeHeight = objZukei.sngValue9
                            objZukei.sngValue9 = lngTmp1A / lngTmp5

                            sngWGetainaps = lngTmp7 / lngTmp8
                            sngHGetainaps = lngNewWidth / lngNewHeight

                            ' If the old frame was taller than wide and the new bitmap is at least
                            ' as wide as tall, the shape keeps its own scale. For example, 2000 x
                            ' 3000 becomes 4000 x 3000.
                            If sngWGetainaps < 1 And sngHGetainaps >= 1 Then
                                objZukei.sngValue9 = sngEnlargeHeight
                            End If

                            ' Shapes with no room and no group go through this branch when
                            ' chkZumenArea_ON returns 3. Shapes with a room go to the Else branch
                            ' further down.
                            If objZukei.lngRoomID = 0 Then
                                If objZukei.lngGroopNo = 0 Then

                                    If chkZumenArea_ON(objZukei.intType) = 3 Then

                                        intSumPnt = 0

                                        ' A type 26 shape starts flagged to stay where it is. It
                                        ' is moved only if its left or right edge lies within the
                                        ' plan rectangle's x range and its top or bottom edge lies
                                        ' within the y range.
                                        If objZukei.intType = 26 Then '指示点（文字）の場合は画面範囲内ならそのまま
                                            intSumPnt = 1
                                            intSumPnt2 = 1
                                            intSumPnt3 = 1

                                            If objZukei.lngValue1 >= lngPlanLeft And objZukei.lngValue1 <= (lngPlanLeft + lngPlanWidth) Then
                                                intSumPnt2 = 0
                                            End If

                                            If objZukei.lngValue1 + objZukei.lngValue5 >= lngPlanLeft And objZukei.lngValue1 + objZukei.lngValue5 <= (lngPlanLeft + lngPlanWidth) Then
                                                intSumPnt2 = 0
                                            End If

                                            If objZukei.lngValue2 >= lngPlanTop And objZukei.lngValue2 <= (lngPlanTop + lngPlanHeight) Then
                                                intSumPnt3 = 0
                                            End If

                                            If objZukei.lngValue2 + objZukei.lngValue6 >= lngPlanTop And objZukei.lngValue2 + objZukei.lngValue6 <= (lngPlanTop + lngPlanHeight) Then
                                                intSumPnt3 = 0
                                            End If

                                            If intSumPnt2 = 0 And intSumPnt3 = 0 Then
                                                intSumPnt = 0
                                            End If

                                        End If

                                        ' Three steps: divide the distance from the plan origin by
                                        ' the scale, shift, and multiply by the scale again. For
                                        ' example, left 100, x 700, scale 2: 700 becomes 400, then
                                        ' 325, then 550, a net shift of 75 * 2.
                                        If intSumPnt = 0 Then
                                            If Not objZukei.sngValue9 = 1 Then   'イメージサイズ変更なし
                                                lngDistVal = objZukei.lngValue1 - lngPlanLeft   '枠の外に出ていないかチェック用　わざと枠拡大率と同じ為こうする。
                                                lngDistVal2 = objZukei.lngValue2 - lngPlanTop

                                                objZukei.lngValue1 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                objZukei.lngValue2 = lngPlanTop + lngDistVal2 / objZukei.sngValue9
                                                ' Types 17 and 25 and type 46 keep a second point in
                                                ' values 3 and 4, while types 43 and 53 keep two
                                                ' more points in values 3 to 6. Each point is taken
                                                ' back by the same scale.
                                                If objZukei.intType = 17 Or objZukei.intType = 25 Then
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft   '枠の外に出ていないかチェック用　わざと枠拡大率と同じ為こうする。
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 / objZukei.sngValue9
                                                End If
                                                If objZukei.intType = 46 Then 'bezir3
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 / objZukei.sngValue9

                                                End If
                                                If objZukei.intType = 43 Then 'bezir
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop
                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 / objZukei.sngValue9

                                                    lngDistVal = objZukei.lngValue5 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue6 - lngPlanTop
                                                    objZukei.lngValue5 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                    objZukei.lngValue6 = lngPlanTop + lngDistVal2 / objZukei.sngValue9
                                                End If
                                                If objZukei.intType = 53 Then 'darr
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft   '枠の外に出ていないかチェック用　わざと枠拡大率と同じ為こうする。
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 / objZukei.sngValue9

                                                    lngDistVal = objZukei.lngValue5 - lngPlanLeft   '枠の外に出ていないかチェック用　わざと枠拡大率と同じ為こうする。
                                                    lngDistVal2 = objZukei.lngValue6 - lngPlanTop

                                                    objZukei.lngValue5 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                                    objZukei.lngValue6 = lngPlanTop + lngDistVal2 / objZukei.sngValue9
                                                End If
                                            End If

                                            ' The shift is done while the coordinates are
                                            ' unscaled, so it always applies in image units.
                                            objZukei.lngValue1 = objZukei.lngValue1 - lngNextDiffX
                                            objZukei.lngValue2 = objZukei.lngValue2 - lngNextDiffY

                                            If objZukei.intType = 17 Or objZukei.intType = 25 Then 'line
                                                objZukei.lngValue3 = objZukei.lngValue3 - lngNextDiffX
                                                objZukei.lngValue4 = objZukei.lngValue4 - lngNextDiffY
                                            End If
                                            If objZukei.intType = 46 Then 'bezier
                                                objZukei.lngValue3 = objZukei.lngValue3 - lngNextDiffX
                                                objZukei.lngValue4 = objZukei.lngValue4 - lngNextDiffY
                                            End If
                                            If objZukei.intType = 43 Then 'bezier
                                                objZukei.lngValue3 = objZukei.lngValue3 - lngNextDiffX
                                                objZukei.lngValue4 = objZukei.lngValue4 - lngNextDiffY
                                                objZukei.lngValue5 = objZukei.lngValue5 - lngNextDiffX
                                                objZukei.lngValue6 = objZukei.lngValue6 - lngNextDiffY
                                            End If
                                            If objZukei.intType = 53 Then 'darr 図面差替えで黄色で作図済みシンボル位置が確定してしまっても次の図面読込時にリセットさせるため
                                                objZukei.lngValue3 = objZukei.lngValue3 - lngNextDiffX
                                                objZukei.lngValue4 = objZukei.lngValue4 - lngNextDiffY
                                                objZukei.lngValue5 = objZukei.lngValue5 - lngNextDiffX
                                                objZukei.lngValue6 = objZukei.lngValue6 - lngNextDiffY
                                            End If

                                            If Not objZukei.sngValue9 = 1 Then   'イメージサイズ変更なし
                                                lngDistVal = objZukei.lngValue1 - lngPlanLeft
                                                lngDistVal2 = objZukei.lngValue2 - lngPlanTop

                                                ' Scaling back out from the plan origin uses the
                                                ' same scale that was divided by above, so a shape
                                                ' with scale 1 gets only the plain shift.
                                                objZukei.lngValue1 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                objZukei.lngValue2 = lngPlanTop + lngDistVal2 * objZukei.sngValue9
                                                If objZukei.intType = 17 Or objZukei.intType = 25 Then
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 * objZukei.sngValue9
                                                End If
                                                If objZukei.intType = 46 Then
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 * objZukei.sngValue9
                                                End If
                                                If objZukei.intType = 43 Then
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 * objZukei.sngValue9

                                                    lngDistVal = objZukei.lngValue5 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue6 - lngPlanTop

                                                    objZukei.lngValue5 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                    objZukei.lngValue6 = lngPlanTop + lngDistVal2 * objZukei.sngValue9
                                                End If
                                                If objZukei.intType = 53 Then '変換点をコーナー部から画像原点へ変換(1/4)
                                                    lngDistVal = objZukei.lngValue3 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue4 - lngPlanTop

                                                    objZukei.lngValue3 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                    objZukei.lngValue4 = lngPlanTop + lngDistVal2 * objZukei.sngValue9

                                                    lngDistVal = objZukei.lngValue5 - lngPlanLeft
                                                    lngDistVal2 = objZukei.lngValue6 - lngPlanTop

                                                    objZukei.lngValue5 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                                    objZukei.lngValue6 = lngPlanTop + lngDistVal2 * objZukei.sngValue9
                                                End If
                                            End If

                                        End If

                                    End If

                                End If

                            Else

                                ' Shapes that belong to a room move only their anchor in values 1
                                ' and 2, and only when chkZumenArea_ON returns 1 or 2. They go
                                ' through the same steps: unscale, shift and rescale.
                                If chkZumenArea_ON(objZukei.intType) = 1 Or chkZumenArea_ON(objZukei.intType) = 2 Then

                                    If Not objZukei.sngValue9 = 1 Then   'イメージサイズ変更なし
                                        lngDistVal = objZukei.lngValue1 - lngPlanLeft
                                        lngDistVal2 = objZukei.lngValue2 - lngPlanTop

                                        objZukei.lngValue1 = lngPlanLeft + lngDistVal / objZukei.sngValue9
                                        objZukei.lngValue2 = lngPlanTop + lngDistVal2 / objZukei.sngValue9
                                    End If

                                    objZukei.lngValue1 = objZukei.lngValue1 - lngNextDiffX
                                    objZukei.lngValue2 = objZukei.lngValue2 - lngNextDiffY

                                    If Not objZukei.sngValue9 = 1 Then   'イメージサイズ変更なし
                                        lngDistVal = objZukei.lngValue1 - lngPlanLeft
                                        lngDistVal2 = objZukei.lngValue2 - lngPlanTop

                                        objZukei.lngValue1 = lngPlanLeft + lngDistVal * objZukei.sngValue9
                                        objZukei.lngValue2 = lngPlanTop + lngDistVal2 * objZukei.sngValue9
                                    End If

                                End If

                            End If

                            ' Puts back the scale saved before the temporary frame ratio, so that
                            ' value is saved as it was read.
                            objZukei.sngValue9 = sngEnlargeHeight
                            objZukei = Nothing

                        End If

                    Next

                    ' Writes the adjusted shapes, together with the resized frame and image, back
                    ' to this plan sheet.
                    Call UpdateZukeiData(intCnt3)

                End If

            End If

            ' Empties the collection so the next sheet starts with only its own shapes.
            For intCnt = 1 To mcolZukeisEdit2Area.Count
                mcolZukeisEdit2Area.Remove(1)
            Next

        Next intCnt3

        strMsg = "図面の差替え処理が終了しました。" & vbCrLf & vbCrLf & _
                        "以下の情報が書き換えられました。" & vbCrLf & _
                        "　・図面情報" & vbCrLf
        ' The three sheet flags decide which lines the final message gets. The drawing-information
        ' line is always there.
        If intMsg(0) = 1 Then
            strMsg = strMsg & "　・プランニングのシンボル位置情報" & vbCrLf
        End If
        If intMsg(1) = 1 Then
            strMsg = strMsg & "　・申請用プラン図のシンボル情報" & vbCrLf
        End If
        If intMsg(2) = 1 Then
            strMsg = strMsg & "　・客先用プラン図のシンボル情報" & vbCrLf
        End If

        intMsg2 = 0
        For intCnt = 0 To 2
            If intMsg(intCnt) = 1 Then
                intMsg2 = 1
                Exit For
            End If
        Next intCnt
        ' If any shapes were touched, the message adds that loading or swapping a drawing on this
        ' tab is no longer possible.
        If intMsg2 = 1 Then
            strMsg = strMsg & vbCrLf & _
                     "この図面に対して「図面読込」「図面差替」は" & vbCrLf & _
                     "できません。"
        End If

        MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "図面差し替え")

        If intMsg2 = 1 Then
            ' Disables the split container of drawing tabs 1 to 4 to keep that promise. Any other
            ' drawing id disables nothing.
            Select Case L_W.ZumenID
                Case 1
                    SplitContainer1.Enabled = False
                Case 2
                    SplitContainer2.Enabled = False
                Case 3
                    SplitContainer3.Enabled = False
                Case 4
                    SplitContainer4.Enabled = False
            End Select
        End If

    End Sub

End Class
