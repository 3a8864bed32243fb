' Sets up and runs one hidden processing pass of the form, driven by the SUB08.DAT file in the
' user folder. Load adjusts the gIni mode flags from gMesc.MescMode, opens the master DB and marks
' Tag "Initialize". The first Activated then sizes the grids, reads up to eight parameter lines
' from the DAT file and validates them. If they are invalid, or the project database file is
' absent, it rewrites the DAT file as "-9" and closes. Otherwise it opens the project and master
' databases and calls cmdMode_Click for the chosen mode, which prepares the calculation grids and
' runs ExcelEne before calling Cancel.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Activated stores these three buttons in cmdMode(0) to cmdMode(2), so that mintMode can pick
    ''' one of them as the sender for cmdMode_Click.
    ''' </summary>
    Public WithEvents cmdMode_2 As System.Windows.Forms.Button
    Public WithEvents cmdMode_1 As System.Windows.Forms.Button
    Public WithEvents cmdMode_0 As System.Windows.Forms.Button

    ''' <summary>
    ''' KeyPreview lets the form receive key events before its child controls do. The wait cursor is
    ''' shown while OpenMstDB runs.
    ''' </summary>
    Private Sub InitiailizeControl()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        With Me
            .KeyPreview = True
        End With

        Call OpenMstDB()


        '----- 20060529 -----
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' The ExcelEne call below is selected by mintMode, which comes from the DAT file, not by the
    ''' button name.
    ''' </summary>
    Private Sub cmdMode_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        ' ----------------------------------
        '   Modeボタン押下時
        ' ----------------------------------
        Dim i As Short
        Dim index As Short
        Dim strCtlIndex As Object

        ' Sender.name is late-bound under Option Strict Off. A name that matches none of the three
        ' buttons leaves index at 0.
        strCtlIndex = Sender.name
        If strCtlIndex = "cmdMode_0" Then
            index = 0
        ElseIf strCtlIndex = "cmdMode_1" Then
            index = 1
        ElseIf strCtlIndex = "cmdMode_2" Then
            index = 2
        End If

        ' ***** 計算数値初期化 *****
        Call SetMathMethod()


        Call ReadRoomData(flexRoom, 99)

        ' The main area grid gets 11 by 11 cells with one fixed header row and one fixed header
        ' column, which leaves 10 by 10 data cells.
        With flexAreaCalc
            .Rows.Count = 11
            .Cols.Count = 11
            .Rows.Fixed = 1
            .Cols.Fixed = 1
        End With

        i = 0
        ' Collecting the seven grids in flexAreaCalcArea lets the loop size grids 1 to 6 together.
        ' Index 0 is sized separately above and gets one row fewer.
        flexAreaCalcArea(0) = flexAreaCalc
        flexAreaCalcArea(1) = flexAreaCalc_1
        flexAreaCalcArea(2) = flexAreaCalc_2
        flexAreaCalcArea(3) = flexAreaCalc_3
        flexAreaCalcArea(4) = flexAreaCalc_4
        flexAreaCalcArea(5) = flexAreaCalc_5
        flexAreaCalcArea(6) = flexAreaCalc_6

        For i = 1 To 6
            With flexAreaCalcArea(i)
                .Rows.Count = 12
                .Cols.Count = 11
                .Rows.Fixed = 1
                .Cols.Fixed = 1
            End With
        Next

        Call CalcFloor()

        '--- 2006/11/20 ---
        '   表計算が必須の為ここかへ
        Call EneSheetCreate()
        Call GetExcelVer()
        '-----------------------------

        If flexEneCalcSheet.Rows.Count > 1 Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Select Case mintMode
                Case 2
                    ExcelEne(2)
                Case 1

                    ' Only mode 1 shows the form before calling ExcelEne.
                    Me.Show()

                    ExcelEne(1)
                Case 0
                    ExcelEne(0)
            End Select
        End If
        ' The default cursor is restored whether or not ExcelEne ran, and Cancel is called in
        ' every mode.
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Call Cancel()

    End Sub


    '/////////////////////////////////////////////////////////////////////////////////
    '//
    '//   フォームアクティベート
    '/////////////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim fnum As Short
        Dim i As Short
        Dim strFilePass As String
        Dim strBUFFER() As String

        ' Activated fires every time the form gains focus, so this Tag guard limits the setup to
        ' the first activation after Load.
        If Me.Tag = "Initialize" Then
            ' Tag is cleared at once, so an activation raised during the work below, such as
            ' Me.Show in mode 1, does not repeat it.
            Me.Tag = ""
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' 画面SIZE変更 20060425 
            Me.Height = 0
            ' A zero size together with Opacity 0 keeps the form out of sight while it processes.
            Me.Width = 0

            ' TRANSPARENT
            Opacity = 0

            cmdMode(0) = cmdMode_0
            cmdMode(1) = cmdMode_1
            cmdMode(2) = cmdMode_2

            With flexRoom
                ' flexRoom has two fixed header rows, which leaves one data row, and 31 unfixed
                ' columns.
                .Rows.Count = 3
                .Cols.Count = 31
                .Rows.Fixed = 2
                .Cols.Fixed = 0
            End With

            With flexSelect
                .Rows.Count = 3
                .Cols.Count = 46
                .Visible = 0
            End With


            With flexOther
                .Rows.Count = 2
                .Cols.Count = 23
                .Visible = 0
            End With

            With flexConn
                .Visible = 0
                .Rows.Count = 1
                .Cols.Count = 10
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With

            With flexBuzaiVHS
                .Rows.Count = 1
                .Cols.Count = 12
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With

            With flexBuzaiKitchen
                .Rows.Count = 1
                .Cols.Count = 17
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With

            ReDim strBUFFER(7)
            ' Both values default to 1 when the DAT file ends before its seventh or eighth line.
            mintENEONE_A = 1
            mintENEONE_B = 1

            ' ***** 引数ファイル・オープン *****
            strFilePass = gIni.strUserFolder & "\SUB08.DAT"
            ' When the DAT file is missing, Cancel is called and no "-9" reply is written.
            If My.Computer.FileSystem.FileExists(strFilePass) = False Then
                Call Cancel()
                Exit Sub
            End If

            mstrKanriNo = ""
            ' mstrKanriNo and mintMode are reset so the check below can detect a short file.
            ' mintPlanNo is not reset here.
            mintMode = -1

            fnum = FreeFile()

            ' The file is locked against other readers and writers while it is being read.
            FileOpen(fnum, strFilePass, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

            ' Line order in the file: KanriNo, mode, plan number, device name, color mode, paper
            ' bin, ENEONE_A, ENEONE_B. Reading stops at EOF, so the fields after the last line
            ' read keep their earlier values.
            For i = 0 To 7
                If Not EOF(fnum) Then
                    strBUFFER(i) = LineInput(fnum)

                    ' ***** 変数へセット *****
                    Select Case i
                        Case 0
                            mstrKanriNo = Trim(strBUFFER(i))
                        Case 1
                            mintMode = CIntSafty(strBUFFER(i))
                        Case 2
                            mintPlanNo = CIntSafty(strBUFFER(i))
                        Case 3
                            mstrDeviceName = Trim(strBUFFER(i))
                        Case 4
                            mintColorMode = CIntSafty(strBUFFER(i))
                        Case 5
                            mintPaperBin = CIntSafty(strBUFFER(i))
                        Case 6
                            mintENEONE_A = CIntSafty(strBUFFER(i))
                        Case 7
                            mintENEONE_B = CIntSafty(strBUFFER(i))
                    End Select
                Else
                    Exit For
                End If
            Next

            FileClose(fnum)

            ' ***** パラメータチェック *****
            If mstrKanriNo = "-9" Or _
                    mintMode = -1 Or _
                    mintPlanNo = 0 Then
                ' ***** ＤＡＴファイル削除 *****
                strFilePass = gIni.strUserFolder & "\SUB08.DAT"
                If My.Computer.FileSystem.FileExists(strFilePass) = True Then
                    ' The DAT file is deleted and then recreated as a single "-9" line, the same
                    ' value this check rejects as a KanriNo.
                    My.Computer.FileSystem.DeleteFile(strFilePass)
                End If

                fnum = FreeFile()

                FileOpen(fnum, strFilePass, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

                PrintLine(fnum, "-9")

                FileClose(fnum)

                ' ***** Program End *****
                Me.Close()
                Exit Sub
            End If

            ' 管理ファイルの確認
            If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then
                ' ***** ＤＡＴファイル削除 *****
                strFilePass = gIni.strUserFolder & "\SUB08.DAT"
                If My.Computer.FileSystem.FileExists(strFilePass) = True Then
                    My.Computer.FileSystem.DeleteFile(strFilePass)
                End If

                fnum = FreeFile()

                FileOpen(fnum, strFilePass, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

                PrintLine(fnum, "-9")

                FileClose(fnum)

                ' ***** Program End *****
                Me.Close()

                Exit Sub
            End If

            ' DB Close
            If gcnDatabase.State = ConnectionState.Open Then
                ' The shared connection is closed first, so OpenKenDB starts from a closed state.
                gcnDatabase.Close()
            End If

            ' Open DB
            OpenKenDB(mstrKanriNo, gIni.strWorkFolder)
            ' When Open_Check fails, the connection is closed and Cancel is called. The DAT file
            ' is not rewritten in this case.
            If (Open_Check() = False) Then

                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                End If
                Call Cancel()
                Exit Sub
            End If

            ' 中央DBオープン
            OpenMstDB()

            ' ***** 自動選定用ＤＢ・オープン *****
            ' 電動機マスタＤＢ
            OpenAutoPESDB()

            ' ***** 自動選定用ＤＢ・オープン *****
            ' Ｖベルトマスタ
            OpenAutoSPDB()

            ' 管理Ｎｏ
            L_W.KanriNo = mstrKanriNo

            ' PlanNO
            L_W.PlanNo = mintPlanNo

            Me.Tag = ""

            ' モード出力
            Call cmdMode_Click(cmdMode(mintMode), New System.EventArgs())

            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//
    '//   フォームロード
    '//
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'フォームの表示位置を、画面中央にする。
        Me.StartPosition = FormStartPosition.CenterScreen

        ' fraSyori is placed at a fixed offset within the form.
        fraSyori.Top = 7
        fraSyori.Left = 12

        '画面処理と、MESCが異なる部分をモード設定において吸収する。
        If gMesc.MescMode <> "" Then
            ' "119" sets eco mode only. "2" also sets intCustomer, and "3" also sets intEigyou.
            ' Any other value leaves gIni unchanged.
            If gMesc.MescMode = "119" Then
                'ユーザー選定
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then
                'ユーザーカスタマー
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then
                '営業用
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If

        End If
        Call InitiailizeControl()

        ' Tag is set last, so the setup in Activated runs only after Load has finished.
        Me.Tag = "Initialize"

    End Sub
End Class
