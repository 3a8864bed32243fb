Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds tblPointD from the grid. Row 0 is the header, so data starts at row 1. Returns True
    ''' even if some UPDATEs failed, because those errors are swallowed. It returns False only when
    ''' the DELETE, SELECT or INSERT throws.
    ''' </summary>
    Private Function UpdatePointData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim intRow As Short, intBuzaiID As Short, intSubNo As Short

        Dim strTblName As String = "tblPointD"
        Dim blnChk As Boolean

        UpdatePointData = False

        gcmd.Parameters.Clear()

        '----- DBの初期化 -----
        gcmd.CommandText = "DELETE from " & strTblName
        ' The whole table is cleared first, so points no longer in the grid are dropped. A grid
        ' with only its header leaves the table empty.
        gcmd.ExecuteNonQuery()

        For intRow = 1 To objTarget.Rows.Count - 1
            ' CShort throws for IDs above 32767 or for non-numeric cells, which aborts the save
            ' with the table already cleared.
            intBuzaiID = CShort(objTarget.Item(intRow, 0))
            intSubNo = CShort(objTarget.Item(intRow, 1))

            ' The table was just emptied, so this SELECT only finds a row written earlier in this
            ' loop. Duplicate (BuzaiID, SubNo) rows in the grid end as one record holding the last
            ' row's values.
            gcmd.CommandText = "select * from " & strTblName & " WHERE BuzaiID=" & CStr(intBuzaiID) & " AND SubNo=" & CStr(intSubNo) & " order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            blnChk = gdbRD.HasRows
            ' The reader is closed before gcmd runs its next command.
            gdbRD.Close()

            If blnChk = False Then
                gcmd.CommandText = "INSERT INTO " & strTblName & " (BuzaiID,SubNo) values(" & CStr(intBuzaiID) & "," & CStr(intSubNo) & ")"
                gcmd.ExecuteNonQuery()
            End If

            With gcmd
                .CommandText = "UPDATE " & strTblName & " SET BuzaiID=" & objTarget.Item(intRow, 0)
                .CommandText += " ,SubNo=" & objTarget.Item(intRow, 1)

                .CommandText += " ,Kigou='" & Replace(Convert.ToString(objTarget.Item(intRow, 2)), "'", "''") & "'"

                .CommandText += " ,X=" & CIntSafty(objTarget.Item(intRow, 3))
                .CommandText += " ,Y=" & CIntSafty(objTarget.Item(intRow, 4))
                .CommandText += " ,SR='" & Replace(Convert.ToString(objTarget.Item(intRow, 5)), "'", "''") & "'"
                ' The grid size is divided by 1000 before storing, e.g. 150 is saved as 0.15.
                ' DsizeW and DsizeH are scaled the same way.
                .CommandText += " ,Dsize=" & CSngSafty(objTarget.Item(intRow, 6)) / 1000
                .CommandText += " ,AiteBuzaiID=" & CIntSafty(objTarget.Item(intRow, 7))
                .CommandText += " ,AiteSubNo=" & CIntSafty(objTarget.Item(intRow, 8))
                .CommandText += " ,AiteKigou='" & Replace(Convert.ToString(objTarget.Item(intRow, 9)), "'", "''") & "'"
                .CommandText += " ,ChkFlg=" & CIntSafty(objTarget.Item(intRow, 10))
                .CommandText += " ,DsizeW=" & CSngSafty(objTarget.Item(intRow, 11)) / 1000
                .CommandText += " ,DsizeH=" & CSngSafty(objTarget.Item(intRow, 12)) / 1000

                .CommandText += " WHERE BuzaiID=" & CStr(intBuzaiID) & " AND SubNo=" & CStr(intSubNo)
                ' A failed UPDATE leaves that key with only BuzaiID and SubNo filled, and the loop
                ' carries on.
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End With
        Next intRow

        UpdatePointData = True

    End Function

    ''' <summary>
    ''' Same rebuild pattern as UpdatePointData, keyed on the pair BuzaiID_1, BuzaiID_2 read as
    ''' Integer. Duplicate pairs keep the last row.
    ''' </summary>
    Private Function UpdateConnData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim intRow As Short, intBuzaiID_1 As Integer, intBuzaiID_2 As Integer

        Dim strTblName As String = "tblConnD"
        Dim blnChk As Boolean
        Dim strRoomName As String = ""


        UpdateConnData = False

        gcmd.Parameters.Clear()

        '----- DBの初期化 -----
        gcmd.CommandText = "DELETE from " & strTblName
        gcmd.ExecuteNonQuery()

        For intRow = 1 To objTarget.Rows.Count - 1
            intBuzaiID_1 = CInt(objTarget.Item(intRow, 0))
            intBuzaiID_2 = CInt(objTarget.Item(intRow, 1))

            gcmd.CommandText = "select * from " & strTblName & " WHERE BuzaiID_1=" & CStr(intBuzaiID_1) & " AND BuzaiID_2=" & CStr(intBuzaiID_2) & " order by BuzaiID_1,BuzaiID_2"
            gdbRD = gcmd.ExecuteReader
            blnChk = gdbRD.HasRows
            gdbRD.Close()


            If blnChk = False Then
                gcmd.CommandText = "INSERT INTO " & strTblName & " (BuzaiID_1,BuzaiID_2) values(" & CStr(intBuzaiID_1) & "," & CStr(intBuzaiID_2) & ")"
                gcmd.ExecuteNonQuery()
            End If

            With gcmd
                .CommandText = "UPDATE " & strTblName & " SET BuzaiID_1=" & objTarget.Item(intRow, 0)
                .CommandText += " ,BuzaiID_2=" & objTarget.Item(intRow, 1)
                ' Unlike tblPointD, Dsize is stored here as read, without dividing by 1000.
                .CommandText += " ,Dsize=" & CSngSafty(objTarget.Item(intRow, 2))
                .CommandText += " ,Dlen=" & CSngSafty(objTarget.Item(intRow, 3))
                .CommandText += " ,Dpos=" & CIntSafty(objTarget.Item(intRow, 4))

                .CommandText += " ,FloorName='" & Replace(Convert.ToString(objTarget.Item(intRow, 5)), "'", "''") & "'"
                strRoomName = objTarget.Item(intRow, 6)
                strRoomName = Replace(strRoomName, "'", "''")
                .CommandText += " ,RoomName='" & strRoomName & "'"

                .CommandText += " ,RoomID=" & CIntSafty(objTarget.Item(intRow, 7))

                .CommandText += " ,Dsyu='" & Replace(Convert.ToString(objTarget.Item(intRow, 8)), "'", "''") & "'"

                .CommandText += " WHERE BuzaiID_1=" & CStr(intBuzaiID_1) & " AND BuzaiID_2=" & CStr(intBuzaiID_2)
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End With
        Next intRow

        UpdateConnData = True

    End Function
    ''' <summary>
    ''' Replaces the tblZukeiD rows of the given ZumenType with the shapes in mcolZukeis.
    ''' </summary>
    Public Function UpdateZukeiDataD(ByRef intType As Short) As Boolean


        Dim objTmp As Zukei
        Dim strTmp As String = ""
        Dim strFileName As String = ""
        Dim strKigou As String = ""
        Dim intPosSingleQuump As Short = 0
        Dim intID As Short = 0

        UpdateZukeiDataD = False

        'intType：4 背景
        '         5 ファンシンボル　ほか

        gcmd.Parameters.Clear()

        ' Only rows of this ZumenType are removed, so other types stay.
        gcmd.CommandText = "DELETE from tblZukeiD " & " WHERE ZumenType=" & CStr(intType)
        gcmd.ExecuteNonQuery()

        gcmd.Parameters.Clear()

        ' tblZukeDCon is cleared entirely whatever intType is. Only shapes written in this call
        ' get their connection rows back.
        gcmd.CommandText = "DELETE from tblZukeDCon"

        gcmd.ExecuteNonQuery()

        For Each objTmp In mcolZukeis
            ' strTmp is not reset per shape. A type matching no Case is saved with the previous
            ' shape's name, or "" for the first shape.
            Select Case objTmp.intType
                Case zktBackground
                    strTmp = "zktBackground"
                    ' When the background file is not found, the file name is tried in the work
                    ' folder under KanriNo, then in the picture folder. The picture-folder path is
                    ' kept even if that file is missing too. The new path is written back to the
                    ' shape in memory as well as to the database.
                    If Dir(objTmp.strStrings) = "" Then

                        strFileName = GetFileName(objTmp.strStrings)
                        If Trim(strFileName) <> "" Then

                            objTmp.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strFileName
                            If Dir(objTmp.strStrings) = "" Then
                                objTmp.strStrings = gIni.strPictFolder & "\" & strFileName
                            End If
                        End If
                    End If
                Case zktSymbolFan
                    strTmp = "zktSymbolFan"
                Case zktSymbolFan2
                    strTmp = "zktSymbolFan2"
                Case zktSymbolFan3
                    strTmp = "zktSymbolFan3"
                Case zktSymbolFan4
                    strTmp = "zktSymbolFan4"
                Case zktSymbolFan5
                    strTmp = "zktSymbolFan5"
                Case zktSymbolFan6
                    strTmp = "zktSymbolFan6"
                Case zktSymbolFan7
                    strTmp = "zktSymbolFan7"
                Case zktSymbolFan8
                    strTmp = "zktSymbolFan8"
                Case zktSymbolFan9
                    strTmp = "zktSymbolFan9"


                Case zktSymbolVent0
                    strTmp = "zktSymbolVent0"
                Case zktSymbolVent1
                    strTmp = "zktSymbolVent1"
                Case zktSymbolVent2
                    strTmp = "zktSymbolVent2"
                Case zktLabel
                    strTmp = "zktLabel"

                Case zktBox
                    strTmp = "zktBox"
                Case zktFillBox
                    strTmp = "zktFillBox"
                Case zktBoxNonArea
                    strTmp = "zktBoxNonArea"
                Case zktFillBoxRange
                    strTmp = "zktFillBoxRange"
                Case zktFillBoxGril
                    strTmp = "zktFillBoxGril"
                Case zktFillBoxNetu
                    strTmp = "zktFillBoxNetu"
                Case zktFillBoxQhi
                    strTmp = "zktFillBoxQhi"
                Case zktLine
                    strTmp = "zktLine"
                Case zktPicture
                    strTmp = "zktPicture"
                Case zktText
                    strTmp = "zktText"

                Case zktSymbolMainUnit
                    strTmp = "zktSymbolMainUnit"
                Case zktSymbolMainUnit2
                    strTmp = "zktSymbolMainUnit2"
                Case zktSymbolJUnit
                    strTmp = "zktSymbolJUnit"

                Case zktSymbolHoodSp
                    strTmp = "zktSymbolHoodSp"
                Case zktSymbolHoodEx
                    strTmp = "zktSymbolHoodEx"
                Case zktSymbolVentBox
                    strTmp = "zktSymbolVentBox"
                Case zktSymbolYKan
                    strTmp = "zktSymbolYKan"
                Case zktSymbolTYKan
                    strTmp = "zktSymbolTYKan"
                Case zktSymbolKKan
                    strTmp = "zktSymbolKKan"
                Case zktSymbolFloorConnO
                    strTmp = "zktSymbolFloorConnO"
                Case zktSymbolFloorConnI
                    strTmp = "zktSymbolFloorConnI"
                Case zktSymbolAirOut
                    strTmp = "zktSymbolAirOut"
                Case zktSymbolAirIn
                    strTmp = "zktSymbolAirIn"
                Case zktSymbolAirOut2
                    strTmp = "zktSymbolAirOut2"
                Case zktSymbolAirIn2
                    strTmp = "zktSymbolAirIn2"
                Case zktSymbolAirOut3
                    strTmp = "zktSymbolAirOut3"
                Case zktSymbolAirIn3
                    strTmp = "zktSymbolAirIn3"
                Case zktSymbolChanber
                    strTmp = "zktSymbolChanber"
                Case zktBezier
                    strTmp = "zktBezier"
                Case zktBezier3

                    strTmp = "zktBezier3"

                Case zktSymbolDuctConn
                    strTmp = "zktSymbolDuctConn"
                Case zktSymbolDamper
                    strTmp = "zktSymbolDamper"
                Case zktSymbolNano
                    strTmp = "zktSymbolNano"


                Case zktSymbolAirOutVHS
                    strTmp = "zktSymbolAirOutVHS"
                Case zktSymbolAirInVHS
                    strTmp = "zktSymbolAirInVHS"
                Case zktSymbolAirInKitch
                    strTmp = "zktSymbolAirInKitch"

                Case zktSymbolSensor
                    strTmp = "zktSymbolSensor"
                Case zktSymbolSBox
                    strTmp = "zktSymbolSBox"


                Case zktSymbolOutdoorUnit
                    strTmp = "zktSymbolOutdoorUnit"
                Case zktSymbolRoofUnit
                    strTmp = "zktSymbolRoofUnit"
                Case zktSymbolPACUnit
                    strTmp = "zktSymbolPACUnit"
                Case zktSymbolFloorConnV
                    strTmp = "zktSymbolFloorConnV"

            End Select

            ' A zero sngValue9 is saved as 1, and the shape in memory is changed too.
            If objTmp.sngValue9 = 0 Then
                objTmp.sngValue9 = 1
            End If
            strKigou = objTmp.strStrings

            strKigou = Replace(strKigou, "'", "''")



            gcmd.Parameters.Clear()

            ' Shapes with intType 1 are not saved and do not use up an ID.
            If objTmp.intType <> 1 Then

                ' intID numbers saved shapes from 1 in collection order. UpdateZukeiDCon uses the
                ' same number to tie connections to their shape. Being Short, it overflows past
                ' 32767 saved shapes.
                intID += 1

                ' The INSERT has no column list, so the 31 values must match the column order of
                ' tblZukeiD. Adding or moving a column there means changing this statement.
                gcmd.CommandText = "INSERT INTO tblZukeiD " & "values(" & CStr(objTmp.intZumenID) & "," & CStr(intType) & _
                ",'" & strTmp & "'" & _
                ",'" & strKigou & "'" & _
                "," & CStr(objTmp.lngValue1) & _
                "," & CStr(objTmp.lngValue2) & _
                "," & CStr(objTmp.lngValue3) & _
                "," & CStr(objTmp.lngValue4) & _
                "," & CStr(objTmp.lngValue5) & _
                "," & CStr(objTmp.lngValue6) & _
                "," & CStr(objTmp.lngValue7) & _
                "," & CStr(objTmp.lngValue8) & _
                "," & CStr(objTmp.sngValue9) & _
                "," & CStr(objTmp.lngGroopNo) & _
                "," & CStr(objTmp.lngKikiType) & _
                "," & CStr(objTmp.lngDsize) & _
                "," & CStr(objTmp.lngDsizePos) & _
                ",'" & Replace(objTmp.strKigou, "'", "''") & "'" & _
                "," & CStr(objTmp.lngKigouPos) & _
                ",'" & Replace(objTmp.strHinban, "'", "''") & "'" & _
                "," & CStr(objTmp.lngRoomID) & _
                "," & CStr(objTmp.lngRoomIDSub) & _
                "," & CStr(objTmp.intFaceCnt_R) & _
                "," & CStr(objTmp.intFaceCnt_L) & _
                "," & CStr(objTmp.intFaceCnt_D) & _
                "," & CStr(objTmp.intFaceCnt_U) & _
                "," & CStr(intID) & _
                ",'" & Replace(objTmp.strColorCodeName, "'", "''") & "'" & _
                "," & CStr(objTmp.KigouMove) & _
                "," & CStr(objTmp.KigouX) & _
                "," & CStr(objTmp.KigouY) & _
                "," & CStr(objTmp.Scale_S) & ")"

                gcmd.ExecuteNonQuery()


                Call UpdateZukeiDCon(intID, objTmp)
            End If


        Next objTmp

        UpdateZukeiDataD = True

    End Function

End Class
