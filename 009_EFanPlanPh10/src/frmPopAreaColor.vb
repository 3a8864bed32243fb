' Lets the user pick one of six colors for the selected figure in basZumen.mcolZukeis and writes
' the choice back to that shared collection. Load arms a Tag flag, and the first Activated after
' it wires the radio buttons into an array, names their colors, adapts slot 0 to the figure type
' and checks the figure's current color. OK compares the checked color with the one captured at
' activation. Only if it changed does OK recolor the selected figure, and for a shared-area frame
' also every shared-area frame with the same hundreds key. Both buttons set DialogResult before
' closing.
Imports System.Windows.Forms

Public Class frmPopAreaColor

    ''' <summary>
    ''' OK compares the new choice against this name, so an unchanged choice writes nothing back.
    ''' </summary>
    Private mstrColorCodeName As String ' 元の色コード名
    ''' <summary>
    ''' Parallel arrays indexed 0 to 5: the radio button at an index stands for the color name at
    ''' the same index.
    ''' </summary>
    Private optColorCode(5) As RadioButton
    Private strColorName(5) As String

    '--------------------------------------------------------------------------------
    '   OKボタンクリック処理
    '--------------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim objZukei As Zukei = Nothing
        Dim strEizens() As String = {}
        Dim intEizenCount As Short = 0
        Dim intNameCount As Short = 0
        Dim strCheckedEizen As String = ""
        Dim sngRatio As Single = 0
        Dim shtRansoModKaku As Short = 0
        Dim shtRansoModHasu As Short = 0
        Dim strColorCodeName As String = ""
        Dim i As Short

        ' The first checked button wins; if none is checked the name stays empty.
        For i = 0 To 5
            If optColorCode(i).Checked Then
                strColorCodeName = strColorName(i)
                Exit For
            End If
        Next

        ' 色を変更している場合
        If mstrColorCodeName <> strColorCodeName Then
            ' 単独エリアの色を変更
            For Each objZukei In basZumen.mcolZukeis
                If objZukei.blnSelect Then
                    Exit For
                End If
            Next
            ' Assigned before the type check, so the selected figure is recolored whatever its
            ' type.
            objZukei.strColorCodeName = strColorCodeName

            ' 共用エリア枠の場合
            If objZukei.intType = enumZukeiType.KyoyouArea Then
                ' The grouping key is the hundreds part of lngValue8: 305 and 312 both give 3 and
                ' get the new color, while 401 gives 4 and is left unchanged.
                shtRansoModKaku = Int(objZukei.lngValue8 / 100)

                ' 共用エリア枠を検索
                objZukei = Nothing
                ' This pass also reaches the figure already recolored above, since it matches its
                ' own key.
                For Each objZukei In basZumen.mcolZukeis
                    ' 共用エリア枠で階層が共通の場合
                    If objZukei.intType = enumZukeiType.KyoyouArea Then
                        If Int(objZukei.lngValue8 / 100) = shtRansoModKaku Then

                            ' 色を変更
                            objZukei.strColorCodeName = strColorCodeName
                        End If
                    End If
                Next

                objZukei = Nothing
            Else
                objZukei = Nothing
            End If
        End If

        ' ダイアログボックスのOKボタンが押されたことを記録する
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' ダイアログボックスを閉じる
        Me.Close()
    End Sub

    '--------------------------------------------------------------------------------
    '   キャンセルボタンクリック処理
    '--------------------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' ダイアログボックスのキャンセルボタンが押されたことを記録する
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        ' ダイアログボックスを閉じる
        Me.Close()
    End Sub

    '--------------------------------------------------------------------------------
    '   アクティベート処理
    '--------------------------------------------------------------------------------
    Private Sub frmPopAreaColor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim objZukei As Zukei = Nothing
        Dim i As Short
        Dim shtType As Short

        ' Load sets the Tag to Initialize, this block sets InitStart and then clears it, so setup
        ' runs once and later activations keep the user's current selection.
        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"

            '変数初期化
            Call InitiailizeControl()

            ' 選択されている図形を取得
            For Each objZukei In basZumen.mcolZukeis
                If objZukei.blnSelect Then
                    Exit For
                End If
            Next
            shtType = objZukei.intType

            ' フォームタイトル変更（タイプにより色が違うため）
            If shtType = enumZukeiType.KyoyouArea Then
                Me.Text = "共用エリア枠の色設定"
                optColorCode(0).BackColor = Color.Purple
                strColorName(0) = "Purple"
            ElseIf shtType = enumZukeiType.TenkaiZuZenkei OrElse shtType = enumZukeiType.TenkaiZuZenkeiAri Then
                Me.Text = "「通気あり」ｼﾝﾎﾞﾙの色設定"
                optColorCode(0).BackColor = Color.Blue
                strColorName(0) = "Blue"
            ElseIf shtType = enumZukeiType.TenkaiZuZenkeiNashi Then
                Me.Text = "「通気なし」ｼﾝﾎﾞﾙの色設定"
                optColorCode(0).BackColor = Color.Blue
                strColorName(0) = "Blue"
            End If

            mstrColorCodeName = objZukei.strColorCodeName

            ' A figure with no color yet defaults to the first slot, because the loop below finds
            ' no name equal to the empty string.
            If mstrColorCodeName = "" Then
                optColorCode(0).Checked = True
            End If

            For i = 0 To 5
                If strColorName(i) = mstrColorCodeName Then
                    optColorCode(i).Checked = True
                    Exit For
                End If
            Next

            objZukei = Nothing

            Me.Tag = ""

            OK_Button.Focus()
        End If
    End Sub

    '--------------------------------------------------------------------------------
    '   初期化処理
    '--------------------------------------------------------------------------------
    Private Sub InitiailizeControl()
        ' Lets the form receive key events before the focused control does.
        Me.KeyPreview = True '※キープレビュー

        optColorCode(0) = optColorCode_0
        optColorCode(1) = optColorCode_1
        optColorCode(2) = optColorCode_2
        optColorCode(3) = optColorCode_3
        optColorCode(4) = optColorCode_4
        optColorCode(5) = optColorCode_5

        strColorName(0) = "Purple"
        strColorName(1) = "Plum"
        strColorName(2) = "DarkOrange"
        strColorName(3) = "Pink"
        strColorName(4) = "Gold"
        strColorName(5) = "YellowGreen"
    End Sub

    ''' <summary>
    ''' Arms the one-time setup performed in the Activated handler.
    ''' </summary>
    Private Sub frmPopAreaColor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"
    End Sub
End Class
