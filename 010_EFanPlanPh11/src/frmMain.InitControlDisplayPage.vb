' Sets up the form's print page. InitiailizeControl fills the indexed control arrays from the
' separately declared controls, opens the master database, creates the zip object and shows or
' hides controls by plan number. DisplayPage writes the Excel help text to match the installed
' Excel version. It builds the window caption from the management number, project name and, in eco
' mode, the frequency and group name. It then closes the two auto-master connections it opened.
' The arrays must be filled before any handler indexes them.
Option Strict Off
Option Explicit On

Imports System

Imports System.Data.SqlClient

Imports C1.C1Zip

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    Public WithEvents chkKyokuPrn As System.Windows.Forms.CheckBox
    Public WithEvents cmdPlanDel As System.Windows.Forms.Button
    Public WithEvents fraZumenA As System.Windows.Forms.GroupBox
    Public WithEvents chkZumenA_3 As System.Windows.Forms.CheckBox
    Public WithEvents chkZumenA_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkZumenA_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkZumenA_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkSyu_6 As System.Windows.Forms.CheckBox
    Public WithEvents chkSyu_7 As System.Windows.Forms.CheckBox
    Public WithEvents chkSyu_8 As System.Windows.Forms.CheckBox
    Public WithEvents leadSub As AxTalsaZa.AxLEAD
    Public WithEvents chkSankou As System.Windows.Forms.CheckBox
    Public WithEvents lblProcess As Label
    Public WithEvents chkSyu_9 As CheckBox
    Public WithEvents chkENE_1 As CheckBox
    Public WithEvents chkENE_0 As CheckBox

    ''' <summary>
    ''' Each array slot gets the control whose suffix matches its index, so cmdPreview(3) is
    ''' cmdPreview_3. That gives 10 preview, 7 print, 3 Excel and 2 JPEG buttons, plus 10 type and 4
    ''' + 4 drawing checkboxes.
    ''' </summary>
    Private Sub InitiailizeControl()

        '**カーソル（モジド)**
        Me.Cursor = Cursors.WaitCursor


        ''Static-series

        optTax(0) = optTax_0
        optTax(1) = optTax_1

        cmdPreview(0) = cmdPreview_0
        cmdPreview(1) = cmdPreview_1
        cmdPreview(2) = cmdPreview_2
        cmdPreview(3) = cmdPreview_3
        cmdPreview(4) = cmdPreview_4
        cmdPreview(5) = cmdPreview_5
        cmdPreview(6) = cmdPreview_6
        cmdPreview(7) = cmdPreview_7
        cmdPreview(8) = cmdPreview_8
        cmdPreview(9) = cmdPreview_9


        cmdPrint(0) = cmdPrint_0
        cmdPrint(1) = cmdPrint_1
        cmdPrint(2) = cmdPrint_2
        cmdPrint(3) = cmdPrint_3
        cmdPrint(4) = cmdPrint_4
        cmdPrint(5) = cmdPrint_5
        cmdPrint(6) = cmdPrint_6

        cmdExcel(0) = cmdExcel_0
        cmdExcel(1) = cmdExcel_1
        cmdExcel(2) = cmdExcel_2

        cmdJpeg(0) = cmdJpeg_0
        cmdJpeg(1) = cmdJpeg_1

        chkSyu(0) = chkSyu_0
        chkSyu(1) = chkSyu_1
        chkSyu(2) = chkSyu_2
        chkSyu(3) = chkSyu_3
        chkSyu(4) = chkSyu_4
        chkSyu(5) = chkSyu_5
        chkSyu(6) = chkSyu_6
        chkSyu(7) = chkSyu_7
        chkSyu(8) = chkSyu_8
        chkSyu(9) = chkSyu_9

        chkZumen(0) = chkZumen_0
        chkZumen(1) = chkZumen_1
        chkZumen(2) = chkZumen_2
        chkZumen(3) = chkZumen_3

        chkZumenA(0) = chkZumenA_0
        chkZumenA(1) = chkZumenA_1
        chkZumenA(2) = chkZumenA_2
        chkZumenA(3) = chkZumenA_3

        '////////////////////////////////////////////////////////////////////////////////////////////////
        Me.KeyPreview = True

        Call OpenMstDB() '(2015/09/30)

        Me.leadSub.Visible = False

        ' The box is unchecked before its visibility is decided, so a hidden box never carries a
        ' check.
        chkKyokuPrn.Checked = False
        ' The checkbox appears only when PlanNo is exactly 80. cmdPlanTitle further down appears
        ' for every plan number from 80 up.
        If L_W.PlanNo = 80 Then
            chkKyokuPrn.Visible = True
        Else
            chkKyokuPrn.Visible = False
        End If

        L_W.Kyoku_PQ = 0

        ' A new C1ZipFile is created on every call and replaces whatever m_Zip held before.
        m_Zip = New C1ZipFile

        fraZumen.Visible = False
        fraZumenA.Visible = False
        txtPlanName.Visible = False
        lblStatic9_6.Visible = False
        lblPlanName.Visible = False
        lblStatic9_5.Visible = False
        Label5.Visible = False
        cmdWeb.Visible = False
        ''2015/07/23
        ''見積計算書の仕様
        Me.panKiki.Width = Me.panPlan1.Width


        'グループ名　使わないから
        lblStatic9_11.Visible = False

        ''2015/07/23
        ''見積計算書の仕様
        cmdPrint_6.Visible = False

        lblProcess.Text = ""

        ' Centres the message frame on the form. For example, a form height of 600 and a frame
        ' height of 100 give a Top of 250. Option Strict Off lets the Double result go straight
        ' into the Integer property.
        fraMess.Top = Me.Height / 2 - fraMess.Height / 2
        fraMess.Left = Me.Width / 2 - fraMess.Width / 2

        If L_W.PlanNo < 80 Then
            Me.cmdPlanTitle.Visible = False
        Else
            Me.cmdPlanTitle.Visible = True
        End If

        '**カーソル（モジド)**
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' 印刷ボタンの表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DisplayPage()

        '/////////////////////////////////////////////////////////////////////////////////////////////////////
        '////比較でみてるのならだめにする（印刷）本来の表示位置にする
        lblHelp_2.Left = 50
        ' Puts the help label back at its fixed print-page position, whatever position it was
        ' given elsewhere.
        lblHelp_2.Top = 520

        GetExcelVer()
        ' GetExcelVer sets mintExcelVer. Version 12 and above gets the .XLSX names; anything lower
        ' gets .XLS. The example path is built from the configured data folder.
        If mintExcelVer >= 12 Then
            lblHelp_2.Text = "Excel出力で作成されたﾌｧｲﾙは 以下のように格納されます。" & vbCrLf & "　フォルダ：" & vbCrLf & "　　　Dataフォルダの下にある管理番号のフォルダの下のDocフォルダ（転送前は Workフォルダーの下）" & vbCrLf & "　ファイル名：" & vbCrLf & "　　　見積書 　　･･･・ (管理番号) + (見積.XLSX)" & vbCrLf & "　　　換気計算書 ･･･・ (管理番号) + (換気計算.XLSX)" & vbCrLf & "（例）管理番号 1204001 の場合" & vbCrLf & "   " & gIni.strDataFolder & "\1204001\Doc\1204001見積.XLSX"
        Else
            lblHelp_2.Text = "Excel出力で作成されたﾌｧｲﾙは 以下のように格納されます。" & vbCrLf & "　フォルダ：" & vbCrLf & "　　　Dataフォルダの下にある管理番号のフォルダの下のDocフォルダ（転送前は Workフォルダーの下）" & vbCrLf & "　ファイル名：" & vbCrLf & "　　　見積書 　　･･･・ (管理番号) + (見積.XLS)" & vbCrLf & "　　　換気計算書 ･･･・ (管理番号) + (換気計算.XLS)" & vbCrLf & "（例）管理番号 1204001 の場合" & vbCrLf & "   " & gIni.strDataFolder & "\1204001\Doc\1204001見積.XLS"
        End If

        Me.Text = "V-upⅢ いい換気プラン - 印刷"
        Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
        ' For example, management number 1204001 with a blank project name gives "V-upⅢ いい換気プラン -
        ' 印刷 - (1204001)". The name is appended only when it is non-blank after trimming.
        If Trim(L_W.Kenmei) <> "" Then Me.Text = Me.Text & " - " & L_W.Kenmei

        ' Both connections opened here are closed again at the end of this method.
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()

        '** 動作環境によりメニューの設定(２０１６・０２・１９）
        If gIni.intEcoMode = 1 Then '標準インバーターでのみジグループを表示 2016.4.15
            Me.Text = Me.Text & " - " & L_W.Hz & "Hz"
            Dim pstrGroupName As String
            pstrGroupName = "標準"

            ' Group 1 reads from the PES database; any other group number reads from the SP
            ' database.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            ' Rows come ordered by RecNo, and the loop takes only the first GroupName. If no row
            ' matches, the caption keeps the default "標準".
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo" '(2017/07/18)ACHを設置
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

            Do While gdbRDMstHinAuto.Read()
                pstrGroupName = Trim(gdbRDMstHinAuto.Item("GroupName").ToString)
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()

            Me.Text = Me.Text & " - " & pstrGroupName
        End If

        ' Each connection is closed only when it is open, so a connection that failed to open is
        ' left alone.
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoPESDatabase.Close()
        End If

        Me.stbMain.Items(0).Text = "【印刷】　見積書、換気計算書、確認申請用換気プラン図、お客様提案換気プラン図を印刷します。"

        ' Focus goes to the first preview button, which means the arrays must already be filled by
        ' InitiailizeControl.
        cmdPreview(0).Focus()

        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then
            gcnMstHinAutoSPDatabase.Close()
        End If

    End Sub

End Class
