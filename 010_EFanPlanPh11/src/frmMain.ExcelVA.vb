' Builds an equipment-list Excel workbook for the current management number and handles deletion
' of the customer plan drawing. Excel_VA copies a template from the master folder into the work
' folder's Doc subfolder, opens it through the shared Excel objects, fills the first sheet from
' tblVAData in four Kbn groups, appends notes and the Web house numbers from tblBukken3, then
' saves and closes. The reader gdbRD is shared by every query and is closed before the next one is
' opened. cmdPlanDel_Click removes the ZumenType 2 drawings, marks the phase table and disables
' the controls that depend on that drawing.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub Excel_VA()
        ' Errors before the workbook is open also land in Excel_VA_Err, where bXlsOpen is still
        ' False, so the cleanup only restores the cursor.
        On Error GoTo Excel_VA_Err
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        'ワークフォルダ
        Dim sWorkFolder As String
        ' The work folder is the configured work root plus the trimmed KanriNo, and the output
        ' book goes into its Doc subfolder.
        sWorkFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)

        'Docディレクトリが存在しない場合は作成
        If My.Computer.FileSystem.DirectoryExists(sWorkFolder & "\Doc") = False Then
            My.Computer.FileSystem.CreateDirectory(sWorkFolder & "\Doc")
        End If

        'ｐ80 Excelﾋﾞｰｼﾞｮﾝチェック 
        If mintExcelVer >= 12 Then
            gstrBookName = sWorkFolder & "\Doc\" & Trim(L_W.KanriNo) & "機器表.XLSX"
        Else
            gstrBookName = sWorkFolder & "\Doc\" & Trim(L_W.KanriNo) & "機器表.XLS"
        End If

        'ファイルの存在チェック
        Dim Title As String
        Dim Msg As String
        Dim sMotoF As String
        Dim sAtoF As String
        Dim sMotoP As String
        Dim sAtoP As String
        sMotoP = gIni.strMstaFolder
        If mintExcelVer >= 12 Then
            sAtoF = "VA_E.XLSX"
        Else
            sAtoF = "VA_E.XLS"
        End If

        ' A missing template stops the run before any existing output is deleted or Excel is
        ' started.
        If My.Computer.FileSystem.FileExists(sMotoP & "\" & sAtoF) = False Then

            Msg = "ファイルが見つかりません。" & vbNewLine _
                & "  フォルダ：" & sMotoP & vbNewLine _
                & "  ファイル：" & sAtoF
            MsgBox(Msg, , "Excel変換")
            Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        '既存ファイル削除
        If My.Computer.FileSystem.FileExists(gstrBookName) = True Then
            ' The delete runs under Resume Next, so a failed delete does not stop the run; the
            ' overwriting copy below is what reports a problem.
            On Error Resume Next
            My.Computer.FileSystem.DeleteFile(gstrBookName)
            On Error GoTo 0
        End If
        'Excelﾌｧｲﾙのｺﾋﾟｰ
        On Error Resume Next
        My.Computer.FileSystem.CopyFile(sMotoP & "\" & sAtoF, gstrBookName, True) 'バックアップ元のファイル名,バックアップ先のファイル名,上書き

        ' Under Resume Next the copy reports failure only through Err.Number, and a nonzero value
        ' ends the run with the cursor restored.
        If Err.Number Then
            Msg = "ファイルが作成できません。" & vbNewLine _
                & "  ファイル：" & gstrBookName
            MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Excel変換")
            Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        On Error GoTo 0

        On Error Resume Next '<<<<<<<<<<<<<<<<<<<<<<<<
        ' Excel_App_Open runs with errors suppressed, and a False result ends the sub here.
        If Excel_App_Open(Me, "Excel変換") = False Then
            Exit Sub
        End If

        Dim sWebHouseN1 As String
        Dim sWebHouseN2 As String
        ' bXlsOpen tells the cleanup block whether a workbook and Excel session exist that must be
        ' closed without saving.
        Dim bXlsOpen As Boolean = False

        xlsBook = xlsApp.Workbooks.Open(FileName:=gstrBookName)
        ' On an open failure, error trapping is switched off and Excel_App_Close is called before
        ' leaving, because the Excel session was already started.
        If Err.Number Then
            Msg = "ExcelﾌｧｲﾙがOpenできません。" & vbNewLine _
                & "  （" & gstrBookName & "）" & vbNewLine _
                & "  処理を終了します。"
            MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Excel変換")
            Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0 '<<<<<<<<<<<<<<<<<<<<<<<<

            Excel_App_Close() 'Excel終了処理
            Exit Sub
        End If
        ' From here on errors while filling the sheet go to Excel_VA_Err, which closes Excel.
        bXlsOpen = True
        On Error GoTo Excel_VA_Err '<<<<<<<<<<<<<<<<<<<<<<<<

        'シート数の取得
        gintSheetCnt = xlsBook.WorkSheets.Count

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        '最初のシートをアクティブにする
        xlsSheet = xlsBook.WorkSheets(1)
        xlsSheet.Activate()

        Dim sData As String
        Dim sHinban As String
        Dim sMat As String
        Dim nMasterCount As Integer
        Dim iTemp As Short
        Dim sPasteBuff As String
        Dim nRow As Integer
        Dim iCol As Integer
        Dim intCol As Integer
        Dim iCutCol As Integer
        Dim iPage As Integer

        ' nRow starts at 0 and is incremented before each heading, so the first heading lands in
        ' row 1.
        sPasteBuff = ""

        '開始ページデータ取得
        nRow = 0

        'データの取得
        For iCol = 1 To 4
            ' nMasterCount is reset for each Kbn 1 to 4, so a group heading and the 品名/品番/個数
            ' header row are written only before the group's first record, and a Kbn with no rows
            ' writes nothing.
            nMasterCount = 0

            sData = ""
            ' Kbn comes from the loop counter, so each query returns one group sorted by Hinban.
            gcmdVA.CommandText = "select * from tblVAData WHERE Kbn=" & iCol & " ORDER BY Kbn,Hinban"
            gdbRD = gcmdVA.ExecuteReader
            If gdbRD.HasRows = False Then
            Else

                Do While gdbRD.Read
                    If nMasterCount = 0 Then
                        ' A group with two records fills row 1 with the heading, row 2 with the
                        ' headers and rows 3 to 4 with the records; nRow ends at 5, and the next
                        ' heading goes to row 6, leaving row 5 blank.
                        nRow += 1

                        Select Case iCol
                            Case 1
                                sData = "●パナソニックへご注文お願いします"
                            Case 2
                                sData = "●ベンテックへご注文お願いします"
                            Case 3
                                sData = "●obretix テクノサービスへご注文お願いします"
                            Case 4
                                sData = "●その他別途ご注文お願いします"
                        End Select

                        intCol = 1
                        xlsSheet.cells(nRow, intCol) = sData


                        nRow = nRow + 1
                        sData = "品名"
                        intCol = 1
                        xlsSheet.cells(nRow, intCol) = sData

                        sData = "品番"
                        intCol = 2
                        xlsSheet.cells(nRow, intCol) = sData

                        sData = "個数"
                        intCol = 3
                        xlsSheet.cells(nRow, intCol) = sData

                        nRow = nRow + 1

                    End If

                    '品番
                    sHinban = Trim(gdbRD.Item("Hinban").ToString)
                    iTemp = 0

                    Select Case AnsiLeftB(sHinban, 2)

                        '製作品(板金）
                        Case "X0", "Y0", "Z0" _
                            , "X1", "Y1", "Y2", "Y3" _
                            , "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9" _
                            , "W10", "W11", "W12", "W13", "W14", "W15" _
                            , "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15" _
                            , "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15" _
                            , "A0", "A1"


                            '材料
                            Dim sWkHinban As String
                            Dim sKoteiCode As String
                            Dim aryWk() As String
                            Dim iKugiri As Short
                            Dim sWkHon As String
                            Dim sSunpo1 As String
                            sWkHinban = ""
                            sKoteiCode = ""
                            iKugiri = 0
                            ReDim aryWk(-1)
                            sWkHon = ""
                            sSunpo1 = ""

                            ' Longer codes are split on "-". The first piece is the base code and
                            ' the second is the kotei code; for A1 the second and third pieces are
                            ' width and height, so the code is expected to carry that many
                            ' hyphen-separated parts.
                            If AnsiLenB(sHinban) > 2 Then

                                iKugiri = SplitStringByDelimiter(sHinban, aryWk, "-")
                                sWkHinban = aryWk(0)
                                sKoteiCode = aryWk(1)

                                If sWkHinban = "A1" Then
                                    sWkHon = aryWk(1)
                                    sSunpo1 = aryWk(2)
                                Else
                                    sWkHon = ""
                                    sSunpo1 = ""
                                End If


                            Else
                                sWkHinban = sHinban
                                sKoteiCode = ""
                            End If


                            sData = SetHinmei(sWkHinban)


                            ' With "A1-300-200" the name gets "((W)300mm×(H)200mm)" appended, and
                            ' with "X0-150" it gets "(φ150)". A code that was not split has an
                            ' empty kotei code and keeps the plain name.
                            If sKoteiCode = "" Then
                            Else

                                If sWkHinban = "A1" Then
                                    sData = sData & "((W)" & sWkHon & "mm"
                                    sData = sData & "×"
                                    sData = sData & "(H)" & sSunpo1 & "mm)"
                                Else
                                    sData = sData & "(φ" & sKoteiCode & ")"
                                End If
                            End If

                            intCol = 1
                            xlsSheet.cells(nRow, intCol) = sData

                            ' iTemp controls which cells are blanked. A value of 1 or 2 leaves 品番
                            ' empty, and 1 or 3 writes "    -" in place of the quantity, so 1
                            ' hides both and any other value shows both.
                            iTemp = GetNoHinban(sWkHinban)


                        Case Else
                            sData = SetHinmei(sHinban)
                            intCol = 1
                            xlsSheet.cells(nRow, intCol) = sData

                            iTemp = GetNoHinban(gdbRD.Item("Hinban").ToString)


                    End Select


                    '品番
                    sHinban = Trim(gdbRD.Item("Hinban").ToString)

                    ' For a part number that contains "/", the code written to column 2 gets an
                    ' "X" prefix unless IsSizen_All returns 1, so "AB/12" becomes "XAB/12".
                    If InStr(sHinban, "/") > 0 Then
                        If IsSizen_All(GetKikiFlg_N(sHinban)) = 1 Then
                        Else
                            sHinban = "X" & sHinban
                        End If

                    End If


                    intCol = 2
                    If iTemp = 1 Or iTemp = 2 Then
                    Else
                        xlsSheet.cells(nRow, intCol) = sHinban
                    End If


                    '個数
                    sData = CStr(CInt(CIntSafty(gdbRD.Item("Daisu").ToString)))

                    intCol = 3
                    If iTemp = 1 Or iTemp = 3 Then
                        sData = "    -"
                        xlsSheet.cells(nRow, intCol) = sData
                    Else
                        xlsSheet.cells(nRow, intCol) = sData
                    End If


                    nRow = nRow + 1
                    nMasterCount = nMasterCount + 1  '一件以上データがある
                Loop
            End If

            ' The reader is closed after each group because gdbRD is reused for the next Kbn query
            ' and for the tblBukken3 query later on.
            gdbRD.Close()
        Next

        '======================================================================================

        intCol = 1
        ' nRow already points at the empty row after the last record, so adding 2 leaves two blank
        ' rows before the notes. If no group had data, the first note goes to row 2.
        nRow = nRow + 2
        sData = "※本機器表を発注データとして使用する場合は、機器明細の内容と差異がないか確認願います。"
        xlsSheet.cells(nRow, intCol) = sData

        intCol = 1
        nRow = nRow + 1
        sData = "※その他別途ご注文に記載されているダクトの長さに関しては機器明細で確認願います。"
        xlsSheet.cells(nRow, intCol) = sData


        intCol = 1
        nRow = nRow + 1
        sData = "管理No．" & L_W.KanriNo
        xlsSheet.cells(nRow, intCol) = sData

        Dim strNots08 As String
        ' The getNots08 text is added as its own row only when it is not blank after trimming.
        strNots08 = getNots08()
        If Trim(strNots08) <> "" Then
            sData = Trim(strNots08)
            intCol = 1
            nRow = nRow + 1
            xlsSheet.cells(nRow, intCol) = sData
        End If

        'Webハウズ情報設定
        sWebHouseN1 = ""
        sWebHouseN2 = ""
        ' Only the first row of tblBukken3 is read, and both Web house lines are written when
        ' either value is non-blank.
        gcmd.CommandText = "select * from tblBukken3"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            sWebHouseN1 = ""
            sWebHouseN2 = ""
        Else
            gdbRD.Read()
            sWebHouseN1 = Trim(gdbRD.Item("WebHouse_N1").ToString)
            sWebHouseN2 = Trim(gdbRD.Item("WebHouse_N2").ToString)
        End If
        gdbRD.Close()

        If sWebHouseN1 = "" And sWebHouseN2 = "" Then
        Else
            intCol = 1
            nRow = nRow + 1
            sData = "Webハウズ(物件No)：" & sWebHouseN1
            xlsSheet.cells(nRow, intCol) = sData

            nRow = nRow + 1
            sData = "Webハウズ(提案No)：" & sWebHouseN2
            xlsSheet.cells(nRow, intCol) = sData
        End If

        '=======================================
        '       ＳＡＶＥ
        '=======================================
        xlsBook.Save()

        'Excel終了処理
        On Error Resume Next
        xlsBook.Close()
        xlsBook = Nothing

        Excel_App_Close()

        On Error GoTo 0

        Cursor = System.Windows.Forms.Cursors.Default

        On Error GoTo 0
        Exit Sub

        '========================
        'エラー
        '========================
Excel_VA_Err:
        ' The handler shows the error number and text, then Resume moves to the cleanup, where the
        ' workbook is closed without saving and the reader is closed only if it was ever assigned.
        Msg = "Excel_VA ERR=" & Format$(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        MsgBox(Msg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
        Resume Excel_VA_Cleanup
Excel_VA_Cleanup:
        On Error Resume Next
        If bXlsOpen Then
            If Not gdbRD Is Nothing Then gdbRD.Close()
            xlsBook.Close(SaveChanges:=False)
            xlsBook = Nothing
            Excel_App_Close()
        End If
        Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' cmdPlanDel_Click asks for confirmation first, and Cancel leaves everything unchanged. It
    ''' then deletes every ZumenType 2 row from tblZukei and sets mcintPhaseEdit2 to 9 on every
    ''' tblPhase row.
    ''' </summary>
    Private Sub cmdPlanDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPlanDel.Click
        Dim strWork As String

        strWork = ""
        strWork = "作成された客先用プラン図を削除します。" & vbCrLf _
                    & "※ご注意※" & vbCrLf _
                    & "　　削除した図面は、元に戻せません。"


        If VB.MsgBox(strWork, MsgBoxStyle.OkCancel, "客先用プラン図削除") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        '客先用プラン図(画像ファイル)削除
        gcmd.CommandText = "DELETE * FROM tblZukei WHERE ZumenType = 2"
        gcmd.ExecuteNonQuery()

        gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 9"
        gcmd.ExecuteNonQuery()

        ' Once the drawing is gone, the print and preview buttons at index 3, the JPEG button at
        ' index 1, the chkSyu_3 option, the menu button and this delete button are all disabled.
        cmdPrint(3).Enabled = False
        cmdPreview(3).Enabled = False

        cmdJpeg(1).Enabled = False

        If gIni.intEcoMode = 1 Then
            chkSyu_3.Enabled = False
            chkSyu_3.Checked = False
        Else
            chkSyu_3.Enabled = False
            chkSyu_3.Checked = False
        End If


        tlsMenuBtn7.Enabled = False

        cmdPlanDel.Enabled = False
    End Sub

End Class
