' Shows a modal choice of which drawing symbols to erase and reports the result back through
' public fields. The caller may set mintKyokuDel before the dialog loads, then reads mintDelFlg
' and mintKillSyu after it closes. Load sets the defaults, the option handler enables the checkbox
' group only for selective mode, and the OK and Cancel handlers turn the controls into flags.
' mintDelFlg ends as 1 for erase all, 2 for selective and 0 for cancel.
Option Strict Off
Option Explicit On

Public Class diaSymbolKill

    ''' <summary>
    ''' Indices 0 to 4 mirror chkKillSyu_0 to chkKillSyu_4, with 1 meaning the box was checked; the
    ''' array has six slots but index 5 is never written here.
    ''' </summary>
    Public mintKillSyu(5) As Short

    ' 換気プラン変更
    Public mintDelFlg As Short

    ' 局所機器明示
    Public mintKyokuDel As Short = 0 '局所機器描画フラグ

    '----------------------------------------------------------------------
    '	機能：初期処理
    '	引数：なし
    '	戻値：なし
    '	備考：
    '----------------------------------------------------------------------
    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

    End Sub

    '----------------------------------------------------------------------
    '	機能：OKItem（はい）ボタン押下時処理（ダイアログをクローズ）
    '	引数：sender
    '	戻値：なし
    '	備考：
    '----------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' DialogResult プロパティを設定してダイアログを閉じる。

        If optDelFlg_0.Checked = True Then
            ' Erase-all mode clears every per-kind flag, so the caller sees no individual
            ' selection.
            mintDelFlg = 1
            mintKillSyu(0) = 0
            mintKillSyu(1) = 0
            mintKillSyu(2) = 0
            mintKillSyu(3) = 0
            mintKillSyu(4) = 0
        Else
            mintDelFlg = 2
            ' Only checked boxes set a flag, and a box hidden by the eco-mode setting still counts
            ' if it is checked. Example: with the load defaults and mintKyokuDel 0, the flags come
            ' out as 1,1,1,0,1.
            If chkKillSyu_0.Checked = True Then
                mintKillSyu(0) = 1
            End If
            If chkKillSyu_1.Checked = True Then
                mintKillSyu(1) = 1
            End If
            If chkKillSyu_2.Checked = True Then
                mintKillSyu(2) = 1
            End If
            If chkKillSyu_3.Checked = True Then
                mintKillSyu(3) = 1
            End If
            If chkKillSyu_4.Checked = True Then
                mintKillSyu(4) = 1
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    '----------------------------------------------------------------------
    '	機能：CancelItem（いいえ）ボタン押下時処理（ダイアログをクローズ）
    '	引数：sender
    '	戻値：なし
    '	備考：
    '----------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' DialogResult プロパティを設定してダイアログを閉じる。

        Me.mintDelFlg = 0
        ' Cancel zeroes the flags as well, so a caller that reads only the fields also sees
        ' nothing selected.
        mintKillSyu(0) = 0
        mintKillSyu(1) = 0
        mintKillSyu(2) = 0
        mintKillSyu(3) = 0
        mintKillSyu(4) = 0

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    '----------------------------------------------------------------------
    '	機能：ロード時処理
    '	引数：なし
    '	戻値：なし
    '	備考：
    '----------------------------------------------------------------------
    Private Sub diaSymbolKill_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim myGraphics As Graphics = PictureBox1.CreateGraphics()
        ' The system question icon is drawn onto a 32 by 32 bitmap, which then becomes the picture
        ' box image.
        Dim Bmp1ico As New Bitmap(32, 32)
        myGraphics.Dispose()
        myGraphics = Graphics.FromImage(Bmp1ico)
        myGraphics.DrawIcon(SystemIcons.Question, 0, 0)
        myGraphics.Dispose()
        PictureBox1.Image = Bmp1ico

        '題修正整理-(15)
        If (gIni.intEcoMode = 0) Then
            ' In mode 0 the last two symbol kinds are hidden, but their Checked values are still
            ' set below and still read on OK.
            chkKillSyu_3.Visible = False
            chkKillSyu_4.Visible = False
        End If

        optDelFlg_0.Checked = True  '標準

        gpSelect.Enabled = False
        chkKillSyu_0.Checked = True
        chkKillSyu_1.Checked = True
        chkKillSyu_2.Checked = True
        chkKillSyu_3.Checked = False
        chkKillSyu_4.Checked = False

        optDelFlg_0.Text = "全て消す"
        ' Checking this option last makes it the default. If this changes its state, its
        ' CheckedChanged handler runs and enables gpSelect, which was disabled just above.
        optDelFlg_1.Checked = True

        ' A value of 0 pre-checks box 4, and any other value leaves it unchecked.
        If (mintKyokuDel = 0) Then
            chkKillSyu_4.Checked = True '局所機器（局所機器を消さない）
        Else
            chkKillSyu_4.Checked = False '局所機器（局所機器を消す）
        End If

    End Sub

    '----------------------------------------------------------------------
    '	機能：選択したシンボル以外を消す 切替時処理
    '	引数：sender
    '	戻値：なし
    '	備考：
    '----------------------------------------------------------------------
    Private Sub optDelFlg_1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDelFlg_1.CheckedChanged
        '題修正整理-(15)
        If optDelFlg_1.Checked = False Then
            ' The checkbox group can be edited only while selective mode is chosen.
            gpSelect.Enabled = False
        Else
            gpSelect.Enabled = True
        End If
    End Sub

End Class
