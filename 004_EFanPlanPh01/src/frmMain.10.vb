Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form


#Region "グローバル変数"

    Private Sub UpdateZukeiDCon(ByVal intPos As Short, ByVal zukeiWork As Zukei)
        Dim cmdDotDDB As New OleDb.OleDbCommand
        Dim rdoZukeiWork As OleDb.OleDbDataReader
        Dim n As Short
        Dim DB_flg As Boolean
        'DBへの接続
        cmdDotDDB.Connection = gcnDatabase
        For n = 0 To 19
            ' An empty Face marks an unused slot; slots 0 to 19 are stored as SubNo 1 to 20.
            If zukeiWork.ConPointWork(n).Face <> "" Then
                cmdDotDDB.Parameters.Clear()
                '存在チェック
                cmdDotDDB.CommandText = "select * from tblZukeDCon WHERE ZukeiID = " & intPos & " AND SubNo=" & n + 1
                rdoZukeiWork = cmdDotDDB.ExecuteReader

                DB_flg = rdoZukeiWork.Read
                ' The reader is closed before the same command runs the insert or update.
                rdoZukeiWork.Close()
                ' Inserting a missing row first gives the update a row to change.
                If DB_flg = False Then
                    '登録がなければ追加処理
                    cmdDotDDB.CommandText = "INSERT INTO tblZukeDCon (ZukeiID,SubNo) values(" & intPos & "," & n + 1 & ")"
                    cmdDotDDB.ExecuteNonQuery()
                End If
                '登録
                cmdDotDDB.CommandText = "UPDATE tblZukeDCon SET ZumenID=" & zukeiWork.intZumenID
                cmdDotDDB.CommandText &= " ,Face=?"
                cmdDotDDB.CommandText &= " ,Syu=?"
                cmdDotDDB.CommandText &= " ,Dsize=" & zukeiWork.ConPointWork(n).Dsize
                cmdDotDDB.CommandText &= " WHERE ZukeiID=" & intPos & " AND SubNo=" & n + 1
                ' OLE DB ignores parameter names and binds by position, so Face must be added
                ' before Syu to match the placeholder order; appending "" turns Nothing into an
                ' empty string.
                cmdDotDDB.Parameters.AddWithValue("@Face", zukeiWork.ConPointWork(n).Face & "")
                cmdDotDDB.Parameters.AddWithValue("@Syu", zukeiWork.ConPointWork(n).Syu & "")
                ' An update error is ignored so the remaining points are still saved.
                Try
                    cmdDotDDB.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        Next
    End Sub

#End Region

End Class
