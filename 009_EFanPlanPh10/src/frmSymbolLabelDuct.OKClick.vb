' Builds the duct symbol labels when the dialog's OK button is pressed. On the first drawing it
' first checks the price option. It then removes every existing label figure (group numbers 1 to
' 399) from mcolZukeis, along with this drawing's tblZukeiKigou rows, and turns each checked,
' not-hidden row of flexKikiList into one numbered group of figures laid out across or down the
' page. Each group is a caption, an optional pasted picture, an equipment symbol sized from master
' tables or from tblZukeiD, one or two name texts and a frame. Rows whose column 23 code is not in
' a fixed list also get a tblZukeiKigou row, and their marks are copied into matching base figures
' of mcolZukeisDuctPlan after the old marks have been cleared. On the first drawing the cost boxes
' are rebuilt and LayIni, the layout data and tblMituSitei's tax flags are saved; legend settings
' are then recorded, frmMain's legend controls and window are restored and the dialog closes with
' OK.
Option Strict Off
Option Explicit On
Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole label build in one pass and leaves only through the early price-check exit or
    ''' the final Close. It reads and changes state shared with the rest of the class: mcolZukeis
    ''' receives the new figures, items of mcolZukeisDuctPlan get their strKigou marks, and
    ''' flexKikiList's current Row is moved as each row is processed. Database work goes through
    ''' gcmd and gcmdMst, and each reader is closed before the same command object runs its next
    ''' query.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim Cnt1, Cnt2 As Short
        Dim j As Integer
        ' aaaX and aaaY hold the pasted picture's drawn size for the current row. When a row has
        ' no bitmap only aaaY is reset, so aaaX keeps the width left by the previous row.
        Dim aaaX, aaaY, aaaaX As Integer
        Dim Sym_PictW, Sym_PictH As Integer
        Dim Label_PosX, Label_PosY As Integer
        Dim lngLabelDefW, Cnt27 As Integer
        Dim SmFontSz As Integer
        Dim SymStrings As String
        Dim Sym_FileName, SymFullPath As String
        Dim ZumenType As Short
        Dim Zukei1 As Zukei
        ' KeepPict saves LayIni.Pict so the temporary size of 24 used while drawing can be put
        ' back. It is restored inside the first-drawing block before WriteSettings and again after
        ' that block for later drawings.
        Dim KeepPict As Short
        Dim sngRatio As Single
        Dim intCnt As Short
        Dim ZukeiKubun As Short
        Dim intKouji As Short
        'LEADCHEKのNO
        Dim intNo As Short
        Dim cntYoko, cntTate As Short

        ' leadMain is indexed from zero while ZumenID starts at 1, so drawing 1 measures its page
        ' against frmMain.leadMain(0). intNo is used only for those page-size lookups in the
        ' symbol sizing and layout steps.
        intNo = L_W.ZumenID - 1
        ' cntYoko is incremented each time the layout step wraps to a new line or column of
        ' labels.
        cntYoko = 1
        cntTate = 0

        '価格設定

        '１件目の図面のとき、
        If L_W.ZumenID <= 1 Then
            Dim intFlg As Short
            Dim strErrMsg As String

            intFlg = 0
            strErrMsg = ""

            intFlg = 0
            ' The price choice is required only on the first drawing (ZumenID 1 or lower). intFlg
            ' records whether either radio button was checked, and gIni.intTaxFlg gets 0 for
            ' optKakaku_0 and 1 for optKakaku_1 before anything else happens.
            If optKakaku_0.Checked Then
                gIni.intTaxFlg = 0
                intFlg = 1
            End If
            If optKakaku_1.Checked Then
                gIni.intTaxFlg = 1
                intFlg = 1
            End If
            ' With neither option checked, the handler shows the message and returns before
            ' anything is deleted or drawn. The dialog is not closed, so the user can pick an
            ' option and press OK again.
            If intFlg = 0 Then
                MsgBox("「価格設定」の指定がされていません。", MsgBoxStyle.Information, "価格設定")
                Exit Sub
            End If
        End If

        '同一図面番号の警報ｼﾝﾎﾞﾙﾗﾍﾞﾙがあるか
        KeepPict = LayIni.Pict
        ' Pict is forced to 24 for the whole build, and every m2b(LayIni.Pict ...) size below
        ' scales from it. For example, a bitmap 200 wide and 400 high is drawn at m2b(12) by
        ' m2b(24).
        LayIni.Pict = 24
        ' j collects the highest group number in the range 1 to 399. Group 0 (base figures) and
        ' groups of 400 and above, such as the 800, 900 and 950 cost boxes, are ignored by this
        ' scan.
        j = 0

        For Cnt1 = 1 To mcolZukeis.Count()
            'グループ番号が１−３９９の警報ｼﾝﾎﾞﾙﾗﾍﾞﾙ情報の最大番号を取得
            Zukei1 = mcolZukeis.Item(Cnt1)
            If Zukei1.lngGroopNo > 0 And Zukei1.lngGroopNo < 400 Then
                If Zukei1.lngGroopNo > j Then
                    j = Zukei1.lngGroopNo
                End If
            End If
            Zukei1 = Nothing
        Next

        'ｼﾝﾎﾞﾙﾗﾍﾞﾙ情報がある場合
        j = j + 1
        If j > 1 Then
            MsgBox("既にある「ｼﾝﾎﾞﾙﾗﾍﾞﾙ」を破棄し、設定内容で作成します。", MsgBoxStyle.OkOnly, "ｼﾝﾎﾞﾙﾗﾍﾞﾙ作成")
            ' Resume Next covers UndoFileSet and the removal loop, so an error in either is
            ' skipped and execution carries on with the next statement until GoTo 0 turns normal
            ' error handling back on.
            On Error Resume Next
            UndoFileSet()
            ' Each pass removes the first item whose group is 1 to 399 and then restarts the scan,
            ' because removing from the collection shifts the later indexes down. A pass that
            ' finds nothing completes the For with Cnt1 = Count + 1, which ends the Do. An empty
            ' collection ends it at once, since For 1 To 0 leaves Cnt1 at 1, which equals 0 + 1.
            Do
                For Cnt1 = 1 To mcolZukeis.Count()
                    Zukei1 = mcolZukeis.Item(Cnt1)
                    If (Zukei1.lngGroopNo > 0 And Zukei1.lngGroopNo < 400) Then
                        mcolZukeis.Remove(Cnt1)
                        Exit For
                    End If
                    Zukei1 = Nothing
                Next
                If Cnt1 = mcolZukeis.Count + 1 Then
                    Exit Do
                End If
            Loop
            On Error GoTo 0

            j = j + 1
        End If

        'シンボルラベル作成時はj=1で新規でスタート
        j = 1

        'ＤＢ更新(吹き出し向き）
        If optDirection_0.Checked Then
            LayIni.Direction1 = 0
        Else
            LayIni.Direction1 = 1
        End If

        'ダクトシンボルラベルの場合の図面情報
        ZumenType = 2

        'tblZukeiKigouの関連ﾚｺｰﾄﾞ削除
        gcmd.CommandText = "DELETE from tblZukeiKigou " & _
                " WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & ZumenType
        ' All rows for this ZumenID and ZumenType are cleared first, including the 9999 legend
        ' rows written at the end. This lets the dialog be run repeatedly on the same drawing
        ' without piling up duplicate rows.
        gcmd.ExecuteNonQuery()

        ' intKouji remembers that frmMain was maximized. The form is set to Normal and hidden
        ' during the build, then maximized and shown again just before the dialog closes.
        intKouji = 0
        If frmMain.WindowState = FormWindowState.Maximized Then
            frmMain.WindowState = FormWindowState.Normal
            frmMain.Hide()
            intKouji = 1
        End If

        '描画用変数
        Label_PosX = m2b(25)

        '吹き出しの高さを取得
        If LayIni.Hanrei1 = 0 Then Label_PosY = m2b(30) Else Label_PosY = m2b(20)

        'ダクト機器プランに常設されるシンボル機器(種別ｺｰﾄﾞ34、35）以外の場合、ｼﾝﾎﾞﾙの記号表示をクリア
        Cnt2 = 0
        ' Base figures of the duct plan (group 0) lose their strKigou mark, except types 34 and
        ' 35. As a result, only marks written again by the marking step later in the row loop are
        ' present after this run.
        For Cnt2 = 1 To mcolZukeisDuctPlan.Count()
            Zukei1 = mcolZukeisDuctPlan.Item(Cnt2)
            If Zukei1.lngGroopNo = 0 Then
                If Zukei1.intType = 34 Or Zukei1.intType = 35 Then
                Else
                    Zukei1.strKigou = ""
                End If
            End If
            Zukei1 = Nothing
        Next

        'ペーストピクチャーコントロールを非表示に
        leadPicturePaste.Visible = False

        ' Row is moved to the header row and then to the last row before the loop selects each
        ' checked row in turn.
        flexKikiList.Row = 0

        flexKikiList.Row = flexKikiList.Rows.Count - 1
        ' Only rows whose column 7 checkbox is checked and whose column 13 is not -1 produce a
        ' label. Every other row is skipped without advancing j.
        For Cnt1 = 1 To flexKikiList.Rows.Count - 1
            'チェックボックスがＯＮで且つ非表示に設定されていない場合
            If flexKikiList.GetCellCheck(Cnt1, 7) = C1.Win.C1FlexGrid.CheckEnum.Checked And _
                flexKikiList.Item(Cnt1, 13) <> -1 Then

                'フォーカスセット
                flexKikiList.Row = Cnt1
                ' Once Row is set, every Item(flexKikiList.Row, n) read below refers to this
                ' checked row, including the reads in the symbol, database and marking steps.
                flexKikiList.Focus()

                'ペーストする機器ピクチャーの大きさを取得
                If leadPicturePastePic.Bitmap = 0 Then
                    ' With no bitmap loaded, aaaY is set to 0 and no picture figure is added
                    ' further down; aaaX is left unchanged.
                    aaaY = 0

                ElseIf leadPicturePastePic.BitmapWidth < leadPicturePastePic.BitmapHeight Then
                    ' The longer side of the bitmap is fitted to m2b(Pict) and the shorter side is
                    ' scaled by the aspect ratio. For a bitmap 300 wide and 150 high, the else
                    ' branch gives aaaX = m2b(24) and aaaY = m2b(12).
                    aaaX = m2b(LayIni.Pict * leadPicturePastePic.BitmapWidth / leadPicturePastePic.BitmapHeight)
                    aaaY = m2b(LayIni.Pict)
                Else
                    aaaX = m2b(LayIni.Pict)
                    aaaY = m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth)
                End If

                'ラベルのオブジェクトにセット
                SymStrings = RTrim(lblLabel.Text)

                ' The first figure of each label is a caption text (type 26) carrying
                ' lblLabel.Text with trailing spaces removed, measured with font size 3.
                Zukei1 = New Zukei()

                '文字列
                Zukei1.intType = 26
                '文字ｻｲｽﾞ
                SmFontSz = 3
                Zukei1.intType = 26
                '始点座標計算
                Zukei1.lngValue1 = Label_PosX + c2bX(5)
                Zukei1.lngValue2 = Label_PosY + 83
                '文字列幅、返し
                Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                lngLabelDefW = Zukei1.lngValue5

                If Zukei1.lngValue5 < aaaX Then
                    Sym_PictW = aaaX + SmFontSz * 2
                Else
                    Sym_PictW = Zukei1.lngValue5 + SmFontSz * 4
                End If

                ' Every frame ends up with the same width, 30 + 180 = 210. That width is used for
                ' the frame box and for the wrap tests of the layout step.
                Sym_PictW = 30 + 180

                '文字列高、返し
                Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                '枠の高さ計算（文字列高）
                Sym_PictH = Zukei1.lngValue2 + Zukei1.lngValue6 - Label_PosY + (SmFontSz * 2)

                'フォントタイプ値を設定
                Zukei1.lngValue7 = 3
                ' sngValue9 = 1 is set on each text, frame and rule figure built in this handler.
                ' For text figures, lngValue7 carries the font size, here 3 to match SmFontSz.
                Zukei1.sngValue9 = 1
                Zukei1.strStrings = SymStrings
                ' Every figure of one label (caption, picture, symbol, names and frame) shares
                ' group number j. That shared number is how the removal loop at the start of the
                ' next run finds and discards them.
                Zukei1.lngGroopNo = j
                'Add用
                mcolZukeis.Add(Zukei1)
                ' Zukei1 is cleared after each Add so the next figure starts from a fresh New
                ' Zukei; the collection keeps the object that was added.
                Zukei1 = Nothing

                ' The picture figure (type 18) is added only when a bitmap is loaded in
                ' leadPicturePastePic.
                If Not leadPicturePastePic.Bitmap = 0 Then
                    Zukei1 = New Zukei()

                    Zukei1.intType = 18
                    '右端(枠のX)座標点計算
                    aaaaX = Label_PosX + 5
                    If aaaX < Sym_PictW Then
                        aaaaX = ((Sym_PictW - aaaX) / 2)
                    End If
                    aaaaX = (Sym_PictW - aaaX) - c2bX(5)
                    'structの座標値代入

                    Zukei1.lngValue1 = Label_PosX + aaaaX
                    '開始座標計算
                    Zukei1.lngValue2 = Label_PosY + c2bY(5)

                    'アスペクト比１以下の場合

                    If leadPicturePastePic.BitmapWidth < leadPicturePastePic.BitmapHeight Then
                        ' The picture figure repeats the aspect fit used for aaaX and aaaY. A
                        ' picture wider than it is high is shrunk further so that its fitted
                        ' height stays at most 71.
                        Zukei1.lngValue5 = m2b(LayIni.Pict * leadPicturePastePic.BitmapWidth / leadPicturePastePic.BitmapHeight)
                        Zukei1.lngValue6 = m2b(LayIni.Pict)
                    Else
                        Zukei1.lngValue5 = m2b(LayIni.Pict)
                        Zukei1.lngValue6 = m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth)
                        If m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth) > 71 Then
                            ' sngRatio scales both sides by the same factor so the aspect ratio is
                            ' kept. A fitted height of 142 gives a ratio of 0.5 and halves width
                            ' and height alike.
                            sngRatio = 71 / m2b(LayIni.Pict * leadPicturePastePic.BitmapHeight / leadPicturePastePic.BitmapWidth)

                            Zukei1.lngValue5 = Zukei1.lngValue5 * sngRatio
                            Zukei1.lngValue6 = Zukei1.lngValue6 * sngRatio
                        End If
                    End If

                    ' strStrings takes the source path held in the picture control's Tag. The
                    ' figure keeps that source path even when a copy is made below.
                    Zukei1.strStrings = leadPicturePastePic.Tag
                    ' The file is copied into the data folder only when the Tag path equals column
                    ' 16 of this row, with both sides trimmed before comparing.
                    If Trim(Zukei1.strStrings) = Trim(flexKikiList.Item(flexKikiList.Row, 16)) Then
                        Sym_FileName = GetFileName(Trim(Zukei1.strStrings))

                        ' Resume Next makes a failed FileCopy silent, whether the source is
                        ' missing, the target folder is absent or the file is locked. The picture
                        ' figure is added either way.
                        On Error Resume Next

                        ' The target path is strDataFolder, then the trimmed L_W.KanriNo, then the
                        ' file name taken from the source path, joined with backslashes.
                        SymFullPath = gIni.strDataFolder & "\" & Trim(L_W.KanriNo) & "\" & Sym_FileName
                        FileCopy(Trim(Zukei1.strStrings), SymFullPath)

                        On Error GoTo 0
                    End If
                    Zukei1.lngGroopNo = j

                    'ピクチャーコントロールオブジェクトのLEADプロパティを設定
                    Zukei1.leadLoad = frmMain.leadSub

                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing
                End If

                ' intCnt is fixed at 2, so every m2b(2.5 * intCnt) below is m2b(5) and every m2b(5
                ' * intCnt) is m2b(10).
                intCnt = 2
                ' The third figure is the equipment symbol. Its shape depends on column 23 and the
                ' duct categories in column 24, and for other equipment on the type code in column
                ' 19 and the tblZukeiD lookup.
                Zukei1 = New Zukei

                '種別
                ZukeiKubun = flexKikiList.Item(flexKikiList.Row, 19)

                '始点座標計算
                If flexKikiList.Item(flexKikiList.Row, 23) = "SW" Then

                ElseIf flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then
                    ' A duct row draws a type 43 figure as a horizontal segment from offset 15 to
                    ' offset 40 at a single height. lngValue3 and lngValue4 are set equal to the
                    ' end point held in lngValue5 and lngValue6.
                    Zukei1.intType = 43
                    Zukei1.lngValue1 = Label_PosX + c2bX(15)
                    Zukei1.lngValue2 = Label_PosY + c2bY(15)
                    Zukei1.lngValue5 = Label_PosX + c2bX(40)
                    Zukei1.lngValue6 = Zukei1.lngValue2
                    Zukei1.lngValue3 = Zukei1.lngValue5
                    Zukei1.lngValue4 = Zukei1.lngValue6

                    ' The template has eight comma fields. Fields 2, 3, 4 and 7 are replaced with
                    ' values taken from the row; the others stay as written.
                    SymStrings = "1,R,50,50φ,Duct50,5,36,D0"

                    Dim sbuf() As String
                    Dim StrKikiType, StrKikiMeiName As String
                    Dim DuctSize, CutSet, SbufCnt As Short

                    ReDim sbuf(-1)

                    ' Column 23 must hold the type prefix and the size separated by a hyphen. For
                    ' a name P-100, the prefix is P and DuctSize is 100; a name without a hyphen
                    ' has no sbuf(1) to read.
                    StrKikiMeiName = flexKikiList.Item(flexKikiList.Row, 23)
                    StrKikiType = ""
                    DuctSize = 0
                    CutSet = 0
                    sbuf = StrKikiMeiName.Split("-"c)
                    StrKikiType = sbuf(0)
                    DuctSize = CIntSafty(sbuf(1))
                    ' sbuf is passed to SplitStringByDelimiter together with the template. The
                    ' writes to indexes 2 to 7 that follow rely on sbuf then holding the
                    ' template's fields, and the returned count bounds the join loop.
                    SbufCnt = SplitStringByDelimiter(SymStrings, sbuf, ",")

                    ' With DuctSize 100 and prefix P, the joined string becomes
                    ' 1,R,100,100φ,Duct100,5,36,P.
                    sbuf(2) = DuctSize
                    sbuf(3) = DuctSize & "φ"
                    sbuf(4) = "Duct" & DuctSize
                    sbuf(7) = StrKikiType

                    Zukei1.strStrings = ""
                    ' The join puts a comma between fields but none after the last one, rebuilding
                    ' the comma list with the replaced values.
                    For CutSet = 0 To SbufCnt - 1
                        Zukei1.strStrings = Zukei1.strStrings & sbuf(CutSet)
                        If CutSet = SbufCnt - 1 Then
                        Else
                            Zukei1.strStrings = Zukei1.strStrings & ","
                        End If
                    Next

                    ' lngValue7 is chosen from the duct size: 50→4, 75→22, 100→5, 125→6, 150→7,
                    ' 200→8, 250→9, 300→10, 350→11, 999→12. Any other size leaves lngValue7 as the
                    ' new figure has it.
                    Select Case DuctSize
                        Case 50
                            Zukei1.lngValue7 = 4
                        Case 100
                            Zukei1.lngValue7 = 5
                        Case 125
                            Zukei1.lngValue7 = 6
                        Case 150
                            Zukei1.lngValue7 = 7
                        Case 200
                            Zukei1.lngValue7 = 8
                        Case 250
                            Zukei1.lngValue7 = 9
                        Case 300
                            Zukei1.lngValue7 = 10
                        Case 350
                            Zukei1.lngValue7 = 11
                        Case 999
                            Zukei1.lngValue7 = 12
                        Case 75
                            Zukei1.lngValue7 = 22
                    End Select

                ElseIf (flexKikiList.Item(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ") Or (flexKikiList.Item(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ") _
                        Or (flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)") Then
                    '排気ﾀﾞｸﾄの場合
                    Zukei1.intType = 43
                    ' Exhaust, supply and other ducts get the same segment geometry and string
                    ' build as the plain duct branch. Only the template's last field differs, and
                    ' that field is overwritten with the type prefix in both branches.
                    Zukei1.lngValue1 = Label_PosX + c2bX(15)
                    Zukei1.lngValue2 = Label_PosY + c2bY(15)
                    Zukei1.lngValue5 = Label_PosX + c2bX(40)
                    Zukei1.lngValue6 = Zukei1.lngValue2
                    Zukei1.lngValue3 = Zukei1.lngValue5
                    Zukei1.lngValue4 = Zukei1.lngValue6

                    SymStrings = "1,R,50,50φ,Duct50,5,36,C0"
                    Dim sbuf() As String
                    Dim StrKikiType, StrKikiMeiName As String
                    Dim DuctSize, CutSet, SbufCnt As Short

                    ReDim sbuf(-1)

                    StrKikiMeiName = flexKikiList.Item(flexKikiList.Row, 23)
                    StrKikiType = ""
                    DuctSize = 0
                    CutSet = 0
                    sbuf = StrKikiMeiName.Split("-"c)
                    StrKikiType = sbuf(0)
                    DuctSize = CIntSafty(sbuf(1))
                    SbufCnt = SplitStringByDelimiter(SymStrings, sbuf, ",")

                    sbuf(2) = DuctSize
                    sbuf(3) = DuctSize & "φ"
                    sbuf(4) = "Duct" & DuctSize
                    sbuf(7) = StrKikiType

                    Zukei1.strStrings = ""
                    For CutSet = 0 To SbufCnt - 1
                        Zukei1.strStrings = Zukei1.strStrings & sbuf(CutSet)
                        If CutSet = SbufCnt - 1 Then
                        Else
                            Zukei1.strStrings = Zukei1.strStrings & ","
                        End If
                    Next

                    ' This branch uses the same size-to-lngValue7 table as the plain duct branch.
                    Select Case DuctSize
                        Case 50
                            Zukei1.lngValue7 = 4
                        Case 100
                            Zukei1.lngValue7 = 5
                        Case 125
                            Zukei1.lngValue7 = 6
                        Case 150
                            Zukei1.lngValue7 = 7
                        Case 200
                            Zukei1.lngValue7 = 8
                        Case 250
                            Zukei1.lngValue7 = 9
                        Case 300
                            Zukei1.lngValue7 = 10
                        Case 350
                            Zukei1.lngValue7 = 11
                        Case 999
                            Zukei1.lngValue7 = 12
                        Case 75
                            Zukei1.lngValue7 = 22
                    End Select

                Else
                    ' Other equipment starts with the column 19 code as its type. The code may be
                    ' replaced further down by the type found in tblZukeiD.
                    Zukei1.intType = ZukeiKubun

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + c2bX(35)
                    ' Symbols start 35 across and 15 down from the label origin; several types
                    ' shift this point in the branches below.
                    Zukei1.lngValue2 = Label_PosY + c2bY(15)

                    '排気、排気ｼｬｯﾀｰ付、吸気、換気扇、扇風機、
                    'ｳｲﾝｸﾞﾌｧﾝ、ArtFfan,周波数調整、プレートヒーター、
                    '空調機、副資材(種別33)
                    If Zukei1.intType = 27 Or Zukei1.intType = 42 Or _
                            Zukei1.intType = 29 Or Zukei1.intType = 30 Or _
                            Zukei1.intType = 31 Or Zukei1.intType = 32 Or _
                            Zukei1.intType = 54 Or Zukei1.intType = 34 Or _
                            Zukei1.intType = 35 Or Zukei1.intType = 36 Or _
                            Zukei1.intType = 37 Or Zukei1.intType = 38 Or _
                            Zukei1.intType = 39 Or Zukei1.intType = 40 Or _
                            Zukei1.intType = 41 Or Zukei1.intType = 33 Or _
                            Zukei1.intType = 59 Or _
                            Zukei1.intType = 61 Or _
                            Zukei1.intType = 63 Then
                        ' For the listed symbol types, the size follows the page bitmap of this
                        ' drawing. A bitmap narrower than the 1.4142857… width-to-height ratio
                        ' scales by its height over 189; a wider one scales by its width over
                        ' 267.3. Because 267.3 / 189 equals that ratio, both formulas give the
                        ' same size at the threshold.
                        If frmMain.leadMain(intNo).BitmapWidth / frmMain.leadMain(intNo).BitmapHeight < (1.4142857142857144) Then
                            Zukei1.lngValue5 = m2b(6 * (frmMain.leadMain(intNo).BitmapHeight / 3.9375) / 189)
                        Else
                            Zukei1.lngValue5 = m2b(6 * (frmMain.leadMain(intNo).BitmapWidth / 3.9375) / 267.3)
                        End If
                        ' The result is never below m2b(5), however small the page bitmap is.
                        If Zukei1.lngValue5 < m2b(5) Then
                            Zukei1.lngValue5 = m2b(5)
                        End If
                    ElseIf Zukei1.intType = 55 Or Zukei1.intType = 56 Then
                        '給排気口
                        Zukei1.lngValue5 = m2b(4)
                        ' Types 55 and 56 get a square size of m2b(4), with lngValue3 and
                        ' lngValue7 equal to it, and move down by m2b(3).
                        Zukei1.lngValue7 = Zukei1.lngValue5
                        Zukei1.lngValue3 = Zukei1.lngValue5
                        Zukei1.lngValue2 = Zukei1.lngValue2 + m2b(3)
                    ElseIf Zukei1.intType = 57 Then
                        '給排気口高さ(排気・給気）
                        Zukei1.lngValue5 = m2b(4) * 3
                        ' Type 57 is three times m2b(4) long with lngValue7 of m2b(4), and it is
                        ' shifted right by m2b(3).
                        Zukei1.lngValue7 = m2b(4)
                        Zukei1.lngValue1 = Zukei1.lngValue1 + m2b(3)
                    ElseIf Zukei1.intType = 14 Or Zukei1.intType = 15 Or _
                        Zukei1.intType = 16 Then
                        ' Types 14, 15 and 16 use m2b(4). Every other type not named in this chain
                        ' uses m2b(6).
                        Zukei1.lngValue5 = m2b(4)
                    Else
                        Zukei1.lngValue5 = m2b(6)
                    End If

                    ' The second chain mainly sets lngValue6. The listed types get 0, types 19, 20
                    ' and 47 get a value equal to their lngValue5, and any type not matched gets
                    ' 90.
                    If Zukei1.intType = 14 Or Zukei1.intType = 15 Or _
                            Zukei1.intType = 16 Or Zukei1.intType = 27 Or _
                            Zukei1.intType = 42 Or Zukei1.intType = 29 Or _
                            Zukei1.intType = 30 Or Zukei1.intType = 31 Or _
                            Zukei1.intType = 32 Or Zukei1.intType = 54 Or _
                            Zukei1.intType = 34 Or Zukei1.intType = 35 Or _
                            Zukei1.intType = 36 Or Zukei1.intType = 37 Or _
                            Zukei1.intType = 38 Or Zukei1.intType = 39 Or _
                            Zukei1.intType = 40 Or Zukei1.intType = 41 Or _
                            Zukei1.intType = 33 Or _
                            Zukei1.intType = 59 Or _
                            Zukei1.intType = 61 Or _
                            Zukei1.intType = 63 Then
                        Zukei1.lngValue6 = 0
                    ElseIf Zukei1.intType = 55 Or Zukei1.intType = 56 Then
                        '給排気口
                        Zukei1.lngValue5 = m2b(4)
                        Zukei1.lngValue7 = Zukei1.lngValue5
                        Zukei1.lngValue3 = Zukei1.lngValue5
                        Zukei1.lngValue2 = Zukei1.lngValue2 + m2b(3)

                    ElseIf Zukei1.intType = 57 Then
                        '給排気口高さ(排気・給気）
                        Zukei1.lngValue5 = m2b(4) * 3
                        Zukei1.lngValue7 = m2b(4)
                        Zukei1.lngValue1 = Zukei1.lngValue1 + m2b(3)

                    ElseIf Zukei1.intType = 19 Then
                        ' Types 19 and 20 grow by a factor of 1.2 into a square and move up and
                        ' left by m2b(3). For example, a size of 60 becomes 72 for both lngValue5
                        ' and lngValue6.
                        Zukei1.lngValue5 = Zukei1.lngValue5 * 1.2
                        Zukei1.lngValue6 = Zukei1.lngValue5
                        Zukei1.lngValue1 = Zukei1.lngValue1 - m2b(3)
                        Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(3)

                    ElseIf Zukei1.intType = 20 Then
                        Zukei1.lngValue5 = Zukei1.lngValue5 * 1.2
                        Zukei1.lngValue6 = Zukei1.lngValue5
                        Zukei1.lngValue1 = Zukei1.lngValue1 - m2b(3)
                        Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(3)

                    ElseIf Zukei1.intType = 47 Then
                        Zukei1.lngValue5 = Zukei1.lngValue5
                        Zukei1.lngValue6 = Zukei1.lngValue5
                        Zukei1.lngValue1 = Zukei1.lngValue1 - m2b(3)
                        Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(3)

                    ElseIf Zukei1.intType = 21 Then
                        ' Type 21 grows by a factor of 1.2 with lngValue6 of 0, type 22 is reset
                        ' to m2b(4), and type 23 moves up by m2b(2).
                        Zukei1.lngValue5 = Zukei1.lngValue5 * 1.2
                        Zukei1.lngValue6 = 0
                    ElseIf Zukei1.intType = 22 Then
                        Zukei1.lngValue5 = m2b(4)
                        Zukei1.lngValue6 = 0
                    ElseIf Zukei1.intType = 23 Then
                        Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(2)
                        Zukei1.lngValue6 = 0
                    Else
                        Zukei1.lngValue6 = 90
                    End If
                    'プレートヒーター、遠隔地設置型
                    If Zukei1.intType = 29 Or Zukei1.intType = 30 Then
                        ' These per-type overrides run after both chains and take precedence over
                        ' them. Types 29 and 30 become m2b(5) with 90. Types 32 and 54 become
                        ' m2b(6) with 270 and colour MstrColorName_B; type 33 gets the same with
                        ' MstrColorName_C. Type 48 becomes m2b(6) with 270.
                        Zukei1.lngValue5 = m2b(2.5 * intCnt)
                        Zukei1.lngValue6 = 90
                    End If

                    '給気シャッターの場合
                    If Zukei1.intType = 32 Then
                        Zukei1.lngValue5 = m2b(6)
                        Zukei1.lngValue6 = 270
                        Zukei1.strColorCodeName = MstrColorName_B
                    End If

                    'Y換気の場合(暫定)
                    If Zukei1.intType = 33 Then
                        Zukei1.lngValue5 = m2b(6)
                        Zukei1.lngValue6 = 270
                        Zukei1.strColorCodeName = MstrColorName_C
                    End If

                    '押し上げファンTYPEの場合
                    If Zukei1.intType = 54 Then
                        Zukei1.lngValue5 = m2b(6)
                        Zukei1.lngValue6 = 270
                        Zukei1.strColorCodeName = MstrColorName_B
                    End If

                    '換気扇(ＪＩＳ過剰隠蔽）
                    If Zukei1.intType = 48 Then
                        Zukei1.lngValue5 = m2b(6)
                        Zukei1.lngValue6 = 270
                    End If

                    ' Types 55, 56 and 57 end with lngValue6 = 0, whatever the chains set.
                    If Zukei1.intType = 55 Or Zukei1.intType = 56 Then
                        '給排気口の場合
                        Zukei1.lngValue6 = 0
                    End If

                    If Zukei1.intType = 57 Then
                        Zukei1.lngValue6 = 0
                    End If

                    If Zukei1.intType = 27 Then
                        ' Type 27 takes its drawn proportions from the master tables: first
                        ' tbl_Hontai by main part number, then tbl_Hontai_PAC when the part is a
                        ' PAC unit.
                        Dim Sm_DX_D, Sm_DX_W, Sm_DX_Bath_W, Sm_DX_Bath_D As Short
                        Dim Sm_AIR_D, Sm_AIR_W, Sm_AIR_H As Short
                        Dim SmBunri, SmKityou As Integer
                        Dim strHinban As String

                        Sm_DX_D = 0
                        Sm_DX_W = 0
                        Sm_DX_Bath_W = 0
                        Sm_DX_Bath_D = 0
                        Sm_AIR_D = 0
                        Sm_AIR_W = 0
                        Sm_AIR_H = 0

                        '機器メインPNを取得
                        strHinban = GetMainPN(Trim(flexKikiList.Item(flexKikiList.Row, 25)))

                        ' Single quotes in the part number are doubled so that a quote inside it
                        ' stays part of the SQL literal.
                        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "' Order by MainPN"
                        gdbRDMst = gcmdMst.ExecuteReader()

                        ' Every matching row is processed, and the last row read decides the size.
                        ' The size variables are not reset between rows, so a NULL column keeps
                        ' the value read from the previous row.
                        Do While gdbRDMst.Read()

                            '横長ｼｬｯﾀｰ、連動轟ﾀﾞﾝﾊﾟ、横長ﾀﾞﾝﾊﾟ以外の場合
                            If Zukei1.intType <> 6 And Zukei1.intType <> 9 And Zukei1.intType <> 5 Then

                                '機器サイズD
                                If Not IsDBNull(gdbRDMst("SizeD")) Then
                                    Sm_DX_D = gdbRDMst("SizeD")
                                End If

                                '機器サイズW
                                If Not IsDBNull(gdbRDMst("SizeW")) Then
                                    Sm_DX_W = gdbRDMst("SizeW")
                                End If

                                ' With no depth, the symbol is m2b(5), or m2b(10) when IsRoofUnit
                                ' reports a roof unit for the row's KikiFlg_N.
                                If Sm_DX_D = 0 Then
                                    Zukei1.lngValue5 = m2b(2.5 * intCnt)

                                    If IsRoofUnit(CLngSafty(CStr(gdbRDMst("KikiFlg_N")))) = 1 Then
                                        Zukei1.lngValue5 = m2b(5 * intCnt)
                                    End If
                                Else
                                    '長さ
                                    If Sm_DX_D > Sm_DX_W Then

                                        ' The longer of depth and width gets m2b(10), and the
                                        ' other side is scaled by W/D or D/W. For example, depth
                                        ' 300 and width 600 give lngValue5 = m2b(10) and lngValue7
                                        ' = half of it.
                                        Zukei1.lngValue7 = m2b(5 * intCnt)
                                        Zukei1.lngValue5 = Zukei1.lngValue7 * (Sm_DX_W / Sm_DX_D)

                                    Else

                                        Zukei1.lngValue5 = m2b(5 * intCnt)
                                        Zukei1.lngValue7 = Zukei1.lngValue5 * (Sm_DX_D / Sm_DX_W)

                                    End If

                                    'サイズW,D取得
                                    If Not IsDBNull(gdbRDMst("Bath_SizeW")) Then
                                        Sm_DX_Bath_W = gdbRDMst("Bath_SizeW")
                                    End If

                                    If Not IsDBNull(gdbRDMst("Bath_SizeD")) Then
                                        Sm_DX_Bath_D = gdbRDMst("Bath_SizeD")
                                    End If

                                    'サイズが分離型の場合は分離して描画する
                                    If Sm_DX_Bath_D <> 0 Then
                                        ' A separate bath part splits the m2b(10) length between
                                        ' the main body and the bath in proportion to their
                                        ' depths. Depth 300 with bath depth 100 gives 3/4 to
                                        ' lngValue5 and 1/4 to lngValue3, and each part's other
                                        ' side follows its own depth-to-width ratio. The symbol
                                        ' also moves left by 10.
                                        SmBunri = Sm_DX_D + Sm_DX_Bath_D
                                        Zukei1.lngValue5 = m2b(5 * intCnt) * (Sm_DX_D / SmBunri)
                                        Zukei1.lngValue7 = Zukei1.lngValue5 * (Sm_DX_D / Sm_DX_W)
                                        Zukei1.lngValue3 = m2b(5 * intCnt) * (Sm_DX_Bath_D / SmBunri)
                                        Zukei1.lngValue4 = Zukei1.lngValue3 * (Sm_DX_Bath_D / Sm_DX_Bath_W)
                                        Zukei1.lngValue1 = Zukei1.lngValue1 - 10
                                    End If

                                    'キャビネット新タイプの場合
                                    If IsKityou_Ten_New(GetKikiFlg_N(strHinban)) = 1 Then
                                        ' For the new cabinet type, the length is split as if a
                                        ' half-depth part followed the body. For depth 300,
                                        ' lngValue5 is m2b(10) × 300 / 450, which is two thirds of
                                        ' m2b(10), and the symbol moves down by 5.
                                        SmKityou = Sm_DX_D + (Sm_DX_D / 2)
                                        Zukei1.lngValue5 = m2b(5 * intCnt) * (Sm_DX_D / SmKityou)
                                        Zukei1.lngValue7 = Zukei1.lngValue5 * (Sm_DX_D / Sm_DX_W)
                                        Zukei1.lngValue2 = Zukei1.lngValue2 + 5
                                    End If

                                    'ｴｱｺﾝ取付新ﾊﾟﾀｰﾝ
                                    If IsAirRAC(GetKikiFlg_N(strHinban)) = 1 Then
                                        Zukei1.lngValue3 = Zukei1.lngValue5 * (50 / Sm_DX_W)
                                        Zukei1.lngValue4 = Zukei1.lngValue5 * (200 / Sm_DX_W)
                                        Zukei1.lngValue3 = 1
                                        Zukei1.lngValue4 = 8
                                    End If

                                End If

                            End If
                        Loop

                        ' The reader must be closed before gcmdMst runs the PAC query below.
                        gdbRDMst.Close()

                        'PAC
                        If IsPAC(GetKikiFlg_N(strHinban)) = 1 Then
                            '機器サイズ取得
                            Dim pac_wind As Short
                            ' PAC units use only the first tbl_Hontai_PAC row (Exit Do). Its size
                            ' replaces the tbl_Hontai result and is then reduced to 0.8, so
                            ' m2b(10) becomes 0.8 × m2b(10).
                            pac_wind = 0

                            '本体
                            gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban"
                            gdbRDMst = gcmdMst.ExecuteReader()

                            Do While gdbRDMst.Read()
                                '機器サイズW
                                Sm_DX_W = CIntSafty(gdbRDMst("SizeW").ToString)
                                '機器サイズD
                                Sm_DX_D = CIntSafty(gdbRDMst("SizeD").ToString)

                                ' With no depth, both sides are m2b(5) before the 0.8 reduction.
                                If Sm_DX_D = 0 Then
                                    Zukei1.lngValue5 = m2b(2.5 * intCnt)
                                    Zukei1.lngValue7 = m2b(2.5 * intCnt)
                                Else
                                    If Sm_DX_D > Sm_DX_W Then
                                        Zukei1.lngValue7 = m2b(5 * intCnt)
                                        Zukei1.lngValue5 = Zukei1.lngValue7 * (Sm_DX_W / Sm_DX_D)
                                    Else
                                        Zukei1.lngValue5 = m2b(5 * intCnt)
                                        Zukei1.lngValue7 = Zukei1.lngValue5 * (Sm_DX_D / Sm_DX_W)
                                    End If

                                End If

                                'パッケージエアコンのシンボルも小さくする
                                Zukei1.lngValue5 = Zukei1.lngValue5 * 0.8
                                Zukei1.lngValue7 = Zukei1.lngValue7 * 0.8

                                'PAC_WIND
                                pac_wind = CIntSafty(gdbRDMst("PAC_WIND").ToString)

                                Zukei1.lngValue3 = Zukei1.lngValue5 * (50 / Sm_DX_W)
                                Zukei1.lngValue4 = Zukei1.lngValue5 * (200 / Sm_DX_W)
                                Zukei1.lngValue3 = 1
                                Zukei1.lngValue4 = 8

                                Exit Do

                            Loop
                            gdbRDMst.Close()

                        End If

                    End If

                    'サイレンスボックス
                    If Zukei1.intType = 59 Then
                        Dim Sm_DX_D, Sm_DX_W As Short
                        Dim strHinban As String

                        Sm_DX_D = 0
                        Sm_DX_W = 0

                        '機器メインPNを取得
                        strHinban = GetMainPN(Trim(flexKikiList.Item(flexKikiList.Row, 25)))

                        ' The silence box reads only the first tbl_SilenceBOX row. With a depth,
                        ' the fitted size is reduced to 0.7 and moved right by c2bX(4); with no
                        ' depth, it is m2b(5), neither reduced nor moved.
                        gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX='" & Replace(strHinban, "'", "''") & "' Order by MainPN_SBOX"
                        gdbRDMst = gcmdMst.ExecuteReader()

                        Do While gdbRDMst.Read()
                            '機器サイズW
                            Sm_DX_W = CIntSafty(gdbRDMst("SizeW").ToString)
                            '機器サイズD
                            Sm_DX_D = CIntSafty(gdbRDMst("SizeD").ToString)

                            If Sm_DX_D = 0 Then
                                Zukei1.lngValue5 = m2b(2.5 * intCnt)
                            Else
                                '長さ
                                If Sm_DX_D > Sm_DX_W Then

                                    Zukei1.lngValue7 = m2b(5 * intCnt)
                                    Zukei1.lngValue5 = Zukei1.lngValue7 * (Sm_DX_W / Sm_DX_D)

                                Else

                                    Zukei1.lngValue5 = m2b(5 * intCnt)
                                    Zukei1.lngValue7 = Zukei1.lngValue5 * (Sm_DX_D / Sm_DX_W)

                                End If
                                '0.7倍
                                Zukei1.lngValue5 = Zukei1.lngValue5 * 0.7
                                Zukei1.lngValue7 = Zukei1.lngValue7 * 0.7

                                Zukei1.lngValue1 = Zukei1.lngValue1 + c2bX(4)

                            End If
                            Exit Do

                        Loop
                        gdbRDMst.Close()

                    End If

                    If Zukei1.intType = 42 Then
                        Zukei1.lngValue7 = Zukei1.lngValue5
                    End If

                    ' Type 22 moves down by 5 and gets 90, overriding the 0 set by the second
                    ' chain.
                    If Zukei1.intType = 22 Then
                        '吹出し口は下端に合わせる
                        Zukei1.lngValue2 = Zukei1.lngValue2 + 5
                        Zukei1.lngValue6 = 90
                    End If

                    'フィルタータイプ
                    If flexKikiList.Item(flexKikiList.Row, 18) = 1 Or flexKikiList.Item(flexKikiList.Row, 18) = 2 Then

                        ' Column 18 values 1 and 2 are stored as lngKikiType. When column 28 is 3,
                        ' the part number is also set to Zyunkan.
                        Zukei1.lngKikiType = flexKikiList.Item(flexKikiList.Row, 18)

                        If flexKikiList.Item(flexKikiList.Row, 28) = 3 Then
                            Zukei1.strHinban = "Zyunkan"
                        End If
                    End If
                    ' Column 18 codes set lngValue7 as follows. Codes 33, 43, 330–339 and 430–439
                    ' give 3. Codes 34, 44, 3401 and 4401 give 4 with lngKigouPos 1, and 31 and 41
                    ' give 1. Codes 341 and 441 give 41, and 342 and 442 give 42, both lifted by
                    ' c2bY(4). These sets do not overlap, so each code matches at most one of
                    ' these rules.
                    If (flexKikiList.Item(flexKikiList.Row, 18) = 33 Or _
                            flexKikiList.Item(flexKikiList.Row, 18) = 43 Or _
                            ((flexKikiList.Item(flexKikiList.Row, 18) >= 330) And _
                             (flexKikiList.Item(flexKikiList.Row, 18) <= 339)) Or _
                            ((flexKikiList.Item(flexKikiList.Row, 18) >= 430) And _
                             (flexKikiList.Item(flexKikiList.Row, 18) <= 439))) Then
                        Zukei1.lngValue7 = 3
                    End If

                    '機器種別コードが34,44だった場合
                    If flexKikiList.Item(flexKikiList.Row, 18) = 34 Or flexKikiList.Item(flexKikiList.Row, 18) = 44 Then
                        Zukei1.lngValue7 = 4
                        Zukei1.lngKigouPos = 1
                    End If

                    '機器種別コードが3401,4401だった場合
                    If flexKikiList.Item(flexKikiList.Row, 18) = 3401 Or flexKikiList.Item(flexKikiList.Row, 18) = 4401 Then
                        Zukei1.lngValue7 = 4
                        Zukei1.lngKigouPos = 1
                    End If

                    '機器種別コードが31,41だった場合
                    If flexKikiList.Item(flexKikiList.Row, 18) = 31 Or flexKikiList.Item(flexKikiList.Row, 18) = 41 Then
                        Zukei1.lngValue7 = 1
                    End If

                    '表示を下揃えにする
                    If flexKikiList.Item(flexKikiList.Row, 18) = 341 Or flexKikiList.Item(flexKikiList.Row, 18) = 441 Then
                        Zukei1.lngValue7 = 41
                        Zukei1.lngValue2 = Zukei1.lngValue2 - c2bY(4)
                    End If

                    If flexKikiList.Item(flexKikiList.Row, 18) = 342 Or flexKikiList.Item(flexKikiList.Row, 18) = 442 Then
                        Zukei1.lngValue7 = 42
                        Zukei1.lngValue2 = Zukei1.lngValue2 - c2bY(4)
                    End If

                    Dim intKeinou As Short
                    Dim intCnt2 As Short
                    Dim arySymStrings() As String
                    Dim strName As String
                    Dim strNaiken As String

                    ' intKeinou (column 22) is matched against field 6 of the comma-separated
                    ' Strings of each tblZukeiD record of this drawing. The first record that
                    ' matches supplies the symbol's string and type.
                    intKeinou = flexKikiList.Item(flexKikiList.Row, 22)
                    intCnt2 = 0
                    ReDim arySymStrings(-1)
                    strName = ""
                    strNaiken = ""

                    gcmd.CommandText = "select * from tblZukeiD" & _
                        " WHERE ZumenID=" & L_W.ZumenID & _
                            " ORDER BY ZumenID"
                    gdbRD = gcmd.ExecuteReader

                    Do While gdbRD.Read()

                        strName = gdbRD("Strings").ToString
                        intCnt2 = SplitStringByDelimiter(strName, arySymStrings, ",")
                        ' The check needs at least seven fields so that index 6 exists; records
                        ' with fewer fields are skipped.
                        If intCnt2 > 6 Then
                            If CDbl(arySymStrings(6)) = intKeinou Then
                                ' The type chosen so far from column 19 is replaced by the
                                ' record's ZukeiType mapping, while the sizes and offsets computed
                                ' for the earlier type stay. A ZukeiType not listed below leaves
                                ' intType as it was, although strStrings is still replaced.
                                Zukei1.strStrings = strName

                                Select Case gdbRD("ZukeiType").ToString
                                    Case "zktSymbolFan"
                                        Zukei1.intType = 5
                                    Case "zktSymbolFan2"
                                        Zukei1.intType = 6
                                        ' zktSymbolFan2 is the only mapping here that also sets
                                        ' lngValue6, to 90.
                                        Zukei1.lngValue6 = 90
                                    Case "zktSymbolFan3"
                                        Zukei1.intType = 7
                                    Case "zktSymbolFan4"
                                        Zukei1.intType = 8
                                    Case "zktSymbolFan5"
                                        Zukei1.intType = 9
                                    Case "zktSymbolFan6"
                                        Zukei1.intType = 10
                                    Case "zktSymbolFan7"
                                        Zukei1.intType = 11
                                    Case "zktSymbolFan8"
                                        Zukei1.intType = 12
                                    Case "zktSymbolFan9"
                                        Zukei1.intType = 13
                                    Case "zktSymbolVent0"
                                        Zukei1.intType = 14
                                    Case "zktSymbolVent1"
                                        Zukei1.intType = 15
                                    Case "zktSymbolVent2"
                                        Zukei1.intType = 16
                                    Case "zktLabel"
                                        Zukei1.intType = 17
                                    Case "zktBox"
                                        Zukei1.intType = 0
                                    Case "zktFillBox"
                                        Zukei1.intType = 19
                                    Case "zktBoxNonArea"
                                        '範囲用長方形の場合
                                        Zukei1.intType = 24
                                    Case "zktFillBoxRange"
                                        Zukei1.intType = 20
                                    Case "zktFillBoxGril"
                                        '点線用長方形
                                        Zukei1.intType = 47
                                    Case "zktFillBoxNetu"
                                        '暖気、冷気用
                                        Zukei1.intType = 21
                                    Case "zktFillBoxQhi"
                                        Zukei1.intType = 22
                                    Case "zktFillBox30"
                                        Zukei1.intType = 23
                                    Case "zktSymbolNano"
                                        Zukei1.intType = 51
                                    Case "zktLine"
                                        Zukei1.intType = 25
                                    Case "zktPicture"
                                        Zukei1.intType = 18
                                        'ピクチャーコントロールオブジェクトのLEADプロパティを設定
                                        Zukei1.leadLoad = frmMain.leadSub
                                    Case "zktText"
                                        Zukei1.intType = 26
                                    Case "zktSymbolMainUnit"
                                        Zukei1.intType = 27
                                    Case "zktSymbolMainUnit2"
                                        Zukei1.intType = 28
                                    Case "zktSymbolJUnit"
                                        Zukei1.intType = 42
                                    Case "zktSymbolHoodSp"
                                        Zukei1.intType = 29
                                    Case "zktSymbolHoodEx"
                                        Zukei1.intType = 30
                                    Case "zktSymbolVentBox"
                                        Zukei1.intType = 31
                                    Case "zktSymbolYKan"
                                        'Y換気の場合(暫定)
                                        Zukei1.intType = 32
                                    Case "zktSymbolTYKan"
                                        '押し上げファンTYPEの場合
                                        Zukei1.intType = 54
                                    Case "zktSymbolKKan"
                                        '換気扇(ＪＩＳ過剰隠蔽）
                                        Zukei1.intType = 48
                                    Case "zktSymbolFloorConnO"
                                        'フロアコンセント床上配線出幅
                                        Zukei1.intType = 34
                                    Case "zktSymbolFloorConnI"
                                        'フロアコンセント床下配線出幅
                                        Zukei1.intType = 35
                                    Case "zktSymbolAirOut"
                                        '空調機外
                                        Zukei1.intType = 36
                                    Case "zktSymbolAirIn"
                                        '空調機内
                                        Zukei1.intType = 37
                                    Case "zktSymbolAirOut2"
                                        '空調機2形外
                                        Zukei1.intType = 38
                                    Case "zktSymbolAirIn2"
                                        '空調機2形内
                                        Zukei1.intType = 39
                                    Case "zktSymbolAirOut3"
                                        '空調機3形外
                                        Zukei1.intType = 40
                                    Case "zktSymbolAirIn3"
                                        '空調機3形内
                                        Zukei1.intType = 41
                                    Case "zktSymbolAirOutVHS"
                                        '給気口
                                        Zukei1.intType = 55
                                    Case "zktSymbolAirInVHS"
                                        '排気口
                                        Zukei1.intType = 56
                                    Case "zktSymbolAirInKitchen", "zktSymbolAirInKitch"
                                        '給排気口高さ（排気・給気）
                                        Zukei1.intType = 57
                                    Case "zktSymbolChanber"
                                        Zukei1.intType = 33

                                        Dim buff() As String
                                        Dim ZukeiStrCnt As Short
                                        Dim ZukeiKijyun As Short
                                        Dim ZukeiWidth As Short
                                        Dim ZukeiHeight As Short
                                        ReDim buff(-1)
                                        ZukeiStrCnt = SplitStringByDelimiter(Zukei1.strStrings, buff, ",")

                                        ZukeiKijyun = 0
                                        ' For zktSymbolChanber, field 10 of the string picks the
                                        ' shape reference. A ten-field string has no field 10 and
                                        ' uses 5, which matches no case below.
                                        If ZukeiStrCnt = 10 Then
                                            ZukeiKijyun = 5
                                        Else
                                            ZukeiKijyun = buff(10)
                                        End If

                                        ZukeiWidth = 0
                                        ZukeiHeight = 0

                                        '形は旧式サイズと、新式4サイズは、高さ基準で統一
                                        Select Case ZukeiKijyun
                                            ' Reference 41 makes lngValue7 = lngValue5 × 700 /
                                            ' 530, about 1.32 times. References 42 to 47 keep
                                            ' lngValue7 equal to lngValue5, and other references
                                            ' leave lngValue7 unchanged.
                                            Case 41
                                                ZukeiWidth = 530
                                                ZukeiHeight = 700
                                                Zukei1.lngValue7 = Zukei1.lngValue5 * (ZukeiHeight / ZukeiWidth)

                                            Case 42 To 47
                                                ZukeiWidth = 750
                                                ZukeiHeight = 750
                                                Zukei1.lngValue7 = Zukei1.lngValue5 * (ZukeiHeight / ZukeiWidth)

                                            Case 71 To 76
                                                ZukeiWidth = 600
                                        End Select

                                    Case "zktBezier"
                                        Zukei1.intType = 43
                                    Case "zktRangeArea"
                                        Zukei1.intType = 44
                                    Case "zktRatio"
                                        Zukei1.intType = 45
                                    Case "zktBezier3"
                                        Zukei1.intType = 46
                                    Case "zktSymbolDuctConn"
                                        Zukei1.intType = 49
                                    Case "zktSymbolDamper"
                                        Zukei1.intType = 50
                                    Case "zktSymbolSBox"
                                        Zukei1.intType = 59
                                    Case "zktSymbolRoofUnit"
                                        Zukei1.intType = 61
                                    Case "zktSymbolPACUnit"
                                        Zukei1.intType = 63
                                End Select

                                ' Types 40 and 41 also take lngKigouPos from the record's KigouPos
                                ' column.
                                If Zukei1.intType = 40 Or Zukei1.intType = 41 Then
                                    '排気ｷｬﾋﾞ
                                    Zukei1.lngKigouPos = CIntSafty(gdbRD("KigouPos").ToString)
                                End If
                                ' Exit Do stops at the first matching record, so later matching
                                ' records are ignored.
                                Exit Do
                            End If
                        End If
                    Loop

                    ' gdbRD must be closed before gcmd is used again in the marking step.
                    gdbRD.Close()

                    ' Types 38 and 39 whose lngValue7 is not 1 are moved to Label_PosY + c2bY(16)
                    ' when field 11 of the string is ZEN. The Dimcnt > 11 test guarantees that
                    ' field 11 exists.
                    If Zukei1.intType = 38 Or Zukei1.intType = 39 Then

                        Dim buf() As String
                        Dim Dimcnt As Short

                        ReDim buf(-1)

                        If Zukei1.lngValue7 = 1 Then

                        Else
                            Dimcnt = SplitStringByDelimiter(Zukei1.strStrings, buf, ",")

                            If Dimcnt > 11 Then
                                If buf(11) = "ZEN" Then
                                    Zukei1.lngValue2 = Label_PosY + c2bY(16)
                                End If
                            End If

                        End If

                    End If
                End If

                ' Whatever branch ran, including the SW row that sets no fields, the symbol gets
                ' the group number and frmMain.leadSub and is added to the collection.
                Zukei1.lngGroopNo = j
                Zukei1.leadLoad = frmMain.leadSub
                mcolZukeis.Add(Zukei1)
                Zukei1 = Nothing

                '機器名称
                SymStrings = Trim(lblKikiType.Text)
                Cnt27 = 0
                ' The name from lblKikiType is drawn with font size 4 at offset 6,6 from the label
                ' origin, and its measured width is kept in Cnt27.
                Zukei1 = New Zukei()

                '文字列
                Zukei1.intType = 26
                '文字ｻｲｽﾞ
                SmFontSz = 4
                Zukei1.intType = 26
                '始点座標計算
                Zukei1.lngValue1 = Label_PosX + c2bX(6)
                Zukei1.lngValue2 = Label_PosY + c2bY(6)
                '文字列幅、返し
                Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                ' Cnt27 is added to the second name's Y below, so the second name's vertical
                ' position depends on this measured value.
                Cnt27 = Zukei1.lngValue5
                lngLabelDefW = Zukei1.lngValue5
                '文字列高、返し
                Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                'フォントタイプ値を設定
                Zukei1.lngValue7 = SmFontSz
                Zukei1.sngValue9 = 1
                Zukei1.strStrings = SymStrings
                Zukei1.lngGroopNo = j
                'Add用
                mcolZukeis.Add(Zukei1)
                Zukei1 = Nothing

                '第２機器名称
                If Trim(lblKikiType2.Text) <> "" Then
                    ' The second name is drawn only when lblKikiType2 has non-blank text, using
                    ' font size 3. In that case SmFontSz stays 3 for the layout gap after the
                    ' frame, instead of 4.
                    SymStrings = Trim(lblKikiType2.Text)
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '文字ｻｲｽﾞ
                    SmFontSz = 3
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + c2bX(2)
                    Zukei1.lngValue2 = Label_PosY + c2bY(6) + Cnt27 - c2bY(3)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    lngLabelDefW = Zukei1.lngValue5
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing
                End If

                '枠
                Zukei1 = New Zukei()
                ' The frame (a type 0 box) spans Sym_PictW by Sym_PictH from the label origin.
                ' Zukei1 is kept after Add because the layout step reads the frame's position and
                ' size.
                Zukei1.intType = 0
                Zukei1.lngValue1 = Label_PosX
                Zukei1.lngValue2 = Label_PosY
                Zukei1.lngValue5 = Sym_PictW
                Zukei1.lngValue6 = Sym_PictH
                Zukei1.sngValue9 = 1
                Zukei1.lngGroopNo = j

                mcolZukeis.Add(Zukei1)

                '吹き出し向きに合わせて描画する方向を決定
                Select Case LayIni.Direction1
                    Case 0
                        '横に描画する場合
                        Label_PosX = Zukei1.lngValue1 + Zukei1.lngValue5 + SmFontSz
                        If Label_PosX + Sym_PictW > c2bX(frmMain.leadMain(intNo).Width) Then
                            Label_PosX = m2b(25)

                            Label_PosY = Label_PosY + Zukei1.lngValue6 + SmFontSz
                            If Label_PosY + Sym_PictH > c2bX(frmMain.leadMain(intNo).Height) Then
                                If LayIni.Hanrei1 = 0 Then
                                    Label_PosY = m2b(30)
                                Else
                                    Label_PosY = m2b(20)
                                End If
                            End If
                            cntYoko = cntYoko + 1
                        End If

                    Case 1
                        '縦に描画する場合
                        Label_PosY = Zukei1.lngValue2 + Zukei1.lngValue6 + SmFontSz
                        If Label_PosY + Sym_PictW > (c2bX(frmMain.leadMain(intNo).Height) - m2b(20)) Then

                            If LayIni.Hanrei1 = 0 Then
                                Label_PosY = m2b(30)
                            Else
                                Label_PosY = m2b(20)
                            End If
                            Label_PosX = Label_PosX + Zukei1.lngValue5 + SmFontSz
                            If Label_PosX + Sym_PictW > c2bX(frmMain.leadMain(intNo).Width) Then
                                Label_PosX = m2b(25)
                            End If

                            cntYoko = cntYoko + 1
                        End If
                End Select
                Zukei1 = Nothing

                ' Rows whose column 23 code is in this list get no tblZukeiKigou row and no
                ' marking. Every other code goes through Case Else.
                Select Case flexKikiList.Item(flexKikiList.Row, 23)

                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"

                    Case Else

                        'DB更新(実線、破線、波線は除く）
                        Dim SymKiki_Type, SelectNotch, intCnt3 As Short
                        Dim LengthP As Single
                        Dim SymHinban, strMainPN, Haikikara, SymKubun, L_Ono As String

                        SelectNotch = 0
                        L_Ono = ""
                        LengthP = 0
                        Haikikara = ""
                        ' SymHinban (column 25), SymKiki_Type (column 18) and SymKubun (column 8)
                        ' are the part number, type code and mark that the INSERT writes and that
                        ' the marking loop compares against.
                        SymHinban = flexKikiList.Item(flexKikiList.Row, 25)
                        SymKiki_Type = flexKikiList.Item(flexKikiList.Row, 18)
                        SymKubun = flexKikiList.Item(flexKikiList.Row, 8)
                        ' SelectNotch, L_Ono, Haikikara and LengthP come from fixed grid columns.
                        ' The INSERT stores some of them, and the marking loop compares the rest
                        ' with duct plan data.
                        SelectNotch = CIntSafty(flexKikiList.Item(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_SelectNotch))
                        L_Ono = Trim(flexKikiList.Item(flexKikiList.Row, 35))
                        Haikikara = Trim(flexKikiList.Item(flexKikiList.Row, 37))
                        LengthP = CSngSafty(flexKikiList.Item(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_LenP))

                        ' A blank mark is stored as a single space rather than an empty string.
                        If Trim(SymKubun) = "" Then
                            SymKubun = " "
                        End If

                        ' The ? markers are filled in the order the parameters are added, so the
                        ' four AddWithValue calls must stay in the order Hinban, Kigou, Ono,
                        ' HaikiKara. Clearing the parameters before and after keeps stale values
                        ' off the later plain-text commands on gcmd.
                        gcmd.Parameters.Clear()
                        gcmd.CommandText = "INSERT INTO tblZukeiKigou " & _
                        "values(" & L_W.ZumenID & "," & ZumenType & "," & SymKiki_Type & ",?,?," & SelectNotch & ",?,?)"
                        gcmd.Parameters.AddWithValue("@Hinban", SymHinban)
                        gcmd.Parameters.AddWithValue("@Kigou", SymKubun)
                        gcmd.Parameters.AddWithValue("@Ono", L_Ono)
                        gcmd.Parameters.AddWithValue("@HaikiKara", Haikikara)
                        gcmd.ExecuteNonQuery()
                        gcmd.Parameters.Clear()

                        ' strMainPN lets the final match accept either the row's part number or
                        ' its main part number.
                        strMainPN = ""
                        '機器本体の背番号を取得
                        strMainPN = GetMainPN(SymHinban)

                        ' Every base figure (group 0) of the duct plan is tested against this row.
                        ' A match writes SymKubun into its strKigou, and one row can mark several
                        ' figures.
                        For intCnt3 = 1 To mcolZukeisDuctPlan.Count()
                            Zukei1 = mcolZukeisDuctPlan.Item(intCnt3)
                            If Zukei1.lngGroopNo = 0 Then

                                Select Case flexKikiList.Item(flexKikiList.Row, 23)
                                    Case "E", "F", "A", "G", "H", "a"
                                        Dim buf2() As String
                                        Dim BuzaiID, LenP2, DP1 As Short
                                        Dim dblLenP As Single

                                        '配列をクリア
                                        ReDim buf2(-1)
                                        BuzaiID = 0
                                        DP1 = 0
                                        LenP2 = 0
                                        ' BuzaiID comes from field 6 and LenP2 from field 9 of the
                                        ' duct plan figure's string, so the string must have at
                                        ' least ten fields.
                                        buf2 = Zukei1.strStrings.Split(","c)
                                        BuzaiID = buf2(6)
                                        LenP2 = CIntSafty(buf2(9))

                                        '部材ﾃｰﾌﾞﾙから仕様パターンコードを取得
                                        gcmd.CommandText = "select * from tblBuzaiD" & _
                                                        " WHERE BuzaiID=" & BuzaiID & _
                                                            " ORDER BY BuzaiID"
                                        gdbRD = gcmd.ExecuteReader

                                        Do While gdbRD.Read()
                                            ' Only the first tblBuzaiD row is read; DP1 stays 0
                                            ' when no row exists.
                                            DP1 = CIntSafty(gdbRD("Dp1").ToString)
                                            Exit Do
                                        Loop
                                        gdbRD.Close()

                                        dblLenP = 0
                                        ' A connection length is looked up only for DP1 values 41,
                                        ' 42, 2, 3 or 4: by BuzaiID_2 when DP1 is 2 and by
                                        ' BuzaiID_1 otherwise. Other DP1 values leave dblLenP at
                                        ' 0.
                                        If DP1 = 41 Or DP1 = 42 Or DP1 = 2 Or DP1 = 3 Or DP1 = 4 Then
                                            If DP1 = 2 Then
                                                '接続情報テーブルから関連情報を取得
                                                gcmd.CommandText = "select * from tblConnD" & _
                                                                    " WHERE BuzaiID_2=" & BuzaiID & _
                                                                    " ORDER BY BuzaiID_2"
                                            Else
                                                '接続情報テーブルから関連情報を取得
                                                gcmd.CommandText = "select * from tblConnD" & _
                                                                    " WHERE BuzaiID_1=" & BuzaiID & _
                                                                    " ORDER BY BuzaiID_1"
                                            End If

                                            gdbRD = gcmd.ExecuteReader

                                            Do While gdbRD.Read()
                                                ' Only the first tblConnD row's Dlen is read.
                                                dblLenP = CSngSafty(gdbRD("Dlen").ToString)
                                                Exit Do
                                            Loop
                                            gdbRD.Close()
                                        End If

                                        '機器種別、機器本体PNが一致するデータを更新
                                        If Zukei1.lngKikiType = SymKiki_Type Then
                                            If Zukei1.strHinban = SymHinban Then

                                                If SymKiki_Type = 33 Or SymKiki_Type = 43 _
                                                Or (SymKiki_Type >= 330 And SymKiki_Type <= 339) _
                                                Or (SymKiki_Type >= 430 And SymKiki_Type <= 439) Then

                                                    ' For 33, 43 and the 330–339 and 430–439 ranges, a
                                                    ' mark needs DP1 of 3 and an equal connection
                                                    ' length. Field 1 must be G or H for 33 and 330–339,
                                                    ' and A or a for 43 and 430–439.
                                                    If DP1 = 3 Then

                                                        Select Case SymKiki_Type
                                                            Case 33
                                                                If buf2(1) = "G" Or buf2(1) = "H" Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If

                                                            Case 43
                                                                If buf2(1) = "A" Or buf2(1) = "a" Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If

                                                            Case 330 To 339
                                                                '単数用（左排）
                                                                If buf2(1) = "G" Or buf2(1) = "H" Then
                                                                    ' For the ranges, the last digit must equal LenP2.
                                                                    ' SymKiki_Type 332 gives 332 Mod 330 = 2, so only a
                                                                    ' figure whose field 9 is 2 is marked.
                                                                    If SymKiki_Type Mod 330 = LenP2 Then
                                                                        If LengthP = dblLenP Then
                                                                            Zukei1.strKigou = SymKubun
                                                                        End If
                                                                    End If
                                                                End If
                                                            Case 430 To 439
                                                                '単数用（右排）
                                                                If buf2(1) = "A" Or buf2(1) = "a" Then
                                                                    If SymKiki_Type Mod 430 = LenP2 Then
                                                                        If LengthP = dblLenP Then
                                                                            Zukei1.strKigou = SymKubun
                                                                        End If
                                                                    End If
                                                                End If
                                                        End Select

                                                    End If
                                                ElseIf SymKiki_Type = 34 Then
                                                    '単体に後から予備ダクトがある場合
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        ' Types 34 and 44 need DP1 4 and an equal length,
                                                        ' and 3401 and 4401 also need LenP2 of 1. Types 31
                                                        ' and 41 need DP1 1 with no length check, and 32 and
                                                        ' 42 need DP1 2 and an equal length.
                                                        If DP1 = 4 Then
                                                            If LengthP = dblLenP Then
                                                                Zukei1.strKigou = SymKubun
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 3401 Then
                                                    '単体に後から予備ダクトがある場合
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If DP1 = 4 Then
                                                            If LenP2 = 1 Then
                                                                If LengthP = dblLenP Then
                                                                    Zukei1.strKigou = SymKubun
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 44 Then
                                                    '筐体に後から予備ダクトがある場合
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If DP1 = 4 Then
                                                            If LengthP = dblLenP Then
                                                                Zukei1.strKigou = SymKubun
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 4401 Then
                                                    '筐体に後から予備ダクトがある場合
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If DP1 = 4 Then
                                                            If LenP2 = 1 Then
                                                                If LengthP = dblLenP Then
                                                                    Zukei1.strKigou = SymKubun
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 31 Then
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If DP1 = 1 Then
                                                            Zukei1.strKigou = SymKubun
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 41 Then
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If DP1 = 1 Then
                                                            Zukei1.strKigou = SymKubun
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 32 Then
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If DP1 = 2 Then
                                                            If LengthP = dblLenP Then
                                                                Zukei1.strKigou = SymKubun
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 42 Then
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If DP1 = 2 Then
                                                            If LengthP = dblLenP Then
                                                                Zukei1.strKigou = SymKubun
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 341 Or SymKiki_Type = 342 Or SymKiki_Type = 441 Or SymKiki_Type = 442 Then

                                                    ' Types 341 and 342 match field 1 of F, and 441 and
                                                    ' 442 match E, each with DP1 41 or 42 and an equal
                                                    ' length.
                                                    If Zukei1.strHinban = SymHinban Then

                                                        If SymKiki_Type = 341 Or SymKiki_Type = 342 Then
                                                            If buf2(1) = "F" Then
                                                                If DP1 = 41 Or DP1 = 42 Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If
                                                            End If
                                                        Else
                                                            If buf2(1) = "E" Then
                                                                If DP1 = 41 Or DP1 = 42 Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Else
                                                    ' Any other kiki type is marked when DP1 is none of
                                                    ' 1 to 4, regardless of field 1 and length.
                                                    If DP1 <> 3 And DP1 <> 4 And DP1 <> 1 And DP1 <> 2 Then
                                                        Zukei1.strKigou = SymKubun
                                                    End If
                                                End If
                                            End If
                                        Else
                                            '制気口種別に一致する予備機器を記号表示
                                            If SymKiki_Type = 33 Or SymKiki_Type = 43 _
                                            Or (SymKiki_Type >= 330 And SymKiki_Type <= 339) _
                                            Or (SymKiki_Type >= 430 And SymKiki_Type <= 439) Then

                                                ' Here the kiki types differ, so each rule checks
                                                ' the part number itself while following the same
                                                ' DP1, field 1 and length conditions as above. Types
                                                ' outside these lists are not marked in this branch.
                                                If Zukei1.strHinban = SymHinban Then

                                                    If DP1 = 3 Then

                                                        Select Case SymKiki_Type
                                                            Case 33
                                                                If buf2(1) = "G" Or buf2(1) = "H" Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If

                                                            Case 43
                                                                If buf2(1) = "A" Or buf2(1) = "a" Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If

                                                            Case 330 To 339
                                                                '単数用（左排）
                                                                If buf2(1) = "G" Or buf2(1) = "H" Then
                                                                    If SymKiki_Type Mod 330 = LenP2 Then
                                                                        If LengthP = dblLenP Then
                                                                            Zukei1.strKigou = SymKubun
                                                                        End If
                                                                    End If
                                                                End If
                                                            Case 430 To 439
                                                                '単数用（右排）
                                                                If buf2(1) = "A" Or buf2(1) = "a" Then
                                                                    If SymKiki_Type Mod 430 = LenP2 Then
                                                                        If LengthP = dblLenP Then
                                                                            Zukei1.strKigou = SymKubun
                                                                        End If
                                                                    End If
                                                                End If
                                                        End Select
                                                    End If
                                                End If
                                            Else
                                                If SymKiki_Type = 34 Then

                                                    '単体に後から予備ダクトがある場合
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 4 Then
                                                                If LengthP = dblLenP Then
                                                                    Zukei1.strKigou = SymKubun
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 3401 Then
                                                    '単体に後から予備ダクトがある場合
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 4 Then
                                                                If LenP2 = 1 Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 44 Then
                                                    '筐体に後から予備ダクトがある場合
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 4 Then
                                                                If LengthP = dblLenP Then
                                                                    Zukei1.strKigou = SymKubun
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 4401 Then
                                                    '筐体に後から予備ダクトがある場合
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 4 Then
                                                                If LenP2 = 1 Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 31 Then
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 1 Then
                                                                '全長一致
                                                                Zukei1.strKigou = SymKubun
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 41 Then
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 1 Then
                                                                '全長一致
                                                                Zukei1.strKigou = SymKubun
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 32 Then
                                                    If buf2(1) = "G" Or buf2(1) = "H" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 2 Then
                                                                If LengthP = dblLenP Then
                                                                    Zukei1.strKigou = SymKubun
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 42 Then
                                                    If buf2(1) = "A" Or buf2(1) = "a" Then
                                                        If Zukei1.strHinban = SymHinban Then
                                                            If DP1 = 2 Then
                                                                If LengthP = dblLenP Then
                                                                    Zukei1.strKigou = SymKubun
                                                                End If
                                                            End If
                                                        End If
                                                    End If

                                                ElseIf SymKiki_Type = 341 Or SymKiki_Type = 342 Or SymKiki_Type = 441 Or SymKiki_Type = 442 Then

                                                    If Zukei1.strHinban = SymHinban Then

                                                        If SymKiki_Type = 341 Or SymKiki_Type = 342 Then
                                                            If buf2(1) = "F" Then
                                                                If DP1 = 41 Or DP1 = 42 Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If
                                                            End If
                                                        Else
                                                            If buf2(1) = "E" Then
                                                                If DP1 = 41 Or DP1 = 42 Then
                                                                    If LengthP = dblLenP Then
                                                                        Zukei1.strKigou = SymKubun
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Case "T"

                                        '分岐ダクトの場合
                                        Dim buf2() As String
                                        Dim BuzaiID, LenP2, DP1, DP1Ken As Short

                                        '配列の初期化
                                        ReDim buf2(-1)
                                        BuzaiID = 0
                                        DP1 = 0
                                        LenP2 = 0
                                        DP1Ken = 1
                                        buf2 = Zukei1.strStrings.Split(","c)
                                        ' A T branch figure is marked when its field 10 equals the
                                        ' row's kiki type minus 90; kiki type 92 marks branch 2.
                                        ' DP1Ken stays 1 when field 1 is not T.
                                        If buf2(1) = "T" Then
                                            DP1Ken = buf2(10)

                                            'もし画面描画している該当行の枝番が一致する場合
                                            If DP1Ken = SymKiki_Type - 90 Then
                                                Zukei1.strKigou = SymKubun
                                            End If
                                        End If

                                    Case "t"

                                        '分岐ダクトの場合
                                        Dim buf2() As String
                                        Dim BuzaiID, LenP2, DP1, DP1Ken As Short

                                        '配列の初期化
                                        ReDim buf2(-1)
                                        BuzaiID = 0
                                        DP1 = 0
                                        LenP2 = 0
                                        DP1Ken = 1

                                        buf2 = Zukei1.strStrings.Split(","c)
                                        ' The lower-case t works the same way with an offset of
                                        ' 70; kiki type 71 marks branch 1.
                                        If buf2(1) = "t" Then
                                            DP1Ken = buf2(10)

                                            'もし画面描画している該当行の枝番が一致する場合
                                            If DP1Ken = SymKiki_Type - 70 Then
                                                Zukei1.strKigou = SymKubun
                                            End If
                                        End If

                                    Case "X"

                                        Dim buf2() As String
                                        Dim BuzaiID, LenP2, DP1 As Short

                                        '配列の初期化
                                        ReDim buf2(-1)
                                        BuzaiID = 0
                                        DP1 = 0
                                        LenP2 = 0

                                        buf2 = Zukei1.strStrings.Split(","c)
                                        ' X, Y and h figures are marked whenever field 1 carries
                                        ' the same letter as the row's code.
                                        If buf2(1) = "X" Then
                                            Zukei1.strKigou = SymKubun
                                        End If

                                    Case "Y"

                                        Dim buf2() As String
                                        Dim BuzaiID, LenP2, DP1 As Short

                                        '配列の初期化
                                        ReDim buf2(-1)
                                        BuzaiID = 0
                                        DP1 = 0
                                        LenP2 = 0

                                        buf2 = Zukei1.strStrings.Split(","c)
                                        If buf2(1) = "Y" Then
                                            Zukei1.strKigou = SymKubun
                                        End If

                                    Case "h"

                                        Dim buf2() As String
                                        Dim BuzaiID, LenP2, DP1 As Short

                                        '配列の初期化
                                        ReDim buf2(-1)
                                        BuzaiID = 0
                                        DP1 = 0
                                        LenP2 = 0

                                        buf2 = Zukei1.strStrings.Split(","c)
                                        If buf2(1) = "h" Then
                                            Zukei1.strKigou = SymKubun
                                        End If

                                    Case Else

                                        ' The general rule needs equal kiki types. It then decides
                                        ' intRet from the notch, hood CLR, rotation and
                                        ' natural-hood settings before comparing part numbers.
                                        If Zukei1.lngKikiType = SymKiki_Type Then
                                            Dim PH_SearchHinban, PH_SearchAddHinban, PH_SearchKigou, PH_SearchSideFootCLR As String
                                            Dim strZukeiBuf() As String
                                            Dim PH_SearchBuzaiID, PH_SearchSelectNotch, PH_SearchHontID, intRet As Short
                                            Dim PH_SearchRotate As Integer
                                            Dim strZukeiHinban, strZukeiKigou, PH_SearchSYS As String

                                            '品番は背番号を取得する
                                            PH_SearchHinban = Zukei1.strHinban
                                            PH_SearchAddHinban = Get_addPN(SymHinban)
                                            PH_SearchKigou = ""
                                            ReDim strZukeiBuf(-1)
                                            PH_SearchBuzaiID = 0
                                            PH_SearchSelectNotch = 0
                                            PH_SearchSideFootCLR = ""
                                            PH_SearchHontID = 0
                                            PH_SearchRotate = 0

                                            '部材IDを取得
                                            strZukeiBuf = Zukei1.strStrings.Split(","c)
                                            ' BuzaiID from field 6 selects the tblHinbanD row that
                                            ' supplies the part number, notch, rotation and
                                            ' HontID. Only the first row is used; with none,
                                            ' PH_SearchHinban keeps the figure's own strHinban.
                                            PH_SearchBuzaiID = strZukeiBuf(6)

                                            '機器本体の背番号を取得
                                            gcmd.CommandText = "select * from tblHinbanD" & _
                                                            " WHERE BuzaiID=" & PH_SearchBuzaiID & _
                                                                " ORDER BY BuzaiID"
                                            gdbRD = gcmd.ExecuteReader

                                            Do While gdbRD.Read()
                                                ' Hinban and Opt are joined without a separator, so
                                                ' the result is compared with full part numbers that
                                                ' include the Opt text.
                                                PH_SearchHinban = gdbRD("Hinban").ToString & gdbRD("Opt").ToString

                                                PH_SearchSelectNotch = CIntSafty(gdbRD("SelectNotch").ToString)
                                                '回転方向
                                                PH_SearchRotate = CLngSafty(gdbRD("Rotation").ToString)
                                                '本体ID
                                                PH_SearchHontID = CIntSafty(gdbRD("HontID").ToString)

                                                Exit Do
                                            Loop

                                            gdbRD.Close()

                                            ' The hood CLR is looked up only for the new wall
                                            ' type; otherwise it is empty, and an empty value can
                                            ' still equal an empty Haikikara.
                                            If IsKityou_Kabe_New(GetKikiFlg_N(SymHinban)) = 1 Then
                                                '検索側面フードCLR
                                                PH_SearchSideFootCLR = getHoodCLR(PH_SearchHinban, PH_SearchHontID, PH_SearchBuzaiID, 1)
                                            Else
                                                PH_SearchSideFootCLR = ""
                                            End If
                                            intRet = 0
                                            '画面設定に応じて、記号を表示する
                                            If gintLegend_Notch_D = 1 Then
                                                If PH_SearchSelectNotch = SelectNotch Then
                                                    '検索ハウジングCLR
                                                    If gintLegend_HoodCLR_D = 1 Then
                                                        If PH_SearchSideFootCLR = Haikikara Then
                                                            intRet = 1
                                                        End If
                                                    Else
                                                        intRet = 1
                                                    End If
                                                End If
                                            Else
                                                '検索ハウジングCLR
                                                If gintLegend_HoodCLR_D = 1 Then
                                                    If PH_SearchSideFootCLR = Haikikara Then
                                                        intRet = 1
                                                    End If
                                                Else
                                                    intRet = 1
                                                End If
                                            End If

                                            ' For duct fans, rotation overrides the filter result.
                                            ' Rows with column 18 of 11 or 21 pass only with
                                            ' Rotation 1. Other rows fail with Rotation 1 and keep
                                            ' the filter result otherwise, so a notch mismatch
                                            ' still passes for column 18 = 11 when Rotation is 1.
                                            If IsDuctFan(GetKikiFlg_N(PH_SearchHinban)) = 1 Then
                                                '本体が換気扇か、筐体に取付け可能な本体か検索する
                                                If flexKikiList.Item(flexKikiList.Row, 18) = 11 Or flexKikiList.Item(flexKikiList.Row, 18) = 21 Then
                                                    If PH_SearchRotate = 1 Then
                                                        intRet = 1
                                                    Else
                                                        intRet = 0
                                                    End If
                                                Else
                                                    If PH_SearchRotate = 1 Then
                                                        intRet = 0
                                                    Else
                                                        'Rotation以外は構造とみなし、常にOK
                                                    End If
                                                End If
                                            End If
                                            ' When column 17 is 92 or 920, tblHinbanD is read
                                            ' again. If that row's KikiType is 92 or 920 and
                                            ' getSizenYhood returns a part number, that number
                                            ' replaces PH_SearchHinban and intRet is forced to 1.
                                            If flexKikiList.Item(flexKikiList.Row, 17) = 92 Or flexKikiList.Item(flexKikiList.Row, 17) = 920 Then

                                                '同時取り付けできる品番を表示
                                                Dim strSyubetu As String
                                                Dim intSyubetu As Short
                                                Dim intKikiType As Short

                                                strSyubetu = ""
                                                intSyubetu = 0
                                                intKikiType = 0

                                                gcmd.CommandText = "select * from tblHinbanD" & _
                                                            " WHERE BuzaiID=" & PH_SearchBuzaiID & _
                                                                " ORDER BY BuzaiID"

                                                gdbRD = gcmd.ExecuteReader
                                                Do While gdbRD.Read()
                                                    intSyubetu = CIntSafty(gdbRD("HontID").ToString)

                                                    intKikiType = CIntSafty(gdbRD("KikiType").ToString)

                                                    Exit Do
                                                Loop
                                                gdbRD.Close()

                                                If intKikiType = 92 Or intKikiType = 920 Then

                                                    strSyubetu = getSizenYhood(intSyubetu)
                                                    If strSyubetu <> "" Then
                                                        PH_SearchHinban = strSyubetu
                                                        intRet = 1
                                                    End If
                                                End If
                                            End If

                                            If intRet = 1 Then
                                                ' The mark is written only when the resolved part
                                                ' number equals the row's part number or its main
                                                ' part number. A non-empty getHoodKigou result is
                                                ' appended after a hyphen, so mark K with result 2
                                                ' becomes K-2.
                                                If (PH_SearchHinban = SymHinban Or PH_SearchHinban = strMainPN) Then
                                                    Zukei1.strKigou = SymKubun

                                                    strZukeiHinban = Zukei1.strHinban
                                                    strZukeiKigou = Zukei1.strKigou
                                                    PH_SearchSYS = ""
                                                    If strZukeiHinban <> "" Then
                                                        PH_SearchSYS = getHoodKigou(Zukei1, 1, 1)

                                                        If PH_SearchSYS <> "" Then
                                                            Zukei1.strKigou = strZukeiKigou & "-" & PH_SearchSYS
                                                        End If
                                                    End If
                                                End If

                                            End If
                                        End If
                                End Select

                            End If
                            Zukei1 = Nothing
                        Next
                End Select

                ' j advances only for rows that produced a label, so group numbers stay
                ' consecutive.
                j = j + 1
            End If
        Next

        'ＩＮＩ換気量枠
        If L_W.ZumenID <= 1 Then
            '1件目のみ格納
            If optCostIni_0.Checked Then
                ' Cost settings are stored only on the first drawing. Option _0 gives 0, which
                ' makes the matching box below be drawn; otherwise the value is 1 and the box is
                ' skipped.
                LayIni.CostIni = 0
            Else
                LayIni.CostIni = 1
            End If


            If optCostRun_0.Checked Then
                LayIni.CostRun = 0
            Else
                LayIni.CostRun = 1
            End If

            If optCostPow_0.Checked Then
                LayIni.CostPow = 0
            Else
                LayIni.CostPow = 1
            End If

            ' lblDisp holds sixteen display strings. SetLabelText fills it only when at least one
            ' cost box is drawn; the two boxes here read indexes 0 to 4, and DrawLabelCostPow
            ' receives the whole array.
            Dim lblDisp(15) As String

            If LayIni.CostIni = 0 Or LayIni.CostRun = 0 Or LayIni.CostPow = 0 Then
                Call SetLabelText(lblDisp)
            End If

            'レイアウトの指定
            Label_PosX = m2b(355)
            ' The cost boxes start at X = m2b(355) and at a Y that places a block of height
            ' Heihgt1 centred on CenterTop1.
            Label_PosY = m2b(LayIni.CenterTop1 - (LayIni.Heihgt1 / 2))

            '既存のコスト表示を削除
            Do
                ' Existing cost groups 800, 900 and 950 are removed with the same
                ' restart-after-remove scan as the label removal. This happens even when no box is
                ' redrawn.
                For Cnt1 = 1 To mcolZukeis.Count()
                    Zukei1 = mcolZukeis.Item(Cnt1)
                    If Zukei1.lngGroopNo = 800 Or Zukei1.lngGroopNo = 900 Or Zukei1.lngGroopNo = 950 Then
                        mcolZukeis.Remove(Cnt1)
                        Exit For
                    End If
                    Zukei1 = Nothing
                Next
                If Cnt1 = mcolZukeis.Count + 1 Then
                    Exit Do
                End If
            Loop

            ' Boxes are drawn only when ZumenID is exactly 1. A ZumenID of 0 or below reaches the
            ' removal above but draws nothing.
            If L_W.ZumenID = 1 Then
                Dim strPriceName As String

                If LayIni.CostIni = 0 Then
                    SmFontSz = 3
                    ' Group 800 holds the initial-cost box: a 53 by 25 frame with rules at 5 and
                    ' 15 down. Captions sit at 1, 6, 11, 16 and 21 down, and the values lblDisp(0)
                    ' and lblDisp(1) sit 31 across on the two price rows, all in m2b units.
                    j = 800

                    '枠サイズ
                    Zukei1 = New Zukei()
                    Zukei1.intType = 0
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY
                    Zukei1.lngValue5 = m2b(53)
                    Zukei1.lngValue6 = m2b(25)
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    Zukei1 = New Zukei()
                    Zukei1.intType = 25 '罫線

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY + m2b(5)
                    Zukei1.lngValue3 = Label_PosX + m2b(53)
                    Zukei1.lngValue4 = Label_PosY + m2b(5)
                    Zukei1.lngValue7 = 1
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    Zukei1 = New Zukei()
                    Zukei1.intType = 25 '罫線

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY + m2b(15)
                    Zukei1.lngValue3 = Label_PosX + m2b(53)
                    Zukei1.lngValue4 = Label_PosY + m2b(15)
                    Zukei1.lngValue7 = 1
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    '文字列
                    SymStrings = "イニシャルコスト" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(1)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = "24h換気システムのみ(ダクト含む)" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(6)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    ' The price caption ends with tax included when intTaxFlg is 0 and with tax
                    ' excluded when it is 1.
                    strPriceName = "システム価格"
                    If gIni.intTaxFlg = 0 Then
                        strPriceName &= "(税込)"
                    Else
                        strPriceName &= "(税抜)"
                    End If

                    'システムの価格
                    SymStrings = strPriceName & vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(11)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    'プラン全て
                    SymStrings = "プラン全て" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(16)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    strPriceName = "トータル価格"
                    If gIni.intTaxFlg = 0 Then
                        strPriceName &= "(税込)"
                    Else
                        strPriceName &= "(税抜)"
                    End If
                    'トータルの価格
                    SymStrings = strPriceName & vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(21)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = Trim(lblDisp(0)) + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(31)
                    Zukei1.lngValue2 = Label_PosY + m2b(11)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = Trim(lblDisp(1)) + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    Zukei1.lngValue1 = Label_PosX + m2b(31)
                    Zukei1.lngValue2 = Label_PosY + m2b(21)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    ' The next box starts 30 (in m2b units) below this one: the 25 height plus a
                    ' gap of 5.
                    Label_PosY = Label_PosY + m2b(25) + m2b(5)
                End If

                If LayIni.CostRun = 0 Then
                    Dim sngTanka As Single

                    SmFontSz = 3
                    ' Group 900 holds the running-cost box: a 53 by 20 frame with rules at 5, 15
                    ' and 20 down and a divider 23 across. The text lines at 21 and 26 down fall
                    ' below the frame.
                    j = 900

                    '枠サイズ
                    Zukei1 = New Zukei()
                    Zukei1.intType = 0
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY
                    Zukei1.lngValue5 = m2b(53)
                    Zukei1.lngValue6 = m2b(20)
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    Zukei1 = New Zukei()
                    Zukei1.intType = 25 '罫線

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY + m2b(5)
                    Zukei1.lngValue3 = Label_PosX + m2b(53)
                    Zukei1.lngValue4 = Label_PosY + m2b(5)
                    Zukei1.lngValue7 = 1
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    Zukei1 = New Zukei()
                    Zukei1.intType = 25 '罫線

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY + m2b(20)
                    Zukei1.lngValue3 = Label_PosX + m2b(53)
                    Zukei1.lngValue4 = Label_PosY + m2b(20)
                    Zukei1.lngValue7 = 1
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    Zukei1 = New Zukei()
                    Zukei1.intType = 25 '罫線

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX
                    Zukei1.lngValue2 = Label_PosY + m2b(15)
                    Zukei1.lngValue3 = Label_PosX + m2b(53)
                    Zukei1.lngValue4 = Label_PosY + m2b(15)
                    Zukei1.lngValue7 = 1
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    Zukei1 = New Zukei()
                    Zukei1.intType = 25 '罫線

                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(23)
                    Zukei1.lngValue2 = Label_PosY + m2b(5)
                    Zukei1.lngValue3 = Label_PosX + m2b(23)
                    Zukei1.lngValue4 = Label_PosY + m2b(20)
                    Zukei1.lngValue7 = 1
                    Zukei1.sngValue9 = 1
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)

                    '文字列
                    SymStrings = "ランニングコスト(目安)" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(1)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = "電源周波数" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(6)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = Trim(lblDisp(2)) + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(30)
                    Zukei1.lngValue2 = Label_PosY + m2b(6)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = "消費電力(W)" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(11)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = "電気代/月(円)" + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(16)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    ' The rate text uses gIni.sngRunCost as it is set when this handler runs.
                    sngTanka = gIni.sngRunCost
                    strPriceName = "電気代は" & sngTanka & "円/kWhとして計算"
                    SymStrings = Trim(strPriceName) + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(21)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = "（24h換気機器のみで計算）" & vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(1)
                    Zukei1.lngValue2 = Label_PosY + m2b(26)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    '文字列高、返し
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = Trim(lblDisp(3)) + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    '始点座標計算
                    Zukei1.lngValue1 = Label_PosX + m2b(27)
                    Zukei1.lngValue2 = Label_PosY + m2b(11)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    SymStrings = Trim(lblDisp(4)) + vbCrLf
                    Zukei1 = New Zukei()

                    '文字列
                    Zukei1.intType = 26
                    Zukei1.lngValue1 = Label_PosX + m2b(27)
                    Zukei1.lngValue2 = Label_PosY + m2b(16)
                    '文字列幅、返し
                    Zukei1.lngValue5 = GetTextWidth(SymStrings, SmFontSz)
                    Zukei1.lngValue6 = GetTextHeight(SymStrings, SmFontSz)
                    'フォントタイプ値を設定
                    Zukei1.lngValue7 = SmFontSz
                    Zukei1.sngValue9 = 1
                    Zukei1.strStrings = SymStrings
                    Zukei1.lngGroopNo = j
                    'Add用
                    mcolZukeis.Add(Zukei1)
                    Zukei1 = Nothing

                    ' After the running-cost box, the next box starts 35 lower: 25 + 5 + 5.
                    Label_PosY = Label_PosY + m2b(25) + m2b(5) + m2b(5)
                End If

                ' The power-capacity box gets the updated position and the same lblDisp array.
                If LayIni.CostPow = 0 Then
                    '電源容量描画
                    Call DrawLabelCostPow(Label_PosX, Label_PosY, lblDisp)
                End If
            End If

            '元に戻す
            LayIni.Pict = KeepPict
            ' WriteSettings saves LayIni after Pict has been set back to its kept value, so this
            ' call does not write the temporary 24.
            LayIni.WriteSettings()
            '図面情報テーブルの更新
            UpdateLayoutData()

            '複数図面テーブル出力
            Dim DBName As String
            Dim HakoExistsFlg As Boolean

            DBName = "tblMituSitei"

            'レコードセットを開く。
            gcmd.CommandText = "select * from " & DBName
            gdbRD = gcmd.ExecuteReader

            ' tblMituSitei needs at least one row for the UPDATE below, which has no WHERE and so
            ' changes every row. An empty table first gets one row with HakoFlg 0.
            HakoExistsFlg = gdbRD.HasRows

            gdbRD.Close()

            If HakoExistsFlg = False Then

                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO " & DBName & " (HakoFlg) VALUES (0)"
                gcmd.ExecuteNonQuery()

            End If

            '価格設定を更新
            gcmd.CommandText = "UPDATE tblMituSitei"
            ' With optKakaku_0 checked, TaxFlg and TaxDispFlg become 0; otherwise both become 1.
            ' On this path the check at the top has already required one of the two options to be
            ' checked.
            If optKakaku_0.Checked = True Then
                gcmd.CommandText = gcmd.CommandText & " SET TaxFlg=0"
                gcmd.CommandText = gcmd.CommandText & " ,TaxDispFlg=0"
                gIni.intTaxFlg = 0
            Else
                gcmd.CommandText = gcmd.CommandText & " SET TaxFlg=1"
                gcmd.CommandText = gcmd.CommandText & " ,TaxDispFlg=1"
                gIni.intTaxFlg = 1
            End If
            gcmd.ExecuteNonQuery()
        End If

        ' Restoring Pict again covers later drawings, which skip the first-drawing block.
        LayIni.Pict = KeepPict

        '範囲記号
        'tblZukeiKigouに範囲出力区分の情報を追加する
        gcmd.CommandText = "INSERT INTO tblZukeiKigou " & _
                    "values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & _
                    ",'legend_notch','" & gintLegend_Notch_D & _
                    "'," & 0 & ",'','')"
        ' Three rows with kiki type 9999 record the legend notch, hood CLR and label-separation
        ' settings for this drawing. The DELETE at the start removes them on the next run.
        gcmd.ExecuteNonQuery()

        gcmd.CommandText = "INSERT INTO tblZukeiKigou " & _
                        "values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & _
                        ",'legend_HoodCLR','" & gintLegend_HoodCLR_D & _
                        "'," & 0 & ",'','')"
        gcmd.ExecuteNonQuery()

        '吹出し表示区分を追加
        gcmd.CommandText = "INSERT INTO tblZukeiKigou " & _
                        "values(" & L_W.ZumenID & "," & ZumenType & "," & 9999 & _
                        ",'HanreiBunri','" & gintHanreiBunri & _
                        "'," & 0 & ",'','')"
        gcmd.ExecuteNonQuery()

        'ラベル分離を画面で2回変更した場合の不一致を防ぐため、フラグを初期化
        If gintHanreiBunri = HanreiBunri_Bak Then
        Else
            ' When gintHanreiBunri differs from HanreiBunri_Bak, gintHanreiDisp is reset to 0 and
            ' frmMain's first display option is checked, so the option buttons agree with the
            ' flag.
            gintHanreiDisp = 0
            frmMain.optHanreiDisp(0).Checked = True
        End If

        If gintHanreiBunri = 1 Then
            ' frmMain's legend display panel is enabled only when gintHanreiBunri is 1.
            frmMain.panHanreiDisp.Enabled = True
        Else
            frmMain.panHanreiDisp.Enabled = False
        End If

        If intKouji = 1 Then
            ' frmMain is maximized and shown again only when it was maximized at the start of the
            ' handler.
            frmMain.WindowState = FormWindowState.Maximized
            frmMain.Show()
        End If

        ' Setting DialogResult to OK before Close reports a completed build to a caller that
        ' showed the form with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
