' Builds and prints the estimate: Main_Print resets the counters, loads the line items into D_C1
' and the cover data, and prints the cover sheet through Hyosi_Main_Print. It then walks D_C1 in
' up to two passes (group 10, then group 20), calling Kiki_Print for each item that belongs to the
' current pass. While it does this it can write a CSV export through a temporary file and open a
' fresh copy of an Access database. The routines share module-level state (D_C1, H_D, Pz, page and
' line counters, mFnOut, the font sizes). Init_Print sets the font sizes that Main_Print later
' passes to Chg_Font. Every routine sends errors to ErrMsg, and execution continues at the next
' statement when ErrMsg returns True.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Text
Imports System.Data.OleDb

Partial Module basPrint
	
	
	'Options
	
	'Print
	
	

    Function Get_TourokuDATA_EST() As Boolean
        ' Fills D_C1 with one placeholder row for each tblEstCalc Syu code that has rows. Codes
        ' are probed in the fixed order FY-0, FY-1, VB, ZZ. Returns True unless an error is not
        ' resumed by ErrMsg.
        Dim intCnt As Short
        Dim i As Short
        Dim strSyu(4) As String
        Dim strSyu2(4) As String
        Dim blnRtn As Boolean
        Dim strKeito As String
        Dim intFlag As Short
        strKeito = ""
        intFlag = 0
        On Error GoTo SubErr

        ReDim D_C1(0)
        strSyu(0) = "FY-0"
        strSyu(1) = "FY-1"
        strSyu(2) = "VB"
        strSyu(3) = "ZZ"
        For i = 0 To 3
            strSyu2(i) = ""
        Next

        ' The first pass only tests for existence and packs the found codes to the front of
        ' strSyu2. For example, if only FY-1 and ZZ have rows, strSyu2 becomes {"FY-1","ZZ","",""}
        ' and intCnt ends at 2.
        intCnt = 0
        intFlag = 0
        For i = 0 To 3
            gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" & strSyu(i) & "'" & " ORDER BY Syu,Hinban"

            gdbRDEst = gcmdEst.ExecuteReader
            blnRtn = gdbRDEst.HasRows
            If blnRtn = True Then
                ' The row is read but no column is used; only HasRows matters.
                gdbRDEst.Read()
                strSyu2(intCnt) = strSyu(i)
                intCnt = intCnt + 1
            End If
            ' The reader must be closed before the same command executes again on the next code.
            gdbRDEst.Close()
        Next
        '============================================================
        ReDim D_C1(intCnt)

        ' After ReDim D_C1(intCnt) the array has intCnt+1 elements, and only 0..intCnt-1 are
        ' filled. Callers loop to UBound(D_C1)-1, so the last element is never visited. With
        ' intCnt = 2, elements 0 and 1 are filled and element 2 stays default.
        For i = 0 To intCnt - 1
            strKeito = ""
            Select Case strSyu2(i)
                Case "FY-0"
                    strKeito = "FY品番"
                    intFlag = 0
                    Exit Select
                Case "FY-1"
                    strKeito = "FY品番"
                    intFlag = 1
                    Exit Select
                Case "VB"
                    strKeito = "VB品番"
                    intFlag = 0
                    Exit Select
                Case "ZZ"
                    strKeito = "その他"
                    intFlag = 0
                    Exit Select
            End Select
            ' FY-1 is the only code that sets intFlag to 1, giving rec_no and RoomID 460, kisyu_no
            ' 50 and keisiki "ダクト用部材". Every other found code gets 450, 1 and "部材".
            If intFlag = 1 Then
                D_C1(i).rec_no = 460
                D_C1(i).RoomID = 460
                D_C1(i).Hinban = strSyu2(i)
                D_C1(i).kisyu_no = 50
                D_C1(i).keisiki = "ダクト用部材"
            Else
                D_C1(i).rec_no = 450
                D_C1(i).RoomID = 450
                D_C1(i).Hinban = strSyu2(i)
                D_C1(i).kisyu_no = 1
                D_C1(i).keisiki = "部材"
            End If

            D_C1(i).Keitou = strKeito
            D_C1(i).RoomName = ""
            D_C1(i).daisu = 1
            D_C1(i).tanka = 0 'マスタをSearchしてから取得する
            D_C1(i).RoomIDSub = 0
        Next
        Get_TourokuDATA_EST = True
        '============================================================
        On Error GoTo 0
        Exit Function
