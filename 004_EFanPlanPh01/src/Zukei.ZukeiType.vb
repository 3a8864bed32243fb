' Declares the kinds of shape the Zukei class works with, as a nested enumeration whose members
' take implicit Integer values in declaration order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic

Partial Friend Class Zukei

    ''' <summary>
    ''' No member has an explicit value, so the first is 0 and each later one is one higher; for
    ''' example zktBox is 0, zktScaleArea is 1 and zktPicture is 18.
    ''' </summary>
    Public Enum ZukeiType
        zktBox
        zktScaleArea
        zktRoomArea
        zktExceptionArea
        zktBackground
        ''' <summary>
        ''' The fan symbols are consecutive, from zktSymbolFan at 5 to zktSymbolFan9 at 13.
        ''' </summary>
        zktSymbolFan
        zktSymbolFan2
        zktSymbolFan3
        zktSymbolFan4
        zktSymbolFan5
        zktSymbolFan6
        zktSymbolFan7
        zktSymbolFan8
        zktSymbolFan9
        zktSymbolVent0
        zktSymbolVent1
        zktSymbolVent2
        zktLabel
        zktPicture
        zktFillBox
        zktFillBoxRange
        zktFillBoxNetu
        zktFillBoxQhi
        zktFillBox30
        zktBoxNonArea
        zktLine
        zktText
        zktSymbolMainUnit
        zktSymbolMainUnit2
        zktSymbolHoodSp
        zktSymbolHoodEx
        zktSymbolVentBox
        zktSymbolYKan
        zktSymbolChanber
        zktSymbolFloorConnOut
        zktSymbolFloorConnIn
        zktSymbolAirOut
        zktSymbolAirIn
        zktSymbolAirOut2
        zktSymbolAirIn2
        zktSymbolAirOut3
        zktSymbolAirIn3
        zktSymbolJUnit
        zktBezier
        zktRangeArea
        zktRatio
        zktBezier3
        zktFillBoxGril
        zktSymbolKKan
        zktSymbolDuctConn
        zktSymbolDamper
        zktSymbolNano
        zktKigouBox
        zktAreaBox
        zktSymbolTYKan
        zktSymbolAirOutVHS
        ''' <summary>
        ''' These members sit at the end, so appending them left earlier values unchanged; inserting
        ''' a member above them would renumber everything after it.
        ''' </summary>
        zktSymbolAirInVHS  '追加
        zktSymbolAirInKitchen  '追加
        zktSymbolSensor '追加
        zktSymbolSBox  '追加
        zktSymbolOutdoorUnit  '追加
        zktSymbolRoofUnit  '追加
        zktSymbolFloorConnV '追加
        ''' <summary>
        ''' zktSymbolPACUnit is 63, the highest value.
        ''' </summary>
        zktSymbolPACUnit '追加
    End Enum
End Class
