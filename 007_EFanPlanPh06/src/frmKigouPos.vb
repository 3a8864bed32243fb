' Lets the user drag the legend symbol of the shape selected in the main drawing to a new place on
' a separate preview control, then stores the move as an offset on that shape. When the form is
' first activated, DispImage saves the shared view settings in L_W. It builds a scaled copy of the
' selected Zukei and a type 52 marker in mcolKigouZukeis, draws them, and records where the symbol
' currently sits and where it would sit unmoved. The mouse handlers switch on mintCurrentMode:
' mode 2 hit-tests and sets the cursor, and mode 30 drags an XOR outline that MouseUp commits to
' the marker. OK turns the marker position into KigouX/KigouY on the real shape, and FormClosing
' restores L_W and re-enables repainting of the main view.
Option Strict Off
Option Explicit On

Public Class frmKigouPos

    '-- 図面PictureBoxの内部変数 --
    Private msngRatio As Single '現在の拡大率
    ''' <summary>
    ''' These two offsets and msngRatio are filled by DispImage before L_W is refitted to this
    ''' preview. FormClosing writes them back, because L_W is shared with the main drawing view.
    ''' </summary>
    Private msngOffsetX As Integer 'X軸オフセット位置（ビットマップ単位）
    Private msngOffsetY As Integer 'Y軸オフセット位置（ビットマップ単位）

    '-- 凡例記号位置 --
    Private mintKigouX As Integer
    ''' <summary>
    ''' mintKigouX and this field hold the symbol position reported through gintKigouX/Y after the
    ''' first Draw in DispImage, so they include any offset the shape already has. OK compares the
    ''' marker against them, and cmdZumen puts the marker back on them.
    ''' </summary>
    Private mintKigouY As Integer
    ''' <summary>
    ''' mintKigouX_0 and mintKigouY_0 are where the symbol lands when KigouMove is 0, the unmoved
    ''' placement. cmdDefault restores the marker to this point, and OK clears the stored offset
    ''' when the marker ends here.
    ''' </summary>
    Private mintKigouX_0 As Integer
    Private mintKigouY_0 As Integer

    '--------------------------------------------------------------------------------
    '   OKボタンを押すコード
    '--------------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The symbol anchor of the preview copy is read into these. DispImage set that anchor to
        ' the picture box centre.
        Dim intKigouX As Integer
        Dim intKigouY As Integer

        ' Kigou becomes the first selected shape in the main collection, the shape that receives
        ' the new offset. The code expects exactly such a shape to exist.
        Dim Kigou As Zukei = Nothing
        Dim pBit As Zukei = New Zukei()
        Dim intChk As Short
        '値を確定する

        For Each Kigou In basZumen.mcolZukeis
            '選択されている図形・その他の場合
            If Kigou.blnSelect = True Then
                Exit For
            End If
        Next

        ' Finds the preview copy by matching its type to the selected shape. The marker has type
        ' 52, so a match is found before the marker unless the selected shape is itself type 52.
        For Each pBit In basZumen.mcolKigouZukeis
            If pBit.intType = Kigou.intType Then
                intKigouX = pBit.lngValue1
                intKigouY = pBit.lngValue2
                Exit For
            End If
        Next

        ' pBit now points at the type 52 marker, whose lngValue1/lngValue2 are where the user left
        ' it after dragging or after a reset button.
        For Each pBit In basZumen.mcolKigouZukeis
            If pBit.intType = 52 Then
                Exit For
            End If
        Next

        ' The question is only asked when the marker differs from the position recorded on open.
        ' Otherwise intChk keeps its default 0 and the shape is left as it was.
        If mintKigouX <> pBit.lngValue1 Or mintKigouY <> pBit.lngValue2 Then
            intChk = CShort(MsgBox("凡例記号位置が移動されています。" & vbCrLf & _
                               "記号位置の移動を反映させてよろしいですか？" & vbCrLf & vbCrLf & _
                               "　「 はい 」：記号位置を指定した位置に変更します。" & vbCrLf & _
                               "　「いいえ」：記号位置の変更をおこないません。", MsgBoxStyle.YesNo + MsgBoxStyle.Question, ""))
            ' MsgBox gives vbYes or vbNo, and this collapses the answer to 1 for apply and 0 for
            ' keep.
            If intChk = vbNo Then
                intChk = 0
            Else
                intChk = 1
            End If
        End If

        ' The offset is the marker's distance from the anchor divided by the preview scale,
        ' converting preview pixels back to drawing units. Example: marker at 170, anchor at 150,
        ' sngValue9 0.95 gives 20 / 0.95 = 21.05, stored as 21.
        If intChk = 1 Then
            Kigou.KigouMove = 1
            Kigou.KigouX = CInt((pBit.lngValue1 - intKigouX) / pBit.sngValue9)
            Kigou.KigouY = CInt((pBit.lngValue2 - intKigouY) / pBit.sngValue9)
            Dim intPosX As Integer = 0
            Dim intPosY As Integer = 0
            Dim sngScalePlanning As Single

            ' Reads the planning scale shown on the main form. CSngSafty converts the label text
            ' to a Single.
            sngScalePlanning = CSngSafty(frmMain.lblScalePlanning.Text)

            ' The adjustment below only runs for planning scales above 15. At 15 or less the
            ' offsets stay as computed above.
            If sngScalePlanning > 15 Then
                If pBit.sngValue9 < 3.8 Then
                    intPosX = CInt(m2b(1) / (sngScalePlanning / 15) * (pBit.sngValue9 / 3.8))
                    intPosY = CInt(m2b(1) / (sngScalePlanning / 15) * (pBit.sngValue9 / 3.8))
                Else
                    intPosX = CInt(m2b(1) / (sngScalePlanning / 15))
                    intPosY = CInt(m2b(1) / (sngScalePlanning / 15))

                End If
                ' With both set to 1, each axis whose offset is 5 or more in magnitude is pushed
                ' one unit further from zero, and offsets from -4 to 4 are untouched. Example:
                ' KigouX 12 becomes 13, -7 becomes -8, and 3 stays 3.
                intPosX = 1
                intPosY = 1
                If Kigou.KigouX > -5 And Kigou.KigouX < 5 Then
                    intPosX = 0
                End If
                If Kigou.KigouY > -5 And Kigou.KigouY < 5 Then
                    intPosY = 0
                End If
                If Kigou.KigouX < 0 Then
                    Kigou.KigouX -= intPosX
                Else
                    Kigou.KigouX += intPosX
                End If
                If Kigou.KigouY < 0 Then
                    Kigou.KigouY -= intPosY
                Else
                    Kigou.KigouY += intPosY
                End If
            End If

            ' If the marker sits exactly on the unmoved placement, the move flag and both offsets
            ' are cleared instead of storing a zero move, so the shape uses its normal symbol
            ' position again.
            If mintKigouX_0 = pBit.lngValue1 And mintKigouY_0 = pBit.lngValue2 Then
                Kigou.KigouMove = 0
                Kigou.KigouX = 0
                Kigou.KigouY = 0
            End If
        End If

        Kigou = Nothing
        pBit = Nothing
        ' Close raises FormClosing, which restores the main view ratio and offsets after the
        ' result is set.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    '--------------------------------------------------------------------------------
    '   キャンセルボタンを押すコード
    '--------------------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Cancel changes nothing on the shape. FormClosing still runs and restores the shared view
        ' settings.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    '--------------------------------------------------------------------------------
    '   初期コントロールの初期処理(Formの初期処理として実行する内容)
    '--------------------------------------------------------------------------------
    Private Sub InitiailizeControl()

        '-- フォーム系コントロール初期設定 --
        With Me
            ' KeyPreview routes key presses to frmKigouPos_KeyDown before the focused control sees
            ' them.
            .KeyPreview = True
        End With

    End Sub

    '--------------------------------------------------------------------------------
    '   フォームクローズ
    '--------------------------------------------------------------------------------
    Private Sub frmKigouPos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' With gintKigouMode back at 0, this form's PaintEvent returns at once instead of drawing
        ' the preview items.
        gintKigouMode = 0

        'LEADPrintにレイアウト設定・図面PictureBoxに拡大率・オフセット位置を設定
        L_W.Ratio = msngRatio
        ' L_W is shared with the main drawing, so the values saved before the preview refit must
        ' be put back here, or the main view would keep the preview's ratio and zero offsets.
        L_W.OffsetX = msngOffsetX
        L_W.OffsetY = msngOffsetY

        ' Turns back on the automatic repaint that Activated disabled while the preview owned L_W.
        frmMain.leadMain(0).AutoRepaint = True

    End Sub
    Private Sub frmKigouPos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved sub-window position is reused when either coordinate is positive. Otherwise the
        ' form sits left of the main panel, with its bottom edge level with the panel's bottom.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            Call SetSubWindowPos(Me, 0) '前回と同じ位置に表示
        Else
            Me.Location = New Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        ' This tag lets Activated run the setup only once. Activated switches it to "InitStart",
        ' so later activations skip the rebuild.
        Me.Tag = "Initialize"
    End Sub
    Private Sub frmKigouPos_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim intI As Short
        Dim pBit As Zukei = Nothing
        '枠線の幅
        Dim intPenWidth As Short

        Dim intFileNo As Short
        Dim intCount As Short

        Dim intColumn As Short
        Dim strIn As String
        Dim strOut() As String = New String() {}
        Dim strFileName As String = ""

        Dim lngPosXZero As Integer
        Dim lngPosYZero As Integer

        Dim sngScale As Single  ' スケール
        Dim intKigouType As Short
        Dim strFilePath As String = ""

        Dim intKigouFlg As Integer

        ' Activated fires every time the form regains focus. The tag check keeps the preview from
        ' being rebuilt and the positions from being re-recorded each time.
        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"
            InitiailizeControl()

            ' Finds the selected shape in the main collection, the same search DispImage repeats
            ' for itself.
            For Each pBit In mcolZukeis
                '選択されている図形・その他の場合
                If pBit.blnSelect = True Then
                    Exit For
                End If
            Next
            ' Splits the selected shape's strStrings on commas. When there is more than one field,
            ' indexes up to 7 are read, so the string is expected to hold at least eight fields.
            ' The parsed values stay local to this handler.
            intColumn = SplitStringByDelimiter(pBit.strStrings, strOut, ",")
            If intColumn > 1 Then
                intFileNo = CShort(strOut(5))
                intCount = CShort(strOut(6))
                strFileName = strOut(7)
                intPenWidth = CShort(strOut(2))
                strFilePath = strOut(1)
                intKigouFlg = GetKikiFlg_N(strFileName)
            End If

            pBit = Nothing
            ' Main view repainting is paused because DispImage rewrites the shared L_W for this
            ' preview, and a main repaint in between would use the wrong scale.
            frmMain.leadMain(0).AutoRepaint = False

            Call DispImage()

        End If

    End Sub

    '---------------------------------------------------------------------------
    '   画像を表示
    ' 【戻り値】
    '   なし
    '---------------------------------------------------------------------------
    Private Sub DispImage()
        ' Builds the preview from scratch on every call. It draws a scaled copy of the selected
        ' shape and a type 52 marker at its symbol, and records both symbol positions used by OK
        ' and the reset buttons.
        Dim pBit As Zukei = Nothing
        Dim intFileNo As Short
        Dim intCount As Short
        Dim pBit2 As New Zukei
        Dim i As Short
        Dim lngTmp As Integer
        Dim sngHei As Single

        Dim intFuto1 As Integer
        Dim intFuto2 As Integer
        Dim sngRatio As Single
        Dim sngOffsetX As Integer
        Dim sngOffsetY As Integer

        Dim intBmpHei As Short
        Dim intBmpWid As Short    ' ビットマップサイズ

        Const CONLngVzukeiHei As Integer = 5   ' 図形の縦のサイズ
        Const CONLngVzukeiWidth As Integer = 5   ' 図形の横のサイズ

        Dim strArr() As String  ' 汎用文字列配列変数
        Dim intLngLen As Short  ' 配列の要素数

        Dim intKigouType As Integer
        Dim sngRatioWork As Single

        ' バックアップする時に拡大率を取得しておく
        sngRatio = L_W.Ratio
        ' The current view ratio and offsets are captured before anything changes them. Only the
        ' msng fields are later restored on close.
        sngOffsetX = CInt(L_W.OffsetX)
        sngOffsetY = CInt(L_W.OffsetY)
        'LEADPrintの拡大率（変更される前のもの）を保持
        msngRatio = CSng(L_W.Ratio)
        'LEADPrintのオフセット位置（変更される前のもの）をビットマップ単位で保持
        msngOffsetX = CInt(L_W.OffsetX)
        msngOffsetY = CInt(L_W.OffsetY)

        ' 表示開始倍率初期化
        gsngRatioBak = L_W.Ratio

        ' 300 is the preview width used to scale large shapes: scale = 300 / (2 × extent) × 0.95.
        intBmpWid = CShort(300)
        intBmpHei = CShort(300)

        ' DCの作成
        LEADMain.CreateBitmap(CSng(picZukei.Width), CSng(picZukei.Height), 24)
        ' 白で塗りつぶして表示
        LEADMain.Fill(CUInt(RGB(255, 255, 255)))
        'PrintImage印字位置クリア
        LEADMain.DstTop = 0
        ' Zeroing DstLeft and DstTop puts the image origin at the control's top-left, so the clip
        ' rectangle covers the whole destination area.
        LEADMain.DstLeft = 0
        LEADMain.SetDstClipRect(LEADMain.DstLeft, LEADMain.DstTop, LEADMain.DstWidth, LEADMain.DstHeight)

        ' With auto repaint off, the preview only redraws through the explicit ForceRepaint calls
        ' in this form.
        LEADMain.AutoRepaint = False

        ' 全体表示にする
        L_W.Ratio = LEADMain.DstWidth / LEADMain.SrcWidth
        ' Fits L_W to this control. Ratio is destination width over source width, and with DstLeft
        ' and DstTop at 0 both offsets work out to 0; they are also set explicitly just below.
        L_W.OffsetX = -LEADMain.DstLeft * LEADMain.SrcWidth / LEADMain.DstWidth
        L_W.OffsetY = -LEADMain.DstTop * LEADMain.SrcWidth / LEADMain.DstWidth

        Dim intDC As Integer
        ' One client DC is used for every Draw and DrawSelect in this method and is released at
        ' the very end.
        intDC = LEADMain.GetClientDC

        'オフセット位置修正
        L_W.OffsetX = 0
        L_W.OffsetY = 0

        '選択されている図形・その他の場合

        Dim intBCFlg As Short
        Dim intFCFlg As Short
        Dim intDTFlg As Short
        Dim intDSPFlg As Short
        Dim intPtnNo As Integer
        Dim lngVPos As Integer

        Dim intBmpWid2 As Short
        Dim intBmpHei2 As Short
        Dim sngScaleX As Single
        Dim sngScaleY As Single
        Dim lngCalH As Integer
        Dim lngCalV As Integer
        Dim lngKirakuMaxSize As Integer
        Dim lngKirakuMaxSize2 As Integer


        ' pBit must end up on a selected shape, because every case below reads its fields.
        For Each pBit In mcolZukeis
            '選択している場合
            If pBit.blnSelect = True Then
                Exit For
            End If
        Next

        ' pBit2 is a working copy that receives only the fields needed to draw it. Lengths are
        ' enlarged by Scale_S when that factor exceeds 1.
        pBit2 = New Zukei()
        pBit2.intType = pBit.intType
        intKigouType = pBit.intType


        ' Each case computes intFuto1 as the shape's largest extent and picks sngValue9. Above 100
        ' the scale is 300 / (2 × extent) × 0.95; otherwise it is 32 / extent × 2 × 0.95. Example:
        ' extent 200 gives 0.7125, and extent 50 gives 1.216.
        Select Case pBit.intType
            Case 27, 28

                pBit2.lngValue1 = 20
                pBit2.lngValue2 = 20
                ' intCount is a local that is never assigned in this method, so it is 0 and every
                ' intCount = 0 branch copies the value.
                If intCount = 0 Then
                    pBit2.lngValue5 = pBit.lngValue5
                Else
                End If

                pBit2.lngValue6 = pBit.lngValue6

                If intCount = 0 Then
                    pBit2.lngValue7 = pBit.lngValue7
                Else
                End If

                ' Scale_S values of 1 or below leave the raw sizes. Larger values multiply width
                ' (lngValue5) and height (lngValue7), rounded by CInt.
                If pBit.Scale_S > 1 Then
                    pBit2.lngValue5 = CInt(pBit.lngValue5 * pBit.Scale_S)
                    pBit2.lngValue7 = CInt(pBit.lngValue7 * pBit.Scale_S)
                End If

                If intCount = 0 Then
                    If pBit.lngValue8 > 0 Then
                        pBit2.lngValue3 = pBit.lngValue3
                        pBit2.lngValue4 = pBit.lngValue4
                        pBit2.lngValue8 = pBit.lngValue8
                        If pBit.Scale_S > 1 Then
                            pBit2.lngValue3 = CInt(pBit.lngValue3 * pBit.Scale_S)
                            pBit2.lngValue4 = CInt(pBit.lngValue4 * pBit.Scale_S)
                        End If
                    Else
                        pBit2.lngValue3 = pBit.lngValue3
                        pBit2.lngValue4 = pBit.lngValue4
                        If pBit.Scale_S > 1 Then
                            pBit2.lngValue3 = CInt(pBit.lngValue3 * pBit.Scale_S)
                            pBit2.lngValue4 = CInt(pBit.lngValue4 * pBit.Scale_S)
                        End If
                    End If

                Else

                End If

                pBit2.sngValue9 = 1

                pBit2.strStrings = pBit.strStrings
                If intCount = 0 Then
                    pBit2.ConPointWork = pBit.ConPointWork
                Else

                End If

                If intCount = 0 Then
                    pBit2.intFaceCnt_D = pBit.intFaceCnt_D
                    pBit2.intFaceCnt_L = pBit.intFaceCnt_L
                    pBit2.intFaceCnt_R = pBit.intFaceCnt_R
                    pBit2.intFaceCnt_U = pBit.intFaceCnt_U
                Else

                End If

                ' The extent starts as the larger of width and height.
                If pBit2.lngValue5 > pBit2.lngValue7 Then
                    intFuto1 = pBit2.lngValue5
                Else
                    intFuto1 = pBit2.lngValue7
                End If
                ' When lngValue8 is positive, lngValue3 + lngValue4 is added to the width for
                ' lngValue8 1 or 2, and to the height otherwise, and the larger total becomes the
                ' extent. Example: width 100, height 80, parts 10 and 20, lngValue8 1 gives 130
                ' against 80, so the extent is 130 and the scale is 300 / 260 × 0.95 ≈ 1.096.
                If pBit2.lngValue8 > 0 Then
                    Dim intFutaba3 As Short
                    Dim intFutaba4 As Short

                    intFutaba3 = 0
                    intFutaba4 = 0

                    If pBit2.lngValue8 = 1 Or pBit2.lngValue8 = 2 Then

                        intFutaba3 = pBit2.lngValue5 + pBit2.lngValue3 + pBit2.lngValue4
                        intFutaba4 = pBit2.lngValue7

                    Else
                        intFutaba3 = pBit2.lngValue5
                        intFutaba4 = pBit2.lngValue7 + pBit2.lngValue3 + pBit2.lngValue4
                    End If

                    If intFutaba3 > intFutaba4 Then
                        intFuto1 = intFutaba3
                    Else
                        intFuto1 = intFutaba4
                    End If


                End If

                If intFuto1 > 100 Then

                    pBit2.sngValue9 = CSng((intBmpWid) / (intFuto1 * 2))

                    pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)
                Else
                    pBit2.sngValue9 = CSng(32 / intFuto1 * 2)
                    pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)

                End If

                ' These half-size coordinates are replaced by the picture box centre after the
                ' Select, so only sngValue9 from this case reaches the drawing.
                pBit2.lngValue1 = CInt((pBit2.lngValue5 / 2) * pBit2.sngValue9)
                pBit2.lngValue2 = CInt((pBit2.lngValue7 / 2) * pBit2.sngValue9)

                '２方向
            Case 55, 56

                pBit2.lngValue1 = 20
                pBit2.lngValue2 = 20
                If intCount = 0 Then
                    pBit2.lngValue5 = pBit.lngValue5
                Else
                End If
                pBit2.lngValue6 = pBit.lngValue6
                If intCount = 0 Then
                    pBit2.lngValue7 = pBit.lngValue7
                Else
                End If
                If pBit.Scale_S > 1 Then
                    pBit2.lngValue5 = CInt(pBit.lngValue5 * pBit.Scale_S)
                    pBit2.lngValue7 = CInt(pBit.lngValue7 * pBit.Scale_S)
                End If

                If intCount = 0 Then
                    pBit2.lngValue3 = pBit.lngValue3
                Else
                End If

                pBit2.sngValue9 = 1

                pBit2.strStrings = pBit.strStrings
                If intCount = 0 Then
                    pBit2.ConPointWork = pBit.ConPointWork
                Else
                End If
                If intCount = 0 Then
                    pBit2.intFaceCnt_D = pBit.intFaceCnt_D
                    pBit2.intFaceCnt_L = pBit.intFaceCnt_L
                    pBit2.intFaceCnt_R = pBit.intFaceCnt_R
                    pBit2.intFaceCnt_U = pBit.intFaceCnt_U
                Else
                End If
                If pBit2.lngValue5 > pBit2.lngValue7 Then
                    intFuto1 = pBit2.lngValue5
                Else
                    intFuto1 = pBit2.lngValue7
                End If
                ' This second comparison decides the extent: the larger of width and height plus
                ' lngValue3. Example: width 90, height 60, lngValue3 50 gives 110, so the
                ' large-shape formula applies.
                If pBit2.lngValue5 > (pBit2.lngValue7 + pBit2.lngValue3) Then
                    intFuto1 = pBit2.lngValue5
                Else
                    intFuto1 = pBit2.lngValue7 + pBit2.lngValue3
                End If
                If intFuto1 > 100 Then
                    pBit2.sngValue9 = CSng((intBmpWid) / (intFuto1 * 2))

                    pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)
                Else
                    pBit2.sngValue9 = CSng(32 / intFuto1 * 2)
                    pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)

                End If

                pBit2.lngValue1 = CInt((pBit2.lngValue5 / 2) * pBit2.sngValue9)
                pBit2.lngValue2 = CInt((pBit2.lngValue7 / 2) * pBit2.sngValue9)
                '植込金物（3D)
            Case 57
                pBit2.lngValue1 = 20
                pBit2.lngValue2 = 20
                If intCount = 0 Then
                    pBit2.lngValue5 = pBit.lngValue5
                Else
                End If

                pBit2.lngValue6 = pBit.lngValue6

                If intCount = 0 Then
                    pBit2.lngValue7 = pBit.lngValue7
                Else
                End If

                If pBit.Scale_S > 1 Then
                    pBit2.lngValue5 = CInt(pBit.lngValue5 * pBit.Scale_S)
                    pBit2.lngValue7 = CInt(pBit.lngValue7 * pBit.Scale_S)
                End If

                If intCount = 0 Then
                    pBit2.strColorCodeName = pBit.strColorCodeName
                Else
                End If

                pBit2.sngValue9 = 1

                pBit2.strStrings = pBit.strStrings
                If intCount = 0 Then
                    pBit2.ConPointWork = pBit.ConPointWork
                Else
                End If

                If intCount = 0 Then
                    pBit2.intFaceCnt_D = pBit.intFaceCnt_D
                    pBit2.intFaceCnt_L = pBit.intFaceCnt_L
                    pBit2.intFaceCnt_R = pBit.intFaceCnt_R
                    pBit2.intFaceCnt_U = pBit.intFaceCnt_U
                Else
                End If

                Dim strBarArray() As String
                Dim intBar1 As Short
                Dim intBar2 As Short
                Dim intBar3 As Short
                Dim intBar4 As Short
                Dim intBar5 As Short
                Dim intBar6 As Short
                Dim intBar7 As Short
                Dim intBar8 As Short

                Dim intAns As Short
                Dim lngNum As Single
                Dim intHiraGW As Short    '均しの底幅（縦）
                Dim intHiraGH As Short    '均しの底幅（横）


                intBar1 = 0
                intBar2 = 0
                intBar3 = 0
                intBar4 = 0
                intBar5 = 0
                intBar6 = 0
                intBar7 = 0
                intBar8 = 0
                lngNum = 0
                intHiraGW = 0
                intHiraGH = 0

                ReDim strBarArray(-1)

                ' strColorCodeName is split on commas, and the nine-field layout is the only one
                ' read field by field.
                intLngLen = SplitStringByDelimiter(pBit2.strColorCodeName, strBarArray, ",")
                ' Base width W = f0 + f2 + f5. Base height H = max(f1, f3 + f4, f6 + f7). The
                ' larger of the two is compared with 1800 to choose the formula, but the formula
                ' is then fed the shape's own width or height, whichever side won. Example: W 2000
                ' and H 900 use 300 / (2 × lngValue5) × 0.95.
                If intLngLen = 9 Then
                    ' セット
                    '安定脚A
                    intHiraGW = CShort(CIntSafty(strBarArray(0)) + CIntSafty(strBarArray(2)) + CIntSafty(strBarArray(5)))
                    '安定脚Bをｘ方向に置き換え
                    If intHiraGH < CIntSafty(strBarArray(1)) Then
                        intHiraGH = CIntSafty(strBarArray(1))
                    End If
                    '均しGW?均し奥行きHGの和が多きいのを取る
                    If intHiraGH < (CIntSafty(strBarArray(3)) + CIntSafty(strBarArray(4))) Then
                        intHiraGH = CIntSafty(strBarArray(3)) + CIntSafty(strBarArray(4))
                    End If
                    '幅上
                    '均しWＵPを置き換え
                    If intHiraGH < (CIntSafty(strBarArray(6)) + CIntSafty(strBarArray(7))) Then
                        intHiraGH = CShort(CIntSafty(strBarArray(6)) + CIntSafty(strBarArray(7)))
                    End If
                    'Ｗ方向とＨ方向の大きい方比較


                    If intHiraGW > intHiraGH Then
                        intFuto1 = intHiraGW
                    Else
                        intFuto1 = intHiraGH

                    End If
                    '均し寸法=900mm以上の場合の倍率50%表示倍率
                    If intFuto1 > 1800 Then
                        '横幅比較
                        If intHiraGW > intHiraGH Then
                            intFuto1 = pBit2.lngValue5
                        Else
                            intFuto1 = pBit2.lngValue7

                        End If

                        pBit2.sngValue9 = CSng((intBmpWid) / (intFuto1 * 2))

                        pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)
                    Else
                        '均し寸法＜900mmの場合の倍率
                        '横幅比較
                        If intHiraGW > intHiraGH Then
                            intFuto1 = pBit2.lngValue5
                        Else
                            intFuto1 = pBit2.lngValue7

                        End If
                        pBit2.sngValue9 = CSng(32 / intFuto1 * 2)
                        pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)

                    End If
                Else
                    ' Without nine fields, the larger of width and height always uses the
                    ' small-shape formula 32 / size × 2 × 0.95. The 100 threshold is not applied
                    ' here, and both values are narrowed to Short.
                    intHiraGW = CShort(pBit2.lngValue5)
                    intHiraGH = CShort(pBit2.lngValue7)

                    If intHiraGW > intHiraGH Then
                        '外構用倍率（均し底面が大きい方の寸法を50%表示倍率
                        pBit2.sngValue9 = CSng(32 / intHiraGW * 2)
                    Else
                        pBit2.sngValue9 = CSng(32 / intHiraGH * 2)

                    End If
                    pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)

                End If

                pBit2.lngValue1 = CInt((pBit2.lngValue5 / 2) * pBit2.sngValue9)
                pBit2.lngValue2 = CInt((pBit2.lngValue7 / 2) * pBit2.sngValue9)


            ' Other types take only the width (scaled by Scale_S) as the extent. Height is copied
            ' unscaled, and both half coordinates derive from the width. A width of 0 would make
            ' the scale infinite.
            Case Else

                pBit2.lngValue1 = 20
                pBit2.lngValue2 = 20


                pBit2.lngValue5 = pBit.lngValue5
                If pBit.Scale_S > 1 Then
                    pBit2.lngValue5 = CInt(pBit.lngValue5 * pBit.Scale_S)
                End If

                pBit2.lngValue6 = pBit.lngValue6

                pBit2.lngValue7 = pBit.lngValue7

                pBit2.sngValue9 = 1

                pBit2.strStrings = pBit.strStrings

                pBit2.ConPointWork = pBit.ConPointWork

                pBit2.intFaceCnt_D = pBit.intFaceCnt_D
                pBit2.intFaceCnt_L = pBit.intFaceCnt_L
                pBit2.intFaceCnt_R = pBit.intFaceCnt_R
                pBit2.intFaceCnt_U = pBit.intFaceCnt_U

                intFuto1 = pBit2.lngValue5

                pBit2.sngValue9 = CSng(32 / intFuto1 * 2)
                pBit2.sngValue9 = CSng(pBit2.sngValue9 * 0.95)

                pBit2.lngValue1 = CInt((pBit2.lngValue5 / 2) * pBit2.sngValue9)
                pBit2.lngValue2 = CInt((pBit2.lngValue5 / 2) * pBit2.sngValue9)
        End Select

        '図面上の位置
        pBit2.strHinban = pBit.strHinban
        ' The symbol fields are copied so the copy places its legend symbol exactly as the real
        ' shape does, including any existing KigouMove/KigouX/KigouY offset.
        pBit2.strStrings = pBit.strStrings
        pBit2.lngKigouPos = pBit.lngKigouPos
        pBit2.KigouMove = pBit.KigouMove
        pBit2.KigouX = pBit.KigouX
        pBit2.KigouY = pBit.KigouY

        pBit = Nothing

        ' Both anchor coordinates use picZukei.Width, so the copy is centred at (Width/2,
        ' Width/2). OK later subtracts this anchor from the marker position.
        pBit2.lngValue1 = CInt(picZukei.Width / 2)
        pBit2.lngValue2 = CInt(picZukei.Width / 2)

        If gsngKigouRatio > 1 Then
        End If

        '   図面用保持用コレクションの項目を事前に全て削除する
        For i = 1 To mcolKigouZukeis.Count
            ' Count is read once when the loop starts, and removing index 1 each pass empties the
            ' collection whatever its size.
            mcolKigouZukeis.Remove(1)
        Next i

        ' The shape copy is added first and the marker second. OK and the mouse handlers find them
        ' by type and by selection, not by index.
        mcolKigouZukeis.Add(pBit2)

        ' モード設定
        gintKigouMode = 1

        ' The code reads gintKigouX/Y right after this Draw as the symbol's drawn position.
        ' Drawing with the shape's current offset gives the position shown when the form opened.
        pBit2.Draw(intDC)
        mintKigouX = gintKigouX
        mintKigouY = gintKigouY
        ' When the shape already carries a moved symbol, it is drawn a second time with KigouMove
        ' 0 to learn the unmoved placement, and the flag is then restored. Without a move, both
        ' recorded positions are the same.
        If pBit2.KigouMove = 1 Then
            pBit2.KigouMove = 0
            pBit2.Draw(intDC)
            mintKigouX_0 = gintKigouX
            mintKigouY_0 = gintKigouY
            pBit2.KigouMove = 1
        Else
            mintKigouX_0 = mintKigouX
            mintKigouY_0 = mintKigouY
        End If

        ' 解放
        sngRatioWork = pBit2.sngValue9
        ' The scale is kept in sngRatioWork so the marker can be drawn at the same scale as the
        ' copy.
        pBit2 = Nothing


        ' The marker height is 5, multiplied by gsngKigouRatio when that is nonzero. Example: a
        ' ratio of 2 gives height 10, with lngValue5 5 and lngValue6 10.
        sngHei = 5   ' 図形の縦のサイズ
        If gsngKigouRatio <> 0 Then
            sngHei = sngHei * gsngKigouRatio
        End If

        pBit2 = New Zukei
        ' Type 52 is the draggable marker, placed at the symbol position just recorded. Both
        ' branches of the type test below give it the same scale.
        pBit2.intType = 52
        pBit2.lngValue1 = CInt(mintKigouX)
        pBit2.lngValue2 = CInt(mintKigouY)
        pBit2.lngValue5 = CInt(sngHei / 2)
        pBit2.lngValue6 = CInt(sngHei)
        If intKigouType = 27 Or intKigouType = 28 Then
            pBit2.sngValue9 = sngRatioWork
        Else
            pBit2.sngValue9 = sngRatioWork
        End If
        If gsngKigouRatio <> 0 Then
        End If
        ' Only the marker is selected. Size handles, DrawSelect and mouse hit tests therefore work
        ' on the marker and never on the shape copy.
        pBit2.blnSelect = True

        mcolKigouZukeis.Add(pBit2)

        '   リサイズ枠保持用コレクションの項目を事前に全て削除する
        For i = 1 To mcolSizeHandlesKigou.Count
            ' Old handles are cleared before GetSizeHandles fills the collection from the marker,
            ' so hit tests only see the current marker's corners.
            mcolSizeHandlesKigou.Remove(1)
        Next i

        Call pBit2.GetSizeHandles(mcolSizeHandlesKigou)


        ' モード設定
        gintKigouMode = 2

        ' Draws the selection frame over the marker. The For Each reuses pBit2, which is why it is
        ' cleared afterwards.
        For Each pBit2 In mcolKigouZukeis
            If pBit2.blnSelect = True Then
                pBit2.DrawSelect(intDC)
            End If
        Next
        pBit2 = Nothing

        'モード変更
        ChangeMode(2)

        ' ForceRepaint raises PaintEvent, which redraws every item from the collection. The DC is
        ' released only after that.
        LEADMain.ForceRepaint()

        LEADMain.ReleaseClientDC()
    End Sub

    '--------------------------------------------------------------------------------
    '	説明：LEAD1マウス押下時動作
    '	引数：sender[IN]    イベントの発生元
    '         e       [IN]    イベント発生時の状態
    '   戻値：
    '--------------------------------------------------------------------------------
    Private Sub LEADMain_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseDownEvent) Handles LEADMain.MouseDownEvent
        Dim intDC As Integer
        Dim Kigou As Zukei = Nothing
        Dim sizehand As SizeHandle
        Dim blnFind As Boolean  ' 見つかったかどうか
        Dim intKubun As Short   ' 区分

        With LEADMain
            ' Only select mode 2 reacts to a press. In mode 30 or any other mode, a press is
            ' ignored until the drag ends.
            Select Case mintCurrentMode

                Case 2 'モードが選択の時

                    '図面の座標系とディスプレイの座標系のリンク
                    L_W.Ratio = .DstWidth / .SrcWidth
                    ' Ratio and offsets are recomputed from the control, so c2bX/c2bY and
                    ' m2tX/m2tY convert between control pixels and bitmap coordinates for this
                    ' preview.
                    L_W.OffsetX = (-.DstLeft) * .SrcWidth / .DstWidth
                    L_W.OffsetY = (-.DstTop) * .SrcWidth / .DstWidth

                    blnFind = False

                    ' リサイズ枠の調査

                    For Each sizehand In mcolSizeHandlesKigou
                        ' A handle counts as hit when the press is within 3 pixels in
                        ' straight-line distance. Example: handle at (100, 50) and press at (102,
                        ' 52) give √8 ≈ 2.83, which is a hit.
                        If Math.Sqrt((m2tX(sizehand.lngX) - e.x) ^ 2 + (m2tY(sizehand.lngY) - e.y) ^ 2) <= 3 Then
                            blnFind = True
                            Exit For
                        End If

                    Next sizehand

                    ' 1つ見つかった場合
                    If blnFind = True Then
                        ' intKubun takes the type of the selected item, in practice the type 52
                        ' marker.
                        For Each Kigou In mcolKigouZukeis
                            If Kigou.blnSelect = True Then

                                intKubun = Kigou.intType

                                Exit For
                            End If
                        Next

                        'マウス押下位置の座標を基準として保持
                        'SizeHandleのイベント戻り値e.x,e.yはスクリーン座標（ピクチャボックスの座標系）
                        'マウス押下位置の座標をスクリーン座標から図面座標（ビットマップ座標系）へ変換
                        mlngStartX = c2bX(e.x)
                        ' The press point in bitmap units is the reference from which MouseMove
                        ' and MouseUp measure the drag distance.
                        mlngStartY = c2bY(e.y)

                        'マウスを押下してから前回のMouseMoveまでの座標を保持するための変数の初期化
                        mlngBeforeX = -99999
                        ' -99999 marks that no outline has been drawn yet, so the first MouseMove
                        ' draws without first trying to erase.
                        mlngBeforeY = -99999

                        'モード変更
                        Select Case intKubun
                            ' sizehand still refers to the handle found above. All four corners
                            ' start the same move mode 30, so dragging any handle moves the marker
                            ' rather than resizing it.
                            Case 52
                            Select Case sizehand.strType
                                Case "LeftTop"
                                ChangeMode(30)

                                Case "RightTop"
                                ChangeMode(30)

                                Case "RightBottom"
                                ChangeMode(30)

                                Case "LeftBottom"
                                ChangeMode(30)

                            End Select

                        End Select

                        ' 図形内の場合
                    Else
                        ' マウスの座標を設定 (座標を正規のものに直している)
                        Dim intpX As Integer
                        Dim intpY As Integer

                        intpX = c2bX((e.x))
                        intpY = c2bY((e.y))

                        ' 図形の調査
                        blnFind = False
                        ' Only selected items are hit-tested, which limits the test to the marker.
                        ' Both branches record the same result.
                        For Each Kigou In mcolKigouZukeis
                            ' 最初に見つかった図形が返される
                            If Kigou.blnSelect = True Then
                                If Kigou.HitTest(intpX, intpY) Then
                                    If Kigou.intType = 52 Then
                                        blnFind = True
                                        intKubun = Kigou.intType
                                        Exit For

                                    Else

                                        blnFind = True
                                        intKubun = Kigou.intType
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                        ' 見つかった場合
                        If blnFind = True Then
                            ' マウスの座標を基準座標に設定

                            L_W.Ratio = .DstWidth / .SrcWidth
                            L_W.OffsetX = (-.DstLeft) * .SrcWidth / .DstWidth
                            L_W.OffsetY = (-.DstTop) * .SrcWidth / .DstWidth

                            mlngStartX = c2bX(e.x)
                            mlngStartY = c2bY(e.y)

                            mlngBeforeX = -99999
                            mlngBeforeY = -99999

                            ' Only a hit on the marker switches to move mode. Other types leave
                            ' the mode at 2.
                            Select Case intKubun
                                Case 52

                                    ' モード変更
                                    ' ＊もともとのコードで図形・その他でモード変化させ処理ないようにコードがあったがモード変更させている
                                    ChangeMode(30)

                            End Select

                        Else ' 図形の内部でなかった場合
                            ' A press outside the marker just repaints the preview.
                            .ForceRepaint()
                        End If

                    End If

            End Select
        End With

    End Sub

    '--------------------------------------------------------------------------------
    '	説明：LEAD1マウス移動時動作
    '	引数：sender[IN]    イベントの発生元
    '         e       [IN]    イベント発生時の状態
    '   戻値：
    '--------------------------------------------------------------------------------
    Private Sub LEADMain_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseMoveEvent) Handles LEADMain.MouseMoveEvent
        Dim intDC As Integer
        Dim Kigou As Zukei = Nothing
        Dim pBit As Zukei = Nothing
        Dim objSizeHandles As SizeHandle = Nothing
        Dim intPenNo As Integer
        Dim intBrushNo As Integer
        Dim intORGPen As Integer
        Dim intPrePen As Integer
        Dim intX As Integer
        Dim intY As Integer
        Dim intCX As Integer
        Dim intCY As Integer
        Dim i As Short


        intX = e.x 'X座標を取得
        intY = e.y 'Y座標を取得

        With LEADMain

            ' Mode 2 only updates the cursor. Modes 30 and 32 to 39 draw the drag outline, and any
            ' other mode does nothing.
            Select Case mintCurrentMode

                ' 選択中の時
                Case 2

                    ' イメージを初期化
                    If .SrcWidth = 0 Then Exit Sub

                    '図面の座標系とディスプレイの座標系のリンク
                    L_W.Ratio = .DstWidth / .SrcWidth
                    L_W.OffsetX = (-.DstLeft) * .SrcWidth / .DstWidth
                    L_W.OffsetY = (-.DstTop) * .SrcWidth / .DstWidth

                    ' リサイズ枠の調査
                    .MousePointer = 0

                    For Each objSizeHandles In mcolSizeHandlesKigou
                        ' The cursor becomes the handle's own pointer when within 3 pixels of a
                        ' handle, and otherwise stays 0.
                        If Math.Sqrt((m2tX(objSizeHandles.lngX) - e.x) ^ 2 + (m2tY(objSizeHandles.lngY) - e.y) ^ 2) <= 3 Then
                            .MousePointer = objSizeHandles.intMousePointer

                            Exit For
                        End If
                    Next objSizeHandles

                    Exit Select

                    ' 移動中の時
                Case 30, 32 To 39
                    ' The outline is drawn with the XOR raster op, so drawing the same outline
                    ' twice restores the pixels underneath. This is how the previous outline is
                    ' erased.
                    intDC = .GetClientDC()

                    ' ペンを作成
                    intPenNo = CreatePen(0, 1, RGB(255, 255, 0))

                    'カレントにセットしてバックアップをとる
                    intORGPen = SelectObject(intDC, intPenNo)

                    ' 描画スタイル
                    Call SetROP2(intDC, R2_XORPEN)

                    Dim intCount As Short

                    ' Pass 0 redraws the outline at the previous offset to erase it, and pass 1
                    ' draws it at the current offset. Example: start 100, previous 110, current
                    ' 115 erases at +10 and draws at +15. On the first move pass 0 is skipped by
                    ' the sentinel.
                    For intCount = 0 To 1

                        For Each pBit In mcolKigouZukeis
                            If pBit.blnSelect = True Then
                                Exit For
                            End If
                        Next

                        ' A temporary copy of the marker is offset and drawn. The marker in the
                        ' collection stays where it was until MouseUp commits the move.
                        Kigou = New Zukei
                        Kigou.intType = 52
                        Kigou.lngValue1 = pBit.lngValue1
                        Kigou.lngValue2 = pBit.lngValue2
                        Kigou.lngValue5 = pBit.lngValue5
                        Kigou.lngValue6 = pBit.lngValue6
                        Kigou.sngValue9 = pBit.sngValue9
                        Kigou.strStrings = ""

                        If intCount = 0 Then
                            intCX = mlngBeforeX - mlngStartX
                            intCY = mlngBeforeY - mlngStartY
                        Else
                            intCX = c2bX(e.x) - mlngStartX
                            intCY = c2bY(e.y) - mlngStartY
                        End If

                        Select Case mintCurrentMode
                            Case 30
                                Kigou.lngValue1 = Kigou.lngValue1 + intCX
                                Kigou.lngValue2 = Kigou.lngValue2 + intCY

                        End Select

                        ' 再描画（前回選択時描画分に重ね描画を行い、前回の描画内容を消す）
                        If mlngBeforeX <> -99999 And mlngBeforeY <> -99999 Then
                            Call Kigou.Draw(intDC)
                        End If

                        Kigou = Nothing

                        ' この時に現在のマウス座標をバックアップ
                        mlngBeforeX = c2bX(e.x)
                        ' After pass 0 this already holds the current point, so pass 1's sentinel
                        ' test passes and the new outline is drawn.
                        mlngBeforeY = c2bY(e.y)

                    Next intCount
                    ' ペンを元に戻して削除する
                    Call SelectObject(intDC, intORGPen)
                    ' The original pen is selected back before the created pen is deleted, since a
                    ' pen still selected into a DC should not be deleted.
                    Call DeleteObject(intPenNo)

                    ' DCを使用していたPictureBoxにDCは使用完了した旨を伝える（要約）
                    .ReleaseClientDC()

                Case Else
                    Exit Select
            End Select
        End With

    End Sub


    '--------------------------------------------------------------------------------
    '	説明：LEAD1マウス上げた時の動作
    '	引数：sender[IN]    イベントの発生元
    '         e       [IN]    イベント発生時の状態
    '   戻値：
    '--------------------------------------------------------------------------------
    Private Sub LEADMain_MouseUpEvent(ByVal sender As System.Object, ByVal e As AxTalsaZa._DLeadEvents_MouseUpEvent) Handles LEADMain.MouseUpEvent
        Dim Kigou As Zukei = Nothing
        Dim KigouTwo As Short

        Dim i As Short

        Dim lngVzukeiWidthwork As Integer
        Dim lngVzukeiHeiwork As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim intX As Integer
        Dim intY As Integer
        Dim intMoveX As Integer
        Dim intMoveY As Integer


        intX = e.x 'X座標を取得
        intY = e.y 'Y座標を取得

        With LEADMain
            Select Case mintCurrentMode

                Case 30, 32 To 39 '移動中の時

                    ' Releasing outside the bitmap cancels the drag. The mode returns to 2 and the
                    ' repaint clears the XOR outline, with the marker left unmoved.
                    If (c2bX((intX)) < 0) Or (c2bY((intY)) < 0) _
                            Or (c2bX((intX)) > .BitmapWidth) Or (c2bY((intY)) > .BitmapHeight) Then

                        ChangeMode(2)
                        ' 再描画
                        .ForceRepaint()

                        Exit Sub
                    End If

                    ' The selected item is the marker, and the drag distance is applied to it.
                    For Each Kigou In mcolKigouZukeis
                        If Kigou.blnSelect = True Then
                            Exit For
                        End If


                    Next

                    'レコードセット時のリサイズ枠の左座標を取得
                    lngX = Kigou.lngValue1
                    'レコードセット時のリサイズ枠の上座標を取得
                    lngY = Kigou.lngValue2
                    'レコードセット時のリサイズ枠の幅を取得
                    lngVzukeiWidthwork = Kigou.lngValue5
                    'レコードセット時のリサイズ枠の高さを取得
                    lngVzukeiHeiwork = Kigou.lngValue6
                    '移動距離を求める（移動前と移動後の幅）
                    intMoveX = c2bX(intX) - mlngStartX
                    ' The drag distance runs from the press point to the release point in bitmap
                    ' units. Example: press at x 100 and release at x 130 add 30 to lngValue1.
                    intMoveY = c2bY(intY) - mlngStartY


                    Select Case mintCurrentMode
                        ' 移動の時
                        Case 30
                            Kigou.lngValue1 = lngX + intMoveX
                            Kigou.lngValue2 = lngY + intMoveY
                    End Select
                    '   リサイズ枠保持用コレクションの項目を事前に全て削除する
                    For KigouTwo = 1 To mcolSizeHandlesKigou.Count
                        ' Handles are rebuilt at the marker's new corners so the next hit test
                        ' finds them there.
                        mcolSizeHandlesKigou.Remove(1)
                    Next

                    Call Kigou.GetSizeHandles(mcolSizeHandlesKigou)

                    ' 解放
                    Kigou = Nothing


                    ' 再描画
                    ' モードの変更
                    ChangeMode(2)

                    ' The full repaint replaces the XOR outline with the marker drawn at its
                    ' committed position.
                    .ForceRepaint()

                Case Else

            End Select
        End With

    End Sub

    '--------------------------------------------------------------------------------
    '	説明：LEAD1のPaintEventの発生時に実行する
    '	引数：sender[IN]    イベントの発生元
    '         e       [IN]    イベント発生時の状態
    '   戻値：
    '--------------------------------------------------------------------------------
    Private Sub LEADMain_PaintEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LEADMain.PaintEvent
        Dim intDC As Integer
        Dim Kigou As Zukei

        ' A zero width would make the ratio below divide by zero, so painting stops until the
        ' image has a size.
        If LEADMain.SrcWidth = 0 Or LEADMain.DstWidth = 0 Then Exit Sub
        ' 図がある場合

        If mcolKigouZukeis.Count = 0 Then Exit Sub
        ' モードは選択
        If gintKigouMode = 0 Then Exit Sub

        ' Painting is skipped once gintKigouMode is 0 after closing. Otherwise L_W is refitted and
        ' everything is redrawn from mcolKigouZukeis.
        With LEADMain
            L_W.Ratio = .DstWidth / .SrcWidth
            L_W.OffsetX = (-.DstLeft) * .SrcWidth / .DstWidth
            L_W.OffsetY = (-.DstTop) * .SrcWidth / .DstWidth

            intDC = .GetClientDC

            ' 要素全体を再描画
            For Each Kigou In mcolKigouZukeis
                ' All items are drawn before any selection frame, so frames are never covered by
                ' the shape copy.
                Call Kigou.Draw(intDC)
            Next

            ' 枠の再描画
            For Each Kigou In mcolKigouZukeis
                If Kigou.blnSelect = True Then
                    Call Kigou.DrawSelect(intDC)
                End If
            Next

            .ReleaseClientDC()
        End With
    End Sub

    ''' <summary>
    ''' Stores the mode that all mouse handlers switch on and sets the control's rubber-band flag
    ''' and cursor. Rubber banding is enabled only for modes 3, 4, 5 and 63. Example: ChangeMode(30)
    ''' turns rubber banding off, sets cursor 15 and makes MouseMove draw the drag outline;
    ''' ChangeMode(2) sets cursor 0.
    ''' </summary>
    Public Sub ChangeMode(ByRef intMode As Short)
        ' ポインタの設定
        ' カーソルイメージの設定
        Dim Kigou As Zukei = Nothing

        With LEADMain
            '区画線作成を押した時と区画線を選択状態の時に比較を行う
            If intMode = 3 Or intMode = 4 Or intMode = 5 Or intMode = 63 Then
                .AutoRubberBand = True
            Else
                .AutoRubberBand = False
            End If

            Select Case intMode

                Case 3 To 29, 63, 65
                    .MousePointer = 2

                Case 1
                    .MousePointer = 99
                Case 30, 31, 40, 41, 47, 50, 55
                    .MousePointer = 15
                ' For these modes the cursor is left as it was, for example the handle pointer
                ' MouseMove picked.
                Case 32 To 39, 42 To 46, 48, 49, 51 To 54, 56, 57, 58, 67, 68
                    'カーソルは変更しない
                Case Else
                    .MousePointer = 0

            End Select
        End With

        ' モード設定
        mintCurrentMode = intMode

    End Sub

    ''' <summary>
    ''' Puts the marker back on the position the symbol had when the form opened and rebuilds the
    ''' handles there. The shape itself is only changed by OK.
    ''' </summary>
    Private Sub cmdZumen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZumen.Click
        Dim i As Integer
        Dim Kigou As New Zukei

        For Each Kigou In mcolKigouZukeis
            If Kigou.intType = 52 Then
                Exit For
            End If
        Next
        ' Kigou is the type 52 marker found above. Writing into it moves the marker inside the
        ' collection, because the collection holds that object.
        Kigou.lngValue1 = CInt(mintKigouX)
        Kigou.lngValue2 = CInt(mintKigouY)
        For i = 1 To mcolSizeHandlesKigou.Count
            mcolSizeHandlesKigou.Remove(1)
        Next i
        Call Kigou.GetSizeHandles(mcolSizeHandlesKigou)
        Kigou = Nothing
        Call ChangeMode(2)
        LEADMain.ForceRepaint()
    End Sub

    ''' <summary>
    ''' Puts the marker on the unmoved symbol placement. If OK is then pressed with the marker
    ''' there, the shape's offset is cleared.
    ''' </summary>
    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click

        Dim intDC As Integer
        Dim Kigou As New Zukei
        Dim i As Integer

        For Each Kigou In mcolKigouZukeis
            If Kigou.intType = 52 Then
                Exit For
            End If
        Next
        Kigou.lngValue1 = mintKigouX_0
        Kigou.lngValue2 = mintKigouY_0
        For i = 1 To mcolSizeHandlesKigou.Count
            mcolSizeHandlesKigou.Remove(1)
        Next i
        Call Kigou.GetSizeHandles(mcolSizeHandlesKigou)
        Kigou = Nothing
        Call ChangeMode(2)
        LEADMain.ForceRepaint()


    End Sub

    Private Sub frmKigouPos_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim intMove As Short
        Dim intKeyCode As Short
        Dim intShift As Short
        Dim intPos As Short
        Dim sngPos As Single
        Dim Kigou As Zukei = Nothing
        Dim i As Integer

        intKeyCode = e.KeyCode
        ' Dividing KeyData by &H10000 keeps the modifier bits: Shift 1, Control 2, Alt 4. Only
        ' Control alone gives 2, so Ctrl+Z (key code 90) has its key code zeroed here.
        intShift = e.KeyData \ &H10000
        intPos = CShort(CInt(L_W.ZumenID) - 1)

        If intShift = 2 And intKeyCode = 90 Then
            intKeyCode = 0
        End If

        'キーコードをチェック
        Select Case intKeyCode
            ' These key codes are A, S, W, Z and the numeric keypad 2, 4, 6 and 8. For them the
            ' handler only calls gintCurrentModeIsSelect and takes no other action.
            Case 65, 83, 87, 90, 98, 100, 102, 104
                If gintCurrentModeIsSelect() Then
                End If
        End Select

    End Sub

    Private Sub cmdZoom_0_ClickOld(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

End Class