SubErr:
        Dim lngErl As Integer = Err.Number
        If ErrMsg(lngErl, "Get_TourokuDATA") Then
            Resume Next
        End If
        Get_TourokuDATA_EST = False
        On Error GoTo 0
    End Function
	'========================================================================
	'機能：文字データを指定された方向に指定された長さに不足分を
	'      指定された文字で埋めて文字データを取得する
	'引数：IN:intSw =0 左詰め、=1 右詰め、その他 中央寄せ
	'        IN:intKeta 文字データの長さ
	'        IN:strMoji 不足分を埋める文字
	'        IN:strMojiretu 処理前データ
	'戻り値　：リターンコード=文字データ
	'========================================================================
	Public Function lrm_string(ByRef intSw As Short, ByRef intKeta As Short, ByRef strMoji As String, ByRef strMojiretu As String) As String
		Dim intLen As Short
		Dim strRet As String
		On Error GoTo SubErr
		' The shortfall is counted in ANSI bytes, so a double-byte character takes two positions.
		' Example: intKeta 10 and "ABC" give intLen 7, so intSw 0 yields "ABC" plus 7 fill
		' characters, and other values of intSw yield 3 before and 4 after.
		intLen = intKeta - AnsiLenB(Trim(strMojiretu))
		
		If intLen > 0 Then
			If intSw = 0 Then
				' Because Option Strict is Off, strMoji is converted to a Char, so only its first
				' character is repeated.
				strRet = Trim(strMojiretu) & New String(strMoji, intLen)
			ElseIf intSw = 1 Then 
				strRet = New String(strMoji, intLen) & Trim(strMojiretu)
			Else
				' Each side gets half of intLen. With an odd shortfall the extra fill goes on the right.
				strRet = New String(strMoji, intLen \ 2) & Trim(strMojiretu) & New String(strMoji, intLen - intLen \ 2)
			End If
			lrm_string = strRet
		Else
			' With no shortfall, the trimmed input is cut to intKeta bytes.
			lrm_string = AnsiLeftB(Trim(strMojiretu), intKeta)
		End If
		On Error GoTo 0
		Exit Function
		
