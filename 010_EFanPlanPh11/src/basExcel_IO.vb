' Starts and stops a late-bound Excel instance through COM and records its major version in
' mintExcelVer. Excel_App_Open and GetExcelVer both try the generic ProgID first and then a
' versioned one. When the ini flag is set, both clamp the version to 11. Closing quits the
' instance and then calls ProcessCheck, which kills Excel processes that have no window.
Imports VB = Microsoft.VisualBasic
Module basExcel_IO
    '---------------------------------------------------------------------
    ' Excel定数 (*)2002対応
    '---------------------------------------------------------------------
    Public mintExcelVer As Short = 0           'add '02.04.16
    '------------------------------------------------------------
    ' 機能      :Excelアプリケーション起動関数
    ' 返り値    :True-OK,False-ERR
    '   strTitle    |I   |処理名
    '------------------------------------------------------------
    Function Excel_App_Open(ByVal FRM As System.Windows.Forms.Form, ByVal strTitle As String) As Boolean

        Dim strMsg As String = ""
        Dim ErrSW As Short = 0
        Try
            ' CreateObject binds late, so no Excel interop reference is needed. A failure only
            ' raises the flag for the fallback attempt.
            xlsApp = VB.CreateObject("excel.application")
        Catch ex As Exception
            ErrSW = 1
        End Try
        If ErrSW = 1 Then
            Try
                ' The versioned ProgID is tried only after the generic one has failed.
                xlsApp = VB.CreateObject("excel.application.15")
            Catch ex As Exception
                strMsg = "Excelがｲﾝｽﾄｰﾙされていません。" & vbCrLf & _
                "(" & ex.Message & ")" & vbCrLf & _
                "  （Excel97以上が必要）" & vbCrLf & _
                "  処理を終了します。"
                MsgBox(strMsg, MsgBoxStyle.Critical, strTitle)
                ' The cursor is reset here because the caller may have set a wait cursor before
                ' calling.
                FRM.Cursor = System.Windows.Forms.Cursors.Default
                Excel_App_Open = False
                Exit Function
            End Try
        End If
        ' True is set before the version is read, so an exception while reading the version
        ' propagates instead of returning False.
        Excel_App_Open = True

        ' The version comes back as text such as "16.0". It becomes 16, and when intExcelVerCheck
        ' is 1 it is capped to 11.
        mintExcelVer = CInt(xlsApp.version)     'add '02.04.16
        If gIni.intExcelVerCheck = 1 Then       'add '07.12.08
            If mintExcelVer > 11 Then mintExcelVer = 11
        End If
    End Function


    '------------------------------------------------------------------
    '   機能 : Excelアプリケーション終了関数
    '------------------------------------------------------------------
    Sub Excel_App_Close()
        xlsApp.Quit()
        xlsApp = Nothing
        ProcessCheck()
    End Sub

    '------------------------------------------------------------------
    '   機能 : 立ち上っているEXCELのバージョン番号精査
    '------------------------------------------------------------------
    Sub GetExcelVer()

        Dim ErrSW As Short = 0

        '   Excelアプリケーション起動（インスタンス生成）
        Try
            xlsApp = VB.CreateObject("excel.application")
        Catch ex As Exception
            ErrSW = 1
        End Try
        If ErrSW = 1 Then
            Try
                xlsApp = VB.CreateObject("excel.application.15")
            Catch ex As Exception
                ' Zero records that no Excel instance could be created. No message is shown in
                ' this case.
                mintExcelVer = 0
                Exit Sub
            End Try
        End If
        mintExcelVer = CInt(xlsApp.version)
        If gIni.intExcelVerCheck = 1 Then       'add '07.12.08
            If mintExcelVer > 11 Then mintExcelVer = 11
        End If

        '   Excelアプリケーション終了
        Excel_App_Close()

    End Sub

    Public Sub ProcessCheck()
        ' Excelのプロセス確認
        ' NEXT処理を0.5秒停止
        Dim nStartTime As Integer = System.Environment.TickCount
        ' The half-second pause, with DoEvents, gives the quitting instance time to exit before
        ' the process list is read.
        System.Threading.Thread.Sleep(500)
        '待っている間も画面を更新しておく
        System.Windows.Forms.Application.DoEvents()

        Dim p As System.Diagnostics.Process
        If System.Diagnostics.Process.GetProcessesByName("Excel").Length = 0 Then
            ' 処理中のExcel無し
        ElseIf System.Diagnostics.Process.GetProcessesByName("Excel").Length >= 1 Then
            ' res is fixed to Yes, so the kill loop always runs whenever any Excel process exists.
            Dim res As System.Windows.Forms.DialogResult = DialogResult.Yes
            If res = System.Windows.Forms.DialogResult.Yes Then
                For Each p In System.Diagnostics.Process.GetProcessesByName("Excel")
                    ' An empty main window title matches windowless instances, such as an
                    ' automation instance that has not exited. Any such Excel process is killed,
                    ' including ones started by other programs.
                    If String.Compare(p.MainWindowTitle, "", True) = 0 Then
                        p.Kill()
                    End If
                Next p
            End If
        End If

    End Sub

End Module
