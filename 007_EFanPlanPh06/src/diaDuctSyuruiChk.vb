Option Strict Off
Option Explicit On
''' <summary>
''' The bathroom check of 判定 (chkConectAll, mintBRChk = 1): a duct on the way from a unit's bathroom
''' terminal is of an N kind (不燃ﾁｭｰﾌﾞ..., flexBuzai column 15). Built as 008's diaSymbolChk:
''' OK gives mintSymbolChk_OK 1 (the duct is selected and shown) or, with 無視して次へ ticked, 2 (the check
''' goes on); closing the window is Cancel (the check ends).
''' </summary>
Public Class diaDuctSyuruiChk

    Public mintBRChk As Short
    Public mintSymbolChk_OK As Short

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If chkOK.Checked = True Then
            mintSymbolChk_OK = 2
        Else
            mintSymbolChk_OK = 1
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub diaDuctSyuruiChk_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            If mintBRChk = 1 Then
                lblStatic.Text = "浴室端末からの経路に 不燃ﾁｭｰﾌﾞ等（N系）の" & vbCrLf & "ダクト種類が設定されています。" & vbCrLf & "ダクト種類を確認して下さい。"
            End If
            Me.Tag = ""
        End If
    End Sub

    Private Sub diaDuctSyuruiChk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bm As Bitmap = New Bitmap(32, 32)
        Dim gr As Graphics = Graphics.FromImage(bm)
        '（i）をデフォルトアイコンで出力する
        gr.DrawIcon(SystemIcons.Information, 0, 0)
        PictureBox1.Image = bm

        Me.Tag = "Initialize"
    End Sub

End Class
