' Handles three jobs of the main form: jumping to another screen from the toolbar, printing the
' checked drawing pages one per PrintPage event, and exporting the current job's data as a
' compressed file to a chosen folder. A screen jump maps the clicked button to a phase number,
' refuses a jump to the current screen, saves the output-check table and then hands off to
' LinkExe. Printing keeps its page position and printed-page count in Static variables across
' PrintPage calls. For each page it reads the tblZumen row and the shapes into mcolZukeis and
' mcolZukeisDuctPlan, sizes the background bitmap with leadSub and draws through a device context.
' Export closes the job database, copies the database, drawing images and the Pic folder into a
' temporary folder, may adjust that copy, zips it, copies the archive out and reopens the job
' database.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all eleven toolbar buttons; sender.name picks the target phase. Button 5
    ''' depends on the plan: PlanNo below 50 gives 7, otherwise 9, the same target as button 51. A
    ''' name not listed leaves No at 0.
    ''' </summary>
    Private Sub tlsMenuBtn1_Click( _
      ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles tlsMenuBtn1.Click, tlsMenuBtn2.Click, _
              tlsMenuBtn3.Click, tlsMenuBtn4.Click, _
              tlsMenuBtn5.Click, tlsMenuBtn51.Click, _
              tlsMenuBtn52.Click, tlsMenuBtn53.Click, _
              tlsMenuBtn6.Click, tlsMenuBtn7.Click, tlsMenuBtn8.Click
        Dim No As Integer
        Select Case sender.name
            Case "tlsMenuBtn1"
                No = 1
            Case "tlsMenuBtn2"
                No = 3
            Case "tlsMenuBtn3"
                No = 4
            Case "tlsMenuBtn4"
                No = 6
            Case "tlsMenuBtn5"
                If L_W.PlanNo < 50 Then
                    No = 7
                Else
                    No = 9
                End If
            Case "tlsMenuBtn51"
                No = 9
            Case "tlsMenuBtn52"
                No = 10
            Case "tlsMenuBtn53"
                No = 11
            Case "tlsMenuBtn6"
                No = 12
            Case "tlsMenuBtn7"
                No = 13
            Case "tlsMenuBtn8"
                No = 14
        End Select

        ' A jump to the current phase is refused; phase 5 also counts as the same screen as target
        ' 4.
        If L_W.PhaseNo = No Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If
        If L_W.PhaseNo = 5 And No = 4 Then
            MsgBox("同一画面です。", MsgBoxStyle.Exclamation, "画面JUMP")
            Exit Sub
        End If

        ' A target whose phase flag is 8 cancels the jump silently, before any state is saved or
        ' changed.
        If gtblPhaseFlg(No) = 8 Then
            Exit Sub
        End If
        ' Runs while PhaseNo still holds the current phase, before it is overwritten.
        UpdateOutChkTbl()

        L_W.PhaseNo = No
        ' LinkExe runs with PhaseNo already set to the target. On success the form closes;
        ' otherwise the phase falls back to 6 and the job database in the work folder is reopened.
        If LinkExe() Then
            Me.Close()
        Else
            L_W.PhaseNo = 6
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        End If
    End Sub

    ''' <summary>
    ''' Each call prints at most one drawing page. intPage is the tblZumen SeqNumber to try next and
    ''' intWork counts pages handled; both are Static, so they carry over between calls and are
    ''' reset only in the final branch at the end.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage( _
      ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
      Handles PrintDocument1.PrintPage

        Static intPage As Short = 1
        Static intWork As Integer = 0
        Dim ch As Boolean = False
        Dim intPrintZumen As Short
        Dim rsZumen As OleDb.OleDbCommand
        Dim rcdZumen As OleDb.OleDbDataReader

        Dim objZukei As Zukei
        Dim intCount As Short

        Dim intL As Integer
        Dim intCnt As Short

        Dim intF As Integer
        Dim intI As Integer
        Dim sngFontSize As Single
        Dim n As Short
        Dim intG As Integer
        Dim intH As Integer
        Dim intJ As Integer

        Dim intGroopFlg As Short
        Dim intl2 As Short

        'プリンタ
        intPrintZumen = 0
        ' Counts the checked boxes among chkZumen(0) to (3); e.g. boxes 1 and 3 checked gives 2
        ' expected pages, compared with intWork at the end.
        For intCnt = 0 To 3
            If chkZumen(intCnt).CheckState = CheckState.Checked Then
                intPrintZumen = intPrintZumen + 1
            End If
        Next intCnt

        ' The current page's event args are kept in gobjTarget, as leadSave_PaintEvent also does
        ' for its own event.
        gobjTarget = e

        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        'A3出力
        If mintA3 = 1 Then
            L_W.OffsetX = 0
            L_W.OffsetY = 0
        Else
            L_W.OffsetX = 0
            L_W.OffsetY = 0
        End If

        ' A3 gives 1000 / 346.5, about 2.886, otherwise 600 / 300 = 2; this is then scaled by the
        ' printer's DpiX over 300, so the non-A3 ratio becomes 4 at 600 dpi and stays 2 at 300
        ' dpi.
        If mintA3 = 1 Then
            L_W.Ratio = 1000 / 346.5
        Else
            L_W.Ratio = 600 / 300
        End If

        L_W.Ratio = L_W.Ratio * e.Graphics.DpiX / 300

        ' Each pass queries the row for intPage; no row ends the search. An unchecked page
        ' advances intPage and jumps to Do_exit to try the next SeqNumber; a checked page is drawn
        ' and leaves through Page_exit.
        Do

            ch = True
            '****  ここで印刷処理を行う　***

            rsZumen = New OleDb.OleDbCommand

            rsZumen.Connection = gcnDatabase
            rsZumen.CommandText = _
                  "select * from tblZumen WHERE SeqNumber=" & intPage & " order by SeqNumber"
            rcdZumen = rsZumen.ExecuteReader()

            If Not rcdZumen.HasRows Then
                Exit Do
            End If

            Do While rcdZumen.Read()
                ' SeqNumber 1 to 4 maps to checkbox index 0 to 3.
                If chkZumen(intPage - 1).CheckState = CheckState.Unchecked Then
                    rcdZumen.Close()
                    intPage = intPage + 1
                    GoTo Do_exit
                End If
                L_W.ZumenID = intPage

                '各プリンタ毎のタイプ取得（機器図面の場合のみ）
                If mintType = 1 And LayIni.Kiki = 0 Then
                    flexKikiList.Rows.Count = 1
                    ReadRoomData(flexRoomEdit1, 1)
                End If

                'プリンタ毎図面読込
                ReadZukeiData(rcdZumen!SeqNumber, mintType, False, mcolZukeis)

                ReadZukeiData(rcdZumen!SeqNumber, 0, False, mcolZukeisDuctPlan)

                SetDuctColorMode(mintType)
                SetPlanTitleFlg()

                'カスタマイズ時電調表を印字する
                If L_W.PlanNo > 50 Then
                    intGroopFlg = 0
                    For Each objZukei In mcolZukeis
                        If objZukei.lngGroopNo = 1000 Then
                            intGroopFlg = 1
                            Exit For
                        End If
                    Next objZukei

                    'カスタマイズ時、電調表を出力時、
                    '制気口書込みしないを回避

                    If intGroopFlg = 0 Then
                        DrawLabelDuct(L_W.ZumenID, mintType, mcolZukeis)
                    End If

                    DrawLabelHanrei(L_W.ZumenID, _
                            mintType, mcolZukeis)
                End If

                ZumenArea.Zoom = CSngSafty(rcdZumen!ScaleFactor.ToString)

                ' The drawing size comes from the first type-4 shape; if none exists, NowSizeW and
                ' NowSizeH keep their earlier values. The bitmap file name is in column 1 of
                ' flexZumen, row intPage - 1.
                If L_W.PlanNo < 50 Then

                    'プラン図面のケース
                    For Each objZukei In mcolZukeis
                        If objZukei.intType = 4 Then
                            ZumenArea.NowSizeW = objZukei.lngValue5
                            ZumenArea.NowSizeH = objZukei.lngValue6
                            objZukei = Nothing
                            Exit For
                        End If
                    Next objZukei

                    intL = ZumenArea.NowSizeW
                    intI = ZumenArea.NowSizeH

                    n = intPage - 1


                    '標準の順で図面読込

                    leadSub.Load(gIni.strWorkFolder & "\" _
                                      & Trim(L_W.KanriNo) & "\" & flexZumen.Item(1, n).Value, 24, 1, 1)


                    ' BmpW and BmpH keep the size as loaded; after Size resamples it to the
                    ' drawing size, BmpSizeW and BmpSizeH hold the new size, so BmpSizeW / BmpW is
                    ' the resampling scale.
                    ZumenArea.BmpW = leadSub.BitmapWidth
                    ZumenArea.BmpH = leadSub.BitmapHeight

                    leadSub.Size(m2tW(intL), m2tH(intI), 0)

                    ZumenArea.BmpSizeW = leadSub.BitmapWidth
                    ZumenArea.BmpSizeH = leadSub.BitmapHeight

                    leadSub.ReleaseBitmapDC()

                    'legal向けにサイズ変更
                    intF = 240
                    sngFontSize = 0

                    ' E.g. Zoom 1, a bitmap resampled from 2000 to 1000 wide (scale 0.5) and Ratio
                    ' 2 give 240 × 0.5 / 2 = 60. The Else branch does not set gsngMojiSize, so it
                    ' keeps the last value set here.
                    sngFontSize = CDblSafty(intF) / ZumenArea.Zoom _
                                        * (ZumenArea.BmpSizeW / ZumenArea.BmpW) _
                                        / L_W.Ratio
                    gsngMojiSize = sngFontSize
                Else

                    '図面がある場合、図面の大きさを読込む.データ更新、すべての包含
                    For Each objZukei In mcolZukeis
                        If objZukei.intType = 4 Then
                            ZumenArea.NowSizeW = objZukei.lngValue5
                            ZumenArea.NowSizeH = objZukei.lngValue6

                            objZukei = Nothing
                            Exit For
                        End If
                    Next objZukei


                    intG = ZumenArea.NowSizeW
                    intH = ZumenArea.NowSizeH

                    ' When no size is known, the first zktRatio row of tblZukei for this page and
                    ' type is used instead.
                    If intG = 0 And intH = 0 Then
                        Dim intRatio As Integer
                        Dim intRatio2 As Integer
                        Dim rsDen As OleDb.OleDbCommand
                        Dim rcdDen As OleDb.OleDbDataReader

                        intRatio = L_W.ZumenID
                        intRatio2 = mintType

                        rsDen = New OleDb.OleDbCommand
                        rsDen.Connection = gcnDatabase
                        rsDen.CommandText = _
                            "select * from tblZukei where ZumenID=" _
                            & intRatio & " and ZumenType=" & intRatio2 _
                            & " AND ZukeiType='zktRatio'"

                        rcdDen = rsDen.ExecuteReader()

                        Do While rcdDen.Read
                            intG = rcdDen!Value1.ToString
                            intH = rcdDen!Value2.ToString

                            ZumenArea.NowSizeW = intG
                            ZumenArea.NowSizeH = intH
                            Exit Do
                        Loop

                        rcdDen.Close()

                        ' The fallback size is written back into the type-4 shape only when both
                        ' values are positive and such a shape exists.
                        If intG > 0 And intH > 0 Then
                            For Each objZukei In mcolZukeis
                                If objZukei.intType = 4 Then
                                    objZukei.lngValue5 = intG
                                    objZukei.lngValue6 = intH
                                    objZukei = Nothing
                                    Exit For
                                End If
                            Next objZukei
                        End If

                    End If

                    intJ = intPage - 1


                    '標準の順で図面読込

                    leadSub.Load(gIni.strWorkFolder & "\" _
                                     & Trim(L_W.KanriNo) & "\" & flexZumen.Item(1, intJ).Value, 24, 1, 1)

                    ZumenArea.BmpW = leadSub.BitmapWidth
                    ZumenArea.BmpH = leadSub.BitmapHeight

                    leadSub.Size(m2tW(intG), m2tH(intH), 0)

                    ZumenArea.BmpSizeW = leadSub.BitmapWidth
                    ZumenArea.BmpSizeH = leadSub.BitmapHeight

                    leadSub.ReleaseBitmapDC()

                End If

                ' MintLabelON becomes 1 if any shape has a group number from 1 to 799 other than
                ' 500; e.g. 650 sets it, while 500 or 800 do not. The collection is indexed from
                ' 1.
                MintLabelON = 0
                For intl2 = 1 To mcolZukeis.Count
                    objZukei = mcolZukeis(intl2)
                    If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo <> 500 _
                      And objZukei.lngGroopNo < 800 Then
                        MintLabelON = 1
                        Exit For
                    End If
                    objZukei = Nothing
                Next

                ZumenArea.SizeW = ZumenArea.NowSizeW

                SetDuctPenSize()

                '図面を描く
                DrawZumen(CInt(e.Graphics.GetHdc), mintType)

                e.Graphics.ReleaseHdc()

                ' Count is read once when the loop starts, so removing item 1 that many times
                ' empties the collection.
                For intCount = 1 To mcolZukeis.Count
                    mcolZukeis.Remove(1)
                Next

                For intCount = 1 To mcolZukeisDuctPlan.Count
                    mcolZukeisDuctPlan.Remove(1)
                Next

                ch = False
                ' Set provisionally; the block after Page_exit may turn it off on the last page.
                e.HasMorePages = True
                rcdZumen.Close()
                GoTo Page_exit

            Loop
            Exit Do
Do_exit:
        Loop While 1

        ' Reached only when no row exists for intPage; intWork is still counted below.
        rcdZumen.Close()
Page_exit:

        ' With two expected pages, the first call gives intWork 1 and advances intPage, and the
        ' second reaches 2, ends the job and resets the statics. In the legend branch intWork is
        ' taken back and intPage is not advanced, so the next call asks for the same SeqNumber
        ' again.
        intWork = intWork + 1
        If gintHanreiBunri = 1 And gintHanreiDisp = 0 Then
            gintHanreiDisp = 1
            intPrintZumen = intPrintZumen + 1
            intWork = intWork - 1
        ElseIf intWork = intPrintZumen Then
            e.HasMorePages = False
            L_W.ZumenID = 1
            intWork = 0
            intPage = 1
        Else
            intPage = intPage + 1
        End If
    End Sub

    ''' <summary>
    ''' The dialog runs modally and its default instance is disposed after it closes.
    ''' </summary>
    Private Sub cmdSitei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSitei.Click
        frmMituSitei.ShowDialog()
        frmMituSitei.Dispose()
    End Sub

    Private Sub leadSave_PaintEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles leadSave.PaintEvent
        gobjTarget = e
    End Sub

    Private Sub cmdWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeb.Click
        frmWebZumen.ShowDialog()
        frmWebZumen.Dispose()
    End Sub

    Private Sub cmdDataOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataOut.Click
        Dim strKanri As String
        Dim strMsg As String
        Dim ii As Short
        Dim strZipFileName As String
        Dim strSrcDir As String
        Dim i As Short
        Dim strSrcFile As String
        Dim intRet As Short
        Dim strWork1 As String

        FolderBrowserDialog1.Description = "「物件データ出力先ドライブ」を指定して下さい。"
        ' The start folder is the saved output folder, or AnsiLeftB of the application folder with
        ' length 3.
        If gIni.strDataCopyFolder = "" Then
            FolderBrowserDialog1.SelectedPath = AnsiLeftB(My.Application.Info.DirectoryPath, 3)
        Else
            FolderBrowserDialog1.SelectedPath = gIni.strDataCopyFolder
        End If

        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            gIni.strDataCopyFolder = FolderBrowserDialog1.SelectedPath
            txtFileName.Text = FolderBrowserDialog1.SelectedPath
        End If

        ' The text box decides the destination, so a typed path still works if the dialog was
        ' cancelled; a blank one aborts the export.
        If Trim(txtFileName.Text) <> "" Then
            gIni.strDataCopyFolder = Trim(txtFileName.Text)
        Else
            mstrMsg = "出力先指定がされませんでした。" & vbCrLf _
                    & "物件データ出力処理を中止します。"
            MsgBox(mstrMsg, MsgBoxStyle.Exclamation, "物件データ出力")
            Exit Sub
        End If

        strMsg = "指定した出力先ドライブに 物件データ出力します。" & vbCrLf _
                    & "  管理No：" & L_W.KanriNo & vbCrLf _
                    & "  件　名：" & L_W.Kenmei & vbCrLf _
                    & "  出力先：" & Trim(txtFileName.Text) & vbCrLf & vbCrLf _
                    & " よろしいですか？"
        ' The job database connection is closed before its file is copied and is reopened from the
        ' work folder at the end, whether the copy succeeded or not.
        If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "物件データ出力") = MsgBoxResult.Yes Then
            gcnDatabase.Close()

            '図面形式への変換
            strKanri = L_W.KanriNo
            ' The archive is built in the work folder as KanriNo.ZIP and copied out under the name
            ' KanriNo.VDT3.
            strZipFileName = strKanri & ".VDT3"
            strSrcDir = gIni.strWorkFolder & "\" & strKanri

            strWork1 = gIni.strTmpFolderV3 & "\" & strKanri

            '作業用ファイル初期化
            ii = 0

            'ZCMファイル、図面ファイルの出力
            My.Computer.FileSystem.CreateDirectory(strWork1)
            ' The database copy overwrites any earlier copy; drawing images 図面1 to 図面4.jpg follow,
            ' each only if present.
            My.Computer.FileSystem.CopyFile(strSrcDir & "\" & "EFanPlan.mdb", _
                                            strWork1 & "\" & "EFanPlan.mdb", True)
            ii = 1
            Do
                If My.Computer.FileSystem.FileExists _
                        (strSrcDir & "\" & "図面" & ii & ".jpg") Then
                    My.Computer.FileSystem.CopyFile(strSrcDir & "\" & "図面" & ii & ".jpg", _
                                                    strWork1 & "\" & "図面" & ii & ".jpg", True)
                End If
                ii = ii + 1

            Loop Until ii > 4

            'ピクチャ・ファイルの出力
            If My.Computer.FileSystem.DirectoryExists(strSrcDir & "\" & "Pic") Then
                My.Computer.FileSystem.CopyDirectory(strSrcDir & "\" & "Pic", _
                                                     strWork1 & "\" & "Pic")
            End If

            '各バージョンの処理

            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 Then
                Call OpenKenDB(L_W.KanriNo, gIni.strTmpFolderV3)

                '保持していた担当者をクリアにする.
                gcmd.CommandText = "UPDATE tblBukken set Person=''"
                gcmd.ExecuteNonQuery()


                'グループNO=金額計算対象品番の集合を複数選択

                '金額計算対象品番の集合を複数選択で計算対象品番の設定
                If L_W.PlanGroupNo > 1 Then
                    intRet = 0
                    If gcnMstHinAutoSPDatabase.State = ConnectionState.Closed Then
                        OpenAutoSPDB()
                        intRet = 1
                    End If

                    i = 0
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                    gcmdMstHinAuto.CommandText = _
                        "select * from tblHinGroupName_ACHRate WHERE " _
                            & "GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"

                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

                    Do While gdbRDMstHinAuto.Read

                        i = Trim(gdbRDMstHinAuto!Mode.ToString)

                        Exit Do
                    Loop

                    gdbRDMstHinAuto.Close()
                    If i = 1 Then

                        gcmd.CommandText = "UPDATE tblPlan set PlanGroupNo=1"
                        gcmd.ExecuteNonQuery()

                        DataChg_AddBuzai(L_W.PlanNo)
                    End If

                    If intRet = 1 Then
                        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
                            gcnMstHinAutoSPDatabase.Close()
                        End If
                    End If
                End If

                gcnDatabase.Close()
            End If

            '圧縮
            strSrcFile = gIni.strWorkFolder & "\" & strKanri & ".ZIP"
            ' AddFolder adds the contents of the temporary folder to the new archive.
            m_Zip.Create(strSrcFile)
            i = 0
            AddFolder(strWork1, 0)

            m_Zip.Close()

            'コピー
            On Error Resume Next
            My.Computer.FileSystem.CopyFile(strSrcFile, _
                                           gIni.strDataCopyFolder & "\" & strZipFileName, True)

            Dim blnCopyOK As Boolean = (Err.Number = 0)
            If blnCopyOK Then
                My.Computer.FileSystem.DeleteFile(strSrcFile)
                mstrMsg = "物件データ出力処理が終了しました。"
            Else
                mstrMsg = "物件データ出力処理に失敗しました。" & vbCrLf & Err.Description
            End If
            My.Computer.FileSystem.DeleteDirectory(strWork1, FileIO.DeleteDirectoryOption.DeleteAllContents)

            On Error GoTo 0

            If blnCopyOK Then
                MsgBox(mstrMsg, MsgBoxStyle.Information, "物件データ出力")
            Else
                MsgBox(mstrMsg, MsgBoxStyle.Exclamation, "物件データ出力")
            End If

            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

        End If

        ' Focus returns to the preview button whether the export ran, was cancelled or was
        ' aborted.
        cmdPreview_0.Focus()
    End Sub

End Class
