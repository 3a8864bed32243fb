' Renders each drawing recorded in tblZumen, in SeqNumber order, to a JPEG of the plan. The
' drawing must be checked in chkZumen to be output. When L_W.AllPrintSw is 1 or 2, each image goes
' onto its own sheet of the Excel workbook gstrBookName, and the temporary file is then deleted.
' Otherwise the images stay in the project's Doc folder. For each drawing, OutJPEG reads its
' figures into mcolZukeis and mcolZukeisDuctPlan, sizes them from the drawing's bitmap, draws them
' with DrawZumen and empties both collections before the next record. When gintHanreiBunri is 1,
' each drawing is rendered twice, the second time as its legend image.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Linq
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
    Private d As Integer

	''' <summary>
	''' intType 1 gives the application (申請用) output and any other value gives the customer (客先用)
	''' output; it selects the messages, the file and sheet names, and the figures loaded. The form
	''' stays disabled from the start of output until every exit path, early returns included,
	''' re-enables it and restores the cursor.
	''' </summary>
	Private Sub OutJPEG(ByRef intType As Short)
		Dim strSql As String
		
		Dim rsAns As OleDbDataReader
		Dim sw As Boolean
        Dim cmd As OleDbCommand

        Dim i As Integer
		Dim seqNo As Short
		
		Dim strMess_Renamed As String
		Dim strPng As String
        Dim strTmp As String
        Dim strShapeName As String
        Dim lngMasterY As Single    'EXCEL貼付時
        Dim lngMasterX As Single    'EXCEL貼付時
        Dim shpPicture As Object    'EXCEL貼付時

        Dim jj As Short
		Dim W_int As Integer
		Dim H_Int As Integer
		Dim W_double As Single
		Dim dblMoji As Double
		Dim seqNum As Short
		Dim W4_Int As Integer
		Dim H4_Int As Integer

		'-- Ver2.18.6 一括用追加
		If L_W.AllPrintSw = 1 Or L_W.AllPrintSw = 2 Then
			'一覧時
		Else
			'拡大時
			For jj = 0 To 3
				' Outside batch mode, the enlarged view's checkboxes chkZumenA are copied into
				' chkZumen, because only chkZumen decides which drawings are output below.
				If chkZumenA(jj).Checked = True Then
					chkZumen(jj).Checked = True
				Else
					chkZumen(jj).Checked = False
				End If
			Next 
		End If
		
		'選択された図面を表示
		Dim j As Short
        Dim objZukei As Zukei
        Dim ans2 As DialogResult
		' The selection dialog appears unless there is exactly one drawing, and never in batch
		' mode; Cancel returns before the form is disabled, so there is nothing to restore.
		If L_W.ZumenCnt <> 1 Then
			If L_W.AllPrintSw = 1 Or L_W.AllPrintSw = 2 Then
				'一括時
			Else
				frmChkZumen.intZumenMode = intType
				ans2 = frmChkZumen.ShowDialog
				frmChkZumen.Dispose()
				If ans2 = System.Windows.Forms.DialogResult.Cancel Then
					Exit Sub
				End If
			End If
		End If
		
		Dim delfile As String
		
		Me.Enabled = False
		If intType = 1 Then
			lblMess.Text = "申請用プラン図出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
		Else
			' The customer path also calls SetReadRevision(0) before any drawing is read.
			lblMess.Text = "客先用プラン図出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
			'-- Ver2.18.5 通常の開き方と同等にする
			Call SetReadRevision(0)
		End If
		lblMess.Visible = True
		lblProcess.Text = ""
		lblProcess.Visible = True
		fraMess.Visible = True
		fraMess.BringToFront()
		' DoEvents lets the progress frame paint before the long, blocking rendering loop starts.
		System.Windows.Forms.Application.DoEvents()
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim WorkCnt As Short
        If L_W.AllPrintSw = 2 Then
            ' Resume Next lets the Err.Number test below catch a failure of Workbooks.Open; on
            ' failure Excel is shut down and the UI restored before returning.
            On Error Resume Next
            'エクセルをオープンする
            If Excel_App_Open(Me, "Excel変換") = False Then
                Me.fraMess.Visible = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number <> 0 Then
                strMess_Renamed = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
                MsgBox(strMess_Renamed, MsgBoxStyle.Critical, "Excel変換")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                On Error GoTo 0
                Excel_App_Close()
                Me.fraMess.Visible = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If
            On Error GoTo 0
            ' gintSheetCnt records how many worksheets the workbook had on opening.
            gintSheetCnt = xlsBook.WorkSheets.Count
        End If
        ' This is the same workbook-opening sequence as above, with the 一括印刷 title used in its
        ' messages.
        If L_W.AllPrintSw = 1 Then
            On Error Resume Next
            'エクセルをオープンする
            If Excel_App_Open(Me, "一括印刷") = False Then
                Me.fraMess.Visible = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If
            xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
            If Err.Number <> 0 Then
                strMess_Renamed = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
                MsgBox(strMess_Renamed, MsgBoxStyle.Critical, "一括印刷")
                Me.Cursor = System.Windows.Forms.Cursors.Default
                On Error GoTo 0
                Excel_App_Close()
                Me.fraMess.Visible = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Enabled = True
                Exit Sub
            End If
            On Error GoTo 0
            gintSheetCnt = xlsBook.WorkSheets.Count
        End If

        ' AddZukeiTextComent runs once, before any drawing is read.
        AddZukeiTextComent()

        sw = True
        cmd = New OleDbCommand
        cmd.Connection = gcnDatabase
		cmd.CommandText = "select * from tblZumen order by SeqNumber"
        ' Records come back in SeqNumber order, and seqNo - 1 indexes both chkZumen and the
        ' columns of flexZumen, so SeqNumber is expected to start at 1.
        rsAns = cmd.ExecuteReader
        If rsAns.HasRows = False Then
            '印刷用の図面が存在しない
        Else
            Do Until rsAns.Read = False
                ' Both legend flags are cleared once per record; JPEG_START lies below this reset,
                ' so the legend pass jumps back with gintHanreiDisp still set to 1.
                gintHanreiBunri = 0
                gintHanreiDisp = 0
                seqNo = rsAns.Item("SeqNumber")
                '未チェックの図面は出力しない
                If chkZumen(seqNo - 1).CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    '図面がチェックされていないので次の図面へ
                    GoTo NEXT_ZUMEN
                End If

