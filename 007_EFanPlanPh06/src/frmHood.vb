' Shows master part numbers that start with a given prefix in a grid and returns the chosen row
' through MstrHinbanH. Hood_Read must fill the grid before the user can pick a row. The OK
' button's DialogResult closes the form after its Click handler has stored the choice, so the
' caller reads MstrHinbanH once the dialog returns.
Option Strict Off
Option Explicit On
''' <summary>
''' フード選択（呼び出し側が使うメンバーだけの最も簡単なフォーム）
''' </summary>
Friend Class frmHood
    Inherits System.Windows.Forms.Form

    Public MstrHinbanH As String
    Public MintYuatuBuzaiFlg As Short
    Public MintHontaiChgFlg As Short
    Public WithEvents flexHinban As New C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "フード選択"
        OK_Button.Text = "OK" : OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        flexHinban.SetBounds(10, 10, 260, 180)
        Me.Controls.AddRange(New Control() {flexHinban, OK_Button, Cancel_Button})
    End Sub

    ''' <summary>
    ''' 品番が strHinban で始まるフードを品番マスタから flexHinban の 1 列目に並べる（1 行目は見出し）。
    ''' </summary>
    Public Sub Hood_Read(ByVal strHinban As String, ByVal intKikiType As Short)
        Dim cmd As New OleDb.OleDbCommand("select Hinban from MstHin0New WHERE Hinban LIKE ? order by Hinban", gcnMstDatabase)
        ' Adding % gives a prefix match, so "AB" finds "AB1" and "AB20". An empty prefix lists
        ' every row.
        cmd.Parameters.AddWithValue("@p1", strHinban & "%")
        flexHinban.Cols.Count = 2
        ' Cutting the grid back to one row clears earlier results and keeps row 0 as the header.
        ' Each part number goes into column 1.
        flexHinban.Rows.Count = 1
        Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader
        Do While rd.Read
            flexHinban.Rows.Count = flexHinban.Rows.Count + 1
            flexHinban(flexHinban.Rows.Count - 1, 1) = rd("Hinban").ToString
        Loop
        rd.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Row 0 is the header, so when no data row is chosen MstrHinbanH keeps its previous value.
        If flexHinban.Row >= 1 Then MstrHinbanH = flexHinban(flexHinban.Row, 1)
    End Sub

End Class
