' On cancel, makes sure tblMituSitei holds at least one row before the dialog closes with Cancel.
' If the table is empty, it inserts a default row and sets the tax display flag from the tax flag.
Option Strict Off
Option Explicit On
Partial Friend Class frmDuctMitu
    Inherits System.Windows.Forms.Form

	'キャンセルボタンクリック
	Private Sub cmdCansel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCansel.Click

        Dim bExits As Boolean

        'DBからデータの取得
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader

        bExits = gdbRD.HasRows '取得結果確認

        '閉じる
        gdbRD.Close()

        '取得したデータがない場合
        If bExits = False Then
            'レコードがない場合は新たに作る
            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO tblMituSitei (Tugite_FYVB) VALUES (0)"
            gcmd.ExecuteNonQuery()

            'レコードを新たに作った場合の税表示フラグ
            If gIni.intTaxFlg = 1 Then
                gIni.intTaxDispFlg = 1 '読込ボタンを不活性にする.
            Else
                gIni.intTaxDispFlg = 0 '読込ボタンを活性にする.
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

		Me.Close()

	End Sub

End Class