SubErr: 
		Dim lngErl As Integer = Err.Number
		If ErrMsg(lngErl, "lrm_string") Then
			Resume Next
		End If
		On Error GoTo 0
	End Function
	''' <summary>
	''' Has no effect as shown: the gintPrnSw = 1 branch is empty and the other branch holds only a
	''' note.
	''' </summary>
	Public Sub PrinterInit_New()
		If gintPrnSw = 1 Then
		Else
			'ユーザエクセルのシートと、印刷シートの位置が異なるといった
			'使用微に合わせて、ここにエクセル初期化処理を記述する。
		End If
	End Sub
	Function Main_Print() As Boolean
		Dim i As Short
		Dim j As Short
		Dim q As Short
		Dim intMax As Integer
		Dim strRecNo As String
		Dim strKanriNo As String
		Dim strCsvFile As String
		Dim strCsvFolder As String

		Dim sKikicode As Short
        Dim strHinban As String
		On Error GoTo SubErr

		' The result stays False until the whole print has completed, so every early Exit
		' Function below returns False.
		Main_Print = False
        ' Pz.X gets 15 elements (0 to 14); Data_Init(2) later writes elements 8 to 11.
        gintP_End = 14
        ReDim Pz.X(gintP_End)


        ' Order matters here. Data_Init(1) clears page counters before Get_TourokuDATA loads D_C1.
        ' Data_Init(0) then also resets gintAllP_Cnt and blanks H_D through D_init(0), so
        ' Get_HyousiData(0) fills a cleared cover record.
        Call ApplyMintFDTypeForEstimate()

        Call Data_Init(1)
        Call Get_TourokuDATA()

        Call Data_Init(0)
        Call Get_HyousiData(0)
		Call Sub06_SetH_DGoukei_FromNormalizedD_C1Total()
		mintHz = L_W.Hz


		'WebHouse納入先の最後の検索
		gcmd.CommandText = "select * from tblBukken3"

		' Only the first tblBukken3 row supplies the two names. When the table is empty, both
		' names become blank and then four spaces.
		gdbRD = gcmd.ExecuteReader
		If gdbRD.HasRows = False Then
			mstrWebHouse_N1 = ""
			mstrWebHouse_N2 = ""
		Else
			gdbRD.Read()
			mstrWebHouse_N1 = Trim(gdbRD.Item("WebHouse_N1").ToString())
			mstrWebHouse_N2 = Trim(gdbRD.Item("WebHouse_N2").ToString())
		End If
		gdbRD.Close()

		If mstrWebHouse_N1 = "" Then
			mstrWebHouse_N1 = "    "
		End If

		If mstrWebHouse_N2 = "" Then
			mstrWebHouse_N2 = "    "
		End If
        '表紙

        If L_W.VA_OutSW = 1 Then
            ' When VA_OutSW is 1 the progress label is blanked instead of showing the message.
            ' DoEvents lets the form repaint before the long work starts.
            frmMain.lblProcess.Text = ""
        Else
            frmMain.lblProcess.Text = "見積書表紙出力中"
        End If
        frmMain.fraMess.BringToFront()
		System.Windows.Forms.Application.DoEvents()
		frmMain.Cursor = Cursors.WaitCursor
		'B表紙

		Dim Tx As String
		Dim Txx As String
		Dim tBK As String
		Dim [myClass] As String

		' Both gintPrnSw branches do the same thing. With more than one mintBuCnt the sheet name
		' is built as "表紙_" plus mintBuCntNow + 1; the + is evaluated before &, so mintBuCntNow 0
		' gives "表紙_1". A failed sheet open returns False.
		If gintPrnSw = 2 Then
			If mintBuCnt > 1 Then
				Txx = ""
				Txx = "表紙" & "_" & mintBuCntNow + 1
				tBK = "B表紙"
				[myClass] = "B表紙"
				If ExSheetOpen2(tBK, Txx, [myClass]) = False Then Exit Function
			Else
				[myClass] = "B表紙"
				tBK = "表紙"
				If ExSheetOpen([myClass], tBK) = False Then Exit Function
			End If
		Else

			If mintBuCnt > 1 Then
                    Tx = ""
                    Tx = "表紙" & "_" & mintBuCntNow + 1
                    tBK = "B表紙"
                    [myClass] = "B表紙"
                    If ExSheetOpen2(tBK, Tx, [myClass]) = False Then Exit Function
                Else
                    [myClass] = "B表紙"
                    tBK = "表紙"
                    If ExSheetOpen([myClass], tBK) = False Then Exit Function
                End If
            End If
		Call Chg_Font(msngFont_HYOUSI)
		PrintScreenInit(CInt(msngFont_HYOUSI), Nothing)
		' A result of -1 from the cover print ends the run with False.
		If Hyosi_Main_Print() = -1 Then Exit Function

		If gintPrnSw = 2 Then
			xlsSheet = Nothing
		Else
			xlsSheet = Nothing
		End If
        '================================================================
        '明細

        If L_W.VA_OutSW = 1 Then
            frmMain.lblProcess.Text = ""
        Else
            frmMain.lblProcess.Text = "見積明細出力中"
        End If
        frmMain.fraMess.BringToFront()
		System.Windows.Forms.Application.DoEvents()
		frmMain.Cursor = Cursors.WaitCursor

        Dim intSw As Short
        intSw = 1
        ' Chg_Page only adds one to gintAllP_Cnt and returns True.
        If Chg_Page(intSw) = False Then Exit Function
        Call Chg_Font(msngFont_MEISAI)
        PrintScreenInit(CInt(msngFont_MEISAI), Nothing)

        '============================================================================
        'ページの初期化

        Call Data_Init(1)
        ' Both export flags are cleared first, so the later Close calls run only for outputs
        ' opened in this run.
        mintEcoOut = 0 'エコチェック０
        mintEcoOutVA = 0
        ' The CSV export runs only with intEcoMode 1 and AllPrintSw 2 and when neither intCustomer
        ' nor intEigyou is 1. lngAuto comes from the CSV_UTF8 column of the first tblBukken3 row;
        ' an empty table gives 0.
        If gIni.intEcoMode = 1 And L_W.AllPrintSw = 2 Then
			If gIni.intCustomer = 1 Then
			Else
				If gIni.intEigyou = 1 Then
				Else
					Dim lngAuto As Integer = 0
					gcmd.CommandText = "select * from tblBukken3"

					gdbRD = gcmd.ExecuteReader
					If gdbRD.HasRows = False Then
						lngAuto = 0
					Else
						Do While gdbRD.Read()
							strCsvFolder = gdbRD.Item("CSV_UTF8")
							lngAuto = CIntSafty(strCsvFolder)
							Exit Do
						Loop
					End If
					gdbRD.Close()

					mintEcoOut = 1 'エコチェック
					' The target path is strEcoOut\<first 4 bytes of
					' KanriNo>\kiki_<txtKanriNo>.csv for lngAuto 0, or kiki2_ for 1. The 0 case
					' writes Shift_JIS and the 1 case writes UTF-8 without a byte-order mark.
					strKanriNo = AnsiLeftB(L_W.KanriNo, 4) '管理NoEXP
					Select Case lngAuto
						Case 0
							strRecNo = gMesc.strEcoOut & "\" & strKanriNo & "\kiki_" & Trim(frmMain.txtKanriNo.Text) & ".csv"
						Case 1
							strRecNo = gMesc.strEcoOut & "\" & strKanriNo & "\kiki2_" & Trim(frmMain.txtKanriNo.Text) & ".csv"
					End Select
                    If mintEcoOut = 1 Then
						' Resume Next is active only around creating EXPORT.TMP, so a file that
						' cannot be opened just turns the export off (intErr check) instead of
						' reaching SubErr.
						On Error Resume Next

						Select Case lngAuto
							Case 0
								mFnOut = New StreamWriter(gIni.strWorkFolder & "\EXPORT.TMP", False, System.Text.Encoding.GetEncoding("Shift_JIS"))
							Case 1
								mFnOut = New StreamWriter(gIni.strWorkFolder & "\EXPORT.TMP", False, New UTF8Encoding(False))
						End Select
						Dim intErr As Integer
						intErr = Err.Number
						On Error GoTo SubErr
						If intErr <> 0 Then mintEcoOut = 0
					End If
					'CVS  ヘッダー
					If mintEcoOut = 1 Then
						Tx = ""

						Tx = Tx & "品番" & ","
						Tx = Tx & "単価(税抜)" & ","
						Tx = Tx & "数量" & ","
						Tx = Tx & "小計金額(税抜)"

						' mintOutCnt starts at 1 to count the header line. The padding at the end
						' uses it.
						mintOutCnt = 1
						mFnOut.WriteLine(Tx)
					End If
				End If
			End If
        End If
        ' ''''''''''''''''''''VA専用

        If L_W.AllPrintSw = 2 And gintPrnSw = 2 Then
            ' This path needs AllPrintSw 2 and gintPrnSw 2. The work copy of VAData_E.mdb is
            ' replaced by the master copy before it is opened through the Jet 4.0 OLE DB provider.
            ' mintEcoOutVA stays 1 only if the connection reports Open.
            mintEcoOutVA = 1
            If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\VAData_E.mdb") Then
                My.Computer.FileSystem.DeleteFile(gIni.strWorkFolder & "\VAData_E.mdb")
            End If
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\VAData_E.mdb", gIni.strWorkFolder & "\VAData_E.mdb", True)
            gcnVACnStr = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strWorkFolder & "\VAData_E.mdb"
            With gcnVADatabase
                .ConnectionString = gcnVACnStr
                .Open()
            End With
            gcmdVA.Connection = gcnVADatabase
            If gcnVADatabase.State = ConnectionState.Open Then
                mintEcoOutVA = 1
            Else
                mintEcoOutVA = 0

            End If
        End If
        '=================================================

		'１と10の系統

		mintKikiGroup_10 = 0
        mintKikiGroup_20 = 0
        mintNowGroup = 0
        strHinban = ""


        ' The scan decides which groups exist. RoomID 501–599 marks group 10 and 601–699 marks
        ' group 20, and blank Hinban is skipped. "Duct" at RoomID 310 or 311 counts only if
        ' tblBuzaiK has rows for that RoomID. Other items go to group 20 when IsPAC returns 1,
        ' otherwise to group 10. The scan stops once both groups are found.
        intMax = UBound(D_C1) - 1
        For i = 0 To intMax
            If mintKikiGroup_10 = 1 And mintKikiGroup_20 = 1 Then Exit For
            strHinban = Trim(D_C1(i).Hinban)
            If D_C1(i).RoomID > 500 And D_C1(i).RoomID < 600 Then
				mintKikiGroup_10 = 1
			ElseIf D_C1(i).RoomID > 600 And D_C1(i).RoomID < 700 Then
				mintKikiGroup_20 = 1
			ElseIf (strHinban = "") Then   '品番なし
			ElseIf (strHinban = "Duct") And (D_C1(i).RoomID = 310) Then
                gcmd.CommandText = "select * from tblBuzaiK  WHERE RoomID=310 ORDER BY Syu"
                gdbRD = gcmd.ExecuteReader
                Dim blnRtn As Boolean
                blnRtn = gdbRD.HasRows
                gdbRD.Close()
                If blnRtn = False Then   '1系統のみ
                Else
                    mintKikiGroup_10 = 1
                End If

            ElseIf (strHinban = "Duct") And (D_C1(i).RoomID = 311) Then   '2系統1
                gcmd.CommandText = "select * from tblBuzaiK  WHERE RoomID=311 ORDER BY Syu"
                gdbRD = gcmd.ExecuteReader
                Dim blnRtn As Boolean
                blnRtn = gdbRD.HasRows
                gdbRD.Close()
                If blnRtn = False Then   '1系統のみ
                Else
                    mintKikiGroup_20 = 1
                End If
            Else
                If IsPAC(GetKikiFlg_N(strHinban)) = 1 Then   '2系統1がVRFでないもの
					mintKikiGroup_20 = 1
				Else
					mintKikiGroup_10 = 1
				End If
			End If
		Next

		' The pass range follows from the groups found. mintFormPtn 1 runs only pass 0. Otherwise,
		' only group 20 gives From 1 and To 1, and no group gives From 1 and To 0, so no pass
		' runs.
		Dim intKeiFrom As Short
		Dim intKeiTo As Short
		If mintFormPtn = 1 Then
			intKeiFrom = 0
			intKeiTo = 0
		Else
			If mintKikiGroup_10 = 1 Then
				intKeiFrom = 0
			Else
				intKeiFrom = 1
			End If
			If mintKikiGroup_20 = 1 Then '2系統1のパッケージエアコン
				intKeiTo = 1
			Else
				intKeiTo = 0
			End If
		End If
		i = 0
		sKikicode = 0
		' Setting Rows.Count to 1 keeps only the first grid row before the spec-out setup.
		frmMain.flexSpecOut.Rows.Count = 1 'Clear

		'------------------------------------------------------
        'Spec-Out


        If mintFormPtn = 1 Then
        Else
            If (mintKikiGroup_20 = 1) Then
                'Grid 初期設定
                Call GetSpecOut_OnOff()

            End If
        End If


        '------------------------------------------------------

        For i = intKeiFrom To intKeiTo
            ' Each pass restarts the line counter; pass 0 prints group 10 and pass 1 prints group
            ' 20.
            gintLineCnt = 0

			If i = 0 Then
                mintNowGroup = 10
            ElseIf i = 1 Then
                mintNowGroup = 20
            End If

            For j = 0 To UBound(D_C1) - 1
                If L_W.VA_OutSW = 1 Then
                    frmMain.lblProcess.Text = ""
                Else
                    frmMain.lblProcess.Text = "見積明細出力中　" 
                End If
                frmMain.fraMess.BringToFront()
                System.Windows.Forms.Application.DoEvents()
                frmMain.Cursor = Cursors.WaitCursor

                    'キーの一致を見てマッチングする
                    sKikicode = IsPAC(GetKikiFlg_N(D_C1(j).Hinban))

                    If D_C1(j).RoomID = 311 Then
                        sKikicode = 1 '2系統1をPAC(機器分類 8 室外機)として扱う
                    ElseIf D_C1(j).RoomID = 310 Then
                        sKikicode = 0 '1系統をビルマル機として扱う
                    End If

                    If D_C1(j).RoomID > 500 And D_C1(j).RoomID < 600 Then '1系統外国部品
                        sKikicode = 0
                    ElseIf D_C1(j).RoomID > 600 And D_C1(j).RoomID < 700 Then '2系統2外国部品
                        sKikicode = 1
                    End If

                    Select Case sKikicode
                        Case 0
                            If mintNowGroup = 20 Then GoTo NEXT_J
                        Case 1
                            If mintNowGroup = 10 Then GoTo NEXT_J
                    End Select
                ' A Kiki_Print failure closes the CSV writer and VA connection if they were
                ' opened, then returns False.
                If Kiki_Print(j) = -1 Then
                    If mintEcoOut = 1 Then mFnOut.Close()
                    If mintEcoOutVA = 1 Then gcnVADatabase.Close()
                    Exit Function
                End If
				' With gintData_Back 1 on the last item, j is bumped once more, so it leaves the
				' loop one higher than usual. For example, with UBound 3 it leaves at 4 instead of
				' 3, and that j reaches Kei_Print and Waku_Print.
				If j = UBound(D_C1) - 1 And gintData_Back = 1 Then
					j = j + 1
				End If
