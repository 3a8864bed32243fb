' Shows a dialog where the user picks one of three options in each of two groups for how ducts are
' coloured on the plan drawing. The choices are stored in gIni.intDuctColorMode1 and
' gIni.intDuctColorMode2 as 0, 1 or 2. Load sets Tag to "Initialize", and the next Activated event
' uses that flag to check the radio buttons matching the stored values. OK asks for confirmation,
' copies both groups back into gIni, then calls WriteSettings. The shared CheckedChanged handler
' keeps the selected option blue and the rest of its group black.
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Public Class frmDuctColor

    ''' <summary>
    ''' Makes the form receive key events before its child controls do.
    ''' </summary>
    Private Sub InitiailizeControl()

        Me.KeyPreview = True

    End Sub

#Region "ボタンクリックイベントプロシージャ"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim strMsg As String = ""

        '-----------------------------------------------------------------------
        ' 警告メッセージを表示
        '-----------------------------------------------------------------------
        strMsg = "プラン図のダクト描画色の設定を変更をします。" & vbCrLf & vbCrLf & _
                 "よろしいですか？"

        ' Answering No returns without touching gIni, so the dialog stays open and nothing is
        ' saved.
        If MsgBox(strMsg, vbYesNo + vbQuestion, Me.Text) = vbNo Then

            Exit Sub

        End If


        '-----------------------------------------------------------------------
        ' Iniファイルに情報を書き込む
        '-----------------------------------------------------------------------
        If opt1_1.Checked = True Then

            gIni.intDuctColorMode1 = 1

        ElseIf opt1_2.Checked = True Then

            gIni.intDuctColorMode1 = 2

        Else

            gIni.intDuctColorMode1 = 0

        End If

        If opt2_1.Checked = True Then

            gIni.intDuctColorMode2 = 1

        ElseIf opt2_2.Checked = True Then

            gIni.intDuctColorMode2 = 2

        Else

            gIni.intDuctColorMode2 = 0

        End If

        ' Both mode fields are assigned before this call, so one write saves both groups together.
        gIni.WriteSettings()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()


    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub frmDuctColor_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        '-----------------------------------------------------------------------
        ' 設定値からラジオボタンの初期状態を設定
        '-----------------------------------------------------------------------
        If Me.Tag = "Initialize" Then

            If gIni.intDuctColorMode1 = 1 Then

                opt1_1.Checked = True
                opt1_1.ForeColor = Color.Blue

            ElseIf gIni.intDuctColorMode1 = 2 Then

                opt1_2.Checked = True
                opt1_2.ForeColor = Color.Blue


            Else

                opt1_0.Checked = True
                opt1_0.ForeColor = Color.Blue

            End If

            If gIni.intDuctColorMode2 = 1 Then

                opt2_1.Checked = True
                opt2_1.ForeColor = Color.Blue

            ElseIf gIni.intDuctColorMode2 = 2 Then

                opt2_2.Checked = True
                opt2_2.ForeColor = Color.Blue

            Else

                opt2_0.Checked = True
                opt2_0.ForeColor = Color.Blue


            End If


            ' Clearing the flag stops later activations from overwriting choices the user has made
            ' since.
            Me.Tag = ""

        End If

    End Sub

    Private Sub frmDuctColor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Tag = "Initialize"


    End Sub

    ''' <summary>
    ''' Handles all six buttons, but acts only on the one that became checked. It reads Name and
    ''' Checked through late binding and matches on the control name, so renaming a button silently
    ''' skips its recolouring.
    ''' </summary>
    Private Sub opt1_0_CheckedChanged(sender As Object, e As EventArgs) Handles opt1_1.CheckedChanged, opt1_0.CheckedChanged, opt2_1.CheckedChanged, opt2_0.CheckedChanged, opt2_2.CheckedChanged, opt1_2.CheckedChanged

        Dim name As String

        name = sender.name

        If sender.checked = True Then

            Select Case name

                Case "opt1_0"

                    opt1_0.ForeColor = Color.Blue
                    opt1_1.ForeColor = Color.Black
                    opt1_2.ForeColor = Color.Black

                Case "opt1_1"

                    opt1_0.ForeColor = Color.Black
                    opt1_1.ForeColor = Color.Blue
                    opt1_2.ForeColor = Color.Black

                Case "opt1_2"

                    opt1_0.ForeColor = Color.Black
                    opt1_1.ForeColor = Color.Black
                    opt1_2.ForeColor = Color.Blue

                Case "opt2_0"

                    opt2_0.ForeColor = Color.Blue
                    opt2_1.ForeColor = Color.Black
                    opt2_2.ForeColor = Color.Black

                Case "opt2_1"

                    opt2_0.ForeColor = Color.Black
                    opt2_1.ForeColor = Color.Blue
                    opt2_2.ForeColor = Color.Black

                Case "opt2_2"

                    opt2_0.ForeColor = Color.Black
                    opt2_1.ForeColor = Color.Black
                    opt2_2.ForeColor = Color.Blue

            End Select

        End If

    End Sub

End Class
