' Prints or previews the whole set of plan drawings, either the application plan (intType 1) or
' the customer plan. PrintZumenAll sets colour and title state through basZumen and may sync the
' drawing checkboxes and ask which drawings to use. It then shows a wait message, records printer
' or preview in gcintPrnSw, and adds revision and legend text. It chooses A4 or A3 landscape paper
' on PrintDocument1 before printing or previewing, leaving the mode in mintType and the paper
' choice in mintA3. Afterwards it resets the shared switches and restores the form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing   'ADD 2020/06/22 印刷用名前空間参照
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Function"

    ''' <summary>
    ''' strTarget "PRINTER" sends output to a printer and any other value opens the preview; intType
    ''' 1 selects the application plan, and any other value the customer plan after
    ''' SetReadRevision(0).
    ''' </summary>
    Private Sub PrintZumenAll(ByRef strTarget As String, ByRef intType As Short)

        Dim r, i As Short
        Dim res As DialogResult
        Dim doc As PrintDocument

        '背景色の設定
        Call basZumen.SetDuctColorMode(intType)

        'タイトル枠の設定
        Call basZumen.SetPlanTitleFlg()

        'Added 2015/12/28 半径ダクト分離モード
        gintHanreiBunri = 0
        'Added 2015/12/28 半径ダクト表示モード
        gintHanreiDisp = 0

        'プラン図モードの設定ダイアログ
        If (L_W.AllPrintSw = 1) Or (L_W.AllPrintSw = 2) Then
            '表示を行わない場合
        Else
            ' Unless AllPrintSw is 1 or 2, each of the four chkZumenA boxes (indexes 0 to 3) is
            ' copied into chkZumen, so the choices start from those settings.
            For i = 0 To 3
                'チェックボックスの設計図番がある場合
                If chkZumenA(i).Checked = True Then
                    'チェックする
                    chkZumen(i).Checked = True
                Else
                    chkZumen(i).Checked = False
                End If
            Next i
        End If

        '図面が1つの場合は画面に表示させない
        If (L_W.ZumenCnt = 1) Then
        Else
            'データ入力継承の場合は表示しない
            If (L_W.AllPrintSw = 1) Or (L_W.AllPrintSw = 2) Then GoTo ProcEnd
            'プラン図モードの設定ダイアログ
            frmChkZumen.intZumenMode = intType
            ' Cancel leaves the sub before the wait message, gcintPrnSw or the paper settings are
            ' touched, so there is nothing to restore.
            res = frmChkZumen.ShowDialog
            frmChkZumen.Dispose()
            If (res = DialogResult.Cancel) Then    'キャンセルが押されたときは終了
                Exit Sub
            End If
        End If

' Reached by falling through and by the GoTo when AllPrintSw is 1 or 2, which skips the dialog.
ProcEnd:
        If (intType = 1) Then
            lblMess.Text = "申請用プラン図出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
        Else
            lblMess.Text = "客先用プラン図出力中・・・" & vbCrLf & " - しばらくお待ち下さい - "
            '優先判定
            Call SetReadRevision(0)
        End If
        fraMess.Visible = True
        lblProcess.Text = ""
        lblProcess.Visible = True
        fraMess.BringToFront()
        ' DoEvents lets the message frame paint before the form is disabled for the long output
        ' run.
        System.Windows.Forms.Application.DoEvents()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Enabled = False

        '出力先の設定
        If strTarget = "PRINTER" Then
            ' gcintPrnSw is 1 for printer output and 2 for preview, and it is reset to 0 once
            ' output ends.
            gcintPrnSw = 1
        Else
            gcintPrnSw = 2
        End If

        '改訂、コメント文の設定
        Call AddZukeiTextComent()

        '設備機器設置予定、ミスト散布区域の凡例文の設定
        Call AddZukeiTextMist()

        ''ADD 2020/06/22 A3モード判定を組内データで比較する変更に伴い追加 START-------------------------
        'A3のモードを "0"に初期化
        mintA3 = 0
        'プリントドキュメントオブジェクト生成
        doc = PrintDocument1
        '[A4]を設定 
        For Each s As PaperSize In doc.PrinterSettings.PaperSizes
            ' The first A4 size the printer reports is taken; if none is listed, the previous
            ' paper size stays, and landscape is set either way.
            If s.Kind = PaperKind.A4 Then
                doc.DefaultPageSettings.PaperSize = s
                Exit For
            End If
        Next
        doc.DefaultPageSettings.Landscape = True
        'A3印刷のモード判定が印刷する場合
        If chkPrnSize.Checked = False Then
            '[A3]を設定 
            For Each s As PaperSize In doc.PrinterSettings.PaperSizes
                ' With chkPrnSize unchecked, A4 is replaced and mintA3 becomes 1 only when the
                ' printer lists an A3 size; otherwise A4 stays with mintA3 at 0.
                If s.Kind = PaperKind.A3 Then
                    doc.DefaultPageSettings.PaperSize = s
                    mintA3 = 1
                    Exit For
                End If
            Next
            doc.DefaultPageSettings.Landscape = True
        End If
        ''ADD E N D   2020/06/22 A3モード判定を組内データで比較する変更に伴い追加---------------------

        'プラン図モードの設定
        mintType = intType

        If strTarget = "PRINTER" Then

            ' AllPrintSw 0 shows the print dialog, and any other value prints straight to the
            ' current printer.
            If L_W.AllPrintSw = 0 Then '一括出力/自動算定以外はダイアログを表示する
                'プリンタの設定
                PrintDialog1.PrinterSettings = New PrinterSettings()
                ' Only the chosen printer name is copied, and because paper sizes come from the
                ' printer, the A4/A3 choice is repeated against it. On cancel nothing prints, but
                ' the cleanup below still runs.
                res = PrintDialog1.ShowDialog()
                If res = DialogResult.OK Then

                    'プリンタ名の設定
                    PrintDocument1.PrinterSettings.PrinterName = PrintDialog1.PrinterSettings.PrinterName

                    ''ADD 2020/06/22 A3モード判定を組内データで比較する変更に伴い追加 START-------------------------
                    'A3のモードを "0"に初期化
                    mintA3 = 0

                    'プリントドキュメントオブジェクト生成
                    doc = PrintDocument1
                    '[A4]を設定 
                    For Each s As PaperSize In doc.PrinterSettings.PaperSizes
                        If s.Kind = PaperKind.A4 Then
                            doc.DefaultPageSettings.PaperSize = s
                            Exit For
                        End If
                    Next
                    doc.DefaultPageSettings.Landscape = True
                    'A3印刷のモード判定が印刷する場合
                    If chkPrnSize.Checked = False Then
                        '[A3]を設定 
                        For Each s As PaperSize In doc.PrinterSettings.PaperSizes
                            If s.Kind = PaperKind.A3 Then
                                doc.DefaultPageSettings.PaperSize = s
                                mintA3 = 1
                                Exit For
                            End If
                        Next
                        doc.DefaultPageSettings.Landscape = True
                    End If
                    ''ADD E N D   2020/06/22 A3モード判定を組内データで比較する変更に伴い追加---------------------

                    'プリント出力
                    PrintDocument1.Print()
                End If

            Else
                'プリント出力
                PrintDocument1.Print()
            End If

        Else
            'プリントビュー
            ' Mono's preview leaves its own print controller on the document (.NET's hands the document's back once the
            ' pages are made): it is kept here and handed back after the preview, so a later print reaches the printer.
            Dim ctlPrint As PrintController = PrintDocument1.PrintController
            PrintPreviewDialog1.Document = PrintDocument1
            ' ZumenID is 1 before the preview and is set back to 1 after either path.
            L_W.ZumenID = 1
            PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen 'Ver1.4.4 2010/01/18 追加
            ' The preview window's position and size are taken from the gIni values.
            PrintPreviewDialog1.Left = gIni.lngLeft
            PrintPreviewDialog1.Top = gIni.lngTop
            PrintPreviewDialog1.Width = gIni.lngWidth
            PrintPreviewDialog1.Height = gIni.lngHeight

            PrintPreviewDialog1.ShowDialog()
            PrintDocument1.PrintController = ctlPrint
        End If

        gcintPrnSw = 0
        L_W.ZumenID = 1

        ' The message frame is hidden and the form restored on every path that reaches here,
        ' including a cancelled print dialog.
        fraMess.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True

    End Sub

#End Region '----------------------------------------------------------------------------------------------------------------

End Class