NEXT_J:
			Next
		Next


		'機器が1系統パッケージエアコンの1セットの時、1系統の機器合計のみの時を通った場合はビルマル系の部材刷り
		'完了後にキリ悪80を呼ばないと、合計金額の計算をしない。
		'したがって、キリ悪80の計算をひとつめのジャンプで通った場合に計算をさせてしまう。（6)
		'共通のディプラースイッチを定義し、合計計算をキリ悪80のなかで行っていたことを外に出す。
        If mintFormPtn = 1 Then
        Else
            ' And binds tighter than Or, so this reads as (both groups present) Or (last pass was
            ' group 20 And mintKei_20 = 0).
            If (mintKikiGroup_10 = 1 And mintKikiGroup_20 = 1) Or mintNowGroup = 20 And mintKei_20 = 0 Then
                ' After a normal loop j equals UBound(D_C1) or one more, so the totals and frame
                ' are printed from here.
                If j < UBound(D_C1) - 1 Then
                Else
                    Call Kei_Print(0, j)
                    Call Waku_Print(j)
                    If gintPrnSw = 2 Then
                        xlsSheet = Nothing
                    Else
                        xlsSheet = Nothing
                    End If
                End If
            End If
        End If

        If mintEcoOut = 1 Then 'エコチェックフラグ==1の時だけ、CSVに書込む。
			For q = mintOutCnt + 1 To 201
				strCsvFile = ",0,,0"
				mFnOut.WriteLine(strCsvFile)
			Next
			mFnOut.Close()
            My.Computer.FileSystem.CopyFile(gIni.strWorkFolder & "\EXPORT.TMP", strRecNo, True)
            My.Computer.FileSystem.DeleteFile(gIni.strWorkFolder & "\EXPORT.TMP")
        End If
		If mintEcoOutVA = 1 Then
			gcnVADatabase.Close()
		End If
		Main_Print = True
		On Error GoTo 0
        Exit Function
