' Methods of the main form that check planning data and produce the duct total-length-by-kind
' workbook through Excel. chkFloorID_80 scans the D and V rows of tblBuzaiD for a body with no
' floor set, and IsMituLogData reports whether tblMituLog holds any row. PrintDuctSyuList confirms
' that duct rows exist, copies the template into a work path, opens it in the shared xlsApp, lets
' DuctSyuItiran_Print fill it, removes sheets whose names start with B, then saves, previews or
' prints. Every query runs through the shared gcmd and gdbRD, so each reader is closed before the
' next command is issued.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the plan can be estimated. Plans with PlanNo below 50 pass without reading
    ''' the database. Otherwise it returns False and shows the drawing number and Hinban of the
    ''' first D or V row whose FloorID reads as 0.
    ''' </summary>
    Public Function chkFloorID_80() As Boolean
        Dim i As Short
        Dim zno As Short
        Dim strHinban As String
        Dim readFloorID As Short
        Dim Text1 As String

        On Error GoTo chkFloorID_80_Err
        '定義初期化
        zno = 0
        readFloorID = 0
        i = 0
        strHinban = ""

        chkFloorID_80 = False
        ' Example: PlanNo 49 returns True at once, while PlanNo 50 goes on to the tblBuzaiD scan.
        If L_W.PlanNo < 50 Then ' ProjectID80
            chkFloorID_80 = True
            Exit Function
        End If
        '-------------------------------------------------
        'プランニングデータよりデータを読みだし
        Text1 = ""
        gcmd.CommandText = "select * from tblBuzaiD WHERE Kigou='D' OR Kigou='V'"

        ' From here on, runtime errors no longer jump to chkFloorID_80_Err; execution continues at
        ' the next statement.
        On Error Resume Next
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
        Else
            Do While gdbRD.Read = True
                '認識できない階数の場合、チェック
                '登録ルームに対するFLOOR取得
                readFloorID = CIntSafty(gdbRD.Item("FloorID").ToString)
                ' Only the first unset row is kept, because the loop exits as soon as it finds
                ' one. Rows after it are never read.
                If (readFloorID = 0) Then    '本体階数設定されていない場合
                    zno = CIntSafty(gdbRD.Item("ZumenID").ToString)
                    strHinban = Trim(gdbRD.Item("Hinban").ToString)
                    ' i serves only as a found flag: 1 means a row without a floor was seen.
                    i = 1
                    Exit Do
                End If
            Loop
        End If

        ' The shared reader is closed before the message box so that later commands on gcmd can
        ' open a new one.
        gdbRD.Close()
        If (i = 1) Then
            Dim Kmsg As String
            Kmsg = "階数が設定されていない本体があります。"
            Kmsg = Kmsg & vbCrLf & "  見積書が正常に出力できません。"
            Kmsg = Kmsg & vbCrLf & ""
            Kmsg = Kmsg & vbCrLf & "  プランニング画面で階数の設定をおこなってください。"
            Kmsg = Kmsg & vbCrLf & "  (図面" & zno & "  " & strHinban & ")"
            MsgBox(Kmsg, vbInformation, "判定")
            chkFloorID_80 = False
        Else
            chkFloorID_80 = True
        End If


        On Error GoTo 0
        Exit Function

' Reached only for errors raised before On Error Resume Next took effect; the check then reports
' failure.
chkFloorID_80_Err:
        MsgBox("chkFloorID_80 ERR=" & Format(Err.Number) & vbCr & ErrorToString())
        chkFloorID_80 = False

        Exit Function
    End Function


    ''' <summary>
    ''' Acts only while the form Tag is "START". Each change only shows a reminder about the
    ''' equipment-list checkbox and changes no other control.
    ''' </summary>
    Private Sub chkSyu_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSyu_0.CheckedChanged
        If Me.Tag <> "START" Then Exit Sub


        'NOVA見積書で出力する場合、0番目にチェックが入っていないとおかしいため、警告を与える
        If Not chkSyu_0.Checked Then
            MsgBox("機器表も不要な場合、機器表のチェックもはずしてください。", MsgBoxStyle.Information, "「見積書」出力チェック確認")
        Else
            MsgBox("機器表も必要な場合、機器表のチェックもいれてください。", MsgBoxStyle.Information, "「見積書」出力チェック確認")
        End If

    End Sub

    ''' <summary>
    ''' Returns 1 when tblMituLog has at least one row and 0 when it is empty. With no error handler
    ''' here, a failing query raises to the caller.
    ''' </summary>
    Function IsMituLogData() As Short
        'Ver4.1(H30.08.28) ADD Start
        '見積ログにデータが保持しているか確認し０以外の場合は見積ログ作成済と判断する。
        Dim row As Short
        Dim rtn As Short

        '定義初期化
        row = 0
        rtn = 0

        '---------------------------------------------------------------------------------------
        '   ＤＢを読む
        '---------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblMituLog"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
            rtn = 0
        Else
            rtn = 1
        End If
        gdbRD.Close()

        IsMituLogData = rtn
        '---------------------------------------------------------------------------------------
    End Function

    ''' <summary>
    ''' Stores the checkbox as 1 or 0 in L_W.SankouOutLocal and writes the settings on every change.
    ''' </summary>
    Private Sub chkSankou_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSankou.CheckedChanged
        If chkSankou.Checked Then
            L_W.SankouOutLocal = 1
        Else
            L_W.SankouOutLocal = 0
        End If
        L_W.WriteSettings()

    End Sub

    Private Sub cmdPrint_4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint_4.GotFocus
    End Sub


    ''' <summary>
    ''' strTarget selects the output. "Excel" and "ExcelAll" save a named book under the KanriNo Doc
    ''' folder. "PREVIEW" shows a preview, and any other value prints; these two use a KanriNo Work
    ''' book that is deleted afterwards. When L_W.AllPrintSw is 1, the existing L_W.BookName is
    ''' filled and saved instead.
    ''' </summary>
    Sub PrintDuctSyuList(ByRef strTarget As String)
        Dim ret As Integer
        Dim blnFins As Boolean
        Dim MyShell As System.Text.StringBuilder
        Dim strMsg As String
        Dim strFileName As String
        Dim strOutFolder As String
        Dim strMstaPath As String
        Dim klrDir As String
        Dim Sheet_Max As Short
        Dim SheetCnt As Short

        Dim astrSplit() As String
        Dim strPath As String
        Dim intCnt As Integer
        Dim strKeta() As String
        Dim strCmp As String
        Dim strSCmp As String


        On Error GoTo PrintDuctSyuList_Err

        Cursor = Cursors.WaitCursor

        '種類や秋田はどこにあってもOK
        gcmd.CommandText = "SELECT * FROM tblBuzaiK WHERE RoomID<300 AND Syu=1"
        gdbRD = gcmd.ExecuteReader
        blnFins = gdbRD.HasRows
        gdbRD.Close()
        If Not blnFins Then
            strMsg = "ダクトデータがありません。"
            MsgBox(strMsg, MsgBoxStyle.OkOnly, "ダクト総長一覧表")
            Cursor = Cursors.Default
            Exit Sub
        End If

        '帳票ﾃﾝﾌﾟﾚｰﾄファイル格納場所
        '----------------------------
        strMstaPath = gIni.strMstaFolder


        'ExcelファイルをWorkフォルダにコピーする
        '---------------------------------------
        If L_W.AllPrintSw = 1 Then
            ' gstrBookNameSave mirrors gstrBookName, so a later copy-back has the intended
            ' destination.
            gstrBookName = L_W.BookName
            gstrBookNameSave = L_W.BookName
        Else
            If strTarget = "Excel" Or strTarget = "ExcelAll" Then
                strOutFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)
                ' Only the Excel targets create the Doc subfolder. The Work book path relies on
                ' the KanriNo folder already existing.
                If Not My.Computer.FileSystem.DirectoryExists(strOutFolder & "\Doc") Then
                    My.Computer.FileSystem.CreateDirectory(strOutFolder & "\Doc")
                End If
                ' mintExcelVer picks the extension. For example, 12 gives .XLSX and 11 gives .XLS,
                ' for both the output name and the template name.
                If mintExcelVer >= 12 Then
                    gstrBookName = strOutFolder & "\Doc\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLSX"
                    gstrBookNameSave = strOutFolder & "\Doc\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLSX"
                Else
                    gstrBookName = strOutFolder & "\Doc\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLS"
                    gstrBookNameSave = strOutFolder & "\Doc\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLS"
                End If
            Else
                strOutFolder = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo)

                If mintExcelVer >= 12 Then
                    gstrBookName = strOutFolder & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                    gstrBookNameSave = strOutFolder & "\" & Trim(L_W.KanriNo) & "Work.XLSX"
                Else
                    gstrBookName = strOutFolder & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                    gstrBookNameSave = strOutFolder & "\" & Trim(L_W.KanriNo) & "Work.XLS"
                End If
            End If

            If mintExcelVer >= 12 Then
                strFileName = "KankiMituE.xlsx"
            Else
                strFileName = "KankiMituE.xls"
            End If

            'ファイルが存在しない場合は処理終了
            If Not My.Computer.FileSystem.FileExists(strMstaPath & "\" & strFileName) Then
                strMsg = "ファイルが見つかりません。"
                strMsg = strMsg & vbCrLf & "  フォルダ：" & strMstaPath
                strMsg = strMsg & vbCrLf & "  ファイル：" & strFileName
                MsgBox(strMsg, MsgBoxStyle.OkOnly, "ダクト総長一覧表")
                Cursor = Cursors.Default
                Exit Sub
            End If

            'ファイルが既に存在する場合は削除
            If My.Computer.FileSystem.FileExists(gstrBookName) Then
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If


            On Error Resume Next
            '２重起動対応
            My.Computer.FileSystem.CopyFile(strMstaPath & "\" & strFileName, gstrBookName, True)
            ' Err.Number must be tested explicitly because Resume Next is active and CopyFile
            ' failures would otherwise pass silently.
            If Err.Number <> 0 Then
                strMsg = "ファイルが作成できません。"
                strMsg = strMsg & vbCrLf & "  ファイル：" & gstrBookName
                MsgBox(strMsg, MsgBoxStyle.Critical, "ダクト総長一覧表")
                Cursor = Cursors.Default
                Exit Sub
            End If
            On Error GoTo 0
        End If

        ' Resume Next is kept through Excel_App_Open and Workbooks.Open, so a failed open sets Err
        ' instead of reaching the error handler.
        On Error Resume Next

        'Excel起動
        '---------------------
        If Not Excel_App_Open(Me, "ダクト総長一覧表") Then
            Exit Sub
        End If

        ' intCnt counts open attempts. It is 0 on the first try and 1 after the single retry from
        ' tmp_up2.
        intCnt = 0
RENZOKU:
        'ExcelワークブックをOpen
        '-----------------------
        xlsBook = xlsApp.Workbooks.Open(Filename:=gstrBookName)

        ' On a first failure outside AllPrintSw mode, the template is copied into tmp_up2 under
        ' strTmpFolderV3 and the open is retried once. A second failure, or any failure in
        ' AllPrintSw mode, shows a message, releases Excel and exits.
        If Err.Number <> 0 Then
            If intCnt = 0 And L_W.AllPrintSw <> 1 Then
                intCnt = 1
                klrDir = gIni.strTmpFolderV3 & "\tmp_up2"

                On Error Resume Next
                If Not My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) Then
                    My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                End If
                If Not My.Computer.FileSystem.DirectoryExists(klrDir) Then
                    My.Computer.FileSystem.CreateDirectory(klrDir)
                End If
                On Error GoTo 0

                'オープン出来ない場合は別Noで保存
                If mintExcelVer >= 12 Then
                    gstrBookName = klrDir & "\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLSX"
                Else
                    gstrBookName = klrDir & "\" & Trim(L_W.KanriNo) & "_種類別ダクト総長一覧表.XLS"
                End If

                On Error Resume Next
                My.Computer.FileSystem.CopyFile(strMstaPath & "\" & strFileName, gstrBookName, True)

                'ｴﾗｰ発生時のNoをクリアしてからもう一度
                Err.Number = 0
                On Error Resume Next
                GoTo RENZOKU
            End If

            'ファイルが作成できませんでした。再度実施して下さい。
            strMsg = "ExcelﾌｧｲﾙがOpenできません。"
            strMsg = strMsg & vbCrLf & "  （" & gstrBookName & "）"
            strMsg = strMsg & vbCrLf & "  処理を終了します。"
            MsgBox(strMsg, MsgBoxStyle.Critical, "ダクト総長一覧表")
            Cursor = Cursors.Default
            On Error GoTo 0
            Excel_App_Close()
            Exit Sub
        End If
        On Error GoTo 0


        'ｼｰﾄ数取得（Delete前）
        '----------------------
        gintSheetCnt = xlsBook.WorkSheets.Count

        Cursor = Cursors.WaitCursor

        'ワークのシートをデリート
        '------------------------
        If DuctSyuItiran_Print() = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Excel_App_Close()
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Alerts are turned off before the deletes and the close, so Excel does not stop on
        ' confirmation prompts.
        xlsApp.DisplayAlerts = False

        ' In AllPrintSw mode, the filled book is saved in place with its B sheets kept, and
        ' nothing is previewed or printed.
        If L_W.AllPrintSw = 1 Then
            xlsBook.Save()
            On Error Resume Next
            xlsBook.Close()
            xlsBook = Nothing
            Excel_App_Close()
            On Error GoTo 0
            Cursor = Cursors.Default
            Exit Sub
        Else
            'Sheet表示選択
            '----------------
            Sheet_Max = xlsBook.WorkSheets.Count
            ' Sheet_Max is fixed when the loop starts, and SheetCnt steps back after each delete
            ' so the sheet that slides into that slot is checked next. Example: A,B1,B2,C deletes
            ' B1 and then B2 at index 2. It checks C and then hits an index error at 3, which ends
            ' the loop.
            For SheetCnt = 1 To Sheet_Max

                On Error Resume Next
                xlsSheet = xlsBook.WorkSheets(SheetCnt)

                If Err.Number <> 0 Then
                    On Error GoTo PrintDuctSyuList_Err
                    Exit For
                End If

                On Error GoTo PrintDuctSyuList_Err

                xlsSheet.Activate()

                If AnsiLeftB(xlsSheet.Name, 1) = "B" Then    'シートの先頭
                    xlsSheet.Delete()
                    SheetCnt = SheetCnt - 1
                End If

            Next SheetCnt
        End If

        On Error Resume Next
        Sheet_Max = xlsBook.WorkSheets.Count 'Sheet数
        ' After the deletions, the first remaining sheet is activated so the saved or shown book
        ' opens on it.
        If Sheet_Max > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
        End If
        On Error GoTo 0

        If strTarget <> "Excel" And strTarget <> "ExcelAll" Then
            ' Preview and print act on the first workbook of the Excel instance, made visible
            ' first. Errors from either are ignored.
            xlsBook = xlsApp.Workbooks(1)
            xlsBook.WorkSheets(1).Select()
            'EXCEL画面表示
            '----------------
            xlsBook.Application.Visible = True
            On Error Resume Next
            If strTarget = "PREVIEW" Then
                xlsApp.Workbooks(1).WorkSheets.PrintPreview() ' プレビュー出力
            Else
                xlsApp.Workbooks(1).WorkSheets.printout(Preview:=False) '普通の印刷出力
            End If
            On Error GoTo 0
        End If

        If strTarget = "Excel" Or strTarget = "ExcelAll" Then
            'ファイルをセーブする
            '--------------------
            xlsBook.Save()
        End If

        ' For preview and print the book is closed unsaved; alerts are off, so no save prompt
        ' appears.
        xlsBook.Close()
        xlsBook = Nothing
        Excel_App_Close()
        Cursor = Cursors.Default

        If strTarget = "Excel" Or strTarget = "ExcelAll" Then
            If strTarget = "ExcelAll" Then
                '終了メッセージなし
            Else
                MsgBox("Excel出力が終了しました", MsgBoxStyle.OkOnly, "ダクト総長一覧表")

                'NOVA見積書
                If gIni.intEcoMode = 1 Or gIni.intEcoMode = 0 Then
                    If MsgBox("Excelを起動して、出力ﾌｧｲﾙを開きますか？" & vbCrLf, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "機器一覧表") = MsgBoxResult.Yes Then
                        strFileName = gstrBookName
                        strFileName = """" & strFileName & """"
                        ret = SplitStringByDelimiter(strFileName, astrSplit, "\")
                        strCmp = astrSplit(ret - 1)
                        strCmp = StrConv(strCmp, vbUpperCase)
                        ret = SplitStringByDelimiter(strCmp, strKeta, ".")
                        strSCmp = StrConv(strKeta(ret - 1), vbUpperCase)

                        MyShell = New System.Text.StringBuilder(255)
                        ' FindExecutable returns a value above 32 on success. The file path is
                        ' quoted so that paths with spaces reach Shell intact.
                        ret = FindExecutable(strFileName, Nothing, MyShell)
                        If ret > 32 Then
                            strPath = (MyShell.ToString)
                            strFileName = gstrBookName
                            strFileName = """" & strFileName & """"
                            Shell(strPath & " " & strFileName, AppWinStyle.NormalFocus)
                        End If
                    End If
                End If

            End If

            ' After the tmp_up2 retry, the finished file is copied back over the intended Doc
            ' path, with errors ignored.
            If intCnt = 1 Then
                '------------------------------------------------------------------------------------
                ' ﾃﾝﾌﾟﾚｰﾄをデータをコピーする。
                '------------------------------------------------------------------------------------
                On Error Resume Next
                My.Computer.FileSystem.CopyFile(gstrBookName, gstrBookNameSave, True)
                On Error GoTo 0
            End If
        Else
            '作成ファイル削除
            '----------------
            If gIni.intEcoMode = 1 And strTarget = "PRINTER" Then
                '精算書と同様にworkファイル削除

                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            Else
                On Error Resume Next
                My.Computer.FileSystem.DeleteFile(gstrBookName)
                On Error GoTo 0
            End If

        End If

        Exit Sub

PrintDuctSyuList_Err:
        ' The message is built first, because On Error GoTo -1 resets the active error. Cleanup
        ' then runs under Resume Next, closing the book unsaved and releasing Excel before the
        ' message is shown.
        strMsg = "PrintDuctSyuList ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        On Error GoTo -1
        On Error Resume Next
        Cursor = Cursors.Default
        If Not xlsBook Is Nothing Then
            xlsBook.Close(False)
            xlsBook = Nothing
        End If
        If Not xlsApp Is Nothing Then Excel_App_Close()
        On Error GoTo 0
        MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.Title)
        On Error GoTo 0

    End Sub


End Class
