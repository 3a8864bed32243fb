' Opens an existing Excel workbook through a late-bound Excel instance, shows it, prints all its
' worksheets and then closes the workbook and Excel. Excel_App_Open must succeed first because it
' supplies xlsApp, and Excel_App_Close runs both when opening fails and after printing.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '図面全体書込み
    Public Sub PrintAllDoc(ByRef strFname As String, ByRef intSw As Short)

        Dim i As Short
        Dim objExcel As Object
        Dim ObjSheet As Object
        Dim objWorkSheet As Object
        Dim strPath As String
        Dim strMsg As String

        strPath = strFname
        '   ---------<<  Excel起動              >>-----------
        '    エラー時の処理先を指定
        On Error Resume Next
        If Excel_App_Open(Me, "Excel変換") = False Then
            Exit Sub
        End If
        ' objExcel points to the shared xlsApp instance that Excel_App_Open prepared.
        objExcel = xlsApp

        '       ---------<<  最初のExcelをopen         >>-----------
        objWorkSheet = objExcel.Workbooks.Open(FileName:=strPath)
        ' Resume Next is active, so a failed Open is detected only through Err; the message names
        ' gstrBookName rather than strPath.
        If Err.Number <> 0 Then
            strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
            MsgBox(strMsg, MsgBoxStyle.Critical, "Excel変換")
            Me.Cursor = Cursors.Default
            On Error GoTo 0
            Call Excel_App_Close()
            Exit Sub
        End If

        On Error GoTo 0

        Me.Cursor = Cursors.WaitCursor

        On Error Resume Next

        '  ｵｰﾌﾟﾝ中のExcel操作状態にする
        i = objWorkSheet.WorkSheets.Count
        ' Activation happens only when the workbook has sheets, and any error here is ignored.
        If i > 0 Then
            ObjSheet = objWorkSheet.WorkSheets(1)
            ObjSheet.Activate()
            ObjSheet = Nothing
        End If

        On Error GoTo 0

        '   ---------<<  Excel書込み処理            >>-----------
        '   ---------<<  ファイルを保存              >>-----------
        objWorkSheet = objExcel.Workbooks(1)
        objWorkSheet.WorkSheets(1).Select()
        '  Excel画面を表示
        objWorkSheet.Application.Visible = True

        ' Excelに書き込み

        On Error Resume Next 'エラー時の処理先を指定

        ' Print errors are ignored, so the workbook and Excel are still closed afterwards.
        objExcel.Workbooks(1).WorkSheets.printout(Preview:=False)

        objWorkSheet.Close()
        objWorkSheet = Nothing

        Call Excel_App_Close()
        On Error GoTo 0
        Me.Cursor = Cursors.Default
    End Sub
End Class
