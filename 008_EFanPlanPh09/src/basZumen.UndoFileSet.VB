Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Partial Module basZumen
	
    Public Sub UndoFileSet()
        Dim objZukei As Zukei
        Dim strType As String = ""
        Dim FileName As String = ""
        Dim No2 As Short
        Dim outFile As New System.IO.StreamWriter(gIni.strWorkFolder & "\" & "Undo" & CStr(MintUndoCnt) & ".dat", False, System.Text.Encoding.UTF8)


        For Each objZukei In mcolZukeis

            Select Case objZukei.intType
                Case ZukeiType.zktBackground
                    strType = "zktBackground"
                    If Dir(objZukei.strStrings) = "" Then
                        FileName = GetFileName(objZukei.strStrings)
                        If Trim(FileName) <> "" Then
                            objZukei.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & FileName
                            If Dir(objZukei.strStrings) = "" Then
                                objZukei.strStrings = gIni.strPictFolder & "\" & FileName
                            End If
                        End If
                    End If
                Case ZukeiType.zktSymbolFan
                    strType = ("zktSymbolFan")
                Case ZukeiType.zktSymbolFan2
                    strType = ("zktSymbolFan2")
                Case ZukeiType.zktSymbolFan3
                    strType = ("zktSymbolFan3")
                Case ZukeiType.zktSymbolFan4
                    strType = ("zktSymbolFan4")
                Case ZukeiType.zktSymbolFan5
                    strType = ("zktSymbolFan5")
                Case ZukeiType.zktSymbolFan6
                    strType = ("zktSymbolFan6")
                Case ZukeiType.zktSymbolFan7
                    strType = ("zktSymbolFan7")
                Case ZukeiType.zktSymbolFan8
                    strType = ("zktSymbolFan8")
                Case ZukeiType.zktSymbolFan9
                    strType = ("zktSymbolFan9")
                Case ZukeiType.zktSymbolVent0
                    strType = ("zktSymbolVent0")
                Case ZukeiType.zktSymbolVent1
                    strType = ("zktSymbolVent1")
                Case ZukeiType.zktSymbolVent2
                    strType = ("zktSymbolVent2")
                Case ZukeiType.zktLabel
                    strType = ("zktLabel")
                Case ZukeiType.zktBox
                    strType = ("zktBox")
                Case ZukeiType.zktFillBox
                    strType = ("zktFillBox")
                Case ZukeiType.zktBoxNonArea
                    strType = ("zktBoxNonArea")
                Case ZukeiType.zktFillBoxRange
                    strType = ("zktFillBoxRange")
                Case ZukeiType.zktFillBoxGril
                    strType = ("zktFillBoxGril")
                Case ZukeiType.zktFillBoxNetu
                    strType = ("zktFillBoxNetu")
                Case ZukeiType.zktFillBoxQhi
                    strType = ("zktFillBoxQhi")
                Case ZukeiType.zktLine
                    strType = ("zktLine")
                Case ZukeiType.zktPicture
                    strType = ("zktPicture")
                Case ZukeiType.zktText
                    strType = ("zktText")
                Case ZukeiType.zktSymbolMainUnit
                    strType = ("zktSymbolMainUnit")
                Case ZukeiType.zktSymbolMainUnit2
                    strType = ("zktSymbolMainUnit2")
                Case ZukeiType.zktSymbolJUnit
                    strType = ("zktSymbolJUnit")
                Case ZukeiType.zktSymbolHoodSp
                    strType = ("zktSymbolHoodSp")
                Case ZukeiType.zktSymbolHoodEx
                    strType = ("zktSymbolHoodEx")
                Case ZukeiType.zktSymbolVentBox
                    strType = ("zktSymbolVentBox")
                Case ZukeiType.zktSymbolYKan
                    strType = ("zktSymbolYKan")
                Case ZukeiType.zktSymbolTYKan
                    strType = ("zktSymbolTYKan")
                Case ZukeiType.zktSymbolKKan
                    strType = ("zktSymbolKKan")
                Case zktSymbolFloorConnO
                    strType = ("zktSymbolFloorConnO")
                Case zktSymbolFloorConnI
                    strType = ("zktSymbolFloorConnI")
                Case ZukeiType.zktSymbolAirOut
                    strType = ("zktSymbolAirOut")
                Case ZukeiType.zktSymbolAirIn
                    strType = ("zktSymbolAirIn")
                Case ZukeiType.zktSymbolAirOut2
                    strType = ("zktSymbolAirOut2")
                Case ZukeiType.zktSymbolAirIn2
                    strType = ("zktSymbolAirIn2")
                Case ZukeiType.zktSymbolAirOut3
                    strType = ("zktSymbolAirOut3")
                Case ZukeiType.zktSymbolAirIn3
                    strType = ("zktSymbolAirIn3")
                Case ZukeiType.zktSymbolChanber
                    strType = ("zktSymbolChanber")
                Case ZukeiType.zktBezier
                    strType = ("zktBezier")
                Case ZukeiType.zktBezier3
                    strType = ("zktBezier3")
                Case ZukeiType.zktSymbolDuctConn
                    strType = ("zktSymbolDuctConn")
                Case ZukeiType.zktSymbolDamper
                    strType = ("zktSymbolDamper")
                Case ZukeiType.zktSymbolNano
                    strType = ("zktSymbolNano")
                Case ZukeiType.zktFillBox30
                    strType = ("zktFillBox30")
                Case ZukeiType.zktAreaBox
                    strType = ("zktAreaBox")
                    'ADD 2018/02/16 Semi DEBUG Start
                Case ZukeiType.zktSymbolAirOutVHS
                    strType = ("zktSymbolAirOutVHS")
                Case ZukeiType.zktSymbolAirInVHS
                    strType = ("zktSymbolAirInVHS")
                    'ADD 2018/02/16 Semi DEBUG End

                Case ZukeiType.zktSymbolAirInKitchen  'ADD 2018/06/02
                    strType = ("zktSymbolAirInKitchen")
                Case ZukeiType.zktSymbolSensor '2018/06/05
                    strType = ("zktSymbolSensor")
                Case ZukeiType.zktSymbolSBox '2018/07/04
                    strType = ("zktSymbolSBox")
                Case ZukeiType.zktSymbolOutdoorUnit '2019/04/12
                    strType = ("zktSymbolOutdoorUnit")
                Case ZukeiType.zktSymbolRoofUnit '2019/07/12
                    strType = ("zktSymbolRoofUnit")
                Case ZukeiType.zktSymbolPACUnit '2020/01/21
                    strType = ("zktSymbolPACUnit")
                Case ZukeiType.zktSymbolFloorConnV '2021/12/22
                    strType = ("zktSymbolFloorConnV")
            End Select

            '2000.05.15 DATA不整合解消 追加-------------------------------------------------
            If objZukei.sngValue9 = 0 Then
                objZukei.sngValue9 = 1
            End If
            '-------------------------------------------------------------------------------

            FileName = objZukei.strStrings
            No2 = InStr(FileName, "'")
            If No2 > 0 Then
                FileName = VB.Left(FileName, No2) & "'" & Mid(FileName, No2 + 1, Len(FileName))
            End If

            Dim strWork As String = ""

            strWork = strWork & frmMain.flexZumen.Item(0, L_W.ZumenID - 1).Value & vbCrLf
            strWork = strWork & CStr(1) & vbCrLf

            strWork = strWork & strType & vbCrLf
            strWork = strWork & FileName & vbCrLf
            ' A label's or text's lines end on a blank line: UndoFileGet reads the lines up to it as the text.
            If strType = "zktLabel" Or strType = "zktText" Then strWork = strWork & vbCrLf
            strWork = strWork & objZukei.lngValue1 & vbCrLf 'lngValue1
            strWork = strWork & objZukei.lngValue2 & vbCrLf 'lngValue2
            strWork = strWork & objZukei.lngValue3 & vbCrLf 'lngValue3
            strWork = strWork & objZukei.lngValue4 & vbCrLf 'lngValue4
            strWork = strWork & objZukei.lngValue5 & vbCrLf 'lngValue5
            strWork = strWork & objZukei.lngValue6 & vbCrLf 'lngValue6
            strWork = strWork & objZukei.lngValue7 & vbCrLf 'lngValue7
            strWork = strWork & objZukei.lngValue8 & vbCrLf 'lngValue8
            strWork = strWork & objZukei.sngValue9 & vbCrLf 'sngValue9


            strWork = strWork & objZukei.lngGroopNo & vbCrLf
            strWork = strWork & objZukei.lngKikiType & vbCrLf
            strWork = strWork & objZukei.lngDsize & vbCrLf
            strWork = strWork & objZukei.lngDsizePos & vbCrLf
            strWork = strWork & objZukei.strKigou & vbCrLf
            strWork = strWork & objZukei.lngKigouPos & vbCrLf
            strWork = strWork & objZukei.strHinban & vbCrLf
            strWork = strWork & objZukei.lngRoomID & vbCrLf
            strWork = strWork & objZukei.lngRoomIDSub & vbCrLf
            'Add 2016/02/25 色コード搬送
            strWork = strWork & objZukei.strColorCodeName & vbCrLf
            strWork = strWork & objZukei.KigouMove & vbCrLf
            strWork = strWork & objZukei.KigouX & vbCrLf
            strWork = strWork & objZukei.KigouY & vbCrLf
            strWork = strWork & objZukei.Scale_S & vbCrLf


            If objZukei.intType = ZukeiType.zktRangeArea Then
                'ファイル出力をしない
            ElseIf objZukei.intType = ZukeiType.zktBox And objZukei.lngGroopNo = 8888 Then
                '出力しない
            Else
                outFile.Write(strWork)
            End If

        Next

        outFile.Close()

        frmMain.tlbMain.Items("Undo").Enabled = True

        MintUndoCnt = MintUndoCnt + 1

    End Sub

End Module
