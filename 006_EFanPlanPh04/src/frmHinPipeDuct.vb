' Dialog that lets the user pick a duct type and enter an airflow for the equipment row currently
' selected in frmMain's grid, then saves them to tblDuctPipe and to frmHinban's airflow labels. On
' Load the type combo and its parallel code list are filled and filtered. On the first Activated
' event, current values are copied from frmHinban, and the stored duct code is read back through
' GetData_2 and ReadDuctPipeData_2 to preselect the combo. The apply button runs ApplyData_2,
' which saves through UpdateDuctPipeData2 and then fills the labels. gintHinbanSw decides whether
' flexSelect or flexOther, with their different ID columns, supplies the row being edited.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Friend Class frmHinPipeDuct
	Inherits System.Windows.Forms.Form
	Private mstrType As String
	Private mfrmParent As Form
	Public mstrKikiType As String '機器タイプ(表示用)
	Public mintKikiType As Short '機器タイプ
	''' <summary>
	''' Passed to IsPaipe_All_In and IsTen_In to decide whether the airflow is handled as intake or
	''' outflow.
	''' </summary>
	Public mintKikiFlg_N As Integer '機器フラグ(念のため)
	Private mintSenSw As Short '扇タイプ
	Public mstrHinban As String '本体品番
	Public mstrFDHinban As String 'フード品番
	''' <summary>
	''' Used as the index chosen in cboSyu, which is also the index into the parallel lstSyurui code
	''' list.
	''' </summary>
	Private mintSyu As Short '鋼板クロス加工 0：なし
	Private msngMas(7) As Single 'マス
	Private msngP1(7) As Single '出幅
	''' <summary>
	''' Set to 1 in Activated when IsPaipe_All_In returns 1, otherwise 0, and copied to SelectRASA.
	''' </summary>
	Public mintMode As Short '0:サーチモード 1:ピッチ検索モード
	Public mintLH(1) As Short 'ＨL情報
	Private mintApplySw As Short '0:適用ボタン未押下 1:適用ボタン押下済み
	''' <summary>
	''' Code of the chosen duct type taken from lstSyurui; "999" marks that none is chosen and
	''' blocks the apply button.
	''' </summary>
	Private mstrDuctSyu As String 'ダクト種類
	Private msngKokei As Single 'ダクト径

#Region "初期設定"

	'2017/07/31 追加
	Private Sub InitilizeControls()

		Dim strData As String
		Dim strData0 As String
		Dim strData1 As String
		
		strData = ""
		strData0 = ""
		strData1 = ""

		Dim lngRoom As Integer
		Dim i As Short
		Dim c As Short
		Dim strWk As String

		' コンボボックスの設定

		'個別仕様の取得
		Call setDuctSyurui(L_W.PlanGroupNo, cboSyu, lstSyurui)

		i = 0

		' cboSyu holds display texts and lstSyurui the codes at matching indexes, so both are
		' removed together; walking from the end keeps the indexes of entries not yet visited
		' valid after RemoveAt. Entries whose code starts with D, N, H, F or S are dropped.
		For i = cboSyu.Items.Count - 1 To 0 Step -1
			strData = lstSyurui.Items(i)
			Select Case strData.Substring(0, 1)
				Case "D", "N", "H", "F", "S"
					cboSyu.Items.RemoveAt(i)
					lstSyurui.Items.RemoveAt(i)
				Case Else
			End Select
		Next

	End Sub
#End Region

	'2017/07/27 修正
	Private Function ApplyData_2() As Boolean

		Dim strDaisu As String 'データ確認用
		Dim lngDaisu As Short '台数
		Dim dblBuf As Single

		Dim dblQ As Single

		' The count label is read and written back unchanged; CIntSafty turns it into the
		' multiplier for the total airflow.
		strDaisu = frmHinban.lblDaisu.Text
		lngDaisu = CIntSafty(strDaisu)
		frmHinban.lblDaisu.Text = strDaisu

		'ダクト登録処理


		'部位②ヘッド/ダクト情報　更新
		UpdateDuctPipeData2()


		'風量０．００表示可能にする　20170802
		strDaisu = txtCalQ.Text
		' Total airflow is the per-unit value times the count, e.g. 1.5 per unit and 3 units give
		' 4.50.
		dblQ = CSngSafty(strDaisu) * lngDaisu

		' Kinds that IsPaipe_All_In or IsTen_In marks show the total in lblQIn and zero the
		' outflow labels; every other kind shows it in lblQOut and lblQ and zeroes lblQIn.
		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then

			frmHinban.lblQOut.Text = "0.00"
			frmHinban.lblQ.Text = "0.00"
			frmHinban.lblQIn.Text = Format(dblQ, "0.00")

		ElseIf IsTen_In(mintKikiFlg_N) = 1 Then

			frmHinban.lblQOut.Text = "0.00"
			frmHinban.lblQ.Text = "0.00"
			frmHinban.lblQIn.Text = Format(dblQ, "0.00")
		Else

			frmHinban.lblQOut.Text = Format(dblQ, "0.00")
			frmHinban.lblQ.Text = Format(dblQ, "0.00")

			frmHinban.lblQIn.Text = "0.00"
		End If

		frmHinban.lblDuct.Visible = True
		frmHinban.cmdDuctDel.Visible = True

		' Always returns True, so cmdApply_Click goes on to recolor the labels and close.
		ApplyData_2 = True
	End Function


    '2017/07/31 修正（以下の1行を追加）
    '20170804
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click

		' Activated sets "999" when no stored code was found; the save is refused until a type is
		' picked.
		If mstrDuctSyu = "999" Then
            MsgBox("ダクト種類が選択されていません。" & vbCrLf & "ダクト種類を選択してください。", MsgBoxStyle.Exclamation, "ダクト計算")
			Call cboSyu.Focus()
			Exit Sub
		End If

		'データを適用
		If ApplyData_2() = False Then
			Exit Sub
		End If


		'文字色を登録完了の色に
		frmHinban.lblQOut.ForeColor = System.Drawing.Color.Blue
		frmHinban.lblQ.ForeColor = System.Drawing.Color.Blue
		frmHinban.lblQIn.ForeColor = System.Drawing.Color.Blue

		Me.Close()

	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

    '2017/07/31 修正
    '20170804
	Private Sub frmHinPQDuct_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		Dim str(3) As String

		' Tag is set to "Initialize" in Load and cleared at the end of this handler, so the setup
		' below runs only on the first activation and later re-activations keep the user's edits.
		If Me.Tag <> "Initialize" Then Exit Sub

		lblKiki.Text = mstrKikiType
		lblHinban.Text = mstrHinban

		Dim strHinban As String
		strHinban = GetMainPN(lblHinban.Text)
		lblFDHinban.Text = mstrFDHinban


		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			mintMode = 1
		Else
			mintMode = 0
		End If

		SelectRASA = mintMode

		' The airflow box starts from the same frmHinban label that ApplyData_2 writes for this
		' kind: lblQ for outflow, lblQIn for the intake kinds.
		txtCalQ.Text = frmHinban.lblQ.Text

		If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
			txtCalQ.Text = frmHinban.lblQIn.Text
		ElseIf IsTen_In(mintKikiFlg_N) = 1 Then
			txtCalQ.Text = frmHinban.lblQIn.Text
		End If

		'ダクトの情報を取る
		mstrDuctSyu = ""

        '種類を取得
		GetData_2()

		Dim i As Short
		i = 0
		' An empty code here means no tblDuctPipe row or no readable DuctCode.
		If mstrDuctSyu = "" Then
			mstrDuctSyu = "999"
		End If

		' Looks up the stored code in lstSyurui; if it is absent, mintSyu keeps its earlier value
		' and that entry is preselected.
		For i = 0 To cboSyu.Items.Count - 1
			If lstSyurui.Items(i) = mstrDuctSyu Then
				mintSyu = i
				Exit For
			End If
		Next
		'種類を設定
		cboSyu.SelectedIndex = mintSyu

		Me.Tag = ""
		txtCalQ.Focus()

	End Sub

    '20170804
    Private Sub frmHinPipeDuct_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'コントロールの初期化　2017/07/31
        InitilizeControls()
        ' Tells Activated that the initial values still have to be loaded.
        Me.Tag = "Initialize"
        mintMode = 0

    End Sub

#Region "データの読み込み・更新"

	'部位②ヘッド/ダクトから機器固有ID、台数を取得　2017/07/26
	'20170804
	Private Sub ReadDuctPipeData_2()

		Dim intRoomID As Short
		Dim intRoomIDsub As Short
		Dim intKikiType As Short
		intKikiType = 0

        ' The row's keys come from the grid chosen by gintHinbanSw: flexSelect columns 10 and 41
        ' with KikiType 0, or flexOther columns 15 and 24 with KikiType 1.
        Select Case gintHinbanSw
            Case 0
                intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
                intRoomIDsub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 41))
                intKikiType = 0
            Case 1
                intRoomID = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 15))
                intRoomIDsub = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 24))
                intKikiType = 1
        End Select

        gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDsub
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = False Then
            'データがないので、無視
            mstrDuctSyu = ""
        Else
            ' Only the first row is used; under On Error Resume Next a failed DuctCode read leaves
            ' the code empty, which Activated turns into "999".
            Do Until gdbRD.Read() = False
                On Error Resume Next
                mstrDuctSyu = "" 'ダクト種類

                mstrDuctSyu = gdbRD("DuctCode").ToString

                'ダクトコードの変換　20190204
                Select Case mstrDuctSyu
                    ' Stored Y codes are mapped to the codes held in lstSyurui so the combo lookup
                    ' in Activated can match them.
                    Case "Y1"
                        mstrDuctSyu = "W0"
                    Case "Y0"
                        mstrDuctSyu = "X2"
                    Case "Y2"
                        mstrDuctSyu = "X3"
                    Case "Y3"
                        mstrDuctSyu = "X4"
                End Select

                On Error GoTo 0
                Exit Do
            Loop
        End If
        ' The reader is closed because the shared gcmd is used again for later statements.
        gdbRD.Close()

    End Sub

	'部位②ヘッド/ダクトを更新　2017/07/26
	'20170804
	Private Sub UpdateDuctPipeData2()

		Dim intEndID As Integer
		Dim intNewID As Integer
		Dim c As Short

		Dim intRoomID As Short
		Dim intRoomIDsub As Short
		Dim intKikiType As Short
		intKikiType = 0


		Dim i As Integer
		Dim strSql As String

		'ダクト固有IDの空き番を確保したい
		'ダクトのID格納MAX番号(intStartID)をtblRoomから取ってきて
		'その後描画されている部位数分ループして
		'一番デカかった数値がそれ(intEndID)
		intEndID = 0 '今の最大数
		intNewID = 0

		' ID(最大）の取得 - tblroom から探してくる
		gcmd.CommandText = "SELECT * FROM tblRoom ORDER BY RoomID ASC;"

		' tblRoom is read in ascending RoomID order, so the last row read leaves the largest
		' RoomID in intEndID.
		gdbRD = gcmd.ExecuteReader()

		If gdbRD.HasRows = False Then
			intEndID = 0
		Else
			Do Until gdbRD.Read() = False
				intEndID = gdbRD("RoomID")
			Loop
		End If
		gdbRD.Close()


		' 現在のdetail最大数の取得 - フレックス見て
		' データがあるかどうか全部チェックする必要がある
        'intEndID取得処理　2017/07/06
        '20170804
        Select Case gintHinbanSw
            Case 0
                ' IDs already placed in the grid may be larger than any in tblRoom, so the largest
                ' value in the ID column is taken too; flexSelect is scanned from row 3 and
                ' flexOther from row 1. Example: tblRoom maximum 12 and grid maximum 15 give
                ' intEndID 15.
                For c = 3 To frmMain.flexSelect.Rows.Count - 1
                    intNewID = CIntSafty(frmMain.flexSelect.Item(c, 10))
                    If intNewID >= intEndID Then intEndID = intNewID
                Next
            Case 1
                For c = 1 To frmMain.flexOther.Rows.Count - 1
                    intNewID = CIntSafty(frmMain.flexOther.Item(c, 15))
                    If intNewID >= intEndID Then intEndID = intNewID
                Next
        End Select

        '検索位置の取得（前)
        Select Case gintHinbanSw
            Case 0
                intRoomID = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 10))
                intRoomIDsub = CIntSafty(frmMain.flexSelect(frmMain.flexSelect.Row, 41))
                intKikiType = 0
            Case 1
                intRoomID = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 15))
                intRoomIDsub = CIntSafty(frmMain.flexOther(frmMain.flexOther.Row, 24))
                intKikiType = 1
        End Select

        'ID新規追加　2017/07/06
        If intRoomID = 0 Then
            '新ID
            intEndID = intEndID + 1

            '現在の行に新IDを代入しておく
            Select Case gintHinbanSw
                ' A row with RoomID 0 gets the next number (16 in the example above), written into
                ' the grid cell so later reads of the row find it; for flexOther the sub ID is
                ' also reset to 0.
                Case 0
                    frmMain.flexSelect.SetData(frmMain.flexSelect.Row, 10, CStr(intEndID))
                Case 1
                    frmMain.flexOther.SetData(frmMain.flexOther.Row, 15, CStr(intEndID))
                    intRoomIDsub = 0
            End Select


            intRoomID = CIntSafty(CStr(intEndID))
        End If

        '古い情報の削除
        gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDsub
        ' Deleting first and then inserting replaces any earlier row for this RoomID, RoomIDSub
        ' and KikiType with a fresh one that the UPDATE below fills.
        gcmd.CommandText = gcmd.CommandText & " AND KikiType=" & intKikiType
        c = gcmd.ExecuteNonQuery()

        '新しい情報をとりあえずINSERT
        On Error Resume Next
        ' Errors from the INSERT and UPDATE are ignored under On Error Resume Next, so a failed
        ' statement gives no message.
        gcmd.CommandText = "INSERT INTO tblDuctPipe (RoomID,RoomIDSub,KikiType) VALUES (" & intRoomID & "," & intRoomIDsub & "," & intKikiType & ")"
        c = gcmd.ExecuteNonQuery()


        ' Text values have single quotes doubled for the SQL literal; HinbanB1 is left out of the
        ' UPDATE when no hood part number is shown.
        gcmd.CommandText = "UPDATE tblDuctPipe SET Hinban ='" & Replace(Trim(Me.lblHinban.Text), "'", "''") & "',"
        If Trim(lblFDHinban.Text) <> "" Then
            gcmd.CommandText = gcmd.CommandText & " HinbanB1 ='" & Replace(Trim(lblFDHinban.Text), "'", "''") & "',"
        End If

        gcmd.CommandText = gcmd.CommandText & " KikiFlg =" & mintKikiType & ","
        ' Syu, Mas, P1, Dlen and Dpos are written as empty or zero whatever was entered.
        gcmd.CommandText = gcmd.CommandText & " Syu =''" & ","	'妥協
        gcmd.CommandText = gcmd.CommandText & " Mas =0,"
        gcmd.CommandText = gcmd.CommandText & " P1 =0,"
        gcmd.CommandText = gcmd.CommandText & " Dlen =0,"
        gcmd.CommandText = gcmd.CommandText & " Dpos =0,"

        ' LH is taken from frmHinban's notch label, read as an integer.
        gcmd.CommandText = gcmd.CommandText & " LH =" & CIntSafty(frmHinban.lblDuctSelectNotch.Text) & ","


        gcmd.CommandText = gcmd.CommandText & " Effect =1,"

        ' Intake kinds store the per-unit airflow in EffectQ1 with EffectQ0 at 0, other kinds the
        ' reverse; EffectQ and Q0 always get the per-unit value, not the total times the count.
        If IsPaipe_All_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =0,"
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty(txtCalQ.Text) & ","
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CSngSafty(txtCalQ.Text) & ","
        ElseIf IsTen_In(mintKikiFlg_N) = 1 Then
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =0,"
            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =" & CSngSafty(txtCalQ.Text) & ","
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CSngSafty(txtCalQ.Text) & ","
        Else
            gcmd.CommandText = gcmd.CommandText & " EffectQ0 =" & CSngSafty(txtCalQ.Text) & ","

            gcmd.CommandText = gcmd.CommandText & " EffectQ1 =0,"
            gcmd.CommandText = gcmd.CommandText & " EffectQ =" & CSngSafty(txtCalQ.Text) & ","
        End If

        gcmd.CommandText = gcmd.CommandText & " DuctCode ='" & Replace(Trim(mstrDuctSyu), "'", "''") & "',"
        gcmd.CommandText = gcmd.CommandText & " Q0 =" & CSngSafty(txtCalQ.Text)

        gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDsub & " AND KikiType = " & intKikiType
        c = gcmd.ExecuteNonQuery()

        On Error GoTo 0
    End Sub

	'データの取得
	'20170804
	Public Sub GetData_2()

		' Fills mstrDuctSyu through ReadDuctPipeData_2, which Activated needs before it preselects
		' the combo.
		Dim vntMasData(3) As String
		Dim intKikiSyu As Short

		'品番の取得
		Dim strHinban As String
		strHinban = GetMainPN(lblHinban.Text)

        'ダクト情報を取ってこよう
        '2017/07/06
        ReadDuctPipeData_2()

        If mintKikiFlg_N = 3 Then
			intKikiSyu = 1
		Else
			intKikiSyu = 0
		End If
	End Sub
#End Region





	Private Sub txtCalQ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCalQ.KeyDown

		Select Case CShort(e.KeyCode)

			' Enter or Down only moves focus to the apply button; nothing is saved until it is
			' pressed.
			Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
				cmdApply.Focus()
			Case Else

		End Select

	End Sub

	Private Sub cboSyu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSyu.SelectedIndexChanged
		Dim intTop As Short
		Dim ductSyu As String
		Dim dblMas As Single
		Dim dblP1 As Single
		Dim i As Short

		' Keeps mintSyu and mstrDuctSyu in step with the combo; this also runs when Activated sets
		' SelectedIndex and the index changes, replacing "999" with the code at that index.
		intTop = cboSyu.SelectedIndex
		ductSyu = lstSyurui.Items(intTop)

		dblMas = 0
		dblP1 = 0
		i = 0
		mintSyu = cboSyu.SelectedIndex

		mstrDuctSyu = lstSyurui.Items(mintSyu)



	End Sub


End Class
