' Loads a figure's connection-point rows into its work structure and looks up a chamber duct size
' from the master device table. ReadZukeiDCon first reads only the lowest SubNo for the figure. It
' fills the twenty-slot ConPointWork array only when that SubNo is 1 or there are no rows, placing
' each row at SubNo minus one. It then compares the loaded row count with the four face counts
' and, for types 32, 33 and 54, may take the part number from strStrings. GetChamberSize2 reads a
' position-selected Duct column from the first matching device row.
Partial Module basZumen

    Public Sub ReadZukeiDCon(ByVal intPos As Short, ByRef zukeiWork As Zukei)
        Dim intLp As Short

        Dim cmdZukeiDCon As New OleDb.OleDbCommand
        Dim drZukeiDCon As OleDb.OleDbDataReader

        Dim intSubNoCnt As Short = 0         'SubNoカウント
        Dim intConCnt As Short = 0           'レコードカウント
        Dim intConFlg As Short = 0           'レコードフラッグ
        Dim intCheck As Short
        Dim lngZeInpCnt As Short
        Dim intFaceCnt As Short
        Dim lngHinCnt As Short

        'クリア
        For intLp = 0 To 19
            zukeiWork.ConPointWork(intLp).Face = "" '面
            zukeiWork.ConPointWork(intLp).Syu = ""  '種別
            zukeiWork.ConPointWork(intLp).Dsize = 0 '寸法
        Next

        intSubNoCnt = 0
        intConCnt = 0
        intConFlg = 0

        cmdZukeiDCon.Connection = gcnDatabase
        '接続口情報の読込
        cmdZukeiDCon.CommandText = "select * from tblZukeDCon WHERE ZukeiID = " & intPos & " ORDER BY SubNo"
        drZukeiDCon = cmdZukeiDCon.ExecuteReader
        ' Both branches exit after one read, so only the first row, which has the lowest SubNo, is
        ' examined. With no rows, intConFlg stays 0 and the second query runs but loads nothing.
        Do While drZukeiDCon.Read
            intSubNoCnt = drZukeiDCon.Item("SubNo")
            If intSubNoCnt <> 1 Then
                intConFlg = 1
                Exit Do
            End If
            Exit Do
        Loop
        'レコードをクローズ
        drZukeiDCon.Close()

        '１レコード目がSubNo=1の場合は接続口情報を配列に読込
        If intConFlg = 0 Then
            cmdZukeiDCon.CommandText = "select * from tblZukeDCon WHERE ZukeiID = " & intPos & " ORDER BY SubNo"
            intSubNoCnt = -1
            drZukeiDCon = cmdZukeiDCon.ExecuteReader
            Try
            Do While drZukeiDCon.Read
                ' intConFlg is 0 whenever this loop runs, so the slot always comes from SubNo:
                ' SubNo 3 goes to slot 2.
                If intConFlg = 1 Then
                    intSubNoCnt = intSubNoCnt + 1
                Else
                    intSubNoCnt = drZukeiDCon.Item("SubNo") - 1
                End If
                ''配列に格納
                zukeiWork.ConPointWork(intSubNoCnt).Face = drZukeiDCon.Item("Face") '面
                zukeiWork.ConPointWork(intSubNoCnt).Syu = drZukeiDCon.Item("Syu")  '種別
                zukeiWork.ConPointWork(intSubNoCnt).Dsize = drZukeiDCon.Item("Dsize") '寸法
                intConCnt = intConCnt + 1
            Loop
            Finally
            drZukeiDCon.Close()
            End Try
        End If


        '入力値チェック
        lngZeInpCnt = zukeiWork.intFaceCnt_R + zukeiWork.intFaceCnt_L + _
                            zukeiWork.intFaceCnt_D + zukeiWork.intFaceCnt_U

        ' Example: face counts 2, 1, 0 and 1 give 4, so three loaded rows set intConFlg to 1.
        intFaceCnt = lngZeInpCnt
        If intFaceCnt <> intConCnt Then '全部入力されているか
            intConFlg = 1
        End If

        Select Case zukeiWork.intType
            Case 32, 33, 54
                lngHinCnt = 0
                Dim strKouji(-1) As String '工事
                Dim strHin As String = "" '品番

                '引数2に文字列の配列名を入れる
                '品番の読込
                lngHinCnt = basCommon.SplitStringByDelimiter(zukeiWork.strStrings, strKouji, ",")

                ' Index 7 is the eighth comma-separated field. A non-empty strHinban is replaced
                ' when it differs, and an empty one stays empty.
                If lngHinCnt > 1 AndAlso strKouji.Length > 7 Then
                    strHin = strKouji(7)
                    If zukeiWork.strHinban <> "" Then
                        If zukeiWork.strHinban <> strHin Then
                            zukeiWork.strHinban = strHin
                        End If
                    End If
                End If
            Case Else

        End Select

        Select Case zukeiWork.intType
            Case 33
                intConFlg = 1
            Case Else

        End Select

    End Sub

    Function GetChamberSize2(ByVal strHinban As String, _
                           ByVal intPos As Short) As Single
        'UPDATE--START-------2008/03/07----------------------------------
        Dim intLp As Short
        Dim dblResult As Single = 0
        Dim strDuctH As String = ""
        Dim cmdDuctH As New OleDb.OleDbCommand
        Dim drDuctH As OleDb.OleDbDataReader
        Dim strResult As String = ""

        cmdDuctH.Connection = gcnMstDatabase
        '装置タイプの読込
        '機種日研のテーブルのチェンバの値を取得する
        cmdDuctH.CommandText = "select * from tbl_Dev WHERE Hinban=? Order by Hinban"
        ' A Nothing part number is sent as an empty string, which gives an OleDb parameter a
        ' value.
        cmdDuctH.Parameters.AddWithValue("@Hinban", If(strHinban, ""))

        drDuctH = cmdDuctH.ExecuteReader
        Do While drDuctH.Read
            ' intPos counts from zero: 0 reads column Duct1, and 2 reads Duct3.
            strDuctH = "Duct" & intPos + 1
            strResult = drDuctH.Item(strDuctH).ToString
            dblResult = CSngSafty(strResult)

            Exit Do
        Loop
        'レコードをクローズ
        drDuctH.Close()

        ' Only the first matching row counts, and no match returns 0.
        GetChamberSize2 = dblResult 'UPDATE 2008/03/13

    End Function
End Module
