' Gives each shape kind in Zukei.ZukeiType a Short constant in this module, so code that branches
' on a shape's type can compare against these names. Covered kinds include backgrounds, fan, vent
' and unit symbols, boxes, lines, Bézier curves, text, labels and pictures. Every alias except
' EFZKT_BEZIERMAIN takes its value straight from an enum member, so renumbering the enum moves
' those aliases on the next build. EFZKT_BEZIERMAIN is a fixed literal instead.
Option Strict Off
Option Explicit On
Partial Module basZumen

    ' 図形種類の別名（UndoFileSet などが使う）。値は UndoFileSet の Case ごとに書く図形種類名の Zukei.ZukeiType と同じ。
    Public Const EFZKT_BACKGROUND As Short = Zukei.ZukeiType.zktBackground
    ''' <summary>
    ''' Each alias is a Short constant built from an enum member, so every member used here must fit
    ''' in the Short range or the constant will not compile. The fan series runs FAN, then FAN2 to
    ''' FAN9, with no FAN1.
    ''' </summary>
    Public Const EFZKT_SYMBOL_FAN As Short = Zukei.ZukeiType.zktSymbolFan
    Public Const EFZKT_SYMBOL_FAN2 As Short = Zukei.ZukeiType.zktSymbolFan2
    Public Const EFZKT_SYMBOL_FAN3 As Short = Zukei.ZukeiType.zktSymbolFan3
    Public Const EFZKT_SYMBOL_FAN4 As Short = Zukei.ZukeiType.zktSymbolFan4
    Public Const EFZKT_SYMBOL_FAN5 As Short = Zukei.ZukeiType.zktSymbolFan5
    Public Const EFZKT_SYMBOL_FAN6 As Short = Zukei.ZukeiType.zktSymbolFan6
    Public Const EFZKT_SYMBOL_FAN7 As Short = Zukei.ZukeiType.zktSymbolFan7
    Public Const EFZKT_SYMBOL_FAN8 As Short = Zukei.ZukeiType.zktSymbolFan8
    Public Const EFZKT_SYMBOL_FAN9 As Short = Zukei.ZukeiType.zktSymbolFan9
    Public Const EFZKT_SYMBOL_VENT0 As Short = Zukei.ZukeiType.zktSymbolVent0
    Public Const EFZKT_SYMBOL_VENT1 As Short = Zukei.ZukeiType.zktSymbolVent1
    Public Const EFZKT_SYMBOL_VENT2 As Short = Zukei.ZukeiType.zktSymbolVent2
    Public Const EFZKT_LABEL As Short = Zukei.ZukeiType.zktLabel
    Public Const EFZKT_BOX As Short = Zukei.ZukeiType.zktBox
    Public Const EFZKT_FILLBOX As Short = Zukei.ZukeiType.zktFillBox
    Public Const EFZKT_BOXNONAREA As Short = Zukei.ZukeiType.zktBoxNonArea
    Public Const EFZKT_FILLBOXRANGE As Short = Zukei.ZukeiType.zktFillBoxRange
    Public Const EFZKT_FILLBOXGRIL As Short = Zukei.ZukeiType.zktFillBoxGril
    Public Const EFZKT_FILLBOXNETU As Short = Zukei.ZukeiType.zktFillBoxNetu
    Public Const EFZKT_FILLBOXQHI As Short = Zukei.ZukeiType.zktFillBoxQhi
    Public Const EFZKT_LINE As Short = Zukei.ZukeiType.zktLine
    Public Const EFZKT_PICTURE As Short = Zukei.ZukeiType.zktPicture
    Public Const EFZKT_TEXT As Short = Zukei.ZukeiType.zktText
    Public Const EFZKT_SYMBOL_MAINUNIT As Short = Zukei.ZukeiType.zktSymbolMainUnit
    Public Const EFZKT_SYMBOL_MAINUNIT2 As Short = Zukei.ZukeiType.zktSymbolMainUnit2
    Public Const EFZKT_SYMBOL_JUNIT As Short = Zukei.ZukeiType.zktSymbolJUnit
    Public Const EFZKT_SYMBOL_HOODSP As Short = Zukei.ZukeiType.zktSymbolHoodSp
    Public Const EFZKT_SYMBOL_HOODEX As Short = Zukei.ZukeiType.zktSymbolHoodEx
    Public Const EFZKT_SYMBOL_VENTBOX As Short = Zukei.ZukeiType.zktSymbolVentBox
    Public Const EFZKT_SYMBOL_YKAN As Short = Zukei.ZukeiType.zktSymbolYKan
    Public Const EFZKT_SYMBOL_TYKAN As Short = Zukei.ZukeiType.zktSymbolTYKan
    Public Const EFZKT_SYMBOL_KKAN As Short = Zukei.ZukeiType.zktSymbolKKan
    ''' <summary>
    ''' Some aliases do not carry the member's full name. EFZKT_FLOORCONNO and EFZKT_FLOORCONNI
    ''' point at zktSymbolFloorConnOut and zktSymbolFloorConnIn, and the AIR aliases drop the
    ''' SYMBOL_ part.
    ''' </summary>
    Public Const EFZKT_FLOORCONNO As Short = Zukei.ZukeiType.zktSymbolFloorConnOut
    Public Const EFZKT_FLOORCONNI As Short = Zukei.ZukeiType.zktSymbolFloorConnIn
    Public Const EFZKT_AIROUT As Short = Zukei.ZukeiType.zktSymbolAirOut
    Public Const EFZKT_AIRIN As Short = Zukei.ZukeiType.zktSymbolAirIn
    Public Const EFZKT_AIROUT2 As Short = Zukei.ZukeiType.zktSymbolAirOut2
    Public Const EFZKT_AIRIN2 As Short = Zukei.ZukeiType.zktSymbolAirIn2
    Public Const EFZKT_AIROUT3 As Short = Zukei.ZukeiType.zktSymbolAirOut3
    Public Const EFZKT_AIRIN3 As Short = Zukei.ZukeiType.zktSymbolAirIn3
    Public Const EFZKT_MCHANBER As Short = Zukei.ZukeiType.zktSymbolChanber
    Public Const EFZKT_BEZIER As Short = Zukei.ZukeiType.zktBezier
    Public Const EFZKT_BEZIER3 As Short = Zukei.ZukeiType.zktBezier3
    Public Const EFZKT_SYMBOL_DUCTCONN As Short = Zukei.ZukeiType.zktSymbolDuctConn
    Public Const EFZKT_SYMBOL_DAMPER As Short = Zukei.ZukeiType.zktSymbolDamper
    Public Const EFZKT_SYMBOL_NANO As Short = Zukei.ZukeiType.zktSymbolNano
    ''' <summary>
    ''' VB names are not case-sensitive, so another constant spelled EFZKT_FILLBOX30 or
    ''' EFZKT_AREABOX in this module would clash with these mixed-case ones.
    ''' </summary>
    Public Const EFZKT_FillBox30 As Short = Zukei.ZukeiType.zktFillBox30
    Public Const EFZKT_AreaBox As Short = Zukei.ZukeiType.zktAreaBox
    Public Const EFZKT_SYMBOL_AIROUTVHS As Short = Zukei.ZukeiType.zktSymbolAirOutVHS
    Public Const EFZKT_SYMBOL_AIRINVHS As Short = Zukei.ZukeiType.zktSymbolAirInVHS
    Public Const EFZKT_SYMBOL_AIRINKITCHEN As Short = Zukei.ZukeiType.zktSymbolAirInKitchen
    ''' <summary>
    ''' EFZKT_SENSORSB maps to zktSymbolSBox, so trace a kind by its enum member rather than by the
    ''' alias name.
    ''' </summary>
    Public Const EFZKT_SENSOR As Short = Zukei.ZukeiType.zktSymbolSensor
    Public Const EFZKT_SENSORSB As Short = Zukei.ZukeiType.zktSymbolSBox
    Public Const EFZKT_OUTDOOR As Short = Zukei.ZukeiType.zktSymbolOutdoorUnit
    Public Const EFZKT_ROOFUNIT As Short = Zukei.ZukeiType.zktSymbolRoofUnit
    Public Const EFZKT_PACUNIT As Short = Zukei.ZukeiType.zktSymbolPACUnit
    Public Const EFZKT_SYMBOL_FLOORCONN_V As Short = Zukei.ZukeiType.zktSymbolFloorConnV    ' ベジェメインは Zukei.ZukeiType にない種類なので、どの図形にも当たらない値。
    ''' <summary>
    ''' Being a literal rather than an enum member, this is the one alias whose value stays put when
    ''' ZukeiType is renumbered. It is still Short, so it can sit in the same Select Case as the
    ''' others.
    ''' </summary>
    Public Const EFZKT_BEZIERMAIN As Short = -1

End Module
