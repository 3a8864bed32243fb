' Loads drawing shapes from the tblZukei table into Zukei objects held in a Collection, and writes
' such a collection back as one INSERT row per shape. ReadZukeiData04 first loads ratio,
' background and ungrouped picture rows whatever its flags say. It then runs up to five staged
' queries chosen by a flag array; stages 3 and 4 buffer the room key of each room-level shape so
' that, once that reader is closed, one more query per room can pull the room's detail shapes,
' dropping adjacent duplicates through chkZukeiSame. UpdateZukeiData04 walks the module-level
' mcolZukeis, turns each numeric kind back into the type name stored in the table and inserts it.
' All queries share the global command gcmd and reader gdbRD, so each reader has to be closed
' before the next ExecuteReader on them.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert

Module basZumen_Duct04
    ''' <summary>
    ''' Module-level collection that UpdateZukeiData04 writes back; it is created when the module is
    ''' first used and is never cleared by the code here. ReadZukeiData04 fills whatever collection
    ''' it is handed, so this one holds freshly read shapes only when a caller passes it in.
    ''' </summary>
    Public mcolZukeis As New Collection
    ''' <summary>
    ''' One drawing shape, with one public field per tblZukei column plus a few in-memory extras; it
    ''' has no behaviour of its own, so the read and write routines set and copy the fields
    ''' directly.
    ''' </summary>
    Friend Class Zukei
        ''' <summary>
        ''' Numeric shape kinds stored in intType. The table holds the member name as text instead,
        ''' and the Select Case blocks below translate in both directions, so a new kind needs a
        ''' case in the read mappings and in the write mapping or it will not round-trip.
        ''' </summary>
        Public Enum ZukeiType
            zktBox = 0
            zktScaleArea = 1
            zktRoomArea = 2
            zktExceptionArea = 3
            ''' <summary>
            ''' Background rows come only from the unconditional first query in ReadZukeiData04;
            ''' every later loop skips this type name before creating a shape.
            ''' </summary>
            zktBackground = 4
            zktSymbolFan = 5
            zktSymbolFan2 = 6
            zktSymbolFan3 = 7
            zktSymbolFan4 = 8
            zktSymbolFan5 = 9
            zktSymbolFan6 = 10
            zktSymbolFan7 = 11
            zktSymbolFan8 = 12
            zktSymbolFan9 = 13
            zktSymbolVent0 = 14
            zktSymbolVent1 = 15
            zktSymbolVent2 = 16
            zktLabel = 17
            zktPicture = 18
            zktFillBox = 19
            zktFillBoxRange = 20
            zktFillBoxNetu = 21
            zktFillBoxQhi = 22
            zktFillBox30 = 23
            zktBoxNonArea = 24
            zktLine = 25
            zktText = 26
            zktSymbolMainUnit = 27
            zktSymbolMainUnit2 = 28
            zktSymbolHoodSp = 29
            zktSymbolHoodEx = 30
            zktSymbolVentBox = 31
            zktSymbolYKan = 32
            zktSymbolChanber = 33
            ''' <summary>
            ''' Stored in the table under the shortened names zktSymbolFloorConnO and
            ''' zktSymbolFloorConnI, both when read and when written, so the table text for these
            ''' two kinds differs from the enum member names.
            ''' </summary>
            zktSymbolFloorConnOut = 34
            zktSymbolFloorConnIn = 35
            zktSymbolAirOut = 36
            zktSymbolAirIn = 37
            zktSymbolAirOut2 = 38
            zktSymbolAirIn2 = 39
            zktSymbolAirOut3 = 40
            zktSymbolAirIn3 = 41
            zktSymbolJUnit = 42
            zktBezier = 43
            zktRangeArea = 44
            zktRatio = 45
            zktBezier3 = 46
            zktFillBoxGril = 47
            zktSymbolKKan = 48
            zktSymbolDuctConn = 49
            zktSymbolDamper = 50
            zktSymbolNano = 51
        End Enum
        ''' <summary>
        ''' Drawing number; together with ZumenType, lngKikiType, intType, lngValue1 and lngValue2
        ''' it forms the key that chkZukeiSame compares.
        ''' </summary>
        Public ZumenID As Short
        Public ZumenType As Short
        ''' <summary>
        ''' Holds a ZukeiType value. Short fields start at 0, so a row whose type name matches no
        ''' case in the read mapping ends up as 0, the zktBox value.
        ''' </summary>
        Public intType As Short
        Public blnSelect As Boolean
        ''' <summary>
        ''' Value1 to Value8 come from the same-named columns through CInt, which raises an
        ''' exception on empty or non-numeric text, so those columns need integer text in every row
        ''' read. Background rows fill only Value1, Value2, Value5 and Value6 and leave the rest at
        ''' 0.
        ''' </summary>
        Public lngValue1 As Integer
        Public lngValue2 As Integer
        Public lngValue3 As Integer
        Public lngValue4 As Integer
        Public lngValue5 As Integer
        Public lngValue6 As Integer
        Public lngValue7 As Integer
        Public lngValue8 As Integer
        ''' <summary>
        ''' Never left at 0 by this module: both the read paths and the write path turn a 0 into 1
        ''' before use.
        ''' </summary>
        Public sngValue9 As Single
        '------------
        '基準図拡張文字列部分
        Public strStrings As String
        '------------
        Public lngGroopNo As Integer
        ''' <summary>
        ''' KikiType 1 and 2 mark the room-level shapes fetched by stages 3 and 4 of
        ''' ReadZukeiData04; rows with a value above 2 are the detail shapes loaded once per room.
        ''' </summary>
        Public lngKikiType As Integer
        '------------
        Enum ZukeiSubType
            zktLineNormal = 1
            zktFatLine = 2
            zktArrow = 3
            zktDuct1 = 4
            zktDuct2 = 5
            zktDuct3 = 6
            zktDuct4 = 7
            zktDuct5 = 8
            zktDuct6 = 9
            zktDuct7 = 10
            zktDuct8 = 11
            zktDuct9 = 12
            zktDuct1h = 13
            zktDuct2h = 14
            zktDuct3h = 15
            zktDuct4h = 16
            zktDuct5h = 17
            zktDuct6h = 18
            zktDuct7h = 19
            zktDuct8h = 20
            zktDuct9h = 21
        End Enum
        Public lngDsize As Integer
        Public lngDsizePos As Integer
        '------------
        Public strKigou As String
        Public lngKigouPos As Integer
        '------------
        Public strHinban As String
        '------------
        Public lngRoomID As Integer
        Public lngRoomIDSub As Integer
        '------------
        Public strColorCodeName As String
        Public KigouMove As Integer
        Public KigouX As Integer
        Public KigouY As Integer
        Public leadLoad As AxTalsaZa.AxLEAD
        Public lngBezir3Cnt As Short
        Public intPreType As Short
    End Class
    '------------
    Public Sub ReadZukeiData04(ByVal intKillSyu() As Short, ByRef colZukeis As Collection)
        Dim Zukei As Zukei
        Dim ZukeiWorkPre As Zukei
        Dim intSyu As Short = 0
        '---図面に詳細内容を記入された図形を表示する-----------11/23
        gcmd.CommandText = "select * from tblZukei WHERE ZukeiType='zktRatio' OR ZukeiType='zktBackground' OR (ZukeiType='zktPicture' AND GroopNo=0)"
        ' Opens the shared reader; every Item lookup below names a column, so the table has to
        ' provide all of them, including Value3 to Value8, which only the non-background branch
        ' reads.
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read
            ' Background rows take their own branch because only four of the eight integer values
            ' are read for them and Strings is kept exactly as stored, spaces included.
            Select Case gdbRD.Item("ZukeiType").ToString
                Case "zktBackground"
                    Zukei = New Zukei
                    Zukei.ZumenID = CLngSafty(gdbRD.Item("ZumenID").ToString)
                    Zukei.ZumenType = CLngSafty(gdbRD.Item("ZumenType").ToString)
                    ' The background kind is set straight from the case label; no name mapping is
                    ' needed here.
                    Zukei.intType = Zukei.ZukeiType.zktBackground
                    Zukei.strStrings = gdbRD.Item("Strings").ToString
                    Zukei.lngValue1 = CInt(gdbRD.Item("Value1").ToString)
                    Zukei.lngValue2 = CInt(gdbRD.Item("Value2").ToString)
                    Zukei.lngValue5 = CInt(gdbRD.Item("Value5").ToString)
                    Zukei.lngValue6 = CInt(gdbRD.Item("Value6").ToString)
                    Zukei.sngValue9 = CSngSafty(gdbRD.Item("Value9").ToString)
                    ' A stored Value9 of 0 reads back as 1, so code using the shape can rely on a
                    ' nonzero value.
                    If Zukei.sngValue9 = 0 Then Zukei.sngValue9 = 1
                    Zukei.lngGroopNo = CLngSafty(gdbRD.Item("GroopNo").ToString)
                    Zukei.lngKikiType = CLngSafty(gdbRD.Item("KikiType").ToString)
                    Zukei.lngDsize = CLngSafty(gdbRD.Item("Dsize").ToString)
                    Zukei.lngDsizePos = CLngSafty(gdbRD.Item("DsizePos").ToString)
                    Zukei.strKigou = gdbRD.Item("Kigou").ToString
                    Zukei.lngKigouPos = CLngSafty(gdbRD.Item("KigouPos").ToString)
                    Zukei.strHinban = gdbRD.Item("Hinban").ToString
                    Zukei.lngRoomID = CLngSafty(gdbRD.Item("RoomID").ToString)
                    Zukei.lngRoomIDSub = CLngSafty(gdbRD.Item("RoomIDSub").ToString)

                    Zukei.strColorCodeName = gdbRD.Item("ColorCodeName").ToString
                    Zukei.KigouMove = CInt(gdbRD.Item("KigouMove").ToString)
                    Zukei.KigouX = CInt(gdbRD.Item("KigouX").ToString)
                    Zukei.KigouY = CInt(gdbRD.Item("KigouY").ToString)
                    ' Collection.Add appends, so shapes keep the order in which the reader
                    ' returned them.
                    colZukeis.Add(Zukei)
                    Zukei = Nothing
                ' Given the WHERE clause, only picture and ratio rows reach this branch, so only
                ' those two names are mapped here.
                Case Else
                    Zukei = New Zukei
                    Zukei.ZumenID = CLngSafty(gdbRD.Item("ZumenID").ToString)
                    Zukei.ZumenType = CLngSafty(gdbRD.Item("ZumenType").ToString)
                    Select Case gdbRD.Item("ZukeiType").ToString
                        Case "zktPicture"
                            Zukei.intType = Zukei.ZukeiType.zktPicture
                        Case "zktRatio"
                            Zukei.intType = Zukei.ZukeiType.zktRatio
                    End Select
                    ' Text that is empty or only spaces is stored as an empty string; any other
                    ' text is kept untrimmed, so three spaces become empty while a space followed
                    ' by A stays as it is.
                    If Trim(gdbRD.Item("Strings").ToString) = "" Then
                        Zukei.strStrings = ""
                    Else
                        Zukei.strStrings = gdbRD.Item("Strings").ToString
                    End If
                    Zukei.lngValue1 = CInt(gdbRD.Item("Value1").ToString)
                    Zukei.lngValue2 = CInt(gdbRD.Item("Value2").ToString)
                    Zukei.lngValue3 = CInt(gdbRD.Item("Value3").ToString)
                    Zukei.lngValue4 = CInt(gdbRD.Item("Value4").ToString)
                    Zukei.lngValue5 = CInt(gdbRD.Item("Value5").ToString)
                    Zukei.lngValue6 = CInt(gdbRD.Item("Value6").ToString)
                    Zukei.lngValue7 = CInt(gdbRD.Item("Value7").ToString)
                    Zukei.lngValue8 = CInt(gdbRD.Item("Value8").ToString)
                    Zukei.sngValue9 = CSngSafty(gdbRD.Item("Value9").ToString)
                    If Zukei.sngValue9 = 0 Then Zukei.sngValue9 = 1
                    Zukei.lngGroopNo = CLngSafty(gdbRD.Item("GroopNo").ToString)
                    Zukei.lngKikiType = CLngSafty(gdbRD.Item("KikiType").ToString)
                    Zukei.lngDsize = CLngSafty(gdbRD.Item("Dsize").ToString)
                    Zukei.lngDsizePos = CLngSafty(gdbRD.Item("DsizePos").ToString)
                    Zukei.strKigou = gdbRD.Item("Kigou").ToString
                    Zukei.lngKigouPos = CLngSafty(gdbRD.Item("KigouPos").ToString)
                    Zukei.strHinban = gdbRD.Item("Hinban").ToString
                    Zukei.lngRoomID = CLngSafty(gdbRD.Item("RoomID").ToString)
                    Zukei.lngRoomIDSub = CLngSafty(gdbRD.Item("RoomIDSub").ToString)

                    Zukei.strColorCodeName = gdbRD.Item("ColorCodeName").ToString
                    Zukei.KigouMove = CInt(gdbRD.Item("KigouMove").ToString)
                    Zukei.KigouX = CInt(gdbRD.Item("KigouX").ToString)
                    Zukei.KigouY = CInt(gdbRD.Item("KigouY").ToString)
                    colZukeis.Add(Zukei)
                    Zukei = Nothing
            End Select
        Loop
        ' Closed here because gcmd and gdbRD are reused by every query that follows.
        gdbRD.Close() ' DataReaderオブジェクトをクローズする
        '---図面に詳細内容を記入された図形を表示する-----------
        Dim intRoomID(300) As Integer
        Dim intRoomIDSub(300) As Integer
        Dim ZumenType(300) As Integer
        ' lngCnt is the number of room keys buffered in the current stage; lngCnt2 counts the
        ' shapes kept for the current room in the per-room pass.
        Dim lngCnt As Short = 0
        Dim lngIdx As Short = 0
        Dim lngCnt2 As Short
        ' Five stages, each with its own query. The key arrays and lngCnt are reset at the start
        ' of every stage, so stage 3's room keys are fully processed before stage 4 begins and are
        ' never carried into it.
        For intSyu = 0 To 4
            ' Entries below lngCnt are overwritten before they are read, so values left by an
            ' earlier stage are never used.
            For lngIdx = 0 To 299
                intRoomID(lngIdx) = 0
                intRoomIDSub(lngIdx) = 0
                ZumenType(lngIdx) = 0
            Next
            lngCnt = 0
            ' Only a flag of exactly 1 runs the stage; the flags are read by position, index 0 for
            ' stage 0 through index 4 for stage 4.
            If intKillSyu(intSyu) = 1 Then
                Select Case intSyu
                    Case 0
                        ' Stage 0: text tied to a room (RoomID above 0) with GroopNo 0, plus every
                        ' label.
                        gcmd.CommandText = "select * from tblZukei WHERE (ZukeiType='zktText' AND GroopNo=0 AND RoomID>0) OR ZukeiType='zktLabel'"
                    Case 1
                        ' Stage 1: boxes that are not areas, and Bezier3 curves, with no group or
                        ' room filter.
                        gcmd.CommandText = "select * from tblZukei WHERE ZukeiType='zktBoxNonArea' OR ZukeiType='zktBezier3'"
                    Case 2
                        ' Stage 2: the three vent symbols, plus lines and Bezier curves with
                        ' GroopNo 0.
                        gcmd.CommandText = "select * from tblZukei WHERE ZukeiType='zktSymbolVent0' OR ZukeiType='zktSymbolVent1' OR ZukeiType='zktSymbolVent2' OR (ZukeiType='zktLine' AND GroopNo=0) OR (ZukeiType='zktBezier' AND GroopNo=0)"
                    Case 3
                        ' Stages 3 and 4: room-level shapes with KikiType 1 or 2; each one kept
                        ' also leaves a room key for the per-room pass.
                        gcmd.CommandText = "select * from tblZukei WHERE RoomID>0 AND KikiType=1"
                    Case 4
                        gcmd.CommandText = "select * from tblZukei WHERE RoomID>0 AND KikiType=2"
                End Select
                '---図面に詳細内容を記入された図形を表示する-----------11/23
                gdbRD = gcmd.ExecuteReader()
                Do While gdbRD.Read
                    ' Background was already loaded by the first query, so a background row here
                    ' is passed over without creating a shape.
                    Select Case gdbRD.Item("ZukeiType").ToString
                        Case "zktBackground"
                        Case Else
                            Zukei = New Zukei
                            Zukei.ZumenID = CLngSafty(gdbRD.Item("ZumenID").ToString)
                            Zukei.ZumenType = CLngSafty(gdbRD.Item("ZumenType").ToString)
                            ' Maps the stored type name to ZukeiType; a name not listed, such as
                            ' zktRoomArea, leaves intType at 0.
                            Select Case gdbRD.Item("ZukeiType").ToString
                                Case "zktSymbolFan"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan
                                Case "zktSymbolFan2"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan2
                                Case "zktSymbolFan3"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan3
                                Case "zktSymbolFan4"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan4
                                Case "zktSymbolFan5"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan5
                                Case "zktSymbolFan6"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan6
                                Case "zktSymbolFan7"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan7
                                Case "zktSymbolFan8"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan8
                                Case "zktSymbolFan9"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFan9
                                Case "zktSymbolVent0"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolVent0
                                Case "zktSymbolVent1"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolVent1
                                Case "zktSymbolVent2"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolVent2
                                Case "zktLabel"
                                    Zukei.intType = Zukei.ZukeiType.zktLabel
                                Case "zktBox"
                                    Zukei.intType = Zukei.ZukeiType.zktBox
                                Case "zktFillBox"
                                    Zukei.intType = Zukei.ZukeiType.zktFillBox
                                Case "zktBoxNonArea"
                                    Zukei.intType = Zukei.ZukeiType.zktBoxNonArea
                                Case "zktFillBoxRange"
                                    Zukei.intType = Zukei.ZukeiType.zktFillBoxRange
                                Case "zktFillBoxGril"
                                    Zukei.intType = Zukei.ZukeiType.zktFillBoxGril
                                Case "zktFillBoxNetu"
                                    Zukei.intType = Zukei.ZukeiType.zktFillBoxNetu
                                Case "zktFillBoxQhi"
                                    Zukei.intType = Zukei.ZukeiType.zktFillBoxQhi
                                Case "zktFillBox30"
                                    Zukei.intType = Zukei.ZukeiType.zktFillBox30
                                Case "zktSymbolNano"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolNano
                                Case "zktLine"
                                    Zukei.intType = Zukei.ZukeiType.zktLine
                                Case "zktPicture"
                                    Zukei.intType = Zukei.ZukeiType.zktPicture
                                Case "zktText"
                                    Zukei.intType = Zukei.ZukeiType.zktText
                                Case "zktSymbolMainUnit"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolMainUnit
                                Case "zktSymbolMainUnit2"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolMainUnit2
                                Case "zktSymbolJUnit"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolJUnit
                                Case "zktSymbolHoodSp"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolHoodSp
                                Case "zktSymbolHoodEx"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolHoodEx
                                Case "zktSymbolVentBox"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolVentBox
                                Case "zktSymbolYKan"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolYKan
                                Case "zktSymbolKKan"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolKKan
                                ' The table stores these two kinds under shortened names ending in
                                ' O and I, and the write mapping uses the same strings.
                                Case "zktSymbolFloorConnO"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFloorConnOut
                                Case "zktSymbolFloorConnI"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolFloorConnIn
                                Case "zktSymbolAirOut"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolAirOut
                                Case "zktSymbolAirIn"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolAirIn
                                Case "zktSymbolAirOut2"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolAirOut2
                                Case "zktSymbolAirIn2"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolAirIn2
                                Case "zktSymbolAirOut3"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolAirOut3
                                Case "zktSymbolAirIn3"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolAirIn3
                                Case "zktSymbolChanber"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolChanber
                                Case "zktBezier"
                                    Zukei.intType = Zukei.ZukeiType.zktBezier
                                Case "zktRangeArea"
                                    Zukei.intType = Zukei.ZukeiType.zktRangeArea
                                Case "zktRatio"
                                    Zukei.intType = Zukei.ZukeiType.zktRatio
                                Case "zktBezier3"
                                    Zukei.intType = Zukei.ZukeiType.zktBezier3
                                Case "zktSymbolDuctConn"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolDuctConn
                                Case "zktSymbolDamper"
                                    Zukei.intType = Zukei.ZukeiType.zktSymbolDamper
                            End Select
                            If Trim(gdbRD.Item("Strings").ToString) = "" Then
                                Zukei.strStrings = ""
                            Else
                                Zukei.strStrings = gdbRD.Item("Strings").ToString
                            End If
                            ' CInt needs these columns to hold integer text; an empty value raises
                            ' an exception.
                            Zukei.lngValue1 = CInt(gdbRD.Item("Value1").ToString)
                            Zukei.lngValue2 = CInt(gdbRD.Item("Value2").ToString)
                            Zukei.lngValue3 = CInt(gdbRD.Item("Value3").ToString)
                            If Zukei.lngValue3 = &HFF00 Then
                            End If
                            Zukei.lngValue4 = CInt(gdbRD.Item("Value4").ToString)
                            Zukei.lngValue5 = CInt(gdbRD.Item("Value5").ToString)
                            Zukei.lngValue6 = CInt(gdbRD.Item("Value6").ToString)
                            Zukei.lngValue7 = CInt(gdbRD.Item("Value7").ToString)
                            Zukei.lngValue8 = CInt(gdbRD.Item("Value8").ToString)
                            Zukei.sngValue9 = CSngSafty(gdbRD.Item("Value9").ToString)
                            If Zukei.sngValue9 = 0 Then Zukei.sngValue9 = 1
                            Zukei.lngGroopNo = CLngSafty(gdbRD.Item("GroopNo").ToString)
                            Zukei.lngKikiType = CLngSafty(gdbRD.Item("KikiType").ToString)
                            Zukei.lngDsize = CLngSafty(gdbRD.Item("Dsize").ToString)
                            Zukei.lngDsizePos = CLngSafty(gdbRD.Item("DsizePos").ToString)
                            Zukei.strKigou = gdbRD.Item("Kigou").ToString
                            Zukei.lngKigouPos = CLngSafty(gdbRD.Item("KigouPos").ToString)
                            Zukei.strHinban = gdbRD.Item("Hinban").ToString
                            Zukei.lngRoomID = CLngSafty(gdbRD.Item("RoomID").ToString)
                            Zukei.lngRoomIDSub = CLngSafty(gdbRD.Item("RoomIDSub").ToString)

                            Zukei.strColorCodeName = gdbRD.Item("ColorCodeName").ToString
                            Zukei.KigouMove = CInt(gdbRD.Item("KigouMove").ToString)
                            Zukei.KigouX = CInt(gdbRD.Item("KigouX").ToString)
                            Zukei.KigouY = CInt(gdbRD.Item("KigouY").ToString)
                            ' Range-area and ratio rows are read but not kept. Ratio rows are
                            ' already in the collection from the first query, so skipping them
                            ' here avoids adding them a second time.
                            If Zukei.intType = Zukei.ZukeiType.zktRangeArea Then
                            ElseIf Zukei.intType = Zukei.ZukeiType.zktRatio Then
                            Else
                                colZukeis.Add(Zukei)
                                ' Only stages 3 and 4 record room keys. Each key is taken from the
                                ' row just read, so it matches the kept shape's lngRoomID,
                                ' lngRoomIDSub and ZumenType.
                                If intSyu = 3 Or intSyu = 4 Then
                                    ' Grows all three arrays together once lngCnt passes the upper
                                    ' bound. For the 302nd key lngCnt is 301, which is above 300,
                                    ' so each array becomes 0 to 601 and keeps its contents.
                                    If lngCnt > UBound(intRoomID) Then
                                        ReDim Preserve intRoomID(lngCnt + 300)
                                        ReDim Preserve intRoomIDSub(lngCnt + 300)
                                        ReDim Preserve ZumenType(lngCnt + 300)
                                    End If
                                    intRoomID(lngCnt) = CLngSafty(gdbRD.Item("RoomID").ToString)
                                    intRoomIDSub(lngCnt) = CLngSafty(gdbRD.Item("RoomIDSub").ToString)
                                    ZumenType(lngCnt) = CLngSafty(gdbRD.Item("ZumenType").ToString)
                                    lngCnt = lngCnt + 1
                                End If
                            End If
                            ' Drops only the local reference; if the shape was added, the
                            ' collection still holds it.
                            Zukei = Nothing
                    End Select
                Loop
                ' The stage reader has to be closed before the per-room queries below reuse gcmd
                ' and gdbRD.
                gdbRD.Close() ' DataReaderオブジェクトをクローズする
                lngCnt2 = 0
                ' One query per buffered room key, run in the order the keys were found.
                If lngCnt > 0 Then
                    ' Duplicates are removed only within one room's result. If the same key was
                    ' buffered twice, for example from two room-level shapes of one room, its
                    ' detail shapes are added once per entry.
                    For lngIdx = 0 To lngCnt - 1
                        ' Per-room state: the kept count and the last kept shape start fresh, so
                        ' duplicate removal never compares shapes from different rooms.
                        lngCnt2 = 0
                        ZukeiWorkPre = Nothing
                        ' Selects the detail shapes (KikiType above 2) of that room and drawing
                        ' type. The ORDER BY places rows with equal ZumenID, ZumenType, KikiType,
                        ' type name, Value1 and Value2 next to each other, and the comparison
                        ' below depends on that order because it only looks at the previous kept
                        ' shape.
                        gcmd.CommandText = "select * from tblZukei WHERE RoomID=" & intRoomID(lngIdx) & " AND RoomIDSub=" & intRoomIDSub(lngIdx) & " AND ZumenType=" & ZumenType(lngIdx) & " AND KikiType>2 ORDER BY ZumenID,ZumenType,KikiType,ZukeiType,Value1,Value2"
                        '---図面に詳細内容を記入された図形を表示する-----------11/23
                        gdbRD = gcmd.ExecuteReader()
                        Do While gdbRD.Read
                            Select Case gdbRD.Item("ZukeiType").ToString
                                Case "zktBackground"
                                Case Else
                                    Zukei = New Zukei
                                    Zukei.ZumenID = CLngSafty(gdbRD.Item("ZumenID").ToString)
                                    Zukei.ZumenType = CLngSafty(gdbRD.Item("ZumenType").ToString)
                                    Select Case gdbRD.Item("ZukeiType").ToString
                                        Case "zktSymbolFan"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan
                                        Case "zktSymbolFan2"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan2
                                        Case "zktSymbolFan3"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan3
                                        Case "zktSymbolFan4"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan4
                                        Case "zktSymbolFan5"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan5
                                        Case "zktSymbolFan6"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan6
                                        Case "zktSymbolFan7"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan7
                                        Case "zktSymbolFan8"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan8
                                        Case "zktSymbolFan9"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFan9
                                        Case "zktSymbolVent0"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolVent0
                                        Case "zktSymbolVent1"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolVent1
                                        Case "zktSymbolVent2"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolVent2
                                        Case "zktLabel"
                                            Zukei.intType = Zukei.ZukeiType.zktLabel
                                        Case "zktBox"
                                            Zukei.intType = Zukei.ZukeiType.zktBox
                                        Case "zktFillBox"
                                            Zukei.intType = Zukei.ZukeiType.zktFillBox
                                        Case "zktBoxNonArea"
                                            Zukei.intType = Zukei.ZukeiType.zktBoxNonArea
                                        Case "zktFillBoxRange"
                                            Zukei.intType = Zukei.ZukeiType.zktFillBoxRange
                                        Case "zktFillBoxGril"
                                            Zukei.intType = Zukei.ZukeiType.zktFillBoxGril
                                        Case "zktFillBoxNetu"
                                            Zukei.intType = Zukei.ZukeiType.zktFillBoxNetu
                                        Case "zktFillBoxQhi"
                                            Zukei.intType = Zukei.ZukeiType.zktFillBoxQhi
                                        Case "zktFillBox30"
                                            Zukei.intType = Zukei.ZukeiType.zktFillBox30
                                        Case "zktSymbolNano"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolNano
                                        Case "zktLine"
                                            Zukei.intType = Zukei.ZukeiType.zktLine
                                        Case "zktPicture"
                                            Zukei.intType = Zukei.ZukeiType.zktPicture
                                        Case "zktText"
                                            Zukei.intType = Zukei.ZukeiType.zktText
                                        Case "zktSymbolMainUnit"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolMainUnit
                                        Case "zktSymbolMainUnit2"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolMainUnit2
                                        Case "zktSymbolJUnit"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolJUnit
                                        Case "zktSymbolHoodSp"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolHoodSp
                                        Case "zktSymbolHoodEx"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolHoodEx
                                        Case "zktSymbolVentBox"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolVentBox
                                        Case "zktSymbolYKan"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolYKan
                                        Case "zktSymbolKKan"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolKKan
                                        Case "zktSymbolFloorConnO"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFloorConnOut
                                        Case "zktSymbolFloorConnI"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolFloorConnIn
                                        Case "zktSymbolAirOut"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolAirOut
                                        Case "zktSymbolAirIn"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolAirIn
                                        Case "zktSymbolAirOut2"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolAirOut2
                                        Case "zktSymbolAirIn2"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolAirIn2
                                        Case "zktSymbolAirOut3"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolAirOut3
                                        Case "zktSymbolAirIn3"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolAirIn3
                                        Case "zktSymbolChanber"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolChanber
                                        Case "zktBezier"
                                            Zukei.intType = Zukei.ZukeiType.zktBezier
                                        Case "zktRangeArea"
                                            Zukei.intType = Zukei.ZukeiType.zktRangeArea
                                        Case "zktRatio"
                                            Zukei.intType = Zukei.ZukeiType.zktRatio
                                        Case "zktBezier3"
                                            Zukei.intType = Zukei.ZukeiType.zktBezier3
                                        Case "zktSymbolDuctConn"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolDuctConn
                                        Case "zktSymbolDamper"
                                            Zukei.intType = Zukei.ZukeiType.zktSymbolDamper
                                    End Select
                                    If Trim(gdbRD.Item("Strings").ToString) = "" Then
                                        Zukei.strStrings = ""
                                    Else
                                        Zukei.strStrings = gdbRD.Item("Strings").ToString
                                    End If
                                    Zukei.lngValue1 = CInt(gdbRD.Item("Value1").ToString)
                                    Zukei.lngValue2 = CInt(gdbRD.Item("Value2").ToString)
                                    Zukei.lngValue3 = CInt(gdbRD.Item("Value3").ToString)
                                    If Zukei.lngValue3 = &HFF00 Then
                                    End If
                                    Zukei.lngValue4 = CInt(gdbRD.Item("Value4").ToString)
                                    Zukei.lngValue5 = CInt(gdbRD.Item("Value5").ToString)
                                    Zukei.lngValue6 = CInt(gdbRD.Item("Value6").ToString)
                                    Zukei.lngValue7 = CInt(gdbRD.Item("Value7").ToString)
                                    Zukei.lngValue8 = CInt(gdbRD.Item("Value8").ToString)
                                    Zukei.sngValue9 = CSngSafty(gdbRD.Item("Value9").ToString)
                                    If Zukei.sngValue9 = 0 Then Zukei.sngValue9 = 1
                                    Zukei.lngGroopNo = CLngSafty(gdbRD.Item("GroopNo").ToString)
                                    Zukei.lngKikiType = CLngSafty(gdbRD.Item("KikiType").ToString)
                                    Zukei.lngDsize = CLngSafty(gdbRD.Item("Dsize").ToString)
                                    Zukei.lngDsizePos = CLngSafty(gdbRD.Item("DsizePos").ToString)
                                    Zukei.strKigou = gdbRD.Item("Kigou").ToString
                                    Zukei.lngKigouPos = CLngSafty(gdbRD.Item("KigouPos").ToString)
                                    Zukei.strHinban = gdbRD.Item("Hinban").ToString
                                    Zukei.lngRoomID = CLngSafty(gdbRD.Item("RoomID").ToString)
                                    Zukei.lngRoomIDSub = CLngSafty(gdbRD.Item("RoomIDSub").ToString)

                                    Zukei.strColorCodeName = gdbRD.Item("ColorCodeName").ToString
                                    Zukei.KigouMove = CInt(gdbRD.Item("KigouMove").ToString)
                                    Zukei.KigouX = CInt(gdbRD.Item("KigouX").ToString)
                                    Zukei.KigouY = CInt(gdbRD.Item("KigouY").ToString)
                                    ' Range-area and ratio rows are dropped from the per-room
                                    ' results as well.
                                    If Zukei.intType = Zukei.ZukeiType.zktRangeArea Then
                                    ElseIf Zukei.intType = Zukei.ZukeiType.zktRatio Then
                                    Else
                                        ' The first kept shape of a room is added without a check,
                                        ' which also sets ZukeiWorkPre before chkZukeiSame first
                                        ' needs it.
                                        If lngCnt2 = 0 Then
                                            colZukeis.Add(Zukei)
                                            ZukeiWorkPre = Zukei
                                            lngCnt2 = lngCnt2 + 1
                                        Else
                                            ' Compares against the last kept shape only. For rows
                                            ' of one type with Value1 and Value2 of (10,20),
                                            ' (10,20), (15,20), the first is added, the second
                                            ' matches it and is dropped, and the third differs and
                                            ' is added.
                                            If chkZukeiSame(Zukei, ZukeiWorkPre) <> 1 Then
                                                colZukeis.Add(Zukei)
                                                ' ZukeiWorkPre follows the last kept shape, not the
                                                ' last row read, so a dropped row never becomes the
                                                ' base for the next comparison.
                                                ZukeiWorkPre = Zukei
                                                lngCnt2 = lngCnt2 + 1
                                            End If
                                        End If
                                    End If
                                    Zukei = Nothing
                            End Select
                        Loop
                        ' Closed before the next room's query reuses the shared command and
                        ' reader.
                        gdbRD.Close() ' DataReaderオブジェクトをクローズする
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts one tblZukei row per shape in mcolZukeis. It only inserts and deletes nothing, so
    ''' calling it twice writes every shape twice. The result becomes True only after the loop ends;
    ''' if ExecuteNonQuery raises an exception, the function exits before that point.
    ''' </summary>
    Public Function UpdateZukeiData04() As Boolean
        Dim Zukei As Zukei
        Dim TypeWork As String = ""
        Dim strStrWork As String
        Dim mlngPoint As Short
        UpdateZukeiData04 = False
        ' For Each casts every item to Zukei, so the collection has to hold only Zukei objects.
        For Each Zukei In mcolZukeis
            ' Turns intType back into the table's type name, the reverse of the read mapping. The
            ' two must stay in step so that a written name reads back as the same kind.
            Select Case Zukei.intType
                Case Zukei.ZukeiType.zktBackground
                    TypeWork = "zktBackground"
                Case Zukei.ZukeiType.zktSymbolFan
                    TypeWork = "zktSymbolFan"
                Case Zukei.ZukeiType.zktSymbolFan2
                    TypeWork = "zktSymbolFan2"
                Case Zukei.ZukeiType.zktSymbolFan3
                    TypeWork = "zktSymbolFan3"
                Case Zukei.ZukeiType.zktSymbolFan4
                    TypeWork = "zktSymbolFan4"
                Case Zukei.ZukeiType.zktSymbolFan5
                    TypeWork = "zktSymbolFan5"
                Case Zukei.ZukeiType.zktSymbolFan6
                    TypeWork = "zktSymbolFan6"
                Case Zukei.ZukeiType.zktSymbolFan7
                    TypeWork = "zktSymbolFan7"
                Case Zukei.ZukeiType.zktSymbolFan8
                    TypeWork = "zktSymbolFan8"
                Case Zukei.ZukeiType.zktSymbolFan9
                    TypeWork = "zktSymbolFan9"
                Case Zukei.ZukeiType.zktSymbolVent0
                    TypeWork = "zktSymbolVent0"
                Case Zukei.ZukeiType.zktSymbolVent1
                    TypeWork = "zktSymbolVent1"
                Case Zukei.ZukeiType.zktSymbolVent2
                    TypeWork = "zktSymbolVent2"
                Case Zukei.ZukeiType.zktLabel
                    TypeWork = "zktLabel"
                Case Zukei.ZukeiType.zktBox
                    TypeWork = "zktBox"
                Case Zukei.ZukeiType.zktFillBox
                    TypeWork = "zktFillBox"
                Case Zukei.ZukeiType.zktBoxNonArea
                    TypeWork = "zktBoxNonArea"
                Case Zukei.ZukeiType.zktFillBoxRange
                    TypeWork = "zktFillBoxRange"
                Case Zukei.ZukeiType.zktFillBoxGril
                    TypeWork = "zktFillBoxGril"
                Case Zukei.ZukeiType.zktFillBoxNetu
                    TypeWork = "zktFillBoxNetu"
                Case Zukei.ZukeiType.zktFillBoxQhi
                    TypeWork = "zktFillBoxQhi"
                Case Zukei.ZukeiType.zktFillBox30
                    TypeWork = "zktFillBox30"
                Case Zukei.ZukeiType.zktSymbolNano
                    TypeWork = "zktSymbolNano"
                Case Zukei.ZukeiType.zktLine
                    TypeWork = "zktLine"
                Case Zukei.ZukeiType.zktPicture
                    TypeWork = "zktPicture"
                Case Zukei.ZukeiType.zktText
                    TypeWork = "zktText"
                Case Zukei.ZukeiType.zktSymbolMainUnit
                    TypeWork = "zktSymbolMainUnit"
                Case Zukei.ZukeiType.zktSymbolMainUnit2
                    TypeWork = "zktSymbolMainUnit2"
                Case Zukei.ZukeiType.zktSymbolJUnit
                    TypeWork = "zktSymbolJUnit"
                Case Zukei.ZukeiType.zktSymbolHoodSp
                    TypeWork = "zktSymbolHoodSp"
                Case Zukei.ZukeiType.zktSymbolHoodEx
                    TypeWork = "zktSymbolHoodEx"
                Case Zukei.ZukeiType.zktSymbolVentBox
                    TypeWork = "zktSymbolVentBox"
                Case Zukei.ZukeiType.zktSymbolYKan
                    TypeWork = "zktSymbolYKan"
                Case Zukei.ZukeiType.zktSymbolKKan
                    TypeWork = "zktSymbolKKan"
                Case Zukei.ZukeiType.zktSymbolFloorConnOut
                    TypeWork = "zktSymbolFloorConnO"
                Case Zukei.ZukeiType.zktSymbolFloorConnIn
                    TypeWork = "zktSymbolFloorConnI"
                Case Zukei.ZukeiType.zktSymbolAirOut
                    TypeWork = "zktSymbolAirOut"
                Case Zukei.ZukeiType.zktSymbolAirIn
                    TypeWork = "zktSymbolAirIn"
                Case Zukei.ZukeiType.zktSymbolAirOut2
                    TypeWork = "zktSymbolAirOut2"
                Case Zukei.ZukeiType.zktSymbolAirIn2
                    TypeWork = "zktSymbolAirIn2"
                Case Zukei.ZukeiType.zktSymbolAirOut3
                    TypeWork = "zktSymbolAirOut3"
                Case Zukei.ZukeiType.zktSymbolAirIn3
                    TypeWork = "zktSymbolAirIn3"
                Case Zukei.ZukeiType.zktSymbolChanber
                    TypeWork = "zktSymbolChanber"
                Case Zukei.ZukeiType.zktBezier
                    TypeWork = "zktBezier"
                Case Zukei.ZukeiType.zktBezier3
                    TypeWork = "zktBezier3"
                Case Zukei.ZukeiType.zktSymbolDuctConn
                    TypeWork = "zktSymbolDuctConn"
                Case Zukei.ZukeiType.zktSymbolDamper
                    TypeWork = "zktSymbolDamper"
                Case Zukei.ZukeiType.zktRatio
                    TypeWork = "zktRatio"
            End Select
            ' Applies the rule that a 0 in Value9 becomes 1 here too, covering shapes created or
            ' changed in memory after the read.
            If Zukei.sngValue9 = 0 Then Zukei.sngValue9 = 1
            strStrWork = Zukei.strStrings
            ' Doubling single quotes keeps the text inside its SQL string literal, so the text a'b
            ' is written as 'a''b'. The InStr test only skips Replace when the text has no quote.
            mlngPoint = InStr(strStrWork, "'")
            If mlngPoint > 0 Then
                strStrWork = Replace(strStrWork, "'", "''")
            End If
            ' The Kigou column is written empty. The shape object in the collection is changed
            ' itself, so after a write its strKigou is empty in memory as well.
            Zukei.strKigou = ""
            ' Clears any parameters left on the shared command by earlier use; this INSERT carries
            ' all its values inline in the statement text.
            gcmd.Parameters.Clear()
            ' No column list is given, so the 27 values must follow the table's column order. The
            ' order is ZumenID, ZumenType, the type name, the text, Value1 to Value9, GroopNo,
            ' KikiType, Dsize, DsizePos, Kigou, KigouPos, Hinban (with its quotes doubled), RoomID
            ' and RoomIDSub, then a space and four zeros.
            gcmd.CommandText = "INSERT INTO tblZukei values(" & _
                               Zukei.ZumenID & _
                               "," & Zukei.ZumenType & _
                               ",'" & TypeWork & _
                               "','" & strStrWork & _
                               "'," & Zukei.lngValue1 & _
                               "," & Zukei.lngValue2 & _
                               "," & Zukei.lngValue3 & _
                               "," & Zukei.lngValue4 & _
                               "," & Zukei.lngValue5 & _
                               "," & Zukei.lngValue6 & _
                               "," & Zukei.lngValue7 & _
                               "," & Zukei.lngValue8 & _
                               "," & Zukei.sngValue9 & _
                               "," & Zukei.lngGroopNo & _
                               "," & Zukei.lngKikiType & _
                               "," & Zukei.lngDsize & _
                               "," & Zukei.lngDsizePos & _
                               ",'" & Zukei.strKigou & _
                               "'," & Zukei.lngKigouPos & _
                               ",'" & Replace(Zukei.strHinban, "'", "''") & _
                               "'," & Zukei.lngRoomID & _
                               "," & Zukei.lngRoomIDSub & _
                               ",'" & " " & _
                               "'," & 0 & _
                               "," & 0 & _
                               "," & 0 & _
                               "," & 0 & ")"
            gcmd.ExecuteNonQuery()
        Next
        ' Reached only after the loop finishes, so True means every shape's INSERT ran without an
        ' exception; an empty collection also returns True.
        UpdateZukeiData04 = True
    End Function
    '------------
    Private Function chkZukeiSame(ByVal ZukeiWork As Zukei, ByVal ZukeiWorkPre As Zukei) As Short
        ' 0 means the shapes differ; every nested comparison has to pass for the result to become
        ' 1.
        chkZukeiSame = 0
        If ZukeiWork.ZumenID = ZukeiWorkPre.ZumenID Then
            If ZukeiWork.ZumenType = ZukeiWorkPre.ZumenType Then
                If ZukeiWork.lngKikiType = ZukeiWorkPre.lngKikiType Then
                    If ZukeiWork.intType = ZukeiWorkPre.intType Then
                        If ZukeiWork.lngValue1 = ZukeiWorkPre.lngValue1 Then
                            If ZukeiWork.lngValue2 = ZukeiWorkPre.lngValue2 Then
                                chkZukeiSame = 1
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function
End Module