SubErr:
        Dim lngErl As Integer = Err.Number
        If ErrMsg(lngErl, "Main_Print") Then
            Resume Next
        End If
		On Error GoTo 0
    End Function
	Public Sub Chg_Font(ByRef sngSize As Single)
		On Error GoTo SubErr
		' Replaces the shared myFont with a new ＭＳ 明朝 font at the requested size.
		myFont = New System.Drawing.Font("ＭＳ 明朝", sngSize)
		On Error GoTo 0
		Exit Sub
SubErr:
		Dim lngErl As Integer = Err.Number
		If ErrMsg(lngErl, "Chg_Font") Then
			Resume Next
		End If
		On Error GoTo 0
	End Sub
	Function Chg_Page(ByRef intSw As Short) As Boolean
		On Error GoTo SubErr

		' gintAllP_Cnt counts every page change across the whole job; only Data_Init(0) resets it.
		' intSw does not change the result.
		gintAllP_Cnt = gintAllP_Cnt + 1

		Chg_Page = True

		Exit Function

		If gintPrnSw = 2 Then
		Else
			'印刷系の初期化する


			If gintPrnSw = 1 Then
				If intSw = 0 Then
					Call Chg_Font(msngFont_HYOUSI)
				Else
					Call Chg_Font(msngFont_MEISAI)
				End If
			Else
			End If
		End If

		On Error GoTo 0
		Exit Function
