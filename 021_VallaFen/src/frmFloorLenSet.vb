' Dialog that loads and saves one duct floor length value in the tblDuctFloorLen table of a Jet
' database kept in the user folder. Load sets Tag to "Initialize", and the next Activated event
' does the loading and then clears the tag. Loading first makes sure the folder and database file
' exist, copying the file from the master folder if needed, then shows the stored value, or 3 if
' the table is empty. OK parses the text, inserts a row or updates the existing rows, and closes
' with DialogResult.OK. Key handlers limit which characters can be typed and move focus to OK.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Public Class frmFloorLenSet
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim myOleDbConnection As New OleDb.OleDbConnection()
        Dim strDbFile As String
        Dim strConnection As String

        Dim myOleDbCommand As New OleDbCommand()
        Dim myOleDbDataReader As OleDbDataReader
        Dim blnDataDiff As Boolean = False
        Dim strTable As String
        Dim sngFloorLen As Single

        Dim intCounter As Short = 0
        Dim blnHasData As Boolean

        sngFloorLen = 0.0#

        ' Empty or non-numeric text is rejected here, before the database is opened, so nothing is
        ' written.
        If Single.TryParse(txtFloorLen.Text, sngFloorLen) = False Then
            txtFloorLen.Focus()
            Exit Sub
        End If

        strDbFile = "RunCostDB.mdb"
        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & strDbFile

        With myOleDbConnection
            .ConnectionString = strConnection
            .Open()
        End With

        With myOleDbCommand
            .Connection = myOleDbConnection

            strTable = "tblDuctFloorLen"
            .CommandText = "select * from " & strTable
            myOleDbDataReader = .ExecuteReader()
            ' HasRows is read and the reader closed before the write, because the connection
            ' cannot run another command while a reader is still open on it.
            blnHasData = myOleDbDataReader.HasRows
            myOleDbDataReader.Close()

            ' An empty table gets its first row here. Otherwise the UPDATE has no WHERE, so every
            ' row gets the new value.
            If blnHasData = False Then
                .CommandText = "INSERT INTO " & strTable & " (DuctFloorLen)" & _
                " VALUES (?)"
                ' OLE DB matches "?" placeholders by position, so the parameter name is not what
                ' binds the value.
                .Parameters.AddWithValue("DuctFloorLen", sngFloorLen)
                .ExecuteNonQuery()
            Else
                .CommandText = "Update " & strTable & " Set DuctFloorLen=?"
                .Parameters.AddWithValue("DuctFloorLen", sngFloorLen)
                .ExecuteNonQuery()

            End If

        End With

        myOleDbConnection.Close()

        ' The DialogResult tells the caller of ShowDialog whether a value was saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmFloorLenSet_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activated fires each time the form regains focus, so the tag check limits the database
        ' read to the first activation after Load.
        If Me.Tag = "Initialize" Then

            Dim strDbFile As String
            Dim myOleDbConnection As New OleDb.OleDbConnection()
            Dim strConnection As String
            Dim myOleDbCommand As New OleDb.OleDbCommand()
            Dim myOleDbDataReader As OleDbDataReader
            Dim blnDataDiff As Boolean = False

            Dim strSql As String
            Dim strTable As String

            Dim intCounter As Short = 0
            Dim strMsg As String = ""

            Dim strMCD_Folder As String = ""
            Dim nRecCounter As Short = 0
            Dim nData As Short = 0

            If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
            End If

            strDbFile = "RunCostDB.mdb"

            ' The file is copied only when it is missing, so values the user saved before are
            ' kept.
            If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strDbFile) = False Then
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strDbFile, _
                    gIni.strUserFolder & "\" & strDbFile, True)

            End If

            strDbFile = gIni.strUserFolder & "\" & strDbFile
            strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & "RunCostDB.mdb"

            With myOleDbConnection
                .ConnectionString = strConnection
                .Open()
            End With

            With myOleDbCommand
                .Connection = myOleDbConnection

                strTable = "tblDuctFloorLen"
                strSql = "select * from " & strTable
                .CommandText = strSql
                myOleDbDataReader = .ExecuteReader()
                ' With no rows the box shows the default "3". With rows, the loop exits after the
                ' first Read, so only the first row's value is shown.
                If myOleDbDataReader.HasRows = False Then
                    txtFloorLen.Text = "3"
                Else
                    Do While myOleDbDataReader.Read = True
                        txtFloorLen.Text = myOleDbDataReader("DuctFloorLen").ToString()
                        Exit Do
                    Loop
                End If
                myOleDbDataReader.Close()

            End With

            myOleDbConnection.Close()

            Me.Tag = ""
        End If

    End Sub

    Private Sub frmFloorLenSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'フォーム初期処理
        Me.Tag = "Initialize"

        'コントロール初期処理
        InitiailizeControl()

    End Sub

    Private Sub InitiailizeControl()


    End Sub


    Private Sub txtFloorLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFloorLen.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                OK_Button.Focus()

        End Select

    End Sub

    Private Sub txtFloorLen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFloorLen.KeyPress

        ' And binds tighter than Or, so this rejects space through ",", "/", and anything above
        ' "9". For example "+" and letters are blocked, while digits, "-", "." and control keys
        ' such as Backspace get through.
        If e.KeyChar >= " "c And e.KeyChar < "-"c Or e.KeyChar > "9"c Or e.KeyChar = "/"c Then
            e.Handled = True
        End If

    End Sub
End Class
