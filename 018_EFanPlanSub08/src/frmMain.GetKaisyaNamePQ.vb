' Reads a company code from the first row of tbl_FORM, then returns that company's right-trimmed
' PQName_0 from tblKaisyaNew in the user folder's KaisyaDB.mdb, or an empty string if no row
' matches.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Function getKaisyaNamePQ() As String
        Dim cmd As OleDb.OleDbCommand

        getKaisyaNamePQ = "" '//auto retun...2013/11/12

        Dim rtnVal As String = ""

        Call DataHead_Chk()
        Dim strKCode As String = ""

        gcmd.CommandText = "SELECT * FROM tbl_FORM"
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = False Then
            ' With no rows the code stays empty, so the later lookup searches for an empty Code.
            GoTo Sikibetu_Get_Err
        End If

        While gdbRD.Read
            strKCode = Trim(gdbRD.Item("Kaisya_Code").ToString)
            Exit While
        End While

Sikibetu_Get_Err:
        gdbRD.Close()

        With gcnMstKaisyaDatabase
            ' The shared connection is closed at the end so the next call can reopen it.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With

        cmd = New OleDb.OleDbCommand()
        cmd.Connection = gcnMstKaisyaDatabase
        cmd.CommandText = "SELECT * FROM tblKaisyaNew WHERE Code = ? ORDER BY Code ASC; "
        ' OLE DB binds "?" parameters by position, not by name.
        cmd.Parameters.AddWithValue("?", strKCode)

        gdbRD = cmd.ExecuteReader()

        If gdbRD.HasRows = False Then
            rtnVal = ""
        Else
            gdbRD.Read()
            rtnVal = RTrim(gdbRD.Item("PQName_0").ToString)
        End If

        gdbRD.Close()

        gcnMstKaisyaDatabase.Close()

        getKaisyaNamePQ = rtnVal

    End Function

End Class