SubErr:
		Dim lngErl As Integer = Err.Number
		If ErrMsg(lngErl, "Chg_Page") Then
			Resume Next
		End If
		On Error GoTo 0
	End Function
	Public Sub Data_Init(ByRef intSw As Short)
		Dim intP As Short

		On Error GoTo SubErr
		' Case 0 is the full reset, including gintAllP_Cnt and the cover record. Case 1 is the
		' same but keeps gintAllP_Cnt and H_D. Case 2 zeroes Pz.X(8..11), so Pz.X needs at least
		' 12 elements. Any other value does nothing.
		Select Case intSw
			Case 0
				'H_D
				gcurG_Maxkei = 0
				glngG_num = 0
				gcurG_kei_T = 0
				glngS_num = 0
				gcurS_kei_T = 0
				gintLineCnt = 0 '連番データの初期化
				gintPage_Cnt = 0
				gintXls_P = 0
				gintAllP_Cnt = 0
				gintData_Back = 0
				intP = 0
				Call D_init(intP)

			Case 1
				gcurG_Maxkei = 0                        '頁小計
				glngG_num = 0                             '頁項目数
				gcurG_kei_T = 0
				glngS_num = 0
				gcurS_kei_T = 0
				gintLineCnt = 0 '連番データの初期化

				gintPage_Cnt = 0
				gintXls_P = 0
				gintData_Back = 0
			Case 2
				Pz.X(8) = 0
				Pz.X(9) = 0
				Pz.X(10) = 0
				Pz.X(11) = 0
				gintLineCnt = 0 '連番データの初期化

        End Select
        On Error GoTo 0
        Exit Sub
