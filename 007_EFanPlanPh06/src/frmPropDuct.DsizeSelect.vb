' Reacts to a change of duct size. Choosing the "other (custom)" size switches the type combo to
' the built-in duct key "A0", adding its name from the CodeIndexD master table if it is missing.
' Any other size looks up the key of the type named in cboSyurui.Tag and, for A0 or A1, reselects
' the catalog type. lstDuctSyu holds the keys for cboSyurui's names, index for index. A non-empty
' Me.Tag is the marker under which programmatic selections are made.
Option Strict Off
Option Explicit On

Partial Public NotInheritable Class frmPropDuct
    Inherits System.Windows.Forms.Form

#Region "ダクトサイズがその他の場合の処理"
    Private Sub cboDsize_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDsize.SelectedIndexChanged
        Dim i As Short
        Dim strDuctSyuKey As String
        Dim Ret As Short

        Dim strMESC As String

        Dim mstrDuctSyu As String

        ' A non-empty Tag means a selection is being set programmatically, so the handler does
        ' nothing.
        If Me.Tag <> "" Then Exit Sub

        If cboDsize.Items.Item(cboDsize.SelectedIndex) = "その他（任意設定）" Then

            cboSyurui.SelectedIndex = 0

            '// 組み込みダクトのインデックスを探す
            For i = 0 To lstDuctSyu.Items.Count - 1
                If lstDuctSyu.Items.Item(i).ToString() = "A0" Then '30160219
                    Exit For '30160219
                End If '30160219
            Next i
            ' The loop only reaches Count when no "A0" key was found.
            If i = lstDuctSyu.Items.Count Then
                strDuctSyuKey = "A0"
                '//組み込みのフラグ
                Ret = 0

                gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1='DuctSyu' AND Code2='" & strDuctSyuKey & "' ORDER BY RecNo"
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read()
                    '省エネモード(家庭用)の場合

                    If gIni.intEcoMode = 0 Then
                        '--- 注意 --- 標準はカレントコストと連携しているのでMESCを使用している
                        strMESC = gdbRDMst("MESC")
                        ' In eco mode 0, a row whose MESC is 1 jumps past the add, so Ret stays 0
                        ' and nothing is selected.
                        If CIntSafty(strMESC) = 1 Then
                            GoTo NEXT_PROCCESS
                        End If

                    End If


                    cboSyurui.Items.Add((Trim(gdbRDMst("Name").ToString)))
                    lstDuctSyu.Items.Add((strDuctSyuKey))

                    '//組み込みのフラグを立てる
                    Ret = 1

                    ' Only the first qualifying row is added.
                    Exit Do
                Loop
NEXT_PROCCESS:

                gdbRDMst.Close()

                '// ダクトが追加された場合
                If Ret = 1 Then
                    '//再表示
                    Me.Tag = "InitStart2"
                    ' The new entry is last, so Count - 1 selects it.
                    cboSyurui.SelectedIndex = cboSyurui.Items.Count - 1
                    Me.Tag = ""
                End If
            Else
                '//既存の組み込みダクトを選択する
                Me.Tag = "InitStart2"
                cboSyurui.SelectedIndex = i
                Me.Tag = ""
            End If
        Else
            mstrDuctSyu = ""
            '//ダクトサイズと種類を取得する
            For i = 0 To cboSyurui.Items.Count - 1
                ' If no name matches the Tag, the key stays empty and no catalog reselection
                ' happens.
                If cboSyurui.Items.Item(i) = cboSyurui.Tag Then
                    mstrDuctSyu = lstDuctSyu.Items.Item(i)
                    Exit For
                End If
            Next i
            '---ここでは組込みダクトと任意ダクトの種類を置き換える
            If mstrDuctSyu = "A0" Or mstrDuctSyu = "A1" Then
                '// 設定断面と一致するカタログデータを選定する 2012/09/28
                setDuctSyurui(frmMain.mintSelectPlanGroupNo, cboSyurui, lstDuctSyu)
            End If
        End If


        '//機器表

        Call DispChange(lstDuctSyu.Items(cboSyurui.SelectedIndex))

        cboSyurui_SelectedIndexChanged(cboSyurui, New System.EventArgs())


    End Sub

#End Region

End Class
