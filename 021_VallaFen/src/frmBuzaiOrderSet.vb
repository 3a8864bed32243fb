''' <summary>
''' 付属部材のソート設定(空調機用): the order in which the accessory part kinds (SyuCode) of an air
''' conditioner are listed on its estimate, kept as Order_No in tbl_PAC_Order_BuzaiCode_30 of the
''' user's SpecDB.mdb (the estimate detail program reads it).
''' </summary>
Public Class frmBuzaiOrderSet

    Private Sub frmBuzaiOrderSet_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Dim cmSpec As New OleDb.OleDbCommand
        Dim drSpec As OleDb.OleDbDataReader

        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If
        ' Same user copy as the output-spec settings; a copy lacking the order tables gets them
        ' from the master.
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & "SpecDB.mdb") = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & "SpecDB.mdb", gIni.strUserFolder & "\" & "SpecDB.mdb", True)
        End If
        Call tblCheck_BuzaiCode()

        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\SpecDB.mdb"
        gcnMstSpec.Open()
        cmSpec.Connection = gcnMstSpec
        cmSpec.CommandText = "select * from tbl_PAC_Order_BuzaiCode_30 ORDER BY Order_No,SyuCode"
        drSpec = cmSpec.ExecuteReader()
        lstOrder.Items.Clear()
        Do While drSpec.Read()
            lstOrder.Items.Add(Trim(drSpec("SyuCode").ToString))
        Loop
        drSpec.Close()
        gcnMstSpec.Close()

        If lstOrder.Items.Count > 0 Then lstOrder.SelectedIndex = 0
        lstOrder.Focus()
    End Sub

    Private Sub frmBuzaiOrderSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.KeyPreview = True
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Moves the selected kind one place up (cmdUp) or down (cmdDown); nothing moves past either end.
    ''' </summary>
    Private Sub cmdUp_Click(sender As System.Object, e As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
        Dim i As Integer = lstOrder.SelectedIndex
        Dim j As Integer
        Dim strItem As String

        If sender.name = "cmdUp" Then j = i - 1 Else j = i + 1
        If i < 0 Or j < 0 Or j > lstOrder.Items.Count - 1 Then
            lstOrder.Focus()
            Exit Sub
        End If
        strItem = lstOrder.Items(i)
        lstOrder.Items.RemoveAt(i)
        lstOrder.Items.Insert(j, strItem)
        lstOrder.SelectedIndex = j
        lstOrder.Focus()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim cmSpec As New OleDb.OleDbCommand
        Dim i As Integer

        If MsgBox("付属部材の並び順を登録します。" & vbCrLf & "よろしいですか？", vbYesNo + vbQuestion, Me.Text) = vbNo Then Return

        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\SpecDB.mdb"
        gcnMstSpec.Open()
        cmSpec.Connection = gcnMstSpec
        ' The list order becomes Order_No 1, 2, 3 ...
        For i = 0 To lstOrder.Items.Count - 1
            cmSpec.CommandText = "UPDATE tbl_PAC_Order_BuzaiCode_30 SET Order_No=? WHERE SyuCode=?"
            cmSpec.Parameters.Clear()
            cmSpec.Parameters.AddWithValue("@Order_No", i + 1)
            cmSpec.Parameters.AddWithValue("@SyuCode", lstOrder.Items(i).ToString)
            cmSpec.ExecuteNonQuery()
        Next
        cmSpec.Parameters.Clear()
        gcnMstSpec.Close()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
