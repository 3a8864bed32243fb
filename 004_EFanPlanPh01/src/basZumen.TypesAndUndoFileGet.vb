' Declares the drawing module's shared records, interaction mode codes and index enums, and holds
' three routines that work on shape data. UndoFileGet steps the undo counter MintUndoCnt back by
' one, empties the shape collection mcolZukeis and rebuilds it from the matching Undo file in the
' work folder. It reads each shape as a fixed run of lines, except that labels and text shapes
' carry a text block of variable length. SetLinePos_Hosei snaps a line's end point to horizontal,
' vertical or 45 degrees from its start point and reports which axis it moved. SetDuctPenSize
' resets the shared duct pen size, zoom and ratio to fixed values.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module basZumen
    ''' <summary>
    ''' Two 32-bit integers in the same order as the Win32 POINT structure, so it can stand in for
    ''' POINT where a GDI call needs one.
    ''' </summary>
    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    '論理ペン（GDI の LOGPEN と同じ並び）
    Public Structure LOGPEN
        Dim lopnStyle As Integer
        ''' <summary>
        ''' As in GDI, only X of this point carries the pen width; Y is not used for the width.
        ''' </summary>
        Dim lopnWidth As POINTAPI
        Dim lopnColor As Integer
    End Structure

    ''' <summary>
    ''' Plain value record; because it is a Structure, assigning it copies every field, and its
    ''' String fields stay Nothing until set.
    ''' </summary>
    Structure PAC_Set_DATA
        Dim SW As Short
        Dim HontID As Short
        Dim HontBuzaiID As Short
        Dim SetHinban As String
        Dim BuzaiID As Short
        Dim K_No As Short
        Dim Hinban As String
    End Structure

    ''' <summary>
    ''' Mixes 16-bit Short and 32-bit Integer fields, so ZumenID and the base coordinates allow a
    ''' wider range than the switch, ID and pitch fields.
    ''' </summary>
    Structure BaseLINE_DATA
        Dim SW As Short
        Dim ZumenID As Integer
        Dim BuzaiID As Short
        Dim Base_X As Integer
        Dim Base_Y As Integer
        Dim HozyoSW As Short
        Dim HozyoPit As Short
    End Structure

    ''' <summary>
    ''' The width and height sizes sit beside Dsize as separate Short fields, each limited to the
    ''' 16-bit range.
    ''' </summary>
    Structure POINTPROP
        Dim Face As String '置き場所(ダクトの）
        Dim Syu As String '種類(カタログ）などの主（ダクト）
        Dim Dsize As Short 'ダクトの径など
        Dim DsizeW As Short
        Dim DsizeH As Short
    End Structure

    ' 定数宣言                                                                                                                                      

    Enum ModeCode
        '****         描画モード                                            ****
        mcintModeNone = 0           'None
        ''' <summary>
        ''' Every member has an explicit number, so the values stay fixed if members are reordered
        ''' or inserted.
        ''' </summary>
        mcintModeZoom = 1           'ズームモード
        mcintModeSelect = 2         'ダクト等選択モード
        mcintModeScaleBox = 3       '計測モード
        mcintModeRoomArea = 4       '室(エリア)面積指定モード
        mcintModeExceptionArea = 5  '室(エリア)除外面積指定モード
        ''' <summary>
        ''' Most tools come as a Start/Drag or Start/Plot pair: the Start value waits for the first
        ''' press and the paired value follows the pointer until release.
        ''' </summary>
        mcintModeLabelBoxStart = 6  'ラベル設定モード
        mcintModeLabelBoxDrag = 7   'ラベル設定モード
        mcintModeBoxStart = 8       '部材囲みBOX描画モード
        mcintModeBoxDrag = 9        '部材囲みBOX描画モード
        mcintModeFillBoxStart = 10  '部材塗潰しBOX描画モード
        mcintModeBoxStartNonArea = 11  '部材囲みBOX描画モード(単位面積なし)
        mcintModeBoxDragNonArea = 12   '部材囲みBOX描画モード(単位面積なし)
        mcintModeFillBoxDrag = 13      '部材塗りBOX描画モード
        mcintModeLineStart = 14     '部材囲み線描画モード
        mcintModeLineDrag = 15      '部材囲み線描画モード
        mcintModeFatLineStart = 16     '部材囲み太線描画モード
        mcintModeFatLineDrag = 17      '部材囲み太線描画モード
        mcintModeFatLine2Start = 18     '部材囲み太線描画モード
        mcintModeFatLine2Drag = 19      '部材囲み太線描画モード
        mcintModeArrowStart = 20    '矢印描画モード
        mcintModeArrowDrag = 21     '矢印描画モード
        mcintModeBezierStart = 22   '曲線描画モード(2次曲線)
        mcintModeBezierPlot = 23    '曲線描画モード(2次曲線)
        mcintModeBezier2Start = 24   '曲線描画モード2(実線)
        mcintModeBezier2Plot = 25    '曲線描画モード2(実線)
        mcintModeBezier21Start = 26  '曲線描画モード21(点線)
        mcintModeBezier21Plot = 27   '曲線描画モード21(点線)
        mcintModeBezier22Start = 28  '曲線描画モード22(3倍太線)
        mcintModeBezier22Plot = 29   '曲線描画モード22(3倍太線)
        mcintModeBoxMove = 30       '部材囲みBOX移動モード(Selectモードと一緒)
        mcintModeBoxMove3 = 31      '部材囲みBOX移動モード(Select3モードと一緒)
        ''' <summary>
        ''' The eight resize handles run clockwise from the top-left corner: LT, T, RT, R, RB, B,
        ''' LB, L.
        ''' </summary>
        mcintModeBoxChangeLT = 32   '部材囲みBOX大きさ変更モード
        mcintModeBoxChangeT = 33
        mcintModeBoxChangeRT = 34
        mcintModeBoxChangeR = 35
        mcintModeBoxChangeRB = 36
        mcintModeBoxChangeB = 37
        mcintModeBoxChangeLB = 38
        mcintModeBoxChangeL = 39
        mcintModeSymbolFanMove = 40  'ファン／照明器具／二方向器具付加仕様等のシンボル移動モード
        mcintModeLabelBoxMove = 41  'ラベル設定モード
        mcintModeLabelBoxChangeStart = 42  '文字ラベル設定モード
        mcintModeLabelBoxChangeEnd = 43    '文字ラベル設定モード
        mcintModeLabelBoxChangeWidth = 44  '文字ラベル設定モード
        mcintModeLabelBoxChangeWidthHeight = 45  '文字ラベル設定モード
        mcintModeLabelBoxChangeHeight = 46  '文字ラベル設定モード
        mcintModeLineMove = 47      '線分囲み移動モード(線種にかかわらず)
        mcintModeLineChangeStart = 48  '線分大きさ変更モード
        mcintModeLineChangeEnd = 49     '線分大きさ変更モード
        mcintModePictureRectangleMove = 50      '図からの取込矩形の移動モード 
        mcintModePictureRectangleChangeLT = 51  '図からの取込矩形の大きさ変更モード
        mcintModePictureRectangleChangeRT = 52  '図からの取込矩形の大きさ変更モード
        mcintModePictureRectangleChangeRB = 53  '図からの取込矩形の大きさ変更モード
        mcintModePictureRectangleChangeLB = 54  '図からの取込矩形の大きさ変更モード
        mcintModeTextRectangleMove = 55         '文字取り込み矩形の移動モード
        mcintModeBezierChangeControl = 56       '2次曲線変更モード
        mcintModeBezierChangeStart = 57         '2次曲線の起点大きさ変更モード
        mcintModeBezierChangeEnd = 58           '2次曲線の終極大きさ変更モード
        ''' <summary>
        ''' These four corner handles reuse the LT/RT/RB/LB naming, but the mode names and existing
        ''' comments limit them to height-only changes.
        ''' </summary>
        mcintModeBoxChangeLTY = 59  '部材囲みBOX大きさ変更モード(高さのみ)
        mcintModeBoxChangeRTY = 60  '部材囲みBOX大きさ変更モード(高さのみ)
        mcintModeBoxChangeRBY = 61  '部材囲みBOX大きさ変更モード(高さのみ)
        mcintModeBoxChangeLBY = 62  '部材囲みBOX大きさ変更モード(高さのみ)
        mcintModeRangeBox = 63        '範囲ボックスモード
        mcintModeBezier3Start = 64   '曲線描画モード(3次曲線)
        mcintModeBezier3Plot = 65    '曲線描画モード(3次曲線)
        mcintModeBezierChangeControl3 = 66       '3次曲線変更モード
        mcintModeBezierChangeStart3 = 67         '3次曲線の起点大きさ変更モード
        mcintModeBezierChangeEnd3 = 68           '3次曲線の終極大きさ変更モード
        mcintModeAreaBoxStart = 69   '部材エリア矩形描画開始モード
        mcintModeAreaBoxPlot = 70    '部材エリア矩形描画
        mcintModeAreaBoxChangeControl = 71  '部材エリア矩形制御点移動モード
        mcintModeAreaBoxChangeStart = 72  '部材エリア矩形大きさ変更モード
        mcintModeAreaBoxChangeEnd = 73  '部材エリア矩形大きさ変更モード

    End Enum

    ''' <summary>
    ''' No explicit values, so the members number 0 to 3 in declaration order; inserting a member
    ''' shifts every later value.
    ''' </summary>
    Enum DuctBuzaiIndex
        mcintDuctBuzaiIdx_RecNo
        mcintDuctBuzaiIdx_GroupNo
        mcintDuctBuzaiIdx_Name
        mcintDuctBuzaiIdx_BuHinban
    End Enum

    ''' <summary>
    ''' Explicit values 0 to 7, so the positions stay stable even if the declaration order changes.
    ''' </summary>
    Enum SymbolIdx
        Groop = 0
        Symbol = 1
        Symbol2 = 2
        Name = 3
        Code = 4
        KikiFlg = 5
        HinName = 6
        SymbolName = 7
    End Enum

    Enum LabelCode
        ''' <summary>
        ''' The values are explicit and contiguous from 0 to 15, with later groups appended after
        ''' the original eight.
        ''' </summary>
        mcintLabelCost0 = 0
        mcintLabelCost1 = 1
        mcintLabelHz = 2
        mcintLabelPower = 3
        mcintLabelPowerPrice = 4
        mcintLabelKankiType = 5
        mcintLabelSystem = 6
        mcintLabelKanriNo = 7
        '室計算にて追加
        mcintLabelArea = 8     '床面積
        mcintLabelHeight = 9     '天井高
        mcintLabelKiseki = 10     '機積
        mcintLabelVentCnt = 11     '換気量
        '必要風量算出用
        mcintLabelNeedQ = 12     '必要風量
        '詳細分析表追加　NO1~NO6
        mcintLabelCostPow = 13   'No.1 電力引込容量
        mcintLabelCostPowCal = 14  'No.2 電力使用量
        mcintLabelCostPowQ = 15  'No.4 必要換気量
    End Enum

    ''' <summary>
    ''' Start point comes in by value and end point by reference, so only the end point is ever
    ''' moved. intChgX and intChgY are only ever set, never cleared, so the caller must zero them
    ''' first and read 1 as axis-aligned or 2 as 45-degree.
    ''' </summary>
    Private Sub SetLinePos_Hosei(lngValue1 As Integer, lngValue2 As Integer, _
                                 ByRef lngValue3 As Integer, ByRef lngValue4 As Integer, _
                                 ByRef intChgX As Short, ByRef intChgY As Short)

        'ラインの始点、終点の座標が３０度より小さい場合填補処理を行う関数

        Dim XX1 As Integer
        Dim YY1 As Integer
        Dim XX2 As Integer
        Dim YY2 As Integer
        Dim Radxy As Double   'ラインの角度（Rad)
        Dim Dagxy As Double    'ラインの角度（Deg)

        XX1 = lngValue1
        XX2 = lngValue3
        YY1 = lngValue2
        YY2 = lngValue4

        ' Atan2 takes dy before dx and returns -180 to 180 degrees after conversion, covering all
        ' four quadrants; a zero-length line gives 0 and is treated as horizontal.
        Radxy = Math.Atan2(YY2 - YY1, XX2 - XX1)
        Dagxy = Radxy * 180 / Math.PI

        ' Each boundary angle belongs to an axis band: exactly 30 or -30 snaps horizontal, and
        ' exactly 60 or 120 snaps vertical. For example, start (0,0) and end (100,20) gives about
        ' 11.3 degrees, so the end Y becomes 0.
        If Dagxy >= -30 And Dagxy <= 30 Then
            'Y Line Sasikae
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf Dagxy > 30 And Dagxy < 60 Then
            'Create45down
            lngValue4 = YY1 + System.Math.Abs(XX1 - XX2)
            intChgY = 2
        ElseIf Dagxy >= 60 And Dagxy <= 120 Then
            'X Line Sasikae
            lngValue3 = lngValue1
            intChgX = 1
        ElseIf Dagxy > 120 And Dagxy < 150 Then
            'Create45down
            lngValue4 = YY1 + System.Math.Abs(XX1 - XX2)
            intChgY = 2
        ElseIf Dagxy >= 150 And Dagxy <= 180 Then
            'Y Line Sasikae
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf Dagxy >= -180 And Dagxy <= -150 Then
            'Y Line Sasikae
            lngValue4 = lngValue2
            intChgY = 1
        ElseIf Dagxy > -150 And Dagxy < -120 Then
            'Create45up
            lngValue4 = YY1 - System.Math.Abs(XX1 - XX2)
            intChgY = 2
        ElseIf Dagxy >= -120 And Dagxy <= -60 Then
            'X Line Sasikae
            lngValue3 = lngValue1
            intChgX = 1
        ElseIf Dagxy > -60 And Dagxy < -30 Then
            'Create45up
            lngValue4 = YY1 - System.Math.Abs(XX1 - XX2)
            intChgY = 2
        Else 'UP LINE
            ' Atan2 covers -180 to 180, and the bands above span that whole range.
            Debug.Print(Dagxy)
        End If
    End Sub

    '
    Public Sub UndoFileGet()

        '                                                                                      
        ' 機能      : Undoファイルの取込み                                                    
        '                                                                                      
        ' 返り値    : なし                                                                      
        '                                                                                      
        ' 備考      :                                                                         
        '
        Dim I As Short
        ' Holds the current line, and in text mode it is replaced with the whole gathered text
        ' block before being stored as strStrings.
        Dim aaa As String 'データ格納エリア
        ' Position of the current line within one shape record: 1 is the ID, 2 is read but
        ' ignored, 3 is the type name, and 4 to 27 are property values; it returns to 0 after each
        ' record.
        Dim bbb As Short 'データ項目数
        Dim strGazouInfo As String
        Dim intGazouInfo As Short
        Dim MyZukei As Zukei
        Dim MtextZumen As System.IO.StreamReader
        '
        Dim flgZukei As Short
        '
        'Undoファイル更新チェック
        If MintUndoCnt = 0 Then
            'UNDOファイル=無し
            Exit Sub
        End If

        ' With a count of 1 nothing is loaded and the counter is left at 1.
        If MintUndoCnt = 1 Then
            'UNDOファイル=１のときの呼び出しは無し
            Exit Sub
        End If
        '
        MintUndoCnt -= 1
        ' The counter is decremented first, so a count of 3 reads Undo2.dat; the file is decoded
        ' as UTF-8.
        MtextZumen = New System.IO.StreamReader(gIni.strWorkFolder & "\Undo" & MintUndoCnt & ".dat", System.Text.Encoding.UTF8)
        '既設のZukeiを廃棄
        For I = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next

        bbb = 0
        flgZukei = 0
        intGazouInfo = 0
        strGazouInfo = ""

        ' Peek returns -1 at end of file, so a blank last line is still read; a record whose 27th
        ' line is never reached is not added.
        Do While MtextZumen.Peek <> -1       'ファイル終端ではない
            '1行取込
            aaa = MtextZumen.ReadLine

            'データ項目Countアップ
            bbb = bbb + 1
' Entry point for re-running the text-block checks on the same line after a jump from the field-5
' test.
loop1:
            ' Text mode: each non-empty line is appended with CrLf and bbb is reset to 0, so no
            ' field is assigned while the text grows.
            If flgZukei = 1 Then
                If aaa = "" Then
                    ' A blank line before any text is kept as part of the text; a blank line after
                    ' text ends the block.
                    If intGazouInfo = 0 Then
                        strGazouInfo = strGazouInfo & aaa & vbCrLf
                        bbb = 0
                        intGazouInfo = intGazouInfo + 1
                    Else
                        ' Ends text mode and hands the gathered block to the field-4 assignment.
                        ' For lines Hello, World, then a blank line, strStrings becomes Hello CrLf
                        ' World CrLf CrLf.
                        flgZukei = 0
                        aaa = strGazouInfo
                        If aaa <> "" Then aaa = aaa & vbCrLf
                        bbb = 4
                    End If
                Else
                    strGazouInfo = strGazouInfo & aaa & vbCrLf
                    bbb = 0
                    intGazouInfo = intGazouInfo + 1
                End If
            End If
            ' At field 5 a blank line is skipped by setting bbb back to 4, so blank lines between
            ' the text and the first number are absorbed.
            If bbb = 5 Then
                If aaa = "" Then
                    '空行の時は次のコメントに移す
                    bbb = 4
                    GoTo loop3
                Else
                    ' A numeric line is taken as lngValue1. A non-numeric line after text means
                    ' the earlier blank line was inside the text, so text mode resumes with an
                    ' extra CrLf and the line is appended.
                    If IsNumeric(aaa) Then
                        '数値の時は
                    ElseIf intGazouInfo = 0 Then
                        '最初の１がはいってない時は終了
                    Else
                        flgZukei = 1
                        strGazouInfo = strGazouInfo & vbCrLf
                        GoTo loop1
                    End If
                End If
            End If
            '
            If bbb = 1 Then
                ' A new Zukei is created at field 1 of each record; in text mode bbb stays at 0,
                ' so the shape under construction is not replaced.
                MyZukei = New Zukei

                ' Relies on Option Strict Off to convert the string line to the numeric ID
                ' implicitly.
                MyZukei.intZumenID = aaa

            End If
            '個々のProperty書き込み
            If bbb = 3 Then
                ' Maps the stored type name to the numeric intType; a name not listed leaves
                ' intType at whatever the new Zukei starts with.
                Select Case aaa
                    Case "zktBackground"
                        MyZukei.intType = 4
                    Case "zktSymbolFan"
                        MyZukei.intType = 5
                    Case "zktSymbolFan2"
                        MyZukei.intType = 6
                    Case "zktSymbolFan3"
                        MyZukei.intType = 7
                    Case "zktSymbolFan4"
                        MyZukei.intType = 8
                    Case "zktSymbolFan5"
                        MyZukei.intType = 9
                    Case "zktSymbolFan6"
                        MyZukei.intType = 10
                    Case "zktSymbolFan7"
                        MyZukei.intType = 11
                    Case "zktSymbolFan8"
                        MyZukei.intType = 12
                    Case "zktSymbolFan9"
                        MyZukei.intType = 13
                    Case "zktSymbolVent0"
                        MyZukei.intType = 14
                    Case "zktSymbolVent1"
                        MyZukei.intType = 15
                    Case "zktSymbolVent2"
                        MyZukei.intType = 16
                    ' Labels and text shapes switch on text mode and clear the text buffer and its
                    ' line count, so field 4 is gathered as a multi-line block.
                    Case "zktLabel"
                        MyZukei.intType = 17
                        flgZukei = 1
                        intGazouInfo = 0
                        strGazouInfo = ""
                    Case "zktBox"
                        MyZukei.intType = 0
                    Case "zktFillBox"
                        MyZukei.intType = 19
                    Case "zktBoxNonArea"
                        MyZukei.intType = 24
                    Case "zktFillBoxRange"
                        MyZukei.intType = 20
                    Case "zktFillBoxGril"
                        MyZukei.intType = 47
                    Case "zktFillBoxNetu"
                        MyZukei.intType = 21
                    Case "zktFillBoxQhi"
                        MyZukei.intType = 22
                    Case "zktLine"
                        MyZukei.intType = 25
                    Case "zktPicture"
                        MyZukei.intType = 18
                    Case "zktText"
                        MyZukei.intType = 26
                        flgZukei = 1
                        intGazouInfo = 0
                        strGazouInfo = ""
                    Case "zktSymbolMainUnit"
                        MyZukei.intType = 27
                    Case "zktSymbolMainUnit2"
                        MyZukei.intType = 28
                    Case "zktSymbolJUnit"
                        MyZukei.intType = 42
                    Case "zktSymbolHoodSp"
                        MyZukei.intType = 29
                    Case "zktSymbolHoodEx"
                        MyZukei.intType = 30
                    Case "zktSymbolVentBox"
                        MyZukei.intType = 31
                    Case "zktSymbolYKan"
                        MyZukei.intType = 32
                    Case "zktSymbolTYKan"
                        MyZukei.intType = 54
                    Case "zktSymbolKKan"
                        MyZukei.intType = 48
                    Case "zktSymbolFloorConnO"
                        MyZukei.intType = 34
                    Case "zktSymbolFloorConnI"
                        MyZukei.intType = 35
                    Case "zktSymbolAirOut"
                        MyZukei.intType = 36
                    Case "zktSymbolAirIn"
                        MyZukei.intType = 37
                    Case "zktSymbolAirOut2"
                        MyZukei.intType = 38
                    Case "zktSymbolAirIn2"
                        MyZukei.intType = 39
                    Case "zktSymbolAirOut3"
                        MyZukei.intType = 40
                    Case "zktSymbolAirIn3"
                        MyZukei.intType = 41
                    Case "zktSymbolChanber"
                        MyZukei.intType = 33
                    Case "zktBezier"
                        MyZukei.intType = 43
                    Case "zktBezier3"
                        MyZukei.intType = 46
                    ' Both spellings map to type 49.
                    Case "zktSymbolductConn"
                        MyZukei.intType = 49
                    Case "zktSymbolDuctConn"
                        MyZukei.intType = 49
                    Case "zktSymbolDamper"
                        MyZukei.intType = 50
                    Case "zktSymbolNano"
                        MyZukei.intType = 51
                    Case "zktFillBox30"
                        MyZukei.intType = 23
                    Case "zktAreaBox"
                        MyZukei.intType = 53
                    Case "zktSymbolAirOutVHS"
                        MyZukei.intType = 55
                    Case "zktSymbolAirInVHS"
                        MyZukei.intType = 56
                    Case "zktSymbolAirInKitchen"
                        MyZukei.intType = 57
                    Case "zktSymbolSensor"
                        MyZukei.intType = 58
                    Case "zktSymbolSBox"
                        MyZukei.intType = 59
                    Case "zktSymbolOutdoorUnit"
                        MyZukei.intType = 60
                    Case "zktSymbolRoofUnit"
                        MyZukei.intType = 61
                    Case "zktSymbolPACUnit"
                        MyZukei.intType = 63
                    Case "zktSymbolFloorConnV"
                        MyZukei.intType = 62
                End Select
            End If

            ' For text shapes this runs in the same pass that ends text mode, because bbb is
            ' forced to 4 there.
            If bbb = 4 Then
                MyZukei.strStrings = aaa
            End If
            If bbb = 5 Then
                ' Fields 5 to 27 go through CLngSafty or CSngSafty, apart from the string fields
                ' and lngRoomIDSub.
                MyZukei.lngValue1 = CLngSafty(aaa)
            End If
            If bbb = 6 Then
                MyZukei.lngValue2 = CLngSafty(aaa)
            End If
            If bbb = 7 Then
                MyZukei.lngValue3 = CLngSafty(aaa)
            End If
            If bbb = 8 Then
                MyZukei.lngValue4 = CLngSafty(aaa)
            End If
            If bbb = 9 Then
                MyZukei.lngValue5 = CLngSafty(aaa)
            End If
            If bbb = 10 Then
                MyZukei.lngValue6 = CLngSafty(aaa)
            End If
            If bbb = 11 Then
                MyZukei.lngValue7 = CLngSafty(aaa)
            End If
            If bbb = 12 Then
                MyZukei.lngValue8 = CLngSafty(aaa)
            End If
            If bbb = 13 Then
                MyZukei.sngValue9 = CSngSafty(aaa)
            End If
            If bbb = 14 Then
                MyZukei.lngGroopNo = CLngSafty(aaa)
            End If
            If bbb = 15 Then
                MyZukei.lngKikiType = CLngSafty(aaa)
            End If
            If bbb = 16 Then
                MyZukei.lngDsize = CLngSafty(aaa)
            End If
            If bbb = 17 Then
                MyZukei.lngDsizePos = CLngSafty(aaa)
            End If
            If bbb = 18 Then
                MyZukei.strKigou = aaa
            End If
            If bbb = 19 Then
                MyZukei.lngKigouPos = CLngSafty(aaa)
            End If
            If bbb = 20 Then
                MyZukei.strHinban = aaa
            End If
            If bbb = 21 Then
                MyZukei.lngRoomID = CLngSafty(aaa)
            End If
            If bbb = 22 Then
                ' Assigned straight from the string with implicit conversion, unlike its
                ' neighbours.
                MyZukei.lngRoomIDSub = aaa
            End If
            If bbb = 23 Then
                MyZukei.strColorCodeName = aaa
            End If
            If bbb = 24 Then
                MyZukei.KigouMove = CLngSafty(aaa)
            End If
            If bbb = 25 Then
                MyZukei.KigouX = CLngSafty(aaa)
            End If
            If bbb = 26 Then
                MyZukei.KigouY = CLngSafty(aaa)
            End If

            ' The 27th line completes the record; only then is the shape added to the collection
            ' and the counter reset for the next record.
            If bbb = 27 Then
                MyZukei.Scale_S = CSngSafty(aaa)
                mcolZukeis.Add(MyZukei)
                bbb = 0
            End If
' Jump target that skips the field assignments for a blank line absorbed at field 5.
loop3:
        Loop
        '
        MtextZumen.Close()

    End Sub
    ''' <summary>
    ''' Resets the duct pen size, zoom and ratio to fixed values instead of reading them from any
    ''' settings.
    ''' </summary>
    Public Sub SetDuctPenSize()

        '
        ' 機能      : ダクトのペンサイズ取得                                                 
        '
        ' 返り値    : なし
        '
        ' 機能説明  : 固定値をダクト太さとする
        '
        ' 備考      :
        ''
        Dim wduct As Integer

        wduct = 100

        ' The fixed width 100 passes through CDblSafty and is divided by 1, so the width value
        ' comes straight from wduct.
        gintDuctPenSize100 = CDblSafty(wduct) / 1

        ' Zoom and ratio of 1 mean the drawing is neither scaled nor stretched relative to its
        ' stored coordinates.
        gsngZumenZoom = 1

        gsngZumenRatio = 1
        gsngZumenRatio = 1
    End Sub
    '
    '
End Module