JPEG_START:
                ' For application output with LayIni.Kiki 0, flexKikiList is cut back to one row
                ' and the room data is reloaded into flexRoomEdit1 before the figures are read.
                If intType = 1 And LayIni.Kiki = 0 Then
                    flexKikiList.Rows.Count = 1
                    Call ReadRoomData(flexRoomEdit1, 1)

                    L_W.ZumenID = seqNo
                End If

                '---------------------------------------------------------
                L_W.ZumenID = seqNo
                ' The same drawing is read twice: with intType into mcolZukeis for drawing, and
                ' with type 0 into mcolZukeisDuctPlan so duct data from the duct plan is
                ' available.
                Call ReadZukeiData(CShort(rsAns.Item("SeqNumber")), intType, False, mcolZukeis)
                Call ReadZukeiData(CShort(rsAns.Item("SeqNumber")), CShort(0), False, mcolZukeisDuctPlan) '-- ADD 2015/06/10 ダクト図からのパーセントダクト取得用
                Call SetDuctColorMode(intType) '-- Ver.1.18.2 2010/03/16 Add
                Call SetPlanTitleFlg()  'タイトル情報を取得する
                '---------------------------------------------------------

                If L_W.PlanNo > 50 Then
                    sw = False
                    For Each objZukei In mcolZukeis
                        If objZukei.lngGroopNo = 1000 Then
                            sw = True
                            Exit For
                        End If
                    Next
                    'DUCTラベルの描画
                    If sw = False Then
                        Call DrawLabelDuct(L_W.ZumenID, intType, mcolZukeis)
                    End If
                    '凡例ラベルの描画 Ver1.7 2011/01/27
                    Call DrawLabelHanrei(L_W.ZumenID, intType, mcolZukeis)
                End If

                ' ScaleFactor is read as text and converted through CSngSafty, and becomes the
                ' zoom used in the font-size formula.
                ZumenArea.Zoom = CSngSafty(rsAns.Item("ScaleFactor").ToString)

                ' Both branches size the drawing the same way; only plans below 50 also set
                ' gsngMojiSize. Plan 50 itself takes the Else branch.
                If L_W.PlanNo < 50 Then

                    '図面読込時の位置/サイズを取得
                    For Each objZukei In mcolZukeis
                        ' The first figure of type 4 supplies the drawing size from lngValue5 and
                        ' lngValue6; if none exists, NowSizeW and NowSizeH keep the previous
                        ' drawing's values.
                        If objZukei.intType = 4 Then
                            ZumenArea.NowSizeW = objZukei.lngValue5
                            ZumenArea.NowSizeH = objZukei.lngValue6
                            objZukei = Nothing
                            Exit For
                        End If
                    Next


                    W4_Int = ZumenArea.NowSizeW
                    H4_Int = ZumenArea.NowSizeH
                    WorkCnt = seqNo - 1

                    ' The bitmap named in row 1 of flexZumen is loaded from the work folder's
                    ' project subfolder; its size before and after resizing through m2tW/m2tH
                    ' gives BmpW/BmpH and BmpSizeW/BmpSizeH.
                    leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen(1, WorkCnt).Value, 24, 1, 1)
                    ZumenArea.BmpW = leadSub.BitmapWidth
                    ZumenArea.BmpH = leadSub.BitmapHeight
                    ' This Ratio serves only the font-size formula below; it is overwritten from
                    ' leadSave before drawing.
                    L_W.Ratio = leadSub.DstWidth / leadSub.SrcWidth
                    leadSub.Size(m2tW(W4_Int), m2tH(H4_Int), 0)
                    ZumenArea.BmpSizeW = leadSub.BitmapWidth
                    ZumenArea.BmpSizeH = leadSub.BitmapHeight
                    'BITMAP解放
                    leadSub.ReleaseBitmapDC()

                    '文字サイズ
                    '-- Ver1.18.3 現寸サイズ対応
                    W_int = 240
                    W_double = 0
                    '20150327 小数点対応 START
                    strTmp = CStr(W_int)
                    dblMoji = CDblSafty(strTmp)
                    ' W_int passes through a string; it starts at 240, so dblMoji is 240.
                    W_int = CInt(strTmp)
                    '20150327 小数点対応 END
                    'フォントサイズ小きざみ対応
                    W_double = dblMoji / ZumenArea.Zoom * (ZumenArea.BmpSizeW / ZumenArea.BmpW) / L_W.Ratio
                    gsngMojiSize = W_double
                Else

                    For Each objZukei In mcolZukeis
                        If objZukei.intType = 4 Then
                            ZumenArea.NowSizeW = objZukei.lngValue5
                            ZumenArea.NowSizeH = objZukei.lngValue6
                            objZukei = Nothing
                            Exit For
                        End If
                    Next
                    W_int = ZumenArea.NowSizeW
                    H_Int = ZumenArea.NowSizeH
                    seqNum = seqNo - 1
                    leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen(1, seqNum).Value, 24, 1, 1)
                    ZumenArea.BmpW = leadSub.BitmapWidth
                    ZumenArea.BmpH = leadSub.BitmapHeight
                    L_W.Ratio = leadSub.DstWidth / leadSub.SrcWidth
                    leadSub.Size(m2tW(W_int), m2tH(H_Int), 0)
                    ZumenArea.BmpSizeW = leadSub.BitmapWidth
                    ZumenArea.BmpSizeH = leadSub.BitmapHeight
                    'BITMAP解放
                    leadSub.ReleaseBitmapDC()
	
                End If

                '凡例の表示(0:非表示)
                MintLabelON = 0
                ' The collection is 1-based; MintLabelON becomes 1 as soon as one figure has a
                ' group number above 0, below 800 and other than 500.
                For j = 1 To mcolZukeis.Count
                    objZukei = mcolZukeis.Item(j)
                    If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo <> 500 And objZukei.lngGroopNo < 800 Then
                        MintLabelON = 1
                        Exit For
                    End If
                    objZukei = Nothing
                Next

                Dim PageSetName As String
                If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
                    ' In batch mode strSql holds the new sheet's name, not SQL; ExSheetOpen2 is
                    ' given the Bプラン図 name twice and creates or selects the target sheet.
                    PageSetName = "Bプラン図"
                    '凡例分離対応

                    If intType = 1 Then
                        strSql = "申請用プラン図-" & CStr(seqNo)
                        If gintHanreiBunri = 1 And gintHanreiDisp = 1 Then
                            strSql = strSql & "(凡例)"
                        End If
                        lblMess.Text = "申請用プラン図出力中・・・" & vbCrLf & "－しばらくお待ち下さい－"
                        lblProcess.Text = "図面-" & CStr(seqNo)
                        If gintHanreiBunri = 1 And gintHanreiDisp = 1 Then
                            lblProcess.Text = lblProcess.Text & "(凡例)"
                        End If
                    Else
                        strSql = "客先用プラン図-" & CStr(seqNo)
                        If gintHanreiBunri = 1 And gintHanreiDisp = 1 Then
                            strSql = strSql & "(凡例)"
                        End If
                        lblMess.Text = "客先用プラン図出力中・・・" & vbCrLf & "－しばらくお待ち下さい－"
                        lblProcess.Text = "図面-" & CStr(seqNo)
                        If gintHanreiBunri = 1 And gintHanreiDisp = 1 Then
                            lblProcess.Text = lblProcess.Text & "(凡例)"
                        End If
                    End If
                    ' If the sheet cannot be prepared, the reader is closed and the workbook is
                    ' discarded unsaved before returning.
                    If ExSheetOpen2(PageSetName, strSql, PageSetName) = False Then
                        rsAns.Close()
                        On Error Resume Next
                        xlsBook.Close(SaveChanges:=False)
                        xlsBook = Nothing
                        Excel_App_Close()
                        On Error GoTo 0
                        Me.fraMess.Visible = False
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Me.Enabled = True
                        Exit Sub
                    End If
                    ' Every drawing reuses the same temporary JPEG; it is deleted once pasted into
                    ' the sheet.
                    strPng = gIni.strWorkFolder & "\" & L_W.KanriNo & "\VupTmp1.jpg"   ' X1.JPG → VupTmp1.JPG に変更 2011/11/29
                Else
                    sw = False
                    strSql = ""
                    strSql = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                    ' Outside batch mode the JPEGs go into a Doc subfolder, created if missing,
                    ' and are named by type and seqNo, with (凡例) added for the legend pass.
                    If My.Computer.FileSystem.DirectoryExists(strSql & "\Doc") = False Then
                        My.Computer.FileSystem.CreateDirectory(strSql & "\Doc")
                    End If

                    If intType = 1 Then
                        strPng = strSql & "\Doc\申請用-" & CStr(seqNo) & ".jpg"
                        If gintHanreiBunri = 1 And gintHanreiDisp = 1 Then
                            strPng = strSql & "\Doc\申請用-" & CStr(seqNo) & "(凡例).jpg"
                        End If

                    Else
                        strPng = strSql & "\Doc\客先用-" & CStr(seqNo) & ".jpg"
                        If gintHanreiBunri = 1 And gintHanreiDisp = 1 Then
                            strPng = strSql & "\Doc\客先用-" & CStr(seqNo) & "(凡例).jpg"
                        End If

                    End If
                End If


                '-- Ver2.18.6 20140207 用紙サイズセット
                leadSave.CreateBitmap(1654, 1169, 24)
                'BITMAP画像の解像度設定
                leadSave.BitmapXRes = 300
                leadSave.BitmapYRes = 300
                'BITMAP背景の消去
                leadSave.Fill(RGB(255, 255, 255))
                leadSave.SetDstClipRect(leadSave.DstLeft, leadSave.DstTop, leadSave.DstWidth, leadSave.DstHeight)

                '縮小率を求める
                L_W.Ratio = 1
                L_W.OffsetX = 0
                L_W.OffsetY = 0
                ' Ratio and offsets map figure coordinates onto leadSave. Both offsets scale by
                ' SrcWidth / DstWidth; when DstLeft and DstTop are 0, both offsets stay 0.
                L_W.Ratio = leadSave.DstWidth / leadSave.SrcWidth
                L_W.OffsetX = -leadSave.DstLeft * leadSave.SrcWidth / leadSave.DstWidth
                L_W.OffsetY = -leadSave.DstTop * leadSave.SrcWidth / leadSave.DstWidth

                '   Ver1.8     1998/02      表示位置がずれる場合があった為
                ZumenArea.SizeW = ZumenArea.NowSizeW

                '-- Ver1.18.1 ダクト色対応 退避値に色を入れておく
                SetDuctPenSize()

                'ＢＩＴＭＡＰのデバイスコンテキストハンドル
                i = leadSave.GetBitmapDC
                'BITMAPへ描画
                Call DrawZumen(i, intType)
                leadSave.ReleaseBitmapDC()
                ' Count is read once when the loop starts, so removing item 1 that many times
                ' empties the collection before the next record is read.
                For j = 1 To mcolZukeis.Count
                    mcolZukeis.Remove(1)
                Next
                For j = 1 To mcolZukeisDuctPlan.Count
                    mcolZukeisDuctPlan.Remove(1)
                Next

                '-- Ver2.18.6 20140303 Jpeg出力をファイル出力から分離
                leadSave.Save((strPng), 10, 24, 2, 0)
                leadSave.AutoRepaint = False

                leadSave.ReleaseClientDC()

                '-- Ver2.18.6 20140303 一括追加
                If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
                    ' The image is embedded rather than linked, placed at cell A1's top-left
                    ' corner, 1240.4418 points wide and 876.5562 points high.
                    strShapeName = "A1"

                    lngMasterY = 1240.4418
                    lngMasterX = 876.5562

                    shpPicture = xlsSheet.Shapes.AddPicture(FileName:=strPng, LinkToFile:=False, SaveWithDocument:=True, Left:=xlsSheet.Range(strShapeName).Left, Top:=xlsSheet.Range(strShapeName).top, Width:=lngMasterY, Height:=lngMasterX)
                    shpPicture = Nothing
                    delfile = strPng

                    For j = 1 To mcolZukeis.Count
                        mcolZukeis.Remove(1)
                    Next
                    For j = 1 To mcolZukeisDuctPlan.Count
                        mcolZukeisDuctPlan.Remove(1)
                    Next

                    '-- Ver2.18.6 20140303 一括対応 リンク画像を削除する
                    My.Computer.FileSystem.DeleteFile((delfile))
                Else
                End If

                '凡例分離時は凡例図面を続けて出力する
                If gintHanreiBunri = 1 And gintHanreiDisp = 0 Then
                    gintHanreiDisp = 1
                    GoTo JPEG_START
                End If
' Unchecked drawings jump here and skip rendering.
NEXT_ZUMEN:
            Loop 'rsAns 一枚分
        End If

        rsAns.Close()

        fraMess.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default

        '-- Ver2.18.6 20140303 一括対応
        If L_W.AllPrintSw = 2 Or L_W.AllPrintSw = 1 Then
            xlsBook.Save()
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Excel_App_Close()
            On Error GoTo 0
        Else
            ' Only the file-output mode reports completion; batch mode ends silently.
            MsgBox("JPGﾌｧｲﾙ出力が終了しました", MsgBoxStyle.OkOnly, Me.Text)
        End If
        ' ZumenID is reset to 1 after output, whichever drawings were processed.
        L_W.ZumenID = 1
        Me.Enabled = True

    End Sub

End Class
