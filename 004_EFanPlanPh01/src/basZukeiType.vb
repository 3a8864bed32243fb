' Gives the members of Zukei.ZukeiType as Short constants under two sets of names: the upper-case
' ZKT_* names and the enum's own zkt* names. Either spelling yields the same number for a shape
' kind. Each constant is bound to an enum member rather than a literal, so renumbering the enum
' moves both sets with it. chkZumenArea_ON stands apart. It rates how a shape kind may be placed
' against the drawing's range, but it matches bare numbers, not these constants.
Option Strict Off
Option Explicit On
''' <summary>
''' 図形種類の定数。図形の読込・保存（basZumen.ReadZukeiData/LeadMouseUpUpdateZukei、frmMain.UpdatePointData）がクラス名なしで使う名前で、値は
''' Zukei.ZukeiType の同じ図形の項目と同じ。ZKT_* は保存・取消ファイル用の名前、zktSymbolFloorConnO/I と
''' zktSymbolAirInKitch は tblZukei に書く短い名前。
''' </summary>
Module basZukeiType

    ''' <summary>
    ''' Each constant converts its enum member to Short at compile time, so an enum value outside
    ''' the Short range would stop the build rather than wrap.
    ''' </summary>
    Public Const ZKT_AREABOX As Short = Zukei.ZukeiType.zktAreaBox
    Public Const ZKT_BACKGROUND As Short = Zukei.ZukeiType.zktBackground
    Public Const ZKT_BEZIER As Short = Zukei.ZukeiType.zktBezier
    Public Const ZKT_BEZIER3 As Short = Zukei.ZukeiType.zktBezier3
    Public Const ZKT_BOX As Short = Zukei.ZukeiType.zktBox
    Public Const ZKT_BOXNONAREA As Short = Zukei.ZukeiType.zktBoxNonArea
    Public Const ZKT_FILLBOX As Short = Zukei.ZukeiType.zktFillBox
    Public Const ZKT_FILLBOX30 As Short = Zukei.ZukeiType.zktFillBox30
    Public Const ZKT_FILLBOXGRIL As Short = Zukei.ZukeiType.zktFillBoxGril
    Public Const ZKT_FILLBOXNETU As Short = Zukei.ZukeiType.zktFillBoxNetu
    Public Const ZKT_FILLBOXQHI As Short = Zukei.ZukeiType.zktFillBoxQhi
    Public Const ZKT_FILLBOXRANGE As Short = Zukei.ZukeiType.zktFillBoxRange
    Public Const ZKT_LABEL As Short = Zukei.ZukeiType.zktLabel
    Public Const ZKT_LINE As Short = Zukei.ZukeiType.zktLine
    Public Const ZKT_PICTURE As Short = Zukei.ZukeiType.zktPicture
    Public Const ZKT_RATIO As Short = Zukei.ZukeiType.zktRatio
    Public Const ZKT_TEXT As Short = Zukei.ZukeiType.zktText
    ''' <summary>
    ''' These two leave SYMBOL out of the name; ZKT_OUTDOORUNIT equals zktSymbolOutdoorUnit below,
    ''' and ZKT_ROOFUNIT equals zktSymbolRoofUnit.
    ''' </summary>
    Public Const ZKT_OUTDOORUNIT As Short = Zukei.ZukeiType.zktSymbolOutdoorUnit
    Public Const ZKT_ROOFUNIT As Short = Zukei.ZukeiType.zktSymbolRoofUnit
    Public Const ZKT_SYMBOLAIRIN As Short = Zukei.ZukeiType.zktSymbolAirIn
    Public Const ZKT_SYMBOLAIRIN2 As Short = Zukei.ZukeiType.zktSymbolAirIn2
    Public Const ZKT_SYMBOLAIRIN3 As Short = Zukei.ZukeiType.zktSymbolAirIn3
    Public Const ZKT_SYMBOLAIRINKITCHEN As Short = Zukei.ZukeiType.zktSymbolAirInKitchen
    Public Const ZKT_SYMBOLAIRINVHS As Short = Zukei.ZukeiType.zktSymbolAirInVHS
    Public Const ZKT_SYMBOLAIROUT As Short = Zukei.ZukeiType.zktSymbolAirOut
    Public Const ZKT_SYMBOLAIROUT2 As Short = Zukei.ZukeiType.zktSymbolAirOut2
    Public Const ZKT_SYMBOLAIROUT3 As Short = Zukei.ZukeiType.zktSymbolAirOut3
    Public Const ZKT_SYMBOLAIROUTVHS As Short = Zukei.ZukeiType.zktSymbolAirOutVHS
    Public Const ZKT_SYMBOLCHANBER As Short = Zukei.ZukeiType.zktSymbolChanber
    Public Const ZKT_SYMBOLDAMPER As Short = Zukei.ZukeiType.zktSymbolDamper
    Public Const ZKT_SYMBOLDUCTCONN As Short = Zukei.ZukeiType.zktSymbolDuctConn
    Public Const ZKT_SYMBOLFAN As Short = Zukei.ZukeiType.zktSymbolFan
    Public Const ZKT_SYMBOLFAN2 As Short = Zukei.ZukeiType.zktSymbolFan2
    Public Const ZKT_SYMBOLFAN3 As Short = Zukei.ZukeiType.zktSymbolFan3
    Public Const ZKT_SYMBOLFAN4 As Short = Zukei.ZukeiType.zktSymbolFan4
    Public Const ZKT_SYMBOLFAN5 As Short = Zukei.ZukeiType.zktSymbolFan5
    Public Const ZKT_SYMBOLFAN6 As Short = Zukei.ZukeiType.zktSymbolFan6
    Public Const ZKT_SYMBOLFAN7 As Short = Zukei.ZukeiType.zktSymbolFan7
    Public Const ZKT_SYMBOLFAN8 As Short = Zukei.ZukeiType.zktSymbolFan8
    Public Const ZKT_SYMBOLFAN9 As Short = Zukei.ZukeiType.zktSymbolFan9
    Public Const ZKT_SYMBOLFLOORCONNI As Short = Zukei.ZukeiType.zktSymbolFloorConnIn
    Public Const ZKT_SYMBOLFLOORCONNO As Short = Zukei.ZukeiType.zktSymbolFloorConnOut
    Public Const ZKT_SYMBOLFLOORCONNV As Short = Zukei.ZukeiType.zktSymbolFloorConnV
    Public Const ZKT_SYMBOLHOODEX As Short = Zukei.ZukeiType.zktSymbolHoodEx
    Public Const ZKT_SYMBOLHOODSP As Short = Zukei.ZukeiType.zktSymbolHoodSp
    Public Const ZKT_SYMBOLJUNIT As Short = Zukei.ZukeiType.zktSymbolJUnit
    Public Const ZKT_SYMBOLKKAN As Short = Zukei.ZukeiType.zktSymbolKKan
    ''' <summary>
    ''' ZKT_SYMBOLMAIN and ZKT_SYMBOLMAINKYU map to MainUnit and MainUnit2; their suffixes do not
    ''' follow the enum's member names.
    ''' </summary>
    Public Const ZKT_SYMBOLMAIN As Short = Zukei.ZukeiType.zktSymbolMainUnit
    Public Const ZKT_SYMBOLMAINKYU As Short = Zukei.ZukeiType.zktSymbolMainUnit2
    Public Const ZKT_SYMBOLNANO As Short = Zukei.ZukeiType.zktSymbolNano
    Public Const ZKT_SYMBOLPACUNIT As Short = Zukei.ZukeiType.zktSymbolPACUnit
    Public Const ZKT_SYMBOLSBOX As Short = Zukei.ZukeiType.zktSymbolSBox
    Public Const ZKT_SYMBOLSENSOR As Short = Zukei.ZukeiType.zktSymbolSensor
    Public Const ZKT_SYMBOLTYKAN As Short = Zukei.ZukeiType.zktSymbolTYKan
    Public Const ZKT_SYMBOLVENT0 As Short = Zukei.ZukeiType.zktSymbolVent0
    Public Const ZKT_SYMBOLVENT1 As Short = Zukei.ZukeiType.zktSymbolVent1
    Public Const ZKT_SYMBOLVENT2 As Short = Zukei.ZukeiType.zktSymbolVent2
    Public Const ZKT_SYMBOLVENTBOX As Short = Zukei.ZukeiType.zktSymbolVentBox
    Public Const ZKT_SYMBOLYKAN As Short = Zukei.ZukeiType.zktSymbolYKan
    ''' <summary>
    ''' 見えない境界線: 範囲選択で置く図形。保存時も取消ファイルにも書かない（他の部分と同じく 44 = zktRangeArea）。
    ''' </summary>
    Public Const ZKT_WNIN As Short = Zukei.ZukeiType.zktRangeArea

    ''' <summary>
    ''' The same enum members again, named exactly as in Zukei.ZukeiType, so code written with the
    ''' enum's member names compiles without the class prefix; ZKT_BOX and zktBox, for instance, are
    ''' equal.
    ''' </summary>
    Public Const zktBox As Short = Zukei.ZukeiType.zktBox
    Public Const zktBackground As Short = Zukei.ZukeiType.zktBackground
    Public Const zktSymbolFan As Short = Zukei.ZukeiType.zktSymbolFan
    Public Const zktSymbolFan2 As Short = Zukei.ZukeiType.zktSymbolFan2
    Public Const zktSymbolFan3 As Short = Zukei.ZukeiType.zktSymbolFan3
    Public Const zktSymbolFan4 As Short = Zukei.ZukeiType.zktSymbolFan4
    Public Const zktSymbolFan5 As Short = Zukei.ZukeiType.zktSymbolFan5
    Public Const zktSymbolFan6 As Short = Zukei.ZukeiType.zktSymbolFan6
    Public Const zktSymbolFan7 As Short = Zukei.ZukeiType.zktSymbolFan7
    Public Const zktSymbolFan8 As Short = Zukei.ZukeiType.zktSymbolFan8
    Public Const zktSymbolFan9 As Short = Zukei.ZukeiType.zktSymbolFan9
    Public Const zktSymbolVent0 As Short = Zukei.ZukeiType.zktSymbolVent0
    Public Const zktSymbolVent1 As Short = Zukei.ZukeiType.zktSymbolVent1
    Public Const zktSymbolVent2 As Short = Zukei.ZukeiType.zktSymbolVent2
    Public Const zktLabel As Short = Zukei.ZukeiType.zktLabel
    Public Const zktPicture As Short = Zukei.ZukeiType.zktPicture
    Public Const zktFillBox As Short = Zukei.ZukeiType.zktFillBox
    Public Const zktFillBoxRange As Short = Zukei.ZukeiType.zktFillBoxRange
    Public Const zktFillBoxNetu As Short = Zukei.ZukeiType.zktFillBoxNetu
    Public Const zktFillBoxQhi As Short = Zukei.ZukeiType.zktFillBoxQhi
    Public Const zktFillBox30 As Short = Zukei.ZukeiType.zktFillBox30
    Public Const zktBoxNonArea As Short = Zukei.ZukeiType.zktBoxNonArea
    Public Const zktLine As Short = Zukei.ZukeiType.zktLine
    Public Const zktText As Short = Zukei.ZukeiType.zktText
    Public Const zktSymbolMainUnit As Short = Zukei.ZukeiType.zktSymbolMainUnit
    Public Const zktSymbolMainUnit2 As Short = Zukei.ZukeiType.zktSymbolMainUnit2
    Public Const zktSymbolHoodSp As Short = Zukei.ZukeiType.zktSymbolHoodSp
    Public Const zktSymbolHoodEx As Short = Zukei.ZukeiType.zktSymbolHoodEx
    Public Const zktSymbolVentBox As Short = Zukei.ZukeiType.zktSymbolVentBox
    Public Const zktSymbolYKan As Short = Zukei.ZukeiType.zktSymbolYKan
    Public Const zktSymbolChanber As Short = Zukei.ZukeiType.zktSymbolChanber
    Public Const zktSymbolAirOut As Short = Zukei.ZukeiType.zktSymbolAirOut
    Public Const zktSymbolAirIn As Short = Zukei.ZukeiType.zktSymbolAirIn
    Public Const zktSymbolAirOut2 As Short = Zukei.ZukeiType.zktSymbolAirOut2
    Public Const zktSymbolAirIn2 As Short = Zukei.ZukeiType.zktSymbolAirIn2
    Public Const zktSymbolAirOut3 As Short = Zukei.ZukeiType.zktSymbolAirOut3
    Public Const zktSymbolAirIn3 As Short = Zukei.ZukeiType.zktSymbolAirIn3
    Public Const zktSymbolJUnit As Short = Zukei.ZukeiType.zktSymbolJUnit
    Public Const zktBezier As Short = Zukei.ZukeiType.zktBezier
    ''' <summary>
    ''' zktRangeArea holds the same value as ZKT_WNIN above.
    ''' </summary>
    Public Const zktRangeArea As Short = Zukei.ZukeiType.zktRangeArea
    Public Const zktRatio As Short = Zukei.ZukeiType.zktRatio
    Public Const zktBezier3 As Short = Zukei.ZukeiType.zktBezier3
    Public Const zktFillBoxGril As Short = Zukei.ZukeiType.zktFillBoxGril
    Public Const zktSymbolKKan As Short = Zukei.ZukeiType.zktSymbolKKan
    Public Const zktSymbolDuctConn As Short = Zukei.ZukeiType.zktSymbolDuctConn
    Public Const zktSymbolDamper As Short = Zukei.ZukeiType.zktSymbolDamper
    Public Const zktSymbolNano As Short = Zukei.ZukeiType.zktSymbolNano
    Public Const zktAreaBox As Short = Zukei.ZukeiType.zktAreaBox
    Public Const zktSymbolTYKan As Short = Zukei.ZukeiType.zktSymbolTYKan
    Public Const zktSymbolAirOutVHS As Short = Zukei.ZukeiType.zktSymbolAirOutVHS
    Public Const zktSymbolAirInVHS As Short = Zukei.ZukeiType.zktSymbolAirInVHS
    Public Const zktSymbolSensor As Short = Zukei.ZukeiType.zktSymbolSensor
    Public Const zktSymbolSBox As Short = Zukei.ZukeiType.zktSymbolSBox
    Public Const zktSymbolOutdoorUnit As Short = Zukei.ZukeiType.zktSymbolOutdoorUnit
    Public Const zktSymbolRoofUnit As Short = Zukei.ZukeiType.zktSymbolRoofUnit
    Public Const zktSymbolFloorConnV As Short = Zukei.ZukeiType.zktSymbolFloorConnV
    Public Const zktSymbolPACUnit As Short = Zukei.ZukeiType.zktSymbolPACUnit
    ''' <summary>
    ''' These three are shortened from the enum names FloorConnOut, FloorConnIn and AirInKitchen,
    ''' and carry the same values as ZKT_SYMBOLFLOORCONNO, ZKT_SYMBOLFLOORCONNI and
    ''' ZKT_SYMBOLAIRINKITCHEN.
    ''' </summary>
    Public Const zktSymbolFloorConnO As Short = Zukei.ZukeiType.zktSymbolFloorConnOut
    Public Const zktSymbolFloorConnI As Short = Zukei.ZukeiType.zktSymbolFloorConnIn
    Public Const zktSymbolAirInKitch As Short = Zukei.ZukeiType.zktSymbolAirInKitchen

    '*******************************************************
    ' 機能：図を配置可能とするか？（008 basZumen.PasteSymbol.vb と同じ）
    ' 引数：intType
    ' 戻値：0:なし,1:範囲内,2:範囲内と範囲ボーダー線,3:範囲内と範囲線
    '*******************************************************
    Public Function chkZumenArea_ON(ByRef intType As Integer) As Short
        ' sOK starts at 0, the not-placeable result, which Case Else also assigns, so any code
        ' outside the four lists returns 0.
        Dim sOK As Short
        sOK = 0
        ' intType is ByRef but only read, so the caller's variable is never changed. The codes are
        ' bare numbers, so they do not follow a renumbering of Zukei.ZukeiType the way the
        ' constants above do.
        Select Case intType
            ' No number appears in more than one list, so each code reaches exactly one result;
            ' for example 21 returns 1.
            Case 19, 20, 21, 22, 23, 47
                sOK = 1 'チェックなし
            ' This list and the next both give 2; they differ only in how the numbers are grouped.
            ' For example 40 returns 2, while 7, absent from every list, falls to Case Else and
            ' returns 0.
            Case 5, 6, 8, 9, 10, 11, 12, 13, 51
                sOK = 2 'チェックあり
            Case 36, 37, 38, 39, 40, 41
                sOK = 2 'チェックあり
            ' Codes in this list return 3; for example 43 or 53.
            Case 14, 15, 16, 17, 24, 25, 26, 43, 46, 53
                sOK = 3 'チェックあり
            Case Else
                sOK = 0 '範囲指定不可
        End Select
        ' The result is always one of 0 to 3 on the header's scale; no other value can come out of
        ' the Select.
        chkZumenArea_ON = sOK
    End Function

End Module
