''' <summary>
''' Shows a license text in a dialog, either as plain information (mode 0) or as an agreement the
''' user must scroll through before OK is enabled (mode 1). Load hides the buttons and sets Tag to
''' "Initialize". The first activation then reads the version from tblDispVer, shows the buttons for
''' the mode and calls DispEULA. DispEULA has ZIP_to_RTF copy EULA.VDE3 from the document folder
''' into a tmp_up2 working folder, list its entries through UpdateDisplay and extract EULA.rtf,
''' which is loaded into txtInfo. Scrolling txtInfo enables the buttons near the end, and closing
''' the form deletes the extracted files.
''' </summary>
Public Class frmEULA
    ''' <summary>
    ''' Must be set by the caller before the form is shown, because it is read on the first
    ''' activation and on every scroll of txtInfo.
    ''' </summary>
    Public mintMode As Short '0:情報 1:使用許諾

#Region "  API定数/ 宣言  "

    ''' <summary>
    ''' Edit-control messages sent through SendMessage to get txtInfo's total line count and its
    ''' first visible line.
    ''' </summary>
    Private Const EM_GETLINECOUNT As Integer = &HBA
    Private Const EM_GETFIRSTVISIBLELINE As Integer = &HCE
#End Region

    'OKボタン
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' DialogResult is set before Close so that the ShowDialog caller receives OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub
    'キャンセルボタン
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub
    'フォームアクティベート
    Private Sub frmEULA_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim bolRet As Boolean

        ' Activated fires each time the form regains focus, so the Tag check lets the database
        ' read and text display run only once per Load.
        If Me.Tag = "Initialize" Then
            'DBオープン
            OpenAutoPESDB()
            '機種情報DBのコマンドオブジェクトにDBのコネクションオブジェクトをセット
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            'SQL文をセット（バージョン情報の取得）
            gcmdMstHinAuto.CommandText = "select * from tblDispVer"
            'データリーダーオブジェクト生成（レコードセット）
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            ' Each row overwrites VerNo and the title, so the last row read determines the version
            ' shown.
            Do While gdbRDMstHinAuto.Read
                L_W.VerNo = "V-upⅢ " & Trim$(gdbRDMstHinAuto("Ver").ToString)
                lblTytle_0.Text = "V-upⅢ いい換気プラン　" & Trim$(gdbRDMstHinAuto("Ver").ToString)
            Loop
            gdbRDMstHinAuto.Close()
            If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then gcnMstHinAutoPESDatabase.Close()

            Select Case mintMode
                ' Mode 0 shows only cmdOK; mode 1 shows OK and Cancel with OK disabled until
                ' scrolling reaches the end. Any other value leaves every button hidden, as
                ' InitiailizeControl set them.
                Case 0 : cmdOK.Visible = True : lblComment.Visible = False
                Case 1 : OK_Button.Visible = True : Cancel_Button.Visible = True
                    OK_Button.Enabled = False
                    Cancel_Button.Enabled = True
            End Select

            ' Tag is cleared before DispEULA, so reactivation after one of its message boxes does
            ' not repeat the initialization.
            Me.Tag = ""
            bolRet = DispEULA()
            If bolRet = False Then
                ' On failure the dialog closes as Cancel, so the caller treats the license as not
                ' accepted.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmEULA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strVDEName As String
        Dim strRtfName As String
        Dim strPath As String

        strVDEName = "EULA.VDE3"
        strRtfName = "EULA.rtf"
        strPath = gIni.strTmpFolderV3 & "\tmp_up2"

        ' Uses the same tmp_up2 path as ZIP_to_RTF and removes the extracted RTF and any leftover
        ' archive copy.
        If My.Computer.FileSystem.FileExists(strPath & "\" & strRtfName) Then My.Computer.FileSystem.DeleteFile(strPath & "\" & strRtfName)
        If My.Computer.FileSystem.FileExists(strPath & "\" & strVDEName) Then My.Computer.FileSystem.DeleteFile(strPath & "\" & strVDEName)
    End Sub

    Private Sub frmEULA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Marks the form for the one-time work done in frmEULA_Activated.
        Me.Tag = "Initialize"

        InitiailizeControl()
    End Sub
#Region "自作関数"


    Private Sub InitiailizeControl()
        Me.Cursor = Cursors.WaitCursor

        Me.KeyPreview = True

        OK_Button.Visible = False
        OK_Button.Enabled = False
        Cancel_Button.Visible = False
        Cancel_Button.Enabled = False
        cmdOK.Visible = False

        htmInfo.Visible = False

        Me.Cursor = Cursors.Default
    End Sub

#Region "使用許諾"
    ''' <summary>
    ''' Returns False only after a message when the archive is absent or cannot be opened. When
    ''' intRet is not 1 it still returns True but loads nothing into txtInfo.
    ''' </summary>
    Private Function DispEULA() As Boolean
        Dim strVDEName As String
        Dim strRtfName As String
        Dim strHtmName As String
        Dim strTxtName As String
        Dim intRet As Short
        Dim strPath As String

        strVDEName = "EULA.VDE3"
        strRtfName = "EULA.rtf"
        strHtmName = "EULA.htm"
        strTxtName = "EULA.txt"
        intRet = 0
        DispEULA = False

        If My.Computer.FileSystem.FileExists(gIni.strDocFolder & "\" & strVDEName) = False Then
            MsgBox("使用許諾文書が存在しません。", MsgBoxStyle.Information, "使用許諾")
            Exit Function
        Else
            If ZIP_to_RTF(intRet) = False Then
                MsgBox("使用許諾文書が開けません。", MsgBoxStyle.Information, "使用許諾")
                Exit Function
            Else
                strPath = gIni.strTmpFolderV3 & "\tmp_up2"
                Select Case intRet
                    Case 1
                        txtInfo.Visible = True
                        htmInfo.Visible = False

                        If My.Computer.FileSystem.FileExists(strPath & "\" & strRtfName) Then
                            txtInfo.DetectUrls = False
                            txtInfo.LoadFile(strPath & "\" & strRtfName, RichTextBoxStreamType.RichText)
                            txtInfo.DetectUrls = True
                            ' Called directly so that a text already within 20 lines of its end
                            ' enables the buttons without any scrolling.
                            txtInfo_VScroll(txtInfo, EventArgs.Empty)
                        Else
                            ' Clears txtInfo if extraction reported success but the RTF is not on
                            ' disk.
                            txtInfo.Clear()
                        End If

                End Select
                DispEULA = True
            End If
        End If
    End Function

    ''' <summary>
    ''' intReadSW becomes 1 only after EULA.rtf is extracted. An archive with no entries skips the
    ''' loop and returns True with intReadSW at 0.
    ''' </summary>
    Private Function ZIP_to_RTF(ByRef intReadSW As Object) As Boolean
        Dim itm As ListViewItem
        Dim strF_Name As String
        Dim strPath As String
        Dim strVDEName As String
        Dim strRtfName As String
        Dim strHtmName As String
        Dim strTxtName As String
        Dim W_Zen As C1.C1Zip.C1ZipEntry
        Dim f As Boolean

        strPath = ""
        strVDEName = "EULA.VDE3"
        strRtfName = "EULA.rtf"
        strHtmName = "EULA.htm"
        strTxtName = "EULA.txt"
        f = False
        intReadSW = 0
        m_Zip = New C1.C1Zip.C1ZipFile

        strPath = gIni.strTmpFolderV3 & "\tmp_up2"
        If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
        End If
        If My.Computer.FileSystem.DirectoryExists(strPath) = False Then
            My.Computer.FileSystem.CreateDirectory(strPath)
        End If

        '解凍先テンポラリーファイルのセット
        strF_Name = strPath & "\" & strVDEName
        ' Overwrite is True, so a stale copy from an earlier run is replaced.
        My.Computer.FileSystem.CopyFile(gIni.strDocFolder & "\" & strVDEName, strF_Name, True)
        Try
            m_Zip.Open(strF_Name)
        Catch
            ' If the archive cannot be opened, the copy is deleted and the function returns False.
            My.Computer.FileSystem.DeleteFile(strF_Name)
            GoTo Exit_Proc
        End Try
        Call UpdateDisplay()

        ' Exit For means only the first listed entry's password check decides whether a password
        ' is set before EULA.rtf is extracted by name.
        For Each itm In ListView1.Items
            W_Zen = itm.Tag
            'パスワードが設定されていたらTrue
            If W_Zen.CheckPassword = False Then
                m_Zip.Password = "<ZIP_PASSWORD>"
            End If

            'ファイル解凍
            Try
                m_Zip.Entries.Extract(strRtfName, strPath & "\" & strRtfName)
                intReadSW = 1
            Catch
                m_Zip.Close()
                My.Computer.FileSystem.DeleteFile(strF_Name)
                GoTo Exit_Proc
            End Try

            Exit For
        Next

        m_Zip.Close()

        ' Only the extracted RTF remains in tmp_up2 until the form closes.
        My.Computer.FileSystem.DeleteFile(strF_Name)

        f = True
Exit_Proc:
        Return f
    End Function

    Private Sub txtInfo_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfo.VScroll
        Dim intLineCount As Integer
        Dim intLine As Integer
        Dim Source As Integer
        Dim HiddenLine As Integer
        Dim Vis As Integer

        If mintMode = 1 Then
            intLine = 0
            Vis = 0
            HiddenLine = 0
            intLineCount = SendMessage(txtInfo.Handle, EM_GETLINECOUNT, 0, 0)
            intLine = SendMessage(txtInfo.Handle, EM_GETFIRSTVISIBLELINE, 0, 0)
            ' Line index of the character at the bottom-left pixel of the client area, which is
            ' the last line actually visible.
            Vis = txtInfo.GetLineFromCharIndex(txtInfo.GetCharIndexFromPosition(New System.Drawing.Point(0, txtInfo.ClientSize.Height - 1)))
            If intLineCount - intLine <= 20 OrElse Vis >= intLineCount - 1 Then
                OK_Button.Enabled = True
                Cancel_Button.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtInfo.LinkClicked
        ' Opens the clicked link text with the system's default handler.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Lists the entries of m_Zip in ListView1 (name, date, sizes, ratio; Tag = the entry).
    ''' </summary>
    Private Sub UpdateDisplay()
        ListView1.Items.Clear()
        Dim ent As C1.C1Zip.C1ZipEntry
        For Each ent In m_Zip.Entries
            Dim rateCP As Double = 0
            ' Example: 1000 bytes uncompressed and 250 compressed give 1 - 0.25 = 0.75, shown as
            ' "75 %". A zero uncompressed size keeps 0 and avoids division by zero.
            If ent.SizeUncompressed > 0 Then rateCP = 1 - ent.SizeCompressed / ent.SizeUncompressed
            Dim lvi As New System.Windows.Forms.ListViewItem(New String() {ent.FileName, Format(ent.Date, "yyyy/MM/dd"), _
                Format(ent.SizeUncompressed, "#,##0"), Format(ent.SizeCompressed, "#,##0"), Format(rateCP, "00 %")})
            ' ZIP_to_RTF reads the entry back from Tag to check its password.
            lvi.Tag = ent
            ListView1.Items.Add(lvi)
        Next
    End Sub
End Class
