' Prepares the planning page of the main form. It builds the window title from the current plan's
' number and name. In eco mode it also adds the frequency and a plan group name read from a
' product master database chosen by group number. It then shows the status hint, switches the
' drawing mode, applies the saved zoom button and sets the symbol-ratio spinner from the active
' tab. Plan data and settings must be loaded first because it reads them.
Option Strict Off
Option Explicit On

Imports EFanPlanPh06.basFigure
Imports EFanPlanPh06.basFanPlanning
Imports EFanPlanPh06.basZumen


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub DisplayPage()
        Me.Text = "V-upⅢ いい換気プラン - プランニング"

        '## 2004.01.23 コメント
        'displayPage []
        ' 機能 : ページの表示命令・標準デフォルト書き込みｔ
        ' 返り値 : なし
        ' 機能説明 :ページの表示命令・標準デフォルト書き込み
        ' 備考 :
        Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
        ' The name is added to the title only when it is not blank after trimming.
        If Trim(L_W.Kenmei) <> "" Then
            Me.Text = Me.Text & " - " & L_W.Kenmei
        End If

        If gIni.intEcoMode = 1 Then
            Me.Text = Me.Text & " - " & L_W.Hz & "Hz"
            Dim grpName As String = "標準"

            ' Group number 1 reads from the PES connection, and any other number reads from the SP
            ' connection.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

            ' Only the first row in RecNo order is used, and if no row comes back the title keeps
            ' the default "標準".
            Do While gdbRDMstHinAuto.Read()
                grpName = Trim(gdbRDMstHinAuto("GroupName").ToString())
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()

            Me.Text = Me.Text & " - " & grpName
        End If

        stbMain.Items(0).Text = "【プランニング】　ダクトシステムの機器、部材、ダクトを配置します。"

        basZumen.ChangeMode(0)
        ' intScaleType counts from one, so a value of 1 selects toolbar item 0.
        CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = True
        ZoomAlign(CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton))

        ' 機能 : 再作図後にファイルオープン中の図面の見掛け倍率を再計算する
        ' 返り値 : なし
        ' 機能説明 : スクリーンの大きさが変わってセンターが変わった時に表示
        '            倍率を再計算する。画面モードで使う。
        ' 備考 : msngRatioはLEADのプロパティから取り出す。
        Dim ti As Short
        ti = Me.TabControl.SelectedIndex

        ' The ratio is displayed width over source width, so 800 over 1600 gives 0.5.
        msngRatio = leadMain(ti).DstWidth / leadMain(ti).SrcWidth

        'plan28以降ボタンの順番が変わるため、全機器を非表示にチェックをいれる(№60)
        Dim i As Short = 4

        CType(Me.tlbMain.Items(i), System.Windows.Forms.ToolStripButton).Checked = False
        CType(Me.tlbMain.Items(i - 1), System.Windows.Forms.ToolStripButton).Checked = True

        With KigouRatioUpDown
            .Minimum = 30 '30%
            .Maximum = 1000 '1000%
            .Increment = 10
        End With

        'plan36 KigouRatioを現在選択されているタブの値に設定する。
        gsngKigouRatio = gsngKigouRatio06(ti)
        ' The ratio is kept as a fraction and shown as a percent, so 1.2 shows 120, which must
        ' fall inside the 30 to 1000 range set above.
        Me.KigouRatioUpDown.Value = gsngKigouRatio * 100

        mintFormStart = 1
    End Sub

End Class