SubErr:
        Dim lngErl As Integer = Err.Number
        If ErrMsg(lngErl, "Data_Init") Then
            Resume Next
        End If
        On Error GoTo 0
    End Sub
	Function Init_Print() As Boolean

		Dim lngErl As Integer
		On Error GoTo SubErr

		' Stays False if Set_Printer fails. Otherwise it sets the detail font to 8 and the cover
		' font to 10 and resets all counters through Data_Init(0).
		Init_Print = False
		If Set_Printer() = False Then Exit Function

		msngFont_MEISAI = 8
		msngFont_HYOUSI = 10

		msngP_WIDTH_H = 89
		msngP_WIDTH_W = 130

		Call Data_Init(0)


		Init_Print = True

		On Error GoTo 0
		Exit Function

SubErr:
		lngErl = Err.Number
		If ErrMsg(lngErl, "Init_Print") Then
			Resume Next
		End If
		On Error GoTo 0
	End Function
	Function Set_Printer() As Boolean
		Dim lngErl As Integer
		On Error GoTo SubErr

		Set_Printer = False

		With frmMain.PrintDocument1.PrinterSettings
			Dim ps As System.Drawing.Printing.PaperSize
			' Takes the first A4 size the printer lists. If none is A4, the paper size is left
			' unchanged, and the page is set to portrait either way.
			For Each ps In .PaperSizes
				If ps.Kind = System.Drawing.Printing.PaperKind.A4 Then
					frmMain.PrintDocument1.DefaultPageSettings.PaperSize = ps
					Exit For
				End If
			Next
		End With
		'印刷の向き設定 ＝＞ False：縦   True：横
		'デフォルト設定
		frmMain.PrintDocument1.DefaultPageSettings.Landscape = False
		Set_Printer = True

		On Error GoTo 0
		Exit Function
