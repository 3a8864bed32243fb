' Computes position offsets and coefficients for grilles, elbows, outlet boxes and chambers by
' combining master-table rows with grid data on frmMain. The functions share the global
' command/reader pairs gcmd/gdbRD and gcmdMst/gdbRDMst, and each one closes its reader before that
' command is reused. GetGrille_Dpos and GetElbow_Dpos run the same lookup steps first: a placement
' flag, the grille's elbow and shape columns, and a connection check. Each then maps the result
' through its own small decision table. GetBuzaiMasChamber80 builds a seven-slot occupancy vector
' from flexPoint and hands it to chkChamber80ConectPat, which looks up the row whose C1 to C7
' match exactly.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Partial Module basSetDuctSheet
	
	
	'グリル品番と接続状態から位置の加算値を求める
	Public Function GetGrille_Dpos(ByVal strHinban As String, ByVal intBuzaiID_G As Integer, ByVal intDp1 As Short, ByVal intMode As Short, ByVal strElbowHinban As String, ByVal intSetti As Short) As Short
		Dim i As Short
		Dim sng, a As Single
		Dim ElementS() As String = {}
		Dim fi, intLngs, fw, fa, j, k, intWInnerPer, intWInnerL, intBuzaiId, kk As Short
        Dim strZumen, strbuf8, strKatashiki, strKigou As String
		Dim intSizeW, intSizeL, intHoleSpace_L1, intDbuf1 As Short
		Dim retrieveID_G As Short
		Dim strDuctfittingShinKL, strTekiyoKijun_VHS As String
		Dim spType() As String = {}
		
		' The result stays 0 for an empty part number or for any combination the tables below do
		' not list.
		GetGrille_Dpos = 0
		fa = intBuzaiID_G
        ' retrieveID_G is a Short, so the Integer component ID is narrowed here before it is used
        ' in the flexConn search key.
        retrieveID_G = intBuzaiID_G


		kk = 0
		
		'品番が指定されている時
		If strHinban <> "" Then
			Dim intGetElbowFlg As Short = 0
			Dim intGetElbowListKosu As Short = 0
			Dim intGetShape As Short = 0
			Dim idxCon As Short = 0
			
			'機械形式が(0標準　3キッチン用）の時
			If intMode = 0 Then
				' Only in mode 0 does a drawing row for this component override intSetti; intSetti
				' is ByVal, so the change stays inside this call.
				gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
				gdbRD = gcmd.ExecuteReader
				Do While gdbRD.Read
					Dim sBU As String = gdbRD("Strings")
					' Strings is a comma-separated record; the seventh field is compared with the
					' component ID, and the first row that matches ends the scan.
					fw = SplitStringByDelimiter(sBU, spType, ",")
					If fw > 1 Then
						If spType(6) = intBuzaiID_G Then
							strbuf8 = gdbRD("KigouPos").ToString
							' A KigouPos of 1 forces intSetti to 1; any other value leaves the
							' caller's intSetti unchanged.
							If CIntSafty(strbuf8) = 1 Then
								intSetti = 1
							End If
							Exit Do
						End If
					End If
				Loop 
				gdbRD.Close()
			Else
			End If
			
			
			intDbuf1 = intDp1
			
			'スロットグリル情報取得
			gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"
			' Quotes in the part number are doubled before being placed in the SQL literal, and
			' only the first row in duct order is read. With no row, the elbow flag, elbow count
			' and shape all stay 0.
			gdbRDMst = gcmdMst.ExecuteReader
			Do While gdbRDMst.Read
				strbuf8 = gdbRDMst("Elbow_Flg").ToString
				intGetElbowFlg = CIntSafty(strbuf8)
				strbuf8 = gdbRDMst("ElbowList").ToString
				intGetElbowListKosu = CIntSafty(strbuf8)
				strbuf8 = gdbRDMst("Shape").ToString
				intGetShape = CIntSafty(strbuf8)
				Exit Do
			Loop 
			gdbRDMst.Close()
			idxCon = 0
			
			'亀甲グリルの時
            If intGetElbowListKosu > 0 Then
                If intMode = 0 Then
                    Dim ffg As Short = frmMain.flexConn.FindRow(CStr(retrieveID_G * 1000), 1, 0, False, True, False)
                    If ffg <> -1 Then
                        idxCon = 1
                    End If
                Else
                    ' In other modes the elbow part number passed in decides instead; an empty
                    ' string and "なし" both mean no elbow.
                    If strElbowHinban <> "" And strElbowHinban <> "なし" Then
                        idxCon = 1
                    End If
                End If
            End If

            ' Elbow_Flg 1 overrides the result of the elbow search above.
            If intGetElbowFlg = 1 Then
                '接続なしの場合、エルボの有無に関係なし
                idxCon = 1
            End If

            ' Shapes 4 and 5 use a different offset table. For example, shape 4 with intDp1 3,
            ' idxCon 0 and intSetti 1 gives 1, while other shapes with the same inputs give 2.
            If intGetShape = 4 Or intGetShape = 5 Then
                'ボックスで測定している時
                Select Case intDbuf1
                    ' Case 1 adds nothing for box shapes, and any intDp1 other than 1, 3 or 4 also
                    ' returns 0.
                    Case 1
                    Case 4
                        If idxCon = 1 Then
                            Select Case intSetti
                                Case 1
                                    kk = kk + 2
                            End Select
                        End If
                    Case 3
                        Select Case idxCon
                            Case 0
                                Select Case intSetti
                                    Case 0
                                        kk = kk + 2
                                    Case 1
                                        kk = kk + 1
                                End Select
                            Case 1
                                Select Case intSetti
                                    Case 0
                                        kk = kk + 2
                                    Case 1
                                        kk = kk + 2
                                End Select
                        End Select
                End Select
            Else
                'その他の時
                Select Case intDbuf1
                    ' For non-box shapes, intDp1 values 1 and 4 add 2 only when there is no elbow
                    ' connection and intSetti is 1.
                    Case 1
                        If idxCon = 0 Then
                            Select Case intSetti
                                Case 1
                                    kk = kk + 2
                            End Select
                        End If
                    Case 4
                        If idxCon = 0 Then
                            Select Case intSetti
                                Case 1
                                    kk = kk + 2
                            End Select
                        End If
                    ' With intDp1 3, a non-box grille gets 1 when connection and placement agree
                    ' (0/0 or 1/1) and 2 when they differ.
                    Case 3
                        Select Case idxCon
                            Case 0
                                Select Case intSetti
                                    Case 0
                                        kk = kk + 1
                                    Case 1
                                        kk = kk + 2
                                End Select
                            Case 1
                                Select Case intSetti
                                    Case 0
                                        kk = kk + 2
                                    Case 1
                                        kk = kk + 1
                                End Select
                        End Select
                End Select
            End If

        Else
            '品番が指定されていない時（検討15）
        End If  '****** If strHinban <> "" Then **********************************


		GetGrille_Dpos = kk
    End Function

	'グリル品番と接続状態からエルボ位置の加算値を求める
	Public Function GetElbow_Dpos(ByVal strHinban As String, ByVal intBuzaiID_G As Integer, ByVal intDp1 As Short, ByVal intMode As Short, ByVal strElbowHinban As String, ByVal intSetti As Short) As Short
		Dim i As Short
		Dim sng, a As Single
		Dim ElementS() As String = {}
		Dim fi, intLngs, fw, fa, j, k, intWInnerPer, intWInnerL, intBuzaiId, kk As Short
        Dim strZumen, strbuf8, strKatashiki, strKigou As String
		Dim intSizeW, intSizeL, intHoleSpace_L1, intDbuf1 As Short
		Dim retrieveID_G As Short
		Dim strDuctfittingShinKL, strTekiyoKijun_VHS As String
		Dim spType() As String = {}
		
		' The preamble up to the shape test repeats GetGrille_Dpos step for step, so any change to
		' the lookups must be made in both functions to keep them consistent.
		GetElbow_Dpos = 0
		fa = intBuzaiID_G
        retrieveID_G = intBuzaiID_G


		kk = 0
		
		'品番が指定されている時
		If strHinban <> "" Then
			Dim intGetElbowFlg As Short = 0
			Dim intGetElbowListKosu As Short = 0
			Dim intGetShape As Short = 0
			Dim idxCon As Short = 0
			
			'機械形式が(0標準　3キッチン用）の時
			If intMode = 0 Then
				gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"
				gdbRD = gcmd.ExecuteReader
				Do While gdbRD.Read
					Dim sBU As String = gdbRD("Strings")
					fw = SplitStringByDelimiter(sBU, spType, ",")
					If fw > 1 Then
						If spType(6) = intBuzaiID_G Then
							strbuf8 = gdbRD("KigouPos").ToString
							If CIntSafty(strbuf8) = 1 Then
								intSetti = 1
							End If
							Exit Do
						End If
					End If
				Loop 
				gdbRD.Close()
			Else
			End If
			
			
			intDbuf1 = intDp1
			
			'スロットグリル情報取得
			gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"
			gdbRDMst = gcmdMst.ExecuteReader
			Do While gdbRDMst.Read
				strbuf8 = gdbRDMst("Elbow_Flg").ToString
				intGetElbowFlg = CIntSafty(strbuf8)
				strbuf8 = gdbRDMst("ElbowList").ToString
				intGetElbowListKosu = CIntSafty(strbuf8)
				strbuf8 = gdbRDMst("Shape").ToString
				intGetShape = CIntSafty(strbuf8)
				Exit Do
			Loop 
			gdbRDMst.Close()
			idxCon = 0
			
            If intGetElbowListKosu > 0 Then
                If intMode = 0 Then
                    Dim ffg As Short = frmMain.flexConn.FindRow(CStr(retrieveID_G * 1000), 1, 0, False, True, False)
                    If ffg <> -1 Then
                        idxCon = 1
                    End If
                Else
                    If strElbowHinban <> "" And strElbowHinban <> "なし" Then
                        idxCon = 1
                    End If
                End If
            End If

            If intGetElbowFlg = 1 Then
                '接続なしの場合、エルボの有無に関係なし
                idxCon = 1
            End If

            ' The elbow offset is always 0 or 1. For box shapes it is 1 only when there is no
            ' connection and intSetti is 1.
            If intGetShape = 4 Or intGetShape = 5 Then
                'ボックスで測定している時
                Select Case idxCon
                    Case 0
                        Select Case intSetti
                            Case 1
                                kk = kk + 1
                        End Select
                    Case 1
                End Select
            Else
                'その他の時
                Select Case idxCon
                    Case 0
                        If intSetti = 1 Then
                        Else
                            kk = kk + 1
                        End If
                    Case 1
                        If intSetti = 1 Then
                            kk = kk + 1
                        End If
                End Select
            End If

        Else
            '品番が指定されていない時
        End If


		GetElbow_Dpos = kk
    End Function

    '吹出口の部材IDから幅と長さを取得する
	Private Sub getVHSSize(ByVal intVHSBuzaiID As Short, ByRef intSizeW As Short, ByRef intSizeL As Short)
		Dim intBuzaiRow As Short
		
        ' The search covers flexBuzaiVHS column 1 from row 1 for an exact match; width and length
        ' come from columns 2 and 3.
        intBuzaiRow = frmMain.flexBuzaiVHS.FindRow(CStr(CInt(intVHSBuzaiID)), 1, 1, False, True, False)
		
		' An ID that is not found gives 0 for both sizes rather than leaving the ByRef arguments
		' unchanged.
		If intBuzaiRow = -1 Then
			intSizeW = 0
			intSizeL = 0
			Exit Sub
        Else
            intSizeW = CIntSafty(frmMain.flexBuzaiVHS(intBuzaiRow, 2))
            intSizeL = CIntSafty(frmMain.flexBuzaiVHS(intBuzaiRow, 3))
		End If
		
	End Sub
	Private Sub getDuctA1Size(ByVal intDuctA1BuzaiID As Short, ByRef intSizeW As Short, ByRef intSizeL As Short)
		Dim intDbuf1 As Short
		Dim ElementS() As String = {}
		
    End Sub
    '
    Public Function GetBuzaiMasBox(ByVal intVHSBuzaiID As Short, ByVal strKigou As String, ByVal intSW As Short) As Single
        Dim intDbuf1 As Short
        Dim intBuzaiRow, LRSW As Short
        Dim sngCon80, sngA, sngWe, sngLe, sngc, sngd, sngWs, sngLs, sngBas, sngAl, sngWr As Single


        GetBuzaiMasBox = 0
        '吹き出し口ID取得
        intDbuf1 = frmMain.flexBuzai.FindRow(CStr(CInt(intVHSBuzaiID)), 1, 2, False, True, False)
        If intDbuf1 = -1 Then
            GetBuzaiMasBox = 0
            Exit Function
        End If

        '吹出口品番用 問い合わせ
        intBuzaiRow = frmMain.flexBuzaiVHS.FindRow(CStr(CInt(intVHSBuzaiID)), 1, 1, False, True, False)
        If intBuzaiRow = -1 Then
            GetBuzaiMasBox = 0
            Exit Function
        End If

        ' Only "X" selects the circular-connection branch; "Y" and every other symbol take the
        ' rectangular branch.
        Select Case strKigou
            Case "X"
                LRSW = 1
            Case "Y"
                LRSW = 0
            Case Else
                LRSW = 0
        End Select

        sngWs = CIntSafty(frmMain.flexBuzaiVHS.Item(intBuzaiRow, 2))
        sngLs = CIntSafty(frmMain.flexBuzaiVHS.Item(intBuzaiRow, 3))
        sngWe = CIntSafty(frmMain.flexBuzaiVHS.Item(intBuzaiRow, 8))
        sngLe = CIntSafty(frmMain.flexBuzaiVHS.Item(intBuzaiRow, 9))
        sngd = CIntSafty(frmMain.flexBuzaiVHS.Item(intBuzaiRow, 10))
        ' sngc comes from flexBuzai column 8, while the other four sizes come from flexBuzaiVHS
        ' columns 2, 3, 8, 9 and 10.
        sngc = CIntSafty(frmMain.flexBuzai.Item(intDbuf1, 8))

        sngWr = sngWe

        If LRSW = 1 Then
            sngBas = sngLe
            sngAl = sngd
            ' Here A is the square root of the area of a circle of diameter c. With c = 100, A =
            ' √(3.141592 × 2500) ≈ 88.6.
            sngA = Math.Sqrt(((sngc / 2) * (sngc / 2) * 3.141592))
        Else
            sngBas = sngd
            sngAl = sngLe

            ' In the rectangular branch A is the square root of the area Ws × Ls, and the roles of
            ' Le and d as base and reference length are swapped.
            sngA = Math.Sqrt(sngWs * sngLs)
        End If

        ' Coefficient = 1.4 × (A/Al)^0.83 × (Bas/Al)^-0.53. With A = Al = Bas = 100 it is 1.4. An
        ' Al or Bas of 0 makes the Single arithmetic give an infinite or NaN value, not an
        ' exception.
        sngCon80 = 1.4 * ((sngA / sngAl) ^ (0.83)) * ((sngBas / sngAl) ^ (-0.53))
        '戻り係数
        sngCon80 = fRound(sngCon80, 2, 1, 0)

        GetBuzaiMasBox = sngCon80
    End Function

    ''' <summary>
    ''' Returns GF_Pa from the first matching tbl_grille_KITCHEN row, or the Single default 0 when
    ''' the part number has no row.
    ''' </summary>
    Public Function getGFPa(ByVal strHinban As String) As Single


        'テーブル＆品番の検索をかける
        gcmdMst.CommandText = "select * from tbl_grille_KITCHEN WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban"
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            '品番が見つかった時、データを読んで格納する
            getGFPa = CSngSafty(gdbRDMst("GF_Pa").ToString)
            Exit Do
        Loop
        gdbRDMst.Close()

    End Function
    '品番を入力するとその奥行き寸法を返す
    Public Function GetBuzaiDsize_t(ByVal strHinban As String) As Single

        Dim sngDsize As Single = 0.0
        Dim cCon As Short


        '接続方向
        '2右下　　3左下　　21上　　22下　　41左上　　42左下　　61右上　　62右下

        cCon = 2

        'テーブル＆品番の検索をかける
        gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(strHinban, "'", "''") & "' AND connect=" & cCon & " Order by PN_branchY"
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            '品番が見つかった時、データを読んで格納する
            sngDsize = CSngSafty(gdbRDMst("duct").ToString()) / 1000
            Exit Do
        Loop
        gdbRDMst.Close()

        '寸法を返す
        Return sngDsize

    End Function

    '指定された品番のチャンバー８０があれば、各コネクター空きの状態から品番検定して質量を返す
    Public Function chkChamber80ConectPat(ByVal strHinban As String, ByVal intOnOff() As Short, ByRef sngMas As Single) As Boolean
        Dim blnSetE As Boolean


        Dim idxs As Short = 0

        chkChamber80ConectPat = False
        '見つからなかった場合の設定
        'テーブル＆品番の検索をかける
        gcmdMst.CommandText = "select * from MstHinS19 WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban,conect"
        gdbRDMst = gcmdMst.ExecuteReader
        'データの存在チェックをする 存在チェック
        blnSetE = gdbRDMst.HasRows
        gdbRDMst.Close()

        ' An unknown part number returns True and leaves sngMas untouched, so the caller keeps its
        ' fixed mass.
        If blnSetE = False Then
            '見つからなかった時
            chkChamber80ConectPat = True    '質量は固定とする
        Else

            '基本部分
            sngMas = 0.0

            'テーブル＆品番の検索をかける
            gcmdMst.CommandText = "select * from MstHinS19 WHERE Hinban='" & Replace(strHinban, "'", "''") & "'"

            ''完全一致検索
            For idxs = 1 To 7
                ' Only intOnOff(1) to intOnOff(7) enter the filter, as C1 to C7, so element 0 is
                ' ignored and the array needs at least eight elements.
                gcmdMst.CommandText = gcmdMst.CommandText & " AND C" & idxs & "=" & intOnOff(idxs)
            Next

            gcmdMst.CommandText = gcmdMst.CommandText & " Order by Hinban,conect"

            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                ' テーブルになかったら排除
                chkChamber80ConectPat = False
            Else
                Do While gdbRDMst.Read
                    '品番が見つかった時
                    sngMas = CSngSafty(gdbRDMst("SA_zeta").ToString)
                    chkChamber80ConectPat = True    '質量は固定とする
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()

        End If

    End Function
    'チャンバー80の場合、コネクションごとに違う質量を返す
    '  最終＝コネクション開き有無ありのもの
    Public Function GetBuzaiMasChamber80(ByVal strHinban As String, ByVal intBuzaiID As Short, ByRef sngMas As Single) As Boolean
        Dim i As Short = 0
        Dim sngMas2 As Single
        Dim FaIdx, RowCount As Short
        Dim intNouki As Integer
        Dim blnSetE As Boolean
        Dim intOnOff(7) As Short

        Dim idxs As Short = 0

        GetBuzaiMasChamber80 = False
        '見つからなかった場合の設定
        'テーブル＆品番の検索をかける
        gcmdMst.CommandText = "select * from MstHinS19 WHERE Hinban='" & Replace(strHinban, "'", "''") & "' Order by Hinban,conect"
        gdbRDMst = gcmdMst.ExecuteReader
        'データの存在チェックをする 存在チェック
        blnSetE = gdbRDMst.HasRows
        gdbRDMst.Close()

        ' An unknown part number gives False here, unlike chkChamber80ConectPat, which returns
        ' True in that case.
        If blnSetE = False Then
            '見つからなかった時
            GetBuzaiMasChamber80 = False    '質量は固定とする
        Else
            '見つかった時
            '求めたい吹出口に接続するコネクションに単純にオン
            GetBuzaiMasChamber80 = False

            ''チャンバー型式の背圧なしは 150204。すべてのコネクションが使用可能
            intNouki = GetKikiFlg_N(strHinban)

            ' Only chamber type 150204 is evaluated by connection pattern; any other value from
            ' GetKikiFlg_N returns False with sngMas unchanged.
            If intNouki = 150204 Then

                '各コネクションが空であると仮定
                For i = 0 To 7
                    intOnOff(i) = 0
                Next

                '接続されている　コネクションを調べる
                FaIdx = frmMain.flexPoint.FindRow(CStr(CInt(intBuzaiID)), 1, 0, False, True, False)
                If FaIdx <> -1 Then

                    'チャンバーからのコネクションを調べる
                    For RowCount = FaIdx To frmMain.flexPoint.Rows.Count - 1

                        If frmMain.flexPoint.Item(RowCount, 0) = intBuzaiID Then
                            ' Column 1 holds the connection number. Connection 1 is skipped and
                            ' connections 2 to 8 map to intOnOff(1) to intOnOff(7); for example,
                            ' connection 3 sets intOnOff(2), which is sent as C2 = 1.
                            Select Case CIntSafty(frmMain.flexPoint.Item(RowCount, 1))
                                Case 1
                                Case 2 To 8
                                    '現在のポイントにチャンバーが設置  でないことを確認
                                    If CIntSafty(frmMain.flexPoint.Item(RowCount, 7)) = 9999 Then
                                    Else
                                        ' A column 7 value of 9999 is excluded above; any other
                                        ' positive value marks the connection as occupied,
                                        ' whatever is attached to it.
                                        If frmMain.flexPoint.Item(RowCount, 7) > 0 Then
                                            '何がどのコネクションで接続されているか問わない。つながっていればオン
                                            intOnOff(CIntSafty(frmMain.flexPoint.Item(RowCount, 1)) - 1) = 1
                                        End If
                                    End If

                            End Select
                        End If
                    Next

                    sngMas2 = 0.0
                    ' The existence check above already passed, so True here means a row with an
                    ' exact C1 to C7 match was found. sngMas is only written in that case.
                    If chkChamber80ConectPat(strHinban, intOnOff, sngMas2) = False Then
                        'この組み合わせケースなしの場合
                        GetBuzaiMasChamber80 = False
                    Else
                        '一致品番があり、質量を求められた場合
                        GetBuzaiMasChamber80 = True    '質量は固定とする
                        sngMas = sngMas2
                    End If

                Else

                End If

            End If

        End If

    End Function

End Module
