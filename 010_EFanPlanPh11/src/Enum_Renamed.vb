' Declares three sets of named integer codes and holds no logic. One set numbers the figure kinds,
' another numbers positions from 1 to 27, and a third enum, declared outside the module, holds a
' single plan number. Because the members are plain numbers, changing a value changes what every
' comparison or stored number that uses it means.
Option Strict Off
Option Explicit On

''' <summary>
''' 図形種類とUndoファイルの行番号 (used by basZumen.UndoFileGet).
''' enFigureType takes the numbers UndoFileSet (basZumen.UndoFileSet) writes for each zkt name; enUndoStep
''' numbers the 27 lines UndoFileSet writes per shape, in its order (line 2 is the constant 2).
''' </summary>
Module Enum_Renamed
    ''' <summary>
    ''' Values run from 0 to 63 with no gaps or repeats, 64 members in all, so a new kind added at
    ''' 64 leaves every existing number unchanged.
    ''' </summary>
    Public Enum enFigureType
        ''' <summary>
        ''' zbkBox is 0, so an enFigureType variable that was never assigned reads as zbkBox.
        ''' </summary>
        zbkBox = 0
        zbkScaleArea = 1
        zbkRoomArea = 2
        zbkExceptionArea = 3
        zbkBackground = 4
        zbkSymbolFan = 5
        zbkSymbolFan2 = 6
        zbkSymbolFan3 = 7
        zbkSymbolFan4 = 8
        zbkSymbolFan5 = 9
        zbkSymbolFan6 = 10
        zbkSymbolFan7 = 11
        zbkSymbolFan8 = 12
        zbkSymbolFan9 = 13
        zbkSymbolVEnt0 = 14
        zbkSymbolVEnt1 = 15
        zbkSymbolVEnt2 = 16
        zbkLabel = 17
        zbkPicture = 18
        zbkFillBox = 19
        zbkFillBoxRange = 20
        zbkFillBoxNetu = 21
        zbkFillBoxQhi = 22
        zbkFillBox30 = 23
        zbkBoxNonArea = 24
        zbkLine = 25
        zbkText = 26
        zbkSymbolMainUnit = 27
        zbkSymbolMainUnit2 = 28
        zbkSymbolHoodSp = 29
        zbkSymbolHoodEx = 30
        zbkSymbolVentBox = 31
        zbkSymbolYKan = 32
        zbkSymbolChanber = 33
        zbkSymbolFloorConnO = 34
        zbkSymbolFloorConnI = 35
        zbkSymbolAirOut = 36
        zbkSymbolAirIn = 37
        zbkSymbolAirOut2 = 38
        zbkSymbolAirIn2 = 39
        zbkSymbolAirOut3 = 40
        zbkSymbolAirIn3 = 41
        zbkSymbolJUnit = 42
        zbkBezier = 43
        zbkRangeArea = 44
        zbkRatio = 45
        zbkBezier3 = 46
        zbkFillBoxGril = 47
        zbkSymbolKKan = 48
        zbkSymbolDuctConn = 49
        zbkSymbolDamper = 50
        zbkSymbolNano = 51
        zbkKigouBox = 52
        zbkAreaBox = 53
        zbkSymbolTYKan = 54
        zbkSymbolAirOutVHS = 55
        zbkSymbolAirInVHS = 56
        zbkSymbolAirInKitchen = 57
        zbkSymbolSensor = 58
        zbkSymbolSBox = 59
        zbkSymbolOutdoorUnit = 60
        zbkSymbolRoofUnit = 61
        zbkSymbolFloorConnV = 62
        zbkSymbolPACUnit = 63
    End Enum

    ''' <summary>
    ''' Starts at 1, then runs without gaps from 3 to 27, giving 26 members.
    ''' </summary>
    Public Enum enUndoStep
        enType = 1
        ''' <summary>
        ''' The jump from 1 to 3 leaves the value 2 without a name in this enum.
        ''' </summary>
        enZumen = 3
        enStr = 4
        enValue1 = 5
        enValue2 = 6
        enValue3 = 7
        enValue4 = 8
        enValue5 = 9
        enValue6 = 10
        enValue7 = 11
        enValue8 = 12
        enValue9 = 13
        enGroopNo = 14
        enKikiType = 15
        enLineWidth = 16
        enDsizeZahyo = 17
        enKigou = 18
        enKigouZahyo = 19
        enHinban = 20
        enRoomID = 21
        enRoomIDSub = 22
        enColorCodeName = 23
        enKigouMove = 24
        enKigouX = 25
        enKigouY = 26
        ''' <summary>
        ''' The highest value, 27, which is also the last position, since the positions from 1 to 27
        ''' include the unnamed 2.
        ''' </summary>
        enScale_S = 27
    End Enum
End Module

''' <summary>
''' 基準プラン番号. VT_120C_PLAN is 80: 004's Zukei.DrawSymbolAir takes the same グリルなし branch at PlanNo = 80.
''' </summary>
Public Enum eKijun
    ''' <summary>
    ''' The only member, with the explicit value 80.
    ''' </summary>
    VT_120C_PLAN = 80
End Enum