SubErr:
		lngErl = Err.Number
		If ErrMsg(lngErl, "Set_Printer") Then
			Resume Next
		End If
		On Error GoTo 0
	End Function
    Function mm2points_2(ByRef sw As Short, ByRef target As Object, ByRef mm As Double) As Double
    End Function
    '========================================================================
    'TBL_明細TITLEの初期化
    '
    '機能：各データ型の初期化
    '引数　：IN  intSw =0:表紙
    '========================================================================
    Sub D_init(ByRef intSw As Short)
		' Select Case does not fall through, so cases 2, 3 and 4 do nothing. Case 0 blanks the H_D
		' strings to 40 spaces, zeroes the date and validity fields, and blanks bikou(0..8). Case
		' 9 resets every D_Opt entry. Case 10 sets P_D to fixed widths of 16, 16, 41, 5, 11, 13
		' and 6 spaces. Case 11 resets P_D2(0..gintOPTCnt-1) and does nothing when gintOPTCnt is
		' 0.
		Dim lngErl As Integer

		Dim i As Short
		Dim intMax As Short
		On Error GoTo SubErr

		Select Case intSw
			Case 0
				'表紙の初期値設定
				H_D.jouken1 = Space(40)
				H_D.jouken2 = Space(40)
				H_D.nouyy = 0
				H_D.noumm = 0
				H_D.noudd = 0
				H_D.nou_place1 = Space(40)
				H_D.nou_place2 = Space(40)
				H_D.untin1 = Space(40)
				H_D.untin2 = Space(40)
				H_D.yuko_days = 0
				For i = 0 To 8
					H_D.bikou(i) = Space(40)
				Next


			Case 2
			Case 3

			Case 4
			Case 9
				intMax = UBound(D_Opt)

				For i = 0 To intMax
					D_Opt(i).Bu_hinban = Space(16)
					D_Opt(i).keisiki = Space(40)
					D_Opt(i).tanka = 0
					D_Opt(i).daisu = 0
					D_Opt(i).Syu_Hand = 0
				Next i
			Case 10
				P_D.Keitou = Space(16)
				P_D.Hinban = Space(16)
				P_D.keisiki = Space(41)
				P_D.dai = Space(5)
				P_D.tanka = Space(11)
				P_D.Kingaku = Space(13)
				P_D.furyo = Space(6)

			Case 11

				intMax = gintOPTCnt - 1
				For i = 0 To intMax
					P_D2(i).bu_hin = Space(16)
					P_D2(i).Bu_kei = Space(40)
					P_D2(i).Bu_suu = Space(10)
					P_D2(i).Bu_tan = Space(11)
					P_D2(i).Bu_kin = Space(13)
					P_D2(i).Syu_Hand = 0

				Next i
		End Select

		On Error GoTo 0
		Exit Sub
SubErr:
		lngErl = Err.Number
		If ErrMsg(lngErl, "D_init") Then
			Resume Next
		End If
		On Error GoTo 0
	End Sub
End Module
