' Gathers data for an Excel sheet from files and databases. GetPipePQ builds a JPG path from
' normalised front and back part numbers plus the frequency in L_W.Hz, and tries a second name
' with strNoti appended if the first file is absent. SetExcelBase fills its ByRef outputs in a
' fixed sequence: the master text file, which is copied into the user folder if missing; the
' company code in tbl_FORM, looked up in KaisyaDB.mdb; then tblBukken, tblPlan and tblRoom. It
' shares gIni, L_W, gcmd and the reader gdbRD with other code, so each reader is closed before the
' next query reuses it.
Partial Module basExcel


    '''<summary>
    '''パイプファンペラスイッチの画像パスを取得する
    '''</summary>
    '''<param name="strHinban">品番</param>
    '''<param name="strHinbanB1">裏品番</param>
    '''<param name="strNoti">ノズチ上</param>
    '''<returns>画像パス</returns>
    '''<remarks></remarks>
    Private Function GetPipePQ(ByRef strHinban As String, ByRef strHinbanB1 As String, ByRef strNoti As String) As String

        ' Remains empty when neither candidate image file exists, and the empty string is
        ' returned.
        Dim ReturnPath As String = ""
        Dim FilePath As String = ""
        Dim PathStr As String = gIni.strPicPQFolder
        Dim MainHin As String = strHinban

        '品番の「-(ハイフン)」より前の文字を取得
        MainHin = basSetData.GetMainPN_D(strHinban)

        ''最後の2文字が「-W, -C, -K, -S」の場合は、それを省いた文字列にする
        Dim HinFlg As Boolean = (AnsiRightB(MainHin, 2) = "-W") _
                                Or (AnsiRightB(MainHin, 2) = "-C") _
                                Or (AnsiRightB(MainHin, 2) = "-K") _
                                Or (AnsiRightB(MainHin, 2) = "-S")

        ' Keeps the leading part of strHinban, two shorter than MainHin by AnsiLenB; for example,
        ' a 5-long MainHin ending in -W keeps the first 3 of strHinban.
        If (HinFlg = True) Then
            MainHin = AnsiLeftB(strHinban, AnsiLenB(MainHin) - 2)
        End If

        Dim MainHinB1 As String = strHinbanB1
        MainHinB1 = basSetData.GetMainPN_D(MainHinB1)

        ' Base name without extension, for example folder\FRONT_BACK_60Hz; ".JPG" is appended for
        ' each existence check.
        FilePath = PathStr & "\" & MainHin & "_" & MainHinB1 & "_" & L_W.Hz & "Hz"

        Dim Exist As Boolean = My.Computer.FileSystem.FileExists(FilePath & ".JPG")
        If Exist = True Then
            ReturnPath = FilePath & ".JPG"
        Else
            ' The fallback name differs from the first only by "_" and strNoti before the
            ' extension.
            FilePath = FilePath & "_" & strNoti
            Exist = My.Computer.FileSystem.FileExists(FilePath & ".JPG")
            If Exist = True Then
                ReturnPath = FilePath & ".JPG"
            Else
                ReturnPath = ""
            End If
        End If

        Return ReturnPath

    End Function

    '''<summary>
    '''MstKanki_E.Datに記載されている基本情報をシートに転記する
    '''</summary>
    '''<param name="strKaisya">会社名（備考）を返す</param>
    '''<param name="strBikou">会社名（備考）を返す</param>
    '''<param name="strKanriNo">管理Noを返す</param>
    '''<param name="strKenmei">見積件名を返す</param>
    '''<param name="intHz">周波数形式（60Hz/50-60Hz)を返す</param>
    '''<param name="intKenzai">鉄筋を返す</param>
    '''<param name="sngVentCount">最大換気回数を返す</param>
    '''<param name="decAreaAll">エリアを返す</param>
    '''<remarks></remarks>
    Public Sub SetExcelBase(ByRef strKaisya() As String, ByRef strBikou() As String, ByRef strKanriNo As String, _
                            ByRef strKenmei As String, ByRef intHz As Short, ByRef intKenzai As Short, ByRef sngVentCount As Single, _
                            ByRef decAreaAll() As Decimal, ByRef strPlanName As String)        'tblPlan

        Dim strArray(10) As String
        Dim intIndex As Short
        Dim fs As Short
        Dim cmd3 As OleDb.OleDbCommand

        Dim intSeqNo As Short
        Dim intTiming As Short

        ' intSeqNo picks which group of master lines is copied into strBikou; it stays 0 until a
        ' group-0, column-0 line sets it.
        intSeqNo = 0

        '------------------------------------------------------------------------------------
        'マスター参照数値の取得（会社名、備考）[MstKanki_E.DAT]

        'データをMSTからUSERにコピー

        Dim u_MSTFILENAME As String = gIni.strUserFolder & "\" & "MstKanki_E.DAT"
        ' Copying happens only when the user copy is absent, and copy errors are suppressed, so a
        ' failed copy surfaces only when FileOpen tries the path.
        If My.Computer.FileSystem.FileExists(u_MSTFILENAME) = False Then
            ' Errors are skipped for this copy only.
            On Error Resume Next
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & "MstKanki_E.DAT", u_MSTFILENAME, True)
            On Error GoTo 0
        End If

        fs = FreeFile()
        ' Opened read-only, locking others out of reading and writing until FileClose.
        FileOpen(fs, u_MSTFILENAME, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

        intIndex = 0

        Dim st_Base As String = ""
        Dim st_Temp As String
        Dim s_fun As String
        Dim s_cola As String
        Dim s_colb As String
        Dim n_fun As Short
        Dim n_cola As Short

        ' At most 35 lines are read, as intIndex runs from 0 to 34. Each line holds a 2-character
        ' group, a 2-character column and then the value; for example, "0002ABC" sets strKaisya(1)
        ' to "ABC". The line that sets intSeqNo must come before its group's lines, because Case
        ' intSeqNo compares against the current value. While intSeqNo is 0, Case 0 matches first,
        ' so nothing goes to strBikou.
        Do
            If Not EOF(fs) Then
                st_Temp = LineInput(fs)
                s_fun = Left(st_Temp, 2)
                n_fun = CIntSafty(s_fun)
                s_cola = Mid(st_Temp, 3, 2)
                n_cola = CIntSafty(s_cola)
                s_colb = Mid(st_Temp, 5, Len(st_Temp))
                Select Case n_fun
                    Case 0
                        If n_cola = 0 Then
                            Dim str1 As String = Mid(st_Temp, 5, 2)
                            intSeqNo = CIntSafty(str1)
                        Else
                            strKaisya(n_cola - 1) = s_colb
                        End If
                    Case intSeqNo
                        strBikou(n_cola - 1) = s_colb
                End Select
            Else
                Exit Do
            End If
            intIndex = intIndex + 1
        Loop While intIndex <= 34
        FileClose(fs)

        '会社名（名称変更、追加、削除）
        strKaisya(0) = ""
        ' The first three company names read from the file are discarded here, then replaced from
        ' KaisyaDB if the code is found.
        strKaisya(1) = ""
        strKaisya(2) = ""
        DataHead_Chk()                              'データベース パス反映

        Dim strKaisyaCode As String = ""
        ' Only the first tbl_FORM row supplies the company code, because the loop exits after one
        ' read.
        gcmd.CommandText = "SELECT * FROM tbl_FORM"
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then
        Else
            While gdbRD.Read()
                strKaisyaCode = Trim(gdbRD.Item("Kaisya_Code").ToString)
                Exit While
            End While
        End If
        gdbRD.Close()

        ' This connection is opened and closed within the method, around the single lookup.
        gcnMstKaisyaDatabase.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
        gcnMstKaisyaDatabase.Open()

        cmd3 = New OleDb.OleDbCommand
        cmd3.Connection = gcnMstKaisyaDatabase
        ' OleDb binds "?" placeholders by position, so the "@Code" name is only a label.
        cmd3.CommandText = "SELECT * FROM tblKaisyaNew WHERE Code = ? ORDER BY Code ASC; "
        cmd3.Parameters.AddWithValue("@Code", strKaisyaCode)
        gdbRD = cmd3.ExecuteReader()
        If gdbRD.HasRows = False Then
        Else
            ' Only the first matching row is used. When there is no match, the three names stay
            ' empty.
            gdbRD.Read()
            strKaisya(0) = RTrim(gdbRD.Item("KankiName_0").ToString)
            strKaisya(1) = RTrim(gdbRD.Item("KankiName_1").ToString)
            strKaisya(2) = RTrim(gdbRD.Item("KankiName_2").ToString)
        End If

        gdbRD.Close()
        gcnMstKaisyaDatabase.Close()


        '------------------------------------------------------------------------------------
        '基本情報の取得

        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then

        Else
            ' With several rows, the last one wins. The frequency, building type and ventilation
            ' come from L_W rather than from the row.
            While gdbRD.Read()
                strKanriNo = gdbRD.Item("KanriNo").ToString
                strKenmei = RTrim(gdbRD.Item("Kenmei").ToString)        '見積件名
                intHz = L_W.Hz
                intKenzai = L_W.Kenzai
                sngVentCount = L_W.Vent          '2014.3.12 換気回数はtblRoomから取得する

                decAreaAll(0) = gdbRD.Item("Area1F")
                decAreaAll(1) = gdbRD.Item("Area2F")
                decAreaAll(2) = gdbRD.Item("Area3F")
                ' Errors reading Area4F are suppressed, leaving decAreaAll(3) unchanged; failures
                ' on the other area columns still raise.
                On Error Resume Next
                decAreaAll(3) = gdbRD.Item("Area4F")
                On Error GoTo 0
                decAreaAll(4) = gdbRD.Item("AreaB1F")
            End While
        End If

        gdbRD.Close()

        '基本情報の取得
        gcmd.CommandText = "select * from tblPlan "
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then

        Else
            While gdbRD.Read()
                ' With several rows, the last plan name wins.
                strPlanName = gdbRD.Item("PlanNameEdit").ToString
            End While
        End If

        gdbRD.Close()

        Dim sngVentCount2 As Single
        Dim intKikiType As Integer
        sngVentCount2 = 0
        intTiming = 0
        ' The L_W.Vent value set above is discarded. The result becomes the highest Ventilation
        ' among the qualifying rooms, and stays 0 when there are none.
        sngVentCount = 0
        gcmd.CommandText = "select * from tblRoom ORDER BY SeqNumber"
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows = False Then

        Else
            While gdbRD.Read()
                Dim intTempRoomArea As Single
                st_Base = gdbRD.Item("RoomArea").ToString
                intTempRoomArea = CSngSafty(st_Base)
                st_Base = gdbRD.Item("KikiType_0").ToString
                intKikiType = CIntSafty(st_Base)
                ' A room counts if its area is positive or KikiType_0 is 1. For example, rooms
                ' with 0.5 and 0.7 and positive areas give 0.7.
                If intTempRoomArea > 0 = True Or intKikiType = 1 Then
                    If sngVentCount < CSngSafty(gdbRD.Item("Ventilation").ToString) Then
                        sngVentCount = CSngSafty(gdbRD.Item("Ventilation").ToString)
                    End If
                End If
            End While
        End If

        gdbRD.Close()

    End Sub

End Module
